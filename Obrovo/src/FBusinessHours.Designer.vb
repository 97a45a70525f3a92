<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FBusinessHours
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdInstructions As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents _chkDay_7 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_6 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_5 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_4 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_3 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkDay_1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdReturnToDflt As System.Windows.Forms.Button
    Public WithEvents _txtHours_7 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_7 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtTimeFrom_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtHours_1 As System.Windows.Forms.TextBox
    Public WithEvents _lblEndTime_7 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_6 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_5 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_4 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_3 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_2 As System.Windows.Forms.Label
    Public WithEvents _lblEndTime_1 As System.Windows.Forms.Label
    Public WithEvents _lblBusHours_1 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_6 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_5 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_4 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_3 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_2 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_1 As System.Windows.Forms.Label
    Public WithEvents _lblHrs_0 As System.Windows.Forms.Label
    Public WithEvents _lblBusHours_0 As System.Windows.Forms.Label
    Public WithEvents _lblBusHours_2 As System.Windows.Forms.Label
    Public WithEvents _lblBusHours_3 As System.Windows.Forms.Label
    Public WithEvents fraBusHours As System.Windows.Forms.GroupBox
    Public WithEvents cmdAddNonBusHours As System.Windows.Forms.Button
    Public WithEvents txtNonBusHours As System.Windows.Forms.TextBox
    Public WithEvents fraNonBusDays As System.Windows.Forms.GroupBox
    Public WithEvents chkDay As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents lblBusHours As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblEndTime As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblHrs As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtHours As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTimeFrom As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBusinessHours))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._txtHours_2 = New System.Windows.Forms.TextBox
        Me.cmdInstructions = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.fraBusHours = New System.Windows.Forms.GroupBox
        Me._chkDay_7 = New System.Windows.Forms.CheckBox
        Me._chkDay_6 = New System.Windows.Forms.CheckBox
        Me._chkDay_5 = New System.Windows.Forms.CheckBox
        Me._chkDay_4 = New System.Windows.Forms.CheckBox
        Me._chkDay_3 = New System.Windows.Forms.CheckBox
        Me._chkDay_2 = New System.Windows.Forms.CheckBox
        Me._chkDay_1 = New System.Windows.Forms.CheckBox
        Me.cmdReturnToDflt = New System.Windows.Forms.Button
        Me._txtHours_7 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_7 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_6 = New System.Windows.Forms.TextBox
        Me._txtHours_6 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_5 = New System.Windows.Forms.TextBox
        Me._txtHours_5 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_4 = New System.Windows.Forms.TextBox
        Me._txtHours_4 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_3 = New System.Windows.Forms.TextBox
        Me._txtHours_3 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_2 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_1 = New System.Windows.Forms.TextBox
        Me._txtHours_1 = New System.Windows.Forms.TextBox
        Me._lblEndTime_7 = New System.Windows.Forms.Label
        Me._lblEndTime_6 = New System.Windows.Forms.Label
        Me._lblEndTime_5 = New System.Windows.Forms.Label
        Me._lblEndTime_4 = New System.Windows.Forms.Label
        Me._lblEndTime_3 = New System.Windows.Forms.Label
        Me._lblEndTime_2 = New System.Windows.Forms.Label
        Me._lblEndTime_1 = New System.Windows.Forms.Label
        Me._lblBusHours_1 = New System.Windows.Forms.Label
        Me._lblHrs_6 = New System.Windows.Forms.Label
        Me._lblHrs_5 = New System.Windows.Forms.Label
        Me._lblHrs_4 = New System.Windows.Forms.Label
        Me._lblHrs_3 = New System.Windows.Forms.Label
        Me._lblHrs_2 = New System.Windows.Forms.Label
        Me._lblHrs_1 = New System.Windows.Forms.Label
        Me._lblHrs_0 = New System.Windows.Forms.Label
        Me._lblBusHours_0 = New System.Windows.Forms.Label
        Me._lblBusHours_2 = New System.Windows.Forms.Label
        Me._lblBusHours_3 = New System.Windows.Forms.Label
        Me.fraNonBusDays = New System.Windows.Forms.GroupBox
        Me.dtpBusinessDay = New System.Windows.Forms.DateTimePicker
        Me.cmdAddNonBusHours = New System.Windows.Forms.Button
        Me.txtNonBusHours = New System.Windows.Forms.TextBox
        Me.chkDay = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.lblBusHours = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblEndTime = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblHrs = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtHours = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTimeFrom = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.fraBusHours.SuspendLayout()
        Me.fraNonBusDays.SuspendLayout()
        CType(Me.chkDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHrs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimeFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_txtHours_2
        '
        Me._txtHours_2.AcceptsReturn = True
        Me._txtHours_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_2, CType(2, Short))
        Me._txtHours_2.Location = New System.Drawing.Point(191, 70)
        Me._txtHours_2.MaxLength = 0
        Me._txtHours_2.Name = "_txtHours_2"
        Me._txtHours_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_2.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_2.TabIndex = 12
        Me._txtHours_2.Text = "8.0"
        Me._txtHours_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdInstructions
        '
        Me.cmdInstructions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInstructions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInstructions.Location = New System.Drawing.Point(11, 307)
        Me.cmdInstructions.Name = "cmdInstructions"
        Me.cmdInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInstructions.Size = New System.Drawing.Size(100, 23)
        Me.cmdInstructions.TabIndex = 44
        Me.cmdInstructions.Text = "&User Instructions"
        Me.cmdInstructions.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(454, 307)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 46
        Me.cmdCancel.Tag = "R T"
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(363, 307)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 45
        Me.cmdOK.Tag = "R T"
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'fraBusHours
        '
        Me.fraBusHours.BackColor = System.Drawing.SystemColors.Control
        Me.fraBusHours.Controls.Add(Me._chkDay_7)
        Me.fraBusHours.Controls.Add(Me._chkDay_6)
        Me.fraBusHours.Controls.Add(Me._chkDay_5)
        Me.fraBusHours.Controls.Add(Me._chkDay_4)
        Me.fraBusHours.Controls.Add(Me._chkDay_3)
        Me.fraBusHours.Controls.Add(Me._chkDay_2)
        Me.fraBusHours.Controls.Add(Me._chkDay_1)
        Me.fraBusHours.Controls.Add(Me.cmdReturnToDflt)
        Me.fraBusHours.Controls.Add(Me._txtHours_7)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_7)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_6)
        Me.fraBusHours.Controls.Add(Me._txtHours_6)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_5)
        Me.fraBusHours.Controls.Add(Me._txtHours_5)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_4)
        Me.fraBusHours.Controls.Add(Me._txtHours_4)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_3)
        Me.fraBusHours.Controls.Add(Me._txtHours_3)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_2)
        Me.fraBusHours.Controls.Add(Me._txtHours_2)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_1)
        Me.fraBusHours.Controls.Add(Me._txtHours_1)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_7)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_6)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_5)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_4)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_3)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_2)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_1)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_1)
        Me.fraBusHours.Controls.Add(Me._lblHrs_6)
        Me.fraBusHours.Controls.Add(Me._lblHrs_5)
        Me.fraBusHours.Controls.Add(Me._lblHrs_4)
        Me.fraBusHours.Controls.Add(Me._lblHrs_3)
        Me.fraBusHours.Controls.Add(Me._lblHrs_2)
        Me.fraBusHours.Controls.Add(Me._lblHrs_1)
        Me.fraBusHours.Controls.Add(Me._lblHrs_0)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_0)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_2)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_3)
        Me.fraBusHours.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraBusHours.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.fraBusHours.Location = New System.Drawing.Point(13, 10)
        Me.fraBusHours.Name = "fraBusHours"
        Me.fraBusHours.Padding = New System.Windows.Forms.Padding(0)
        Me.fraBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBusHours.Size = New System.Drawing.Size(336, 285)
        Me.fraBusHours.TabIndex = 0
        Me.fraBusHours.TabStop = False
        Me.fraBusHours.Text = "Business Hours"
        '
        '_chkDay_7
        '
        Me._chkDay_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_7, CType(7, Short))
        Me._chkDay_7.Location = New System.Drawing.Point(38, 210)
        Me._chkDay_7.Name = "_chkDay_7"
        Me._chkDay_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_7.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_7.TabIndex = 35
        Me._chkDay_7.Text = "Sunday"
        Me._chkDay_7.UseVisualStyleBackColor = False
        '
        '_chkDay_6
        '
        Me._chkDay_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_6, CType(6, Short))
        Me._chkDay_6.Location = New System.Drawing.Point(38, 182)
        Me._chkDay_6.Name = "_chkDay_6"
        Me._chkDay_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_6.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_6.TabIndex = 30
        Me._chkDay_6.Text = "Sunday"
        Me._chkDay_6.UseVisualStyleBackColor = False
        '
        '_chkDay_5
        '
        Me._chkDay_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_5, CType(5, Short))
        Me._chkDay_5.Location = New System.Drawing.Point(38, 154)
        Me._chkDay_5.Name = "_chkDay_5"
        Me._chkDay_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_5.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_5.TabIndex = 25
        Me._chkDay_5.Text = "Sunday"
        Me._chkDay_5.UseVisualStyleBackColor = False
        '
        '_chkDay_4
        '
        Me._chkDay_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_4, CType(4, Short))
        Me._chkDay_4.Location = New System.Drawing.Point(38, 126)
        Me._chkDay_4.Name = "_chkDay_4"
        Me._chkDay_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_4.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_4.TabIndex = 20
        Me._chkDay_4.Text = "Sunday"
        Me._chkDay_4.UseVisualStyleBackColor = False
        '
        '_chkDay_3
        '
        Me._chkDay_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_3, CType(3, Short))
        Me._chkDay_3.Location = New System.Drawing.Point(38, 98)
        Me._chkDay_3.Name = "_chkDay_3"
        Me._chkDay_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_3.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_3.TabIndex = 15
        Me._chkDay_3.Text = "Sunday"
        Me._chkDay_3.UseVisualStyleBackColor = False
        '
        '_chkDay_2
        '
        Me._chkDay_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_2, CType(2, Short))
        Me._chkDay_2.Location = New System.Drawing.Point(38, 70)
        Me._chkDay_2.Name = "_chkDay_2"
        Me._chkDay_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_2.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_2.TabIndex = 10
        Me._chkDay_2.Text = "Sunday"
        Me._chkDay_2.UseVisualStyleBackColor = False
        '
        '_chkDay_1
        '
        Me._chkDay_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkDay_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDay_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDay_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDay.SetIndex(Me._chkDay_1, CType(1, Short))
        Me._chkDay_1.Location = New System.Drawing.Point(38, 42)
        Me._chkDay_1.Name = "_chkDay_1"
        Me._chkDay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDay_1.Size = New System.Drawing.Size(84, 21)
        Me._chkDay_1.TabIndex = 5
        Me._chkDay_1.Text = "&Sunday"
        Me._chkDay_1.UseVisualStyleBackColor = False
        '
        'cmdReturnToDflt
        '
        Me.cmdReturnToDflt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturnToDflt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturnToDflt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturnToDflt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturnToDflt.Location = New System.Drawing.Point(217, 245)
        Me.cmdReturnToDflt.Name = "cmdReturnToDflt"
        Me.cmdReturnToDflt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturnToDflt.Size = New System.Drawing.Size(100, 23)
        Me.cmdReturnToDflt.TabIndex = 40
        Me.cmdReturnToDflt.Text = "&Return to Defaults"
        Me.cmdReturnToDflt.UseVisualStyleBackColor = False
        '
        '_txtHours_7
        '
        Me._txtHours_7.AcceptsReturn = True
        Me._txtHours_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_7, CType(7, Short))
        Me._txtHours_7.Location = New System.Drawing.Point(191, 210)
        Me._txtHours_7.MaxLength = 0
        Me._txtHours_7.Name = "_txtHours_7"
        Me._txtHours_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_7.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_7.TabIndex = 37
        Me._txtHours_7.Text = "8.0"
        Me._txtHours_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTimeFrom_7
        '
        Me._txtTimeFrom_7.AcceptsReturn = True
        Me._txtTimeFrom_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_7, CType(7, Short))
        Me._txtTimeFrom_7.Location = New System.Drawing.Point(124, 210)
        Me._txtTimeFrom_7.MaxLength = 0
        Me._txtTimeFrom_7.Name = "_txtTimeFrom_7"
        Me._txtTimeFrom_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_7.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_7.TabIndex = 36
        Me._txtTimeFrom_7.Text = "06:00"
        '
        '_txtTimeFrom_6
        '
        Me._txtTimeFrom_6.AcceptsReturn = True
        Me._txtTimeFrom_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_6, CType(6, Short))
        Me._txtTimeFrom_6.Location = New System.Drawing.Point(124, 182)
        Me._txtTimeFrom_6.MaxLength = 0
        Me._txtTimeFrom_6.Name = "_txtTimeFrom_6"
        Me._txtTimeFrom_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_6.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_6.TabIndex = 31
        Me._txtTimeFrom_6.Text = "06:00"
        '
        '_txtHours_6
        '
        Me._txtHours_6.AcceptsReturn = True
        Me._txtHours_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_6, CType(6, Short))
        Me._txtHours_6.Location = New System.Drawing.Point(191, 182)
        Me._txtHours_6.MaxLength = 0
        Me._txtHours_6.Name = "_txtHours_6"
        Me._txtHours_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_6.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_6.TabIndex = 32
        Me._txtHours_6.Text = "8.0"
        Me._txtHours_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTimeFrom_5
        '
        Me._txtTimeFrom_5.AcceptsReturn = True
        Me._txtTimeFrom_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_5, CType(5, Short))
        Me._txtTimeFrom_5.Location = New System.Drawing.Point(124, 154)
        Me._txtTimeFrom_5.MaxLength = 0
        Me._txtTimeFrom_5.Name = "_txtTimeFrom_5"
        Me._txtTimeFrom_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_5.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_5.TabIndex = 26
        Me._txtTimeFrom_5.Text = "06:00"
        '
        '_txtHours_5
        '
        Me._txtHours_5.AcceptsReturn = True
        Me._txtHours_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_5, CType(5, Short))
        Me._txtHours_5.Location = New System.Drawing.Point(191, 154)
        Me._txtHours_5.MaxLength = 0
        Me._txtHours_5.Name = "_txtHours_5"
        Me._txtHours_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_5.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_5.TabIndex = 27
        Me._txtHours_5.Text = "8.0"
        Me._txtHours_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTimeFrom_4
        '
        Me._txtTimeFrom_4.AcceptsReturn = True
        Me._txtTimeFrom_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_4, CType(4, Short))
        Me._txtTimeFrom_4.Location = New System.Drawing.Point(124, 126)
        Me._txtTimeFrom_4.MaxLength = 0
        Me._txtTimeFrom_4.Name = "_txtTimeFrom_4"
        Me._txtTimeFrom_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_4.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_4.TabIndex = 21
        Me._txtTimeFrom_4.Text = "06:00"
        '
        '_txtHours_4
        '
        Me._txtHours_4.AcceptsReturn = True
        Me._txtHours_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_4, CType(4, Short))
        Me._txtHours_4.Location = New System.Drawing.Point(191, 126)
        Me._txtHours_4.MaxLength = 0
        Me._txtHours_4.Name = "_txtHours_4"
        Me._txtHours_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_4.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_4.TabIndex = 22
        Me._txtHours_4.Text = "8.0"
        Me._txtHours_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTimeFrom_3
        '
        Me._txtTimeFrom_3.AcceptsReturn = True
        Me._txtTimeFrom_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_3, CType(3, Short))
        Me._txtTimeFrom_3.Location = New System.Drawing.Point(124, 98)
        Me._txtTimeFrom_3.MaxLength = 0
        Me._txtTimeFrom_3.Name = "_txtTimeFrom_3"
        Me._txtTimeFrom_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_3.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_3.TabIndex = 16
        Me._txtTimeFrom_3.Text = "06:00"
        '
        '_txtHours_3
        '
        Me._txtHours_3.AcceptsReturn = True
        Me._txtHours_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_3, CType(3, Short))
        Me._txtHours_3.Location = New System.Drawing.Point(191, 98)
        Me._txtHours_3.MaxLength = 0
        Me._txtHours_3.Name = "_txtHours_3"
        Me._txtHours_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_3.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_3.TabIndex = 17
        Me._txtHours_3.Text = "8.0"
        Me._txtHours_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTimeFrom_2
        '
        Me._txtTimeFrom_2.AcceptsReturn = True
        Me._txtTimeFrom_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_2, CType(2, Short))
        Me._txtTimeFrom_2.Location = New System.Drawing.Point(124, 70)
        Me._txtTimeFrom_2.MaxLength = 0
        Me._txtTimeFrom_2.Name = "_txtTimeFrom_2"
        Me._txtTimeFrom_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_2.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_2.TabIndex = 11
        Me._txtTimeFrom_2.Text = "06:00"
        '
        '_txtTimeFrom_1
        '
        Me._txtTimeFrom_1.AcceptsReturn = True
        Me._txtTimeFrom_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTimeFrom_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTimeFrom_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeFrom.SetIndex(Me._txtTimeFrom_1, CType(1, Short))
        Me._txtTimeFrom_1.Location = New System.Drawing.Point(124, 42)
        Me._txtTimeFrom_1.MaxLength = 0
        Me._txtTimeFrom_1.Name = "_txtTimeFrom_1"
        Me._txtTimeFrom_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTimeFrom_1.Size = New System.Drawing.Size(55, 20)
        Me._txtTimeFrom_1.TabIndex = 6
        Me._txtTimeFrom_1.Text = "06:00"
        '
        '_txtHours_1
        '
        Me._txtHours_1.AcceptsReturn = True
        Me._txtHours_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtHours_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHours_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHours.SetIndex(Me._txtHours_1, CType(1, Short))
        Me._txtHours_1.Location = New System.Drawing.Point(191, 42)
        Me._txtHours_1.MaxLength = 0
        Me._txtHours_1.Name = "_txtHours_1"
        Me._txtHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHours_1.Size = New System.Drawing.Size(31, 20)
        Me._txtHours_1.TabIndex = 7
        Me._txtHours_1.Text = "8.0"
        Me._txtHours_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblEndTime_7
        '
        Me._lblEndTime_7.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_7, CType(7, Short))
        Me._lblEndTime_7.Location = New System.Drawing.Point(255, 213)
        Me._lblEndTime_7.Name = "_lblEndTime_7"
        Me._lblEndTime_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_7.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_7.TabIndex = 39
        Me._lblEndTime_7.Text = "04:00 (Wed)"
        '
        '_lblEndTime_6
        '
        Me._lblEndTime_6.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_6, CType(6, Short))
        Me._lblEndTime_6.Location = New System.Drawing.Point(255, 185)
        Me._lblEndTime_6.Name = "_lblEndTime_6"
        Me._lblEndTime_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_6.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_6.TabIndex = 34
        Me._lblEndTime_6.Text = "04:00 (Wed)"
        '
        '_lblEndTime_5
        '
        Me._lblEndTime_5.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_5, CType(5, Short))
        Me._lblEndTime_5.Location = New System.Drawing.Point(255, 158)
        Me._lblEndTime_5.Name = "_lblEndTime_5"
        Me._lblEndTime_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_5.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_5.TabIndex = 29
        Me._lblEndTime_5.Text = "04:00 (Wed)"
        '
        '_lblEndTime_4
        '
        Me._lblEndTime_4.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_4, CType(4, Short))
        Me._lblEndTime_4.Location = New System.Drawing.Point(255, 130)
        Me._lblEndTime_4.Name = "_lblEndTime_4"
        Me._lblEndTime_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_4.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_4.TabIndex = 24
        Me._lblEndTime_4.Text = "04:00 (Wed)"
        '
        '_lblEndTime_3
        '
        Me._lblEndTime_3.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_3, CType(3, Short))
        Me._lblEndTime_3.Location = New System.Drawing.Point(255, 102)
        Me._lblEndTime_3.Name = "_lblEndTime_3"
        Me._lblEndTime_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_3.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_3.TabIndex = 19
        Me._lblEndTime_3.Text = "04:00 (Wed)"
        '
        '_lblEndTime_2
        '
        Me._lblEndTime_2.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_2, CType(2, Short))
        Me._lblEndTime_2.Location = New System.Drawing.Point(255, 74)
        Me._lblEndTime_2.Name = "_lblEndTime_2"
        Me._lblEndTime_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_2.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_2.TabIndex = 14
        Me._lblEndTime_2.Text = "04:00 (Wed)"
        '
        '_lblEndTime_1
        '
        Me._lblEndTime_1.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblEndTime.SetIndex(Me._lblEndTime_1, CType(1, Short))
        Me._lblEndTime_1.Location = New System.Drawing.Point(255, 46)
        Me._lblEndTime_1.Name = "_lblEndTime_1"
        Me._lblEndTime_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_1.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_1.TabIndex = 9
        Me._lblEndTime_1.Text = "04:00 (Wed)"
        '
        '_lblBusHours_1
        '
        Me._lblBusHours_1.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblBusHours.SetIndex(Me._lblBusHours_1, CType(1, Short))
        Me._lblBusHours_1.Location = New System.Drawing.Point(255, 22)
        Me._lblBusHours_1.Name = "_lblBusHours_1"
        Me._lblBusHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_1.Size = New System.Drawing.Size(67, 17)
        Me._lblBusHours_1.TabIndex = 4
        Me._lblBusHours_1.Text = "End Time:"
        '
        '_lblHrs_6
        '
        Me._lblHrs_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_6, CType(6, Short))
        Me._lblHrs_6.Location = New System.Drawing.Point(225, 213)
        Me._lblHrs_6.Name = "_lblHrs_6"
        Me._lblHrs_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_6.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_6.TabIndex = 38
        Me._lblHrs_6.Text = "hrs"
        '
        '_lblHrs_5
        '
        Me._lblHrs_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_5, CType(5, Short))
        Me._lblHrs_5.Location = New System.Drawing.Point(225, 185)
        Me._lblHrs_5.Name = "_lblHrs_5"
        Me._lblHrs_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_5.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_5.TabIndex = 33
        Me._lblHrs_5.Text = "hrs"
        '
        '_lblHrs_4
        '
        Me._lblHrs_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_4, CType(4, Short))
        Me._lblHrs_4.Location = New System.Drawing.Point(225, 157)
        Me._lblHrs_4.Name = "_lblHrs_4"
        Me._lblHrs_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_4.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_4.TabIndex = 28
        Me._lblHrs_4.Text = "hrs"
        '
        '_lblHrs_3
        '
        Me._lblHrs_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_3, CType(3, Short))
        Me._lblHrs_3.Location = New System.Drawing.Point(225, 129)
        Me._lblHrs_3.Name = "_lblHrs_3"
        Me._lblHrs_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_3.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_3.TabIndex = 23
        Me._lblHrs_3.Text = "hrs"
        '
        '_lblHrs_2
        '
        Me._lblHrs_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_2, CType(2, Short))
        Me._lblHrs_2.Location = New System.Drawing.Point(225, 101)
        Me._lblHrs_2.Name = "_lblHrs_2"
        Me._lblHrs_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_2.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_2.TabIndex = 18
        Me._lblHrs_2.Text = "hrs"
        '
        '_lblHrs_1
        '
        Me._lblHrs_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_1, CType(1, Short))
        Me._lblHrs_1.Location = New System.Drawing.Point(225, 73)
        Me._lblHrs_1.Name = "_lblHrs_1"
        Me._lblHrs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_1.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_1.TabIndex = 13
        Me._lblHrs_1.Text = "hrs"
        '
        '_lblHrs_0
        '
        Me._lblHrs_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHrs.SetIndex(Me._lblHrs_0, CType(0, Short))
        Me._lblHrs_0.Location = New System.Drawing.Point(225, 45)
        Me._lblHrs_0.Name = "_lblHrs_0"
        Me._lblHrs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_0.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_0.TabIndex = 8
        Me._lblHrs_0.Text = "hrs"
        '
        '_lblBusHours_0
        '
        Me._lblBusHours_0.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBusHours.SetIndex(Me._lblBusHours_0, CType(0, Short))
        Me._lblBusHours_0.Location = New System.Drawing.Point(19, 22)
        Me._lblBusHours_0.Name = "_lblBusHours_0"
        Me._lblBusHours_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_0.Size = New System.Drawing.Size(99, 17)
        Me._lblBusHours_0.TabIndex = 1
        Me._lblBusHours_0.Text = "Day of the Week:"
        '
        '_lblBusHours_2
        '
        Me._lblBusHours_2.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBusHours.SetIndex(Me._lblBusHours_2, CType(2, Short))
        Me._lblBusHours_2.Location = New System.Drawing.Point(124, 22)
        Me._lblBusHours_2.Name = "_lblBusHours_2"
        Me._lblBusHours_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_2.Size = New System.Drawing.Size(61, 17)
        Me._lblBusHours_2.TabIndex = 2
        Me._lblBusHours_2.Text = "Start Time:"
        '
        '_lblBusHours_3
        '
        Me._lblBusHours_3.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBusHours.SetIndex(Me._lblBusHours_3, CType(3, Short))
        Me._lblBusHours_3.Location = New System.Drawing.Point(191, 22)
        Me._lblBusHours_3.Name = "_lblBusHours_3"
        Me._lblBusHours_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_3.Size = New System.Drawing.Size(52, 17)
        Me._lblBusHours_3.TabIndex = 3
        Me._lblBusHours_3.Text = "Duration:"
        '
        'fraNonBusDays
        '
        Me.fraNonBusDays.BackColor = System.Drawing.SystemColors.Control
        Me.fraNonBusDays.Controls.Add(Me.dtpBusinessDay)
        Me.fraNonBusDays.Controls.Add(Me.cmdAddNonBusHours)
        Me.fraNonBusDays.Controls.Add(Me.txtNonBusHours)
        Me.fraNonBusDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNonBusDays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.fraNonBusDays.Location = New System.Drawing.Point(364, 10)
        Me.fraNonBusDays.Name = "fraNonBusDays"
        Me.fraNonBusDays.Padding = New System.Windows.Forms.Padding(0)
        Me.fraNonBusDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNonBusDays.Size = New System.Drawing.Size(168, 285)
        Me.fraNonBusDays.TabIndex = 41
        Me.fraNonBusDays.TabStop = False
        Me.fraNonBusDays.Text = "Non Business Days"
        '
        'dtpBusinessDay
        '
        Me.dtpBusinessDay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBusinessDay.Location = New System.Drawing.Point(4, 247)
        Me.dtpBusinessDay.Name = "dtpBusinessDay"
        Me.dtpBusinessDay.Size = New System.Drawing.Size(84, 20)
        Me.dtpBusinessDay.TabIndex = 44
        '
        'cmdAddNonBusHours
        '
        Me.cmdAddNonBusHours.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddNonBusHours.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddNonBusHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNonBusHours.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddNonBusHours.Location = New System.Drawing.Point(90, 248)
        Me.cmdAddNonBusHours.Name = "cmdAddNonBusHours"
        Me.cmdAddNonBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddNonBusHours.Size = New System.Drawing.Size(54, 23)
        Me.cmdAddNonBusHours.TabIndex = 43
        Me.cmdAddNonBusHours.Text = "A&dd"
        Me.cmdAddNonBusHours.UseVisualStyleBackColor = False
        '
        'txtNonBusHours
        '
        Me.txtNonBusHours.AcceptsReturn = True
        Me.txtNonBusHours.BackColor = System.Drawing.SystemColors.Window
        Me.txtNonBusHours.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNonBusHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNonBusHours.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNonBusHours.Location = New System.Drawing.Point(24, 42)
        Me.txtNonBusHours.MaxLength = 0
        Me.txtNonBusHours.Multiline = True
        Me.txtNonBusHours.Name = "txtNonBusHours"
        Me.txtNonBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNonBusHours.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonBusHours.Size = New System.Drawing.Size(119, 190)
        Me.txtNonBusHours.TabIndex = 42
        '
        'FBusinessHours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(547, 342)
        Me.Controls.Add(Me.cmdInstructions)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraBusHours)
        Me.Controls.Add(Me.fraNonBusDays)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.Name = "FBusinessHours"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.fraBusHours.ResumeLayout(False)
        Me.fraBusHours.PerformLayout()
        Me.fraNonBusDays.ResumeLayout(False)
        Me.fraNonBusDays.PerformLayout()
        CType(Me.chkDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHrs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimeFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtpBusinessDay As System.Windows.Forms.DateTimePicker
End Class
