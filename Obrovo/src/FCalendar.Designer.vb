Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FCalendar
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ctlMthView As AxMSComCtl2.AxMonthView
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FCalendar))
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.ctlMthView = New AxMSComCtl2.AxMonthView
Me.cmdOK = New System.Windows.Forms.Button
Me.cmdCancel = New System.Windows.Forms.Button
Me.SuspendLayout()
Me.ToolTip1.Active = True
CType(Me.ctlMthView, System.ComponentModel.ISupportInitialize).BeginInit()
Me.ControlBox = False
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.ClientSize = New System.Drawing.Size(184, 188)
Me.Location = New System.Drawing.Point(1, 1)
Me.Icon = CType(resources.GetObject("FCalendar.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Name = "FCalendar"
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.Enabled = True
Me.KeyPreview = False
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = True
Me.HelpButton = False
Me.WindowState = System.Windows.Forms.FormWindowState.Normal
ctlMthView.OcxState = CType(resources.GetObject("ctlMthView.OcxState"), System.Windows.Forms.AxHost.State)
Me.ctlMthView.CausesValidation = False
Me.ctlMthView.Size = New System.Drawing.Size(176, 154)
Me.ctlMthView.Location = New System.Drawing.Point(3, 3)
Me.ctlMthView.TabIndex = 0
Me.ctlMthView.Name = "ctlMthView"
Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdOK.Text = "&OK"
Me.AcceptButton = Me.cmdOK
Me.cmdOK.Size = New System.Drawing.Size(79, 23)
Me.cmdOK.Location = New System.Drawing.Point(2, 162)
Me.cmdOK.TabIndex = 1
Me.cmdOK.Tag = "R T"
Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.CausesValidation = True
Me.cmdOK.Enabled = True
Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOK.TabStop = True
Me.cmdOK.Name = "cmdOK"
Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.CancelButton = Me.cmdCancel
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
Me.cmdCancel.Location = New System.Drawing.Point(102, 162)
Me.cmdCancel.TabIndex = 2
Me.cmdCancel.Tag = "R T"
Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.CausesValidation = True
Me.cmdCancel.Enabled = True
Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCancel.TabStop = True
Me.cmdCancel.Name = "cmdCancel"
Me.Controls.Add(ctlMthView)
Me.Controls.Add(cmdOK)
Me.Controls.Add(cmdCancel)
CType(Me.ctlMthView, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()
	End Sub
#End Region 
End Class
