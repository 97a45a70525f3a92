<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FReportWait
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                Form_Terminate()
                fTerminateCalled = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents gifProgress As System.Windows.Forms.ProgressBar
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Picture2 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents cmdCancel As ColCommandButton
    Public WithEvents fraStatus As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FReportWait))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.gifProgress = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraStatus = New System.Windows.Forms.Panel
        Me.cmdCancel = New ColCommandButton
        Me.Frame1.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.fraStatus.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Please Wait..."
        Me.ClientSize = New System.Drawing.Size(500, 294)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.ControlBox = False
        Me.Icon = CType(resources.GetObject("FReportWait.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "FReportWait"
        Me.Frame1.Text = "Report"
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Frame1.Size = New System.Drawing.Size(300, 134)
        Me.Frame1.Location = New System.Drawing.Point(185, 82)
        Me.Frame1.TabIndex = 4
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Enabled = True
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        Me.gifProgress.Size = New System.Drawing.Size(154, 26)
        Me.gifProgress.Location = New System.Drawing.Point(74, 77)
        Me.gifProgress.TabIndex = 5
        Me.gifProgress.Name = "gifProgress"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStatus.Text = "Generating Report..."
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Size = New System.Drawing.Size(271, 31)
        Me.lblStatus.Location = New System.Drawing.Point(15, 46)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Enabled = True
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.UseMnemonic = True
        Me.lblStatus.Visible = True
        Me.lblStatus.AutoSize = False
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStatus.Name = "lblStatus"
        Me.Picture2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Picture2.BackColor = System.Drawing.SystemColors.Window
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Size = New System.Drawing.Size(172, 237)
        Me.Picture2.Location = New System.Drawing.Point(0, 57)
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.TabIndex = 2
        Me.Picture2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.CausesValidation = True
        Me.Picture2.Enabled = True
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.TabStop = True
        Me.Picture2.Visible = True
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Picture2.Name = "Picture2"
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Size = New System.Drawing.Size(500, 57)
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
        Me.Picture1.TabIndex = 1
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.CausesValidation = True
        Me.Picture1.Enabled = True
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.TabStop = True
        Me.Picture1.Visible = True
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Picture1.Name = "Picture1"
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Text = "...TIM is preparing your report for you."
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label1.Size = New System.Drawing.Size(241, 16)
        Me.Label1.Location = New System.Drawing.Point(18, 22)
        Me.Label1.TabIndex = 7
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        Me.fraStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fraStatus.Size = New System.Drawing.Size(324, 231)
        Me.fraStatus.Location = New System.Drawing.Point(174, 63)
        Me.fraStatus.TabIndex = 0
        Me.fraStatus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraStatus.BackColor = System.Drawing.SystemColors.Control
        Me.fraStatus.Enabled = True
        Me.fraStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatus.Visible = True
        Me.fraStatus.Name = "fraStatus"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 28)
        Me.cmdCancel.Location = New System.Drawing.Point(117, 183)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Name = "cmdCancel"
        Me.Controls.Add(Frame1)
        Me.Controls.Add(Picture2)
        Me.Controls.Add(Picture1)
        Me.Controls.Add(fraStatus)
        Me.Frame1.Controls.Add(gifProgress)
        Me.Frame1.Controls.Add(lblStatus)
        Me.Picture1.Controls.Add(Label1)
        Me.fraStatus.Controls.Add(cmdCancel)
        Me.Frame1.ResumeLayout(False)
        Me.Picture1.ResumeLayout(False)
        Me.fraStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
