Partial Class FMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._radRange_1 = New System.Windows.Forms.RadioButton
		Me._radRange_0 = New System.Windows.Forms.RadioButton
		Me._cmdLookupIDs_0 = New ColCommandButton
		Me._cmdLookupIDs_1 = New ColCommandButton
		Me._cmdLookupIDs_2 = New ColCommandButton
		Me._cmdLookupIDs_3 = New ColCommandButton
		Me.cmdManageInvoices = New ColCommandButton
		Me.lblProfileDesc = New System.Windows.Forms.Label
		Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
		Me._shpSortFocus_0 = New Microsoft.VisualBasic.PowerPacks.OvalShape
		Me._shpSortFocus_1 = New Microsoft.VisualBasic.PowerPacks.OvalShape
		Me._shpSortFocus_2 = New Microsoft.VisualBasic.PowerPacks.OvalShape
		Me._shpSortFocus_3 = New Microsoft.VisualBasic.PowerPacks.OvalShape
		Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
		Me.shpHeader = New Microsoft.VisualBasic.PowerPacks.RectangleShape
		Me.fraCurrProfile = New System.Windows.Forms.GroupBox
		Me.cmdLoadProfile = New System.Windows.Forms.Button
		Me.fraDateRange = New System.Windows.Forms.GroupBox
		Me.txtInvoiceTo = New System.Windows.Forms.TextBox
		Me.txtInvoiceFrom = New System.Windows.Forms.TextBox
		Me.txtDateFrom = New System.Windows.Forms.TextBox
		Me.txtDateTo = New System.Windows.Forms.TextBox
		Me.lblInvoiceTo = New System.Windows.Forms.Label
		Me.lblInvoiceFrom = New System.Windows.Forms.Label
		Me.lblDateFrom = New System.Windows.Forms.Label
		Me.lblDateTo = New System.Windows.Forms.Label
		Me.fraSort = New System.Windows.Forms.Panel
		Me.Label5 = New System.Windows.Forms.Label
		Me.fraBusHours = New System.Windows.Forms.GroupBox
		Me.cboDayTo = New System.Windows.Forms.ComboBox
		Me.cboDayFrom = New System.Windows.Forms.ComboBox
		Me.cmdSetDfltBusHours = New System.Windows.Forms.Button
		Me.txtTimeTo = New System.Windows.Forms.TextBox
		Me.txtTimeFrom = New System.Windows.Forms.TextBox
		Me.cmdSetAdvBusHours = New System.Windows.Forms.Button
		Me._optBusHours_1 = New System.Windows.Forms.RadioButton
		Me._optBusHours_0 = New System.Windows.Forms.RadioButton
		Me._lblBusHours_3 = New System.Windows.Forms.Label
		Me._lblBusHours_2 = New System.Windows.Forms.Label
		Me._lblBusHours_1 = New System.Windows.Forms.Label
		Me._lblBusHours_0 = New System.Windows.Forms.Label
		Me.fraSelCriteria = New System.Windows.Forms.GroupBox
		Me.lblAcctID = New System.Windows.Forms.Label
		Me.picSortGroup = New System.Windows.Forms.Panel
		Me._optSortCriteria_0 = New System.Windows.Forms.RadioButton
		Me._optSortCriteria_3 = New System.Windows.Forms.RadioButton
		Me._optSortCriteria_2 = New System.Windows.Forms.RadioButton
		Me._optSortCriteria_1 = New System.Windows.Forms.RadioButton
		Me.txtTags = New System.Windows.Forms.TextBox
		Me.txtLPNs = New System.Windows.Forms.TextBox
		Me.txtFleetIDs = New System.Windows.Forms.TextBox
		Me.txtAcctID = New System.Windows.Forms.TextBox
		Me.lblTags = New System.Windows.Forms.Label
		Me.lblLPNs = New System.Windows.Forms.Label
		Me.lblFleetIDs = New System.Windows.Forms.Label
		Me.lblAcctIDs = New System.Windows.Forms.Label
		Me.fraRptOutput = New System.Windows.Forms.GroupBox
		Me._optRptOutputType_2 = New System.Windows.Forms.RadioButton
		Me._optRptOutputType_1 = New System.Windows.Forms.RadioButton
		Me._optRptOutputType_3 = New System.Windows.Forms.RadioButton
		Me._optRptOutputType_0 = New System.Windows.Forms.RadioButton
		Me.fraRptType = New System.Windows.Forms.GroupBox
		Me._optRptType_2 = New System.Windows.Forms.RadioButton
		Me._optRptType_1 = New System.Windows.Forms.RadioButton
		Me._optRptType_0 = New System.Windows.Forms.RadioButton
		Me.cmdInstructions = New ColCommandButton
		Me.cmdClose = New ColCommandButton
		Me.cmdFAQs = New ColCommandButton
		Me.cmdSaveProfile = New ColCommandButton
		Me.cmdCreateReport = New ColCommandButton
		Me.lblHeader = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.imgSwish = New System.Windows.Forms.PictureBox
		Me.lblSwish = New System.Windows.Forms.Label
		Me.cmdLookupIDs = New ColCommandButtonArray(Me.components)
		Me.lblBusHours = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.optBusHours = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optRptOutputType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optRptType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optSortCriteria = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.radRange = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.shpSortFocus = New OvalShapeArray(Me.components)
		Me.lblViewDisclaimer = New System.Windows.Forms.Label
		Me.lblCompany = New System.Windows.Forms.Label
		Me.txtOutputFile = New System.Windows.Forms.TextBox
		Me.fraCurrProfile.SuspendLayout()
		Me.fraDateRange.SuspendLayout()
		Me.fraSort.SuspendLayout()
		Me.fraBusHours.SuspendLayout()
		Me.fraSelCriteria.SuspendLayout()
		Me.picSortGroup.SuspendLayout()
		Me.fraRptOutput.SuspendLayout()
		Me.fraRptType.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgSwish, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdLookupIDs, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblBusHours, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optBusHours, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optRptOutputType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optRptType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optSortCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.radRange, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.shpSortFocus, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_radRange_1
		'
		Me._radRange_1.BackColor = System.Drawing.SystemColors.Control
		Me._radRange_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._radRange_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._radRange_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.radRange.SetIndex(Me._radRange_1, CType(1, Short))
		Me._radRange_1.Location = New System.Drawing.Point(104, 20)
		Me._radRange_1.Name = "_radRange_1"
		Me._radRange_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._radRange_1.Size = New System.Drawing.Size(82, 18)
		Me._radRange_1.TabIndex = 61
		Me._radRange_1.TabStop = True
		Me._radRange_1.Text = "by Invoice #"
		Me.ToolTip1.SetToolTip(Me._radRange_1, "Select this to report by an invoice number or range.")
		Me._radRange_1.UseVisualStyleBackColor = False
		'
		'_radRange_0
		'
		Me._radRange_0.BackColor = System.Drawing.SystemColors.Control
		Me._radRange_0.Checked = True
		Me._radRange_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._radRange_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._radRange_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.radRange.SetIndex(Me._radRange_0, CType(0, Short))
		Me._radRange_0.Location = New System.Drawing.Point(15, 20)
		Me._radRange_0.Name = "_radRange_0"
		Me._radRange_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._radRange_0.Size = New System.Drawing.Size(78, 18)
		Me._radRange_0.TabIndex = 60
		Me._radRange_0.TabStop = True
		Me._radRange_0.Text = "by Date"
		Me.ToolTip1.SetToolTip(Me._radRange_0, "Select this to report by the date range.")
		Me._radRange_0.UseVisualStyleBackColor = False
		'
		'_cmdLookupIDs_0
		'
		Me._cmdLookupIDs_0.Caption = "List"
		Me._cmdLookupIDs_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdLookupIDs_0.FontBold = False
		Me.cmdLookupIDs.SetIndex(Me._cmdLookupIDs_0, 0)
		Me._cmdLookupIDs_0.Location = New System.Drawing.Point(144, 16)
		Me._cmdLookupIDs_0.Name = "_cmdLookupIDs_0"
		Me._cmdLookupIDs_0.Size = New System.Drawing.Size(36, 19)
		Me._cmdLookupIDs_0.TabIndex = 15
		Me.ToolTip1.SetToolTip(Me._cmdLookupIDs_0, "This lists all the Accounts IDs that have been imported.")
		'
		'_cmdLookupIDs_1
		'
		Me._cmdLookupIDs_1.Caption = "List"
		Me._cmdLookupIDs_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdLookupIDs_1.FontBold = False
		Me.cmdLookupIDs.SetIndex(Me._cmdLookupIDs_1, 1)
		Me._cmdLookupIDs_1.Location = New System.Drawing.Point(144, 111)
		Me._cmdLookupIDs_1.Name = "_cmdLookupIDs_1"
		Me._cmdLookupIDs_1.Size = New System.Drawing.Size(36, 19)
		Me._cmdLookupIDs_1.TabIndex = 18
		Me.ToolTip1.SetToolTip(Me._cmdLookupIDs_1, "This lists all the Fleet IDs that have been imported.")
		'
		'_cmdLookupIDs_2
		'
		Me._cmdLookupIDs_2.Caption = "List"
		Me._cmdLookupIDs_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdLookupIDs_2.FontBold = False
		Me.cmdLookupIDs.SetIndex(Me._cmdLookupIDs_2, 2)
		Me._cmdLookupIDs_2.Location = New System.Drawing.Point(144, 207)
		Me._cmdLookupIDs_2.Name = "_cmdLookupIDs_2"
		Me._cmdLookupIDs_2.Size = New System.Drawing.Size(36, 19)
		Me._cmdLookupIDs_2.TabIndex = 21
		Me.ToolTip1.SetToolTip(Me._cmdLookupIDs_2, "This lists all the Licence Plate Numbers that have been imported.")
		'
		'_cmdLookupIDs_3
		'
		Me._cmdLookupIDs_3.Caption = "List"
		Me._cmdLookupIDs_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdLookupIDs_3.FontBold = False
		Me.cmdLookupIDs.SetIndex(Me._cmdLookupIDs_3, 3)
		Me._cmdLookupIDs_3.Location = New System.Drawing.Point(144, 306)
		Me._cmdLookupIDs_3.Name = "_cmdLookupIDs_3"
		Me._cmdLookupIDs_3.Size = New System.Drawing.Size(36, 19)
		Me._cmdLookupIDs_3.TabIndex = 24
		Me.ToolTip1.SetToolTip(Me._cmdLookupIDs_3, "This lists all the e-Tag Serial Numbers that have been imported.")
		'
		'cmdManageInvoices
		'
		Me.cmdManageInvoices.AccessibleName = ""
		Me.cmdManageInvoices.Caption = "Mana&ge Invoices"
		Me.cmdManageInvoices.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdManageInvoices.FontBold = False
		Me.cmdManageInvoices.Location = New System.Drawing.Point(13, 54)
		Me.cmdManageInvoices.Name = "cmdManageInvoices"
		Me.cmdManageInvoices.Size = New System.Drawing.Size(112, 28)
		Me.cmdManageInvoices.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cmdManageInvoices, "Manage Invoices")
		'
		'lblProfileDesc
		'
		Me.lblProfileDesc.BackColor = System.Drawing.Color.Transparent
		Me.lblProfileDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProfileDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProfileDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProfileDesc.Location = New System.Drawing.Point(9, 19)
		Me.lblProfileDesc.Name = "lblProfileDesc"
		Me.lblProfileDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProfileDesc.Size = New System.Drawing.Size(176, 75)
		Me.lblProfileDesc.TabIndex = 3
		Me.lblProfileDesc.Text = "Default Profile"
		Me.ToolTip1.SetToolTip(Me.lblProfileDesc, "Default Profile")
		Me.lblProfileDesc.UseCompatibleTextRendering = True
		'
		'ShapeContainer2
		'
		Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
		Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer2.Name = "ShapeContainer2"
		Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me._shpSortFocus_0, Me._shpSortFocus_1, Me._shpSortFocus_2, Me._shpSortFocus_3})
		Me.ShapeContainer2.Size = New System.Drawing.Size(16, 313)
		Me.ShapeContainer2.TabIndex = 29
		Me.ShapeContainer2.TabStop = False
		'
		'_shpSortFocus_0
		'
		Me._shpSortFocus_0.BackColor = System.Drawing.SystemColors.Window
		Me._shpSortFocus_0.BorderColor = System.Drawing.SystemColors.WindowText
		Me._shpSortFocus_0.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
		Me._shpSortFocus_0.FillColor = System.Drawing.Color.Black
		Me.shpSortFocus.SetIndex(Me._shpSortFocus_0, 0)
		Me._shpSortFocus_0.Location = New System.Drawing.Point(0, 0)
		Me._shpSortFocus_0.Name = "_shpSortFocus_0"
		Me._shpSortFocus_0.Size = New System.Drawing.Size(16, 15)
		Me._shpSortFocus_0.Visible = False
		'
		'_shpSortFocus_1
		'
		Me._shpSortFocus_1.BackColor = System.Drawing.SystemColors.Window
		Me._shpSortFocus_1.BorderColor = System.Drawing.SystemColors.WindowText
		Me._shpSortFocus_1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
		Me._shpSortFocus_1.FillColor = System.Drawing.Color.Black
		Me.shpSortFocus.SetIndex(Me._shpSortFocus_1, 1)
		Me._shpSortFocus_1.Location = New System.Drawing.Point(0, 94)
		Me._shpSortFocus_1.Name = "_shpSortFocus_1"
		Me._shpSortFocus_1.Size = New System.Drawing.Size(16, 15)
		Me._shpSortFocus_1.Visible = False
		'
		'_shpSortFocus_2
		'
		Me._shpSortFocus_2.BackColor = System.Drawing.SystemColors.Window
		Me._shpSortFocus_2.BorderColor = System.Drawing.SystemColors.WindowText
		Me._shpSortFocus_2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
		Me._shpSortFocus_2.FillColor = System.Drawing.Color.Black
		Me.shpSortFocus.SetIndex(Me._shpSortFocus_2, 2)
		Me._shpSortFocus_2.Location = New System.Drawing.Point(0, 192)
		Me._shpSortFocus_2.Name = "_shpSortFocus_2"
		Me._shpSortFocus_2.Size = New System.Drawing.Size(16, 15)
		Me._shpSortFocus_2.Visible = False
		'
		'_shpSortFocus_3
		'
		Me._shpSortFocus_3.BackColor = System.Drawing.SystemColors.Window
		Me._shpSortFocus_3.BorderColor = System.Drawing.SystemColors.WindowText
		Me._shpSortFocus_3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
		Me._shpSortFocus_3.FillColor = System.Drawing.Color.Black
		Me.shpSortFocus.SetIndex(Me._shpSortFocus_3, 3)
		Me._shpSortFocus_3.Location = New System.Drawing.Point(0, 288)
		Me._shpSortFocus_3.Name = "_shpSortFocus_3"
		Me._shpSortFocus_3.Size = New System.Drawing.Size(16, 15)
		Me._shpSortFocus_3.Visible = False
		'
		'ShapeContainer1
		'
		Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
		Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer1.Name = "ShapeContainer1"
		Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.shpHeader})
		Me.ShapeContainer1.Size = New System.Drawing.Size(698, 573)
		Me.ShapeContainer1.TabIndex = 60
		Me.ShapeContainer1.TabStop = False
		'
		'shpHeader
		'
		Me.shpHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.shpHeader.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
		Me.shpHeader.BorderColor = System.Drawing.SystemColors.WindowText
		Me.shpHeader.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
		Me.shpHeader.FillColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.shpHeader.FillGradientColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.shpHeader.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Horizontal
		Me.shpHeader.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
		Me.shpHeader.Location = New System.Drawing.Point(0, 0)
		Me.shpHeader.Name = "shpHeader"
		Me.shpHeader.SelectionColor = System.Drawing.Color.Green
		Me.shpHeader.Size = New System.Drawing.Size(703, 39)
		'
		'fraCurrProfile
		'
		Me.fraCurrProfile.BackColor = System.Drawing.SystemColors.Control
		Me.fraCurrProfile.Controls.Add(Me.cmdLoadProfile)
		Me.fraCurrProfile.Controls.Add(Me.lblProfileDesc)
		Me.fraCurrProfile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraCurrProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraCurrProfile.Location = New System.Drawing.Point(12, 100)
		Me.fraCurrProfile.Name = "fraCurrProfile"
		Me.fraCurrProfile.Padding = New System.Windows.Forms.Padding(0)
		Me.fraCurrProfile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCurrProfile.Size = New System.Drawing.Size(194, 104)
		Me.fraCurrProfile.TabIndex = 2
		Me.fraCurrProfile.TabStop = False
		Me.fraCurrProfile.Text = "Current Profile"
		'
		'cmdLoadProfile
		'
		Me.cmdLoadProfile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLoadProfile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLoadProfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLoadProfile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLoadProfile.Location = New System.Drawing.Point(99, 72)
		Me.cmdLoadProfile.Name = "cmdLoadProfile"
		Me.cmdLoadProfile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLoadProfile.Size = New System.Drawing.Size(85, 23)
		Me.cmdLoadProfile.TabIndex = 4
		Me.cmdLoadProfile.Text = "S&elect Profile"
		Me.cmdLoadProfile.UseVisualStyleBackColor = False
		'
		'fraDateRange
		'
		Me.fraDateRange.BackColor = System.Drawing.SystemColors.Control
		Me.fraDateRange.Controls.Add(Me.txtInvoiceTo)
		Me.fraDateRange.Controls.Add(Me.txtInvoiceFrom)
		Me.fraDateRange.Controls.Add(Me._radRange_1)
		Me.fraDateRange.Controls.Add(Me.txtDateFrom)
		Me.fraDateRange.Controls.Add(Me.txtDateTo)
		Me.fraDateRange.Controls.Add(Me._radRange_0)
		Me.fraDateRange.Controls.Add(Me.lblInvoiceTo)
		Me.fraDateRange.Controls.Add(Me.lblInvoiceFrom)
		Me.fraDateRange.Controls.Add(Me.lblDateFrom)
		Me.fraDateRange.Controls.Add(Me.lblDateTo)
		Me.fraDateRange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDateRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraDateRange.Location = New System.Drawing.Point(483, 49)
		Me.fraDateRange.Name = "fraDateRange"
		Me.fraDateRange.Padding = New System.Windows.Forms.Padding(0)
		Me.fraDateRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDateRange.Size = New System.Drawing.Size(204, 91)
		Me.fraDateRange.TabIndex = 29
		Me.fraDateRange.TabStop = False
		Me.fraDateRange.Text = "Report Range"
		'
		'txtInvoiceTo
		'
		Me.txtInvoiceTo.AcceptsReturn = True
		Me.txtInvoiceTo.BackColor = System.Drawing.SystemColors.Window
		Me.txtInvoiceTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInvoiceTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInvoiceTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInvoiceTo.Location = New System.Drawing.Point(108, 57)
		Me.txtInvoiceTo.MaxLength = 0
		Me.txtInvoiceTo.Name = "txtInvoiceTo"
		Me.txtInvoiceTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInvoiceTo.Size = New System.Drawing.Size(83, 20)
		Me.txtInvoiceTo.TabIndex = 63
		Me.txtInvoiceTo.Visible = False
		'
		'txtInvoiceFrom
		'
		Me.txtInvoiceFrom.AcceptsReturn = True
		Me.txtInvoiceFrom.BackColor = System.Drawing.SystemColors.Window
		Me.txtInvoiceFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInvoiceFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInvoiceFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInvoiceFrom.Location = New System.Drawing.Point(15, 57)
		Me.txtInvoiceFrom.MaxLength = 0
		Me.txtInvoiceFrom.Name = "txtInvoiceFrom"
		Me.txtInvoiceFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInvoiceFrom.Size = New System.Drawing.Size(83, 20)
		Me.txtInvoiceFrom.TabIndex = 62
		Me.txtInvoiceFrom.Visible = False
		'
		'txtDateFrom
		'
		Me.txtDateFrom.AcceptsReturn = True
		Me.txtDateFrom.BackColor = System.Drawing.SystemColors.Window
		Me.txtDateFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDateFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDateFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDateFrom.Location = New System.Drawing.Point(15, 57)
		Me.txtDateFrom.MaxLength = 0
		Me.txtDateFrom.Name = "txtDateFrom"
		Me.txtDateFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDateFrom.Size = New System.Drawing.Size(83, 20)
		Me.txtDateFrom.TabIndex = 31
		Me.txtDateFrom.Text = "01 Apr 2004"
		'
		'txtDateTo
		'
		Me.txtDateTo.AcceptsReturn = True
		Me.txtDateTo.BackColor = System.Drawing.SystemColors.Window
		Me.txtDateTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDateTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDateTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDateTo.Location = New System.Drawing.Point(109, 57)
		Me.txtDateTo.MaxLength = 0
		Me.txtDateTo.Name = "txtDateTo"
		Me.txtDateTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDateTo.Size = New System.Drawing.Size(83, 20)
		Me.txtDateTo.TabIndex = 33
		Me.txtDateTo.Text = "05 Jan 2005"
		'
		'lblInvoiceTo
		'
		Me.lblInvoiceTo.BackColor = System.Drawing.Color.Transparent
		Me.lblInvoiceTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInvoiceTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInvoiceTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInvoiceTo.Location = New System.Drawing.Point(110, 41)
		Me.lblInvoiceTo.Name = "lblInvoiceTo"
		Me.lblInvoiceTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInvoiceTo.Size = New System.Drawing.Size(83, 17)
		Me.lblInvoiceTo.TabIndex = 65
		Me.lblInvoiceTo.Text = "To Invoice #:"
		Me.lblInvoiceTo.Visible = False
		'
		'lblInvoiceFrom
		'
		Me.lblInvoiceFrom.BackColor = System.Drawing.Color.Transparent
		Me.lblInvoiceFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInvoiceFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInvoiceFrom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInvoiceFrom.Location = New System.Drawing.Point(15, 41)
		Me.lblInvoiceFrom.Name = "lblInvoiceFrom"
		Me.lblInvoiceFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInvoiceFrom.Size = New System.Drawing.Size(80, 17)
		Me.lblInvoiceFrom.TabIndex = 64
		Me.lblInvoiceFrom.Text = "From Invoice #:"
		Me.lblInvoiceFrom.Visible = False
		'
		'lblDateFrom
		'
		Me.lblDateFrom.BackColor = System.Drawing.Color.Transparent
		Me.lblDateFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDateFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDateFrom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDateFrom.Location = New System.Drawing.Point(15, 41)
		Me.lblDateFrom.Name = "lblDateFrom"
		Me.lblDateFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDateFrom.Size = New System.Drawing.Size(80, 17)
		Me.lblDateFrom.TabIndex = 30
		Me.lblDateFrom.Text = "Fro&m Date:"
		'
		'lblDateTo
		'
		Me.lblDateTo.BackColor = System.Drawing.Color.Transparent
		Me.lblDateTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDateTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDateTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDateTo.Location = New System.Drawing.Point(110, 41)
		Me.lblDateTo.Name = "lblDateTo"
		Me.lblDateTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
		Me.lblDateTo.TabIndex = 32
		Me.lblDateTo.Text = "&To Date:"
		'
		'fraSort
		'
		Me.fraSort.BackColor = System.Drawing.SystemColors.Control
		Me.fraSort.Controls.Add(Me.Label5)
		Me.fraSort.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSort.Location = New System.Drawing.Point(406, 42)
		Me.fraSort.Name = "fraSort"
		Me.fraSort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSort.Size = New System.Drawing.Size(52, 26)
		Me.fraSort.TabIndex = 53
		Me.fraSort.Text = "Frame1"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(1, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(53, 28)
		Me.Label5.TabIndex = 54
		Me.Label5.Text = "Sort Criteria"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'fraBusHours
		'
		Me.fraBusHours.BackColor = System.Drawing.SystemColors.Control
		Me.fraBusHours.Controls.Add(Me.cboDayTo)
		Me.fraBusHours.Controls.Add(Me.cboDayFrom)
		Me.fraBusHours.Controls.Add(Me.cmdSetDfltBusHours)
		Me.fraBusHours.Controls.Add(Me.txtTimeTo)
		Me.fraBusHours.Controls.Add(Me.txtTimeFrom)
		Me.fraBusHours.Controls.Add(Me.cmdSetAdvBusHours)
		Me.fraBusHours.Controls.Add(Me._optBusHours_1)
		Me.fraBusHours.Controls.Add(Me._optBusHours_0)
		Me.fraBusHours.Controls.Add(Me._lblBusHours_3)
		Me.fraBusHours.Controls.Add(Me._lblBusHours_2)
		Me.fraBusHours.Controls.Add(Me._lblBusHours_1)
		Me.fraBusHours.Controls.Add(Me._lblBusHours_0)
		Me.fraBusHours.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBusHours.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraBusHours.Location = New System.Drawing.Point(483, 159)
		Me.fraBusHours.Name = "fraBusHours"
		Me.fraBusHours.Padding = New System.Windows.Forms.Padding(0)
		Me.fraBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBusHours.Size = New System.Drawing.Size(204, 218)
		Me.fraBusHours.TabIndex = 34
		Me.fraBusHours.TabStop = False
		Me.fraBusHours.Text = "Business Hours"
		'
		'cboDayTo
		'
		Me.cboDayTo.BackColor = System.Drawing.SystemColors.Window
		Me.cboDayTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDayTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDayTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDayTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDayTo.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
		Me.cboDayTo.Location = New System.Drawing.Point(112, 55)
		Me.cboDayTo.Name = "cboDayTo"
		Me.cboDayTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDayTo.Size = New System.Drawing.Size(79, 22)
		Me.cboDayTo.TabIndex = 39
		'
		'cboDayFrom
		'
		Me.cboDayFrom.BackColor = System.Drawing.SystemColors.Window
		Me.cboDayFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDayFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDayFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDayFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDayFrom.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
		Me.cboDayFrom.Location = New System.Drawing.Point(25, 55)
		Me.cboDayFrom.Name = "cboDayFrom"
		Me.cboDayFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDayFrom.Size = New System.Drawing.Size(79, 22)
		Me.cboDayFrom.TabIndex = 37
		'
		'cmdSetDfltBusHours
		'
		Me.cmdSetDfltBusHours.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSetDfltBusHours.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSetDfltBusHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSetDfltBusHours.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSetDfltBusHours.Location = New System.Drawing.Point(107, 126)
		Me.cmdSetDfltBusHours.Name = "cmdSetDfltBusHours"
		Me.cmdSetDfltBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSetDfltBusHours.Size = New System.Drawing.Size(85, 23)
		Me.cmdSetDfltBusHours.TabIndex = 44
		Me.cmdSetDfltBusHours.Text = "Set &Default"
		Me.cmdSetDfltBusHours.UseVisualStyleBackColor = False
		'
		'txtTimeTo
		'
		Me.txtTimeTo.AcceptsReturn = True
		Me.txtTimeTo.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeTo.Location = New System.Drawing.Point(112, 97)
		Me.txtTimeTo.MaxLength = 0
		Me.txtTimeTo.Name = "txtTimeTo"
		Me.txtTimeTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeTo.Size = New System.Drawing.Size(79, 20)
		Me.txtTimeTo.TabIndex = 43
		Me.txtTimeTo.Text = "18:00"
		'
		'txtTimeFrom
		'
		Me.txtTimeFrom.AcceptsReturn = True
		Me.txtTimeFrom.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeFrom.Location = New System.Drawing.Point(25, 97)
		Me.txtTimeFrom.MaxLength = 0
		Me.txtTimeFrom.Name = "txtTimeFrom"
		Me.txtTimeFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeFrom.Size = New System.Drawing.Size(79, 20)
		Me.txtTimeFrom.TabIndex = 41
		Me.txtTimeFrom.Text = "06:00"
		'
		'cmdSetAdvBusHours
		'
		Me.cmdSetAdvBusHours.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSetAdvBusHours.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSetAdvBusHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSetAdvBusHours.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSetAdvBusHours.Location = New System.Drawing.Point(107, 185)
		Me.cmdSetAdvBusHours.Name = "cmdSetAdvBusHours"
		Me.cmdSetAdvBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSetAdvBusHours.Size = New System.Drawing.Size(85, 23)
		Me.cmdSetAdvBusHours.TabIndex = 46
		Me.cmdSetAdvBusHours.Text = "Set Advan&ced"
		Me.cmdSetAdvBusHours.UseVisualStyleBackColor = False
		'
		'_optBusHours_1
		'
		Me._optBusHours_1.BackColor = System.Drawing.SystemColors.Control
		Me._optBusHours_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBusHours_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBusHours_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBusHours.SetIndex(Me._optBusHours_1, CType(1, Short))
		Me._optBusHours_1.Location = New System.Drawing.Point(8, 165)
		Me._optBusHours_1.Name = "_optBusHours_1"
		Me._optBusHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBusHours_1.Size = New System.Drawing.Size(161, 17)
		Me._optBusHours_1.TabIndex = 45
		Me._optBusHours_1.TabStop = True
		Me._optBusHours_1.Text = "Ad&vanced"
		Me._optBusHours_1.UseVisualStyleBackColor = False
		'
		'_optBusHours_0
		'
		Me._optBusHours_0.BackColor = System.Drawing.SystemColors.Control
		Me._optBusHours_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBusHours_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBusHours_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBusHours.SetIndex(Me._optBusHours_0, CType(0, Short))
		Me._optBusHours_0.Location = New System.Drawing.Point(8, 20)
		Me._optBusHours_0.Name = "_optBusHours_0"
		Me._optBusHours_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBusHours_0.Size = New System.Drawing.Size(93, 17)
		Me._optBusHours_0.TabIndex = 35
		Me._optBusHours_0.TabStop = True
		Me._optBusHours_0.Text = "&Basic"
		Me._optBusHours_0.UseVisualStyleBackColor = False
		'
		'_lblBusHours_3
		'
		Me._lblBusHours_3.BackColor = System.Drawing.Color.Transparent
		Me._lblBusHours_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBusHours_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblBusHours_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBusHours.SetIndex(Me._lblBusHours_3, CType(3, Short))
		Me._lblBusHours_3.Location = New System.Drawing.Point(112, 81)
		Me._lblBusHours_3.Name = "_lblBusHours_3"
		Me._lblBusHours_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBusHours_3.Size = New System.Drawing.Size(79, 17)
		Me._lblBusHours_3.TabIndex = 42
		Me._lblBusHours_3.Text = "Time To:"
		'
		'_lblBusHours_2
		'
		Me._lblBusHours_2.BackColor = System.Drawing.Color.Transparent
		Me._lblBusHours_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBusHours_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblBusHours_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBusHours.SetIndex(Me._lblBusHours_2, CType(2, Short))
		Me._lblBusHours_2.Location = New System.Drawing.Point(25, 81)
		Me._lblBusHours_2.Name = "_lblBusHours_2"
		Me._lblBusHours_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBusHours_2.Size = New System.Drawing.Size(73, 17)
		Me._lblBusHours_2.TabIndex = 40
		Me._lblBusHours_2.Text = "Time From:"
		'
		'_lblBusHours_1
		'
		Me._lblBusHours_1.BackColor = System.Drawing.Color.Transparent
		Me._lblBusHours_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBusHours_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblBusHours_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBusHours.SetIndex(Me._lblBusHours_1, CType(1, Short))
		Me._lblBusHours_1.Location = New System.Drawing.Point(112, 39)
		Me._lblBusHours_1.Name = "_lblBusHours_1"
		Me._lblBusHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBusHours_1.Size = New System.Drawing.Size(79, 17)
		Me._lblBusHours_1.TabIndex = 38
		Me._lblBusHours_1.Text = "Day To:"
		'
		'_lblBusHours_0
		'
		Me._lblBusHours_0.BackColor = System.Drawing.Color.Transparent
		Me._lblBusHours_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBusHours_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblBusHours_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBusHours.SetIndex(Me._lblBusHours_0, CType(0, Short))
		Me._lblBusHours_0.Location = New System.Drawing.Point(25, 39)
		Me._lblBusHours_0.Name = "_lblBusHours_0"
		Me._lblBusHours_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBusHours_0.Size = New System.Drawing.Size(73, 17)
		Me._lblBusHours_0.TabIndex = 36
		Me._lblBusHours_0.Text = "Day From:"
		'
		'fraSelCriteria
		'
		Me.fraSelCriteria.BackColor = System.Drawing.SystemColors.Control
		Me.fraSelCriteria.Controls.Add(Me.lblAcctID)
		Me.fraSelCriteria.Controls.Add(Me.picSortGroup)
		Me.fraSelCriteria.Controls.Add(Me.txtTags)
		Me.fraSelCriteria.Controls.Add(Me.txtLPNs)
		Me.fraSelCriteria.Controls.Add(Me.txtFleetIDs)
		Me.fraSelCriteria.Controls.Add(Me.txtAcctID)
		Me.fraSelCriteria.Controls.Add(Me._cmdLookupIDs_0)
		Me.fraSelCriteria.Controls.Add(Me._cmdLookupIDs_1)
		Me.fraSelCriteria.Controls.Add(Me._cmdLookupIDs_2)
		Me.fraSelCriteria.Controls.Add(Me._cmdLookupIDs_3)
		Me.fraSelCriteria.Controls.Add(Me.lblTags)
		Me.fraSelCriteria.Controls.Add(Me.lblLPNs)
		Me.fraSelCriteria.Controls.Add(Me.lblFleetIDs)
		Me.fraSelCriteria.Controls.Add(Me.lblAcctIDs)
		Me.fraSelCriteria.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSelCriteria.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraSelCriteria.Location = New System.Drawing.Point(224, 49)
		Me.fraSelCriteria.Name = "fraSelCriteria"
		Me.fraSelCriteria.Padding = New System.Windows.Forms.Padding(0)
		Me.fraSelCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSelCriteria.Size = New System.Drawing.Size(240, 411)
		Me.fraSelCriteria.TabIndex = 12
		Me.fraSelCriteria.TabStop = False
		Me.fraSelCriteria.Text = "Selection Criteria"
		'
		'lblAcctID
		'
		Me.lblAcctID.AutoSize = True
		Me.lblAcctID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcctID.Location = New System.Drawing.Point(12, 20)
		Me.lblAcctID.Name = "lblAcctID"
		Me.lblAcctID.Size = New System.Drawing.Size(75, 14)
		Me.lblAcctID.TabIndex = 59
		Me.lblAcctID.Text = "&Account IDs:"
		'
		'picSortGroup
		'
		Me.picSortGroup.BackColor = System.Drawing.SystemColors.Control
		Me.picSortGroup.Controls.Add(Me._optSortCriteria_0)
		Me.picSortGroup.Controls.Add(Me._optSortCriteria_3)
		Me.picSortGroup.Controls.Add(Me._optSortCriteria_2)
		Me.picSortGroup.Controls.Add(Me._optSortCriteria_1)
		Me.picSortGroup.Controls.Add(Me.ShapeContainer2)
		Me.picSortGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.picSortGroup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picSortGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picSortGroup.Location = New System.Drawing.Point(198, 16)
		Me.picSortGroup.Name = "picSortGroup"
		Me.picSortGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picSortGroup.Size = New System.Drawing.Size(16, 313)
		Me.picSortGroup.TabIndex = 58
		'
		'_optSortCriteria_0
		'
		Me._optSortCriteria_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSortCriteria_0.Checked = True
		Me._optSortCriteria_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSortCriteria_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSortCriteria_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortCriteria.SetIndex(Me._optSortCriteria_0, CType(0, Short))
		Me._optSortCriteria_0.Location = New System.Drawing.Point(5, 2)
		Me._optSortCriteria_0.Name = "_optSortCriteria_0"
		Me._optSortCriteria_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSortCriteria_0.Size = New System.Drawing.Size(14, 13)
		Me._optSortCriteria_0.TabIndex = 25
		Me._optSortCriteria_0.TabStop = True
		Me._optSortCriteria_0.UseVisualStyleBackColor = False
		'
		'_optSortCriteria_3
		'
		Me._optSortCriteria_3.BackColor = System.Drawing.SystemColors.Control
		Me._optSortCriteria_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSortCriteria_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSortCriteria_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortCriteria.SetIndex(Me._optSortCriteria_3, CType(3, Short))
		Me._optSortCriteria_3.Location = New System.Drawing.Point(5, 291)
		Me._optSortCriteria_3.Name = "_optSortCriteria_3"
		Me._optSortCriteria_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSortCriteria_3.Size = New System.Drawing.Size(11, 13)
		Me._optSortCriteria_3.TabIndex = 28
		Me._optSortCriteria_3.TabStop = True
		Me._optSortCriteria_3.UseVisualStyleBackColor = False
		'
		'_optSortCriteria_2
		'
		Me._optSortCriteria_2.BackColor = System.Drawing.SystemColors.Control
		Me._optSortCriteria_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSortCriteria_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSortCriteria_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortCriteria.SetIndex(Me._optSortCriteria_2, CType(2, Short))
		Me._optSortCriteria_2.Location = New System.Drawing.Point(3, 192)
		Me._optSortCriteria_2.Name = "_optSortCriteria_2"
		Me._optSortCriteria_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSortCriteria_2.Size = New System.Drawing.Size(11, 13)
		Me._optSortCriteria_2.TabIndex = 27
		Me._optSortCriteria_2.TabStop = True
		Me._optSortCriteria_2.UseVisualStyleBackColor = False
		'
		'_optSortCriteria_1
		'
		Me._optSortCriteria_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSortCriteria_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSortCriteria_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optSortCriteria_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSortCriteria.SetIndex(Me._optSortCriteria_1, CType(1, Short))
		Me._optSortCriteria_1.Location = New System.Drawing.Point(3, 94)
		Me._optSortCriteria_1.Name = "_optSortCriteria_1"
		Me._optSortCriteria_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSortCriteria_1.Size = New System.Drawing.Size(14, 13)
		Me._optSortCriteria_1.TabIndex = 26
		Me._optSortCriteria_1.TabStop = True
		Me._optSortCriteria_1.UseVisualStyleBackColor = False
		'
		'txtTags
		'
		Me.txtTags.AcceptsReturn = True
		Me.txtTags.BackColor = System.Drawing.SystemColors.Window
		Me.txtTags.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTags.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTags.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTags.Location = New System.Drawing.Point(12, 326)
		Me.txtTags.MaxLength = 0
		Me.txtTags.Multiline = True
		Me.txtTags.Name = "txtTags"
		Me.txtTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTags.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtTags.Size = New System.Drawing.Size(169, 73)
		Me.txtTags.TabIndex = 23
		'
		'txtLPNs
		'
		Me.txtLPNs.AcceptsReturn = True
		Me.txtLPNs.BackColor = System.Drawing.SystemColors.Window
		Me.txtLPNs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLPNs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLPNs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLPNs.Location = New System.Drawing.Point(12, 228)
		Me.txtLPNs.MaxLength = 0
		Me.txtLPNs.Multiline = True
		Me.txtLPNs.Name = "txtLPNs"
		Me.txtLPNs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLPNs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtLPNs.Size = New System.Drawing.Size(169, 73)
		Me.txtLPNs.TabIndex = 20
		'
		'txtFleetIDs
		'
		Me.txtFleetIDs.AcceptsReturn = True
		Me.txtFleetIDs.BackColor = System.Drawing.SystemColors.Window
		Me.txtFleetIDs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFleetIDs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFleetIDs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFleetIDs.Location = New System.Drawing.Point(12, 132)
		Me.txtFleetIDs.MaxLength = 0
		Me.txtFleetIDs.Multiline = True
		Me.txtFleetIDs.Name = "txtFleetIDs"
		Me.txtFleetIDs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFleetIDs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtFleetIDs.Size = New System.Drawing.Size(169, 73)
		Me.txtFleetIDs.TabIndex = 17
		'
		'txtAcctID
		'
		Me.txtAcctID.AcceptsReturn = True
		Me.txtAcctID.BackColor = System.Drawing.SystemColors.Window
		Me.txtAcctID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAcctID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAcctID.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAcctID.Location = New System.Drawing.Point(12, 36)
		Me.txtAcctID.MaxLength = 0
		Me.txtAcctID.Multiline = True
		Me.txtAcctID.Name = "txtAcctID"
		Me.txtAcctID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAcctID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtAcctID.Size = New System.Drawing.Size(169, 73)
		Me.txtAcctID.TabIndex = 14
		'
		'lblTags
		'
		Me.lblTags.BackColor = System.Drawing.Color.Transparent
		Me.lblTags.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTags.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTags.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTags.Location = New System.Drawing.Point(12, 310)
		Me.lblTags.Name = "lblTags"
		Me.lblTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTags.Size = New System.Drawing.Size(169, 13)
		Me.lblTags.TabIndex = 22
		Me.lblTags.Text = "e-Tag Serial &Numbers:"
		'
		'lblLPNs
		'
		Me.lblLPNs.BackColor = System.Drawing.Color.Transparent
		Me.lblLPNs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLPNs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLPNs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLPNs.Location = New System.Drawing.Point(12, 212)
		Me.lblLPNs.Name = "lblLPNs"
		Me.lblLPNs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLPNs.Size = New System.Drawing.Size(169, 13)
		Me.lblLPNs.TabIndex = 19
		Me.lblLPNs.Text = "&Licence Plate Numbers:"
		'
		'lblFleetIDs
		'
		Me.lblFleetIDs.BackColor = System.Drawing.Color.Transparent
		Me.lblFleetIDs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFleetIDs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFleetIDs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFleetIDs.Location = New System.Drawing.Point(12, 116)
		Me.lblFleetIDs.Name = "lblFleetIDs"
		Me.lblFleetIDs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFleetIDs.Size = New System.Drawing.Size(169, 13)
		Me.lblFleetIDs.TabIndex = 16
		Me.lblFleetIDs.Text = "&Fleet IDs:"
		'
		'lblAcctIDs
		'
		Me.lblAcctIDs.BackColor = System.Drawing.Color.Transparent
		Me.lblAcctIDs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcctIDs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcctIDs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcctIDs.Location = New System.Drawing.Point(12, 20)
		Me.lblAcctIDs.Name = "lblAcctIDs"
		Me.lblAcctIDs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcctIDs.Size = New System.Drawing.Size(169, 13)
		Me.lblAcctIDs.TabIndex = 13
		Me.lblAcctIDs.Text = "&" & vbCrLf & "s:"
		'
		'fraRptOutput
		'
		Me.fraRptOutput.BackColor = System.Drawing.SystemColors.Control
		Me.fraRptOutput.Controls.Add(Me._optRptOutputType_2)
		Me.fraRptOutput.Controls.Add(Me._optRptOutputType_1)
		Me.fraRptOutput.Controls.Add(Me._optRptOutputType_3)
		Me.fraRptOutput.Controls.Add(Me._optRptOutputType_0)
		Me.fraRptOutput.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraRptOutput.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraRptOutput.Location = New System.Drawing.Point(12, 336)
		Me.fraRptOutput.Name = "fraRptOutput"
		Me.fraRptOutput.Padding = New System.Windows.Forms.Padding(0)
		Me.fraRptOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraRptOutput.Size = New System.Drawing.Size(194, 120)
		Me.fraRptOutput.TabIndex = 9
		Me.fraRptOutput.TabStop = False
		Me.fraRptOutput.Text = "Report Output"
		'
		'_optRptOutputType_2
		'
		Me._optRptOutputType_2.BackColor = System.Drawing.SystemColors.Control
		Me._optRptOutputType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptOutputType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptOutputType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptOutputType.SetIndex(Me._optRptOutputType_2, CType(2, Short))
		Me._optRptOutputType_2.Location = New System.Drawing.Point(8, 63)
		Me._optRptOutputType_2.Name = "_optRptOutputType_2"
		Me._optRptOutputType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptOutputType_2.Size = New System.Drawing.Size(177, 25)
		Me._optRptOutputType_2.TabIndex = 66
		Me._optRptOutputType_2.TabStop = True
		Me._optRptOutputType_2.Text = "Create Excel File and &Open"
		Me._optRptOutputType_2.UseVisualStyleBackColor = False
		'
		'_optRptOutputType_1
		'
		Me._optRptOutputType_1.BackColor = System.Drawing.SystemColors.Control
		Me._optRptOutputType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptOutputType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptOutputType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptOutputType.SetIndex(Me._optRptOutputType_1, CType(1, Short))
		Me._optRptOutputType_1.Location = New System.Drawing.Point(8, 40)
		Me._optRptOutputType_1.Name = "_optRptOutputType_1"
		Me._optRptOutputType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptOutputType_1.Size = New System.Drawing.Size(177, 25)
		Me._optRptOutputType_1.TabIndex = 59
		Me._optRptOutputType_1.TabStop = True
		Me._optRptOutputType_1.Text = "Create Excel File (XLS)"
		Me._optRptOutputType_1.UseVisualStyleBackColor = False
		'
		'_optRptOutputType_3
		'
		Me._optRptOutputType_3.BackColor = System.Drawing.SystemColors.Control
		Me._optRptOutputType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptOutputType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptOutputType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptOutputType.SetIndex(Me._optRptOutputType_3, CType(3, Short))
		Me._optRptOutputType_3.Location = New System.Drawing.Point(8, 82)
		Me._optRptOutputType_3.Name = "_optRptOutputType_3"
		Me._optRptOutputType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptOutputType_3.Size = New System.Drawing.Size(177, 33)
		Me._optRptOutputType_3.TabIndex = 11
		Me._optRptOutputType_3.TabStop = True
		Me._optRptOutputType_3.Text = "Pre&view Only"
		Me._optRptOutputType_3.UseVisualStyleBackColor = False
		'
		'_optRptOutputType_0
		'
		Me._optRptOutputType_0.BackColor = System.Drawing.SystemColors.Control
		Me._optRptOutputType_0.Checked = True
		Me._optRptOutputType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptOutputType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptOutputType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptOutputType.SetIndex(Me._optRptOutputType_0, CType(0, Short))
		Me._optRptOutputType_0.Location = New System.Drawing.Point(8, 17)
		Me._optRptOutputType_0.Name = "_optRptOutputType_0"
		Me._optRptOutputType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptOutputType_0.Size = New System.Drawing.Size(177, 25)
		Me._optRptOutputType_0.TabIndex = 10
		Me._optRptOutputType_0.TabStop = True
		Me._optRptOutputType_0.Text = "Create Text File (CSV)"
		Me._optRptOutputType_0.UseVisualStyleBackColor = True
		'
		'fraRptType
		'
		Me.fraRptType.BackColor = System.Drawing.SystemColors.Control
		Me.fraRptType.Controls.Add(Me._optRptType_2)
		Me.fraRptType.Controls.Add(Me._optRptType_1)
		Me.fraRptType.Controls.Add(Me._optRptType_0)
		Me.fraRptType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraRptType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.fraRptType.Location = New System.Drawing.Point(12, 222)
		Me.fraRptType.Name = "fraRptType"
		Me.fraRptType.Padding = New System.Windows.Forms.Padding(0)
		Me.fraRptType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraRptType.Size = New System.Drawing.Size(194, 95)
		Me.fraRptType.TabIndex = 5
		Me.fraRptType.TabStop = False
		Me.fraRptType.Text = "Report Type"
		'
		'_optRptType_2
		'
		Me._optRptType_2.BackColor = System.Drawing.SystemColors.Control
		Me._optRptType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptType.SetIndex(Me._optRptType_2, CType(2, Short))
		Me._optRptType_2.Location = New System.Drawing.Point(8, 63)
		Me._optRptType_2.Name = "_optRptType_2"
		Me._optRptType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptType_2.Size = New System.Drawing.Size(106, 21)
		Me._optRptType_2.TabIndex = 8
		Me._optRptType_2.TabStop = True
		Me._optRptType_2.Text = "Business &Hours"
		Me._optRptType_2.UseVisualStyleBackColor = False
		'
		'_optRptType_1
		'
		Me._optRptType_1.BackColor = System.Drawing.SystemColors.Control
		Me._optRptType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptType.SetIndex(Me._optRptType_1, CType(1, Short))
		Me._optRptType_1.Location = New System.Drawing.Point(8, 41)
		Me._optRptType_1.Name = "_optRptType_1"
		Me._optRptType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptType_1.Size = New System.Drawing.Size(106, 21)
		Me._optRptType_1.TabIndex = 7
		Me._optRptType_1.TabStop = True
		Me._optRptType_1.Text = "&Weekday"
		Me._optRptType_1.UseVisualStyleBackColor = False
		'
		'_optRptType_0
		'
		Me._optRptType_0.BackColor = System.Drawing.SystemColors.Control
		Me._optRptType_0.Checked = True
		Me._optRptType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRptType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optRptType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRptType.SetIndex(Me._optRptType_0, CType(0, Short))
		Me._optRptType_0.Location = New System.Drawing.Point(8, 19)
		Me._optRptType_0.Name = "_optRptType_0"
		Me._optRptType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRptType_0.Size = New System.Drawing.Size(106, 21)
		Me._optRptType_0.TabIndex = 6
		Me._optRptType_0.TabStop = True
		Me._optRptType_0.Text = "&Summary"
		Me._optRptType_0.UseVisualStyleBackColor = False
		'
		'cmdInstructions
		'
		Me.cmdInstructions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.cmdInstructions.Caption = "&User Instructions"
		Me.cmdInstructions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInstructions.FontBold = False
		Me.cmdInstructions.Location = New System.Drawing.Point(13, 5)
		Me.cmdInstructions.Name = "cmdInstructions"
		Me.cmdInstructions.Size = New System.Drawing.Size(112, 28)
		Me.cmdInstructions.TabIndex = 0
		'
		'cmdClose
		'
		Me.cmdClose.Caption = "E&xit Application"
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.FontBold = False
		Me.cmdClose.Location = New System.Drawing.Point(577, 5)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(109, 28)
		Me.cmdClose.TabIndex = 52
		'
		'cmdFAQs
		'
		Me.cmdFAQs.Caption = "FA&Qs"
		Me.cmdFAQs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFAQs.FontBold = False
		Me.cmdFAQs.Location = New System.Drawing.Point(309, 509)
		Me.cmdFAQs.Name = "cmdFAQs"
		Me.cmdFAQs.Size = New System.Drawing.Size(70, 28)
		Me.cmdFAQs.TabIndex = 49
		'
		'cmdSaveProfile
		'
		Me.cmdSaveProfile.Caption = "Save &Profile"
		Me.cmdSaveProfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveProfile.FontBold = False
		Me.cmdSaveProfile.Location = New System.Drawing.Point(483, 434)
		Me.cmdSaveProfile.Name = "cmdSaveProfile"
		Me.cmdSaveProfile.Size = New System.Drawing.Size(93, 28)
		Me.cmdSaveProfile.TabIndex = 47
		'
		'cmdCreateReport
		'
		Me.cmdCreateReport.Caption = "Create &Report"
		Me.cmdCreateReport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCreateReport.FontBold = False
		Me.cmdCreateReport.Location = New System.Drawing.Point(590, 434)
		Me.cmdCreateReport.Name = "cmdCreateReport"
		Me.cmdCreateReport.Size = New System.Drawing.Size(93, 28)
		Me.cmdCreateReport.TabIndex = 48
		'
		'lblHeader
		'
		Me.lblHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(72, Byte), Integer))
		Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(66, Byte), Integer))
		Me.lblHeader.Location = New System.Drawing.Point(121, 5)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader.Size = New System.Drawing.Size(455, 28)
		Me.lblHeader.TabIndex = 56
		Me.lblHeader.Text = "Obrovo Invoice Manager V4.0.2"
		Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Image1
		'
		Me.Image1.BackColor = System.Drawing.SystemColors.Control
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.ErrorImage = Nothing
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.InitialImage = Nothing
		Me.Image1.Location = New System.Drawing.Point(508, 509)
		Me.Image1.Name = "Image1"
		Me.Image1.Padding = New System.Windows.Forms.Padding(1)
		Me.Image1.Size = New System.Drawing.Size(165, 45)
		Me.Image1.TabIndex = 58
		Me.Image1.TabStop = False
		'
		'imgSwish
		'
		Me.imgSwish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.imgSwish.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgSwish.ErrorImage = Nothing
		Me.imgSwish.InitialImage = Nothing
		Me.imgSwish.Location = New System.Drawing.Point(0, 434)
		Me.imgSwish.Name = "imgSwish"
		Me.imgSwish.Size = New System.Drawing.Size(707, 76)
		Me.imgSwish.TabIndex = 59
		Me.imgSwish.TabStop = False
		'
		'lblSwish
		'
		Me.lblSwish.BackColor = System.Drawing.SystemColors.Control
		Me.lblSwish.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSwish.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSwish.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSwish.ForeColor = System.Drawing.SystemColors.Control
		Me.lblSwish.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblSwish.Location = New System.Drawing.Point(21, 509)
		Me.lblSwish.Name = "lblSwish"
		Me.lblSwish.Padding = New System.Windows.Forms.Padding(100)
		Me.lblSwish.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSwish.Size = New System.Drawing.Size(132, 45)
		Me.lblSwish.TabIndex = 51
		'
		'lblViewDisclaimer
		'
		Me.lblViewDisclaimer.AutoSize = True
		Me.lblViewDisclaimer.BackColor = System.Drawing.SystemColors.Control
		Me.lblViewDisclaimer.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblViewDisclaimer.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblViewDisclaimer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblViewDisclaimer.Location = New System.Drawing.Point(290, 550)
		Me.lblViewDisclaimer.Name = "lblViewDisclaimer"
		Me.lblViewDisclaimer.Size = New System.Drawing.Size(117, 14)
		Me.lblViewDisclaimer.TabIndex = 61
		Me.lblViewDisclaimer.Text = "View the Disclaimer"
		'
		'lblCompany
		'
		Me.lblCompany.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompany.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblCompany.ForeColor = System.Drawing.Color.Black
		Me.lblCompany.Location = New System.Drawing.Point(13, 499)
		Me.lblCompany.Margin = New System.Windows.Forms.Padding(0)
		Me.lblCompany.Name = "lblCompany"
		Me.lblCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompany.Size = New System.Drawing.Size(149, 55)
		Me.lblCompany.TabIndex = 55
		Me.lblCompany.Text = "Obrovo Group support@tollinvoices.example www.tollinvoices.example"
		Me.lblCompany.UseCompatibleTextRendering = True
		'
		'txtOutputFile
		'
		Me.txtOutputFile.AcceptsReturn = True
		Me.txtOutputFile.BackColor = System.Drawing.SystemColors.Window
		Me.txtOutputFile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOutputFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOutputFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOutputFile.Location = New System.Drawing.Point(13, 541)
		Me.txtOutputFile.MaxLength = 0
		Me.txtOutputFile.Name = "txtOutputFile"
		Me.txtOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOutputFile.Size = New System.Drawing.Size(158, 20)
		Me.txtOutputFile.TabIndex = 62
		Me.txtOutputFile.TabStop = False
		Me.txtOutputFile.Visible = False
		'
		'FMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(698, 573)
		Me.Controls.Add(Me.txtOutputFile)
		Me.Controls.Add(Me.lblViewDisclaimer)
		Me.Controls.Add(Me.fraCurrProfile)
		Me.Controls.Add(Me.fraDateRange)
		Me.Controls.Add(Me.fraSort)
		Me.Controls.Add(Me.fraBusHours)
		Me.Controls.Add(Me.fraSelCriteria)
		Me.Controls.Add(Me.fraRptOutput)
		Me.Controls.Add(Me.fraRptType)
		Me.Controls.Add(Me.cmdInstructions)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdFAQs)
		Me.Controls.Add(Me.cmdSaveProfile)
		Me.Controls.Add(Me.cmdCreateReport)
		Me.Controls.Add(Me.cmdManageInvoices)
		Me.Controls.Add(Me.lblHeader)
		Me.Controls.Add(Me.lblCompany)
		Me.Controls.Add(Me.Image1)
		Me.Controls.Add(Me.imgSwish)
		Me.Controls.Add(Me.lblSwish)
		Me.Controls.Add(Me.ShapeContainer1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.Name = mMOD_NAME
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.fraCurrProfile.ResumeLayout(False)
		Me.fraDateRange.ResumeLayout(False)
		Me.fraDateRange.PerformLayout()
		Me.fraSort.ResumeLayout(False)
		Me.fraBusHours.ResumeLayout(False)
		Me.fraBusHours.PerformLayout()
		Me.fraSelCriteria.ResumeLayout(False)
		Me.fraSelCriteria.PerformLayout()
		Me.picSortGroup.ResumeLayout(False)
		Me.fraRptOutput.ResumeLayout(False)
		Me.fraRptType.ResumeLayout(False)
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgSwish, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdLookupIDs, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBusHours, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optBusHours, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optRptOutputType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optRptType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optSortCriteria, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.radRange, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.shpSortFocus, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
