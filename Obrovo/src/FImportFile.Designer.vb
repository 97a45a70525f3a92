<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FImportFile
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button 'Notice: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	'WARNING: Do not remove textual or binary data
	Public WithEvents pgbImport As System.Windows.Forms.ProgressBar
	Public WithEvents lblTimeCaption As System.Windows.Forms.Label
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents lblTimeRemaining As System.Windows.Forms.Label
	Public WithEvents fraStatus As System.Windows.Forms.Panel
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FImportFile))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraStatus = New System.Windows.Forms.Panel
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.pgbImport = New System.Windows.Forms.ProgressBar
		Me.lblTimeCaption = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.lblTimeRemaining = New System.Windows.Forms.Label
		Me.fraStatus.SuspendLayout()
		Me.SuspendLayout()
		Me.fraStatus.BackColor = System.Drawing.SystemColors.Control
		Me.fraStatus.Controls.Add(Me.cmdCancel)
		Me.fraStatus.Controls.Add(Me.pgbImport)
		Me.fraStatus.Controls.Add(Me.lblTimeCaption)
		Me.fraStatus.Controls.Add(Me.lblStatus)
		Me.fraStatus.Controls.Add(Me.lblTimeRemaining)
		Me.fraStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraStatus.Location = New System.Drawing.Point(7, 7)
		Me.fraStatus.Name = "fraStatus"
		Me.fraStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraStatus.Size = New System.Drawing.Size(408, 67)
		Me.fraStatus.TabIndex = 0
		Me.fraStatus.Visible = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(322, 42)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.pgbImport.Location = New System.Drawing.Point(3, 21)
		Me.pgbImport.Name = "pgbImport"
		Me.pgbImport.Size = New System.Drawing.Size(397, 18)
		Me.pgbImport.TabIndex = 1
		Me.lblTimeCaption.BackColor = System.Drawing.Color.Transparent
		Me.lblTimeCaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeCaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTimeCaption.Location = New System.Drawing.Point(4, 46)
		Me.lblTimeCaption.Name = "lblTimeCaption"
		Me.lblTimeCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeCaption.Size = New System.Drawing.Size(153, 18)
		Me.lblTimeCaption.TabIndex = 4
		Me.lblTimeCaption.Text = "Approx. Time Remaining: "
		Me.lblStatus.BackColor = System.Drawing.Color.Transparent
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatus.Location = New System.Drawing.Point(4, 2)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(394, 18)
		Me.lblStatus.TabIndex = 3
		Me.lblStatus.Text = "Importing Invoice Details..."
		Me.lblTimeRemaining.BackColor = System.Drawing.Color.Transparent
		Me.lblTimeRemaining.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeRemaining.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeRemaining.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTimeRemaining.Location = New System.Drawing.Point(185, 42)
		Me.lblTimeRemaining.Name = "lblTimeRemaining"
		Me.lblTimeRemaining.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeRemaining.Size = New System.Drawing.Size(121, 18)
		Me.lblTimeRemaining.TabIndex = 2
		Me.lblTimeRemaining.Text = "00:02:00"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(421, 80)
		Me.ControlBox = False
		Me.Controls.Add(Me.fraStatus)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FImportFile"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Import File"
		Me.fraStatus.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
