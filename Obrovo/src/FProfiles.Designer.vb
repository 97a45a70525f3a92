<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FProfiles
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdUpdate As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdRename As System.Windows.Forms.Button
	Public WithEvents picUnchecked As System.Windows.Forms.PictureBox
	Public WithEvents picChecked As System.Windows.Forms.PictureBox
	Public WithEvents grdProfiles As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents _sbStatus_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbStatus As System.Windows.Forms.StatusStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FProfiles))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdRename = New System.Windows.Forms.Button
        Me.picUnchecked = New System.Windows.Forms.PictureBox
        Me.picChecked = New System.Windows.Forms.PictureBox
        Me.grdProfiles = New AxMSFlexGridLib.AxMSFlexGrid
        Me.sbStatus = New System.Windows.Forms.StatusStrip
        Me._sbStatus_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        CType(Me.picUnchecked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChecked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sbStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(685, 39)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "R T"
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdate.Location = New System.Drawing.Point(685, 9)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpdate.Size = New System.Drawing.Size(79, 23)
        Me.cmdUpdate.TabIndex = 1
        Me.cmdUpdate.Tag = "R T"
        Me.cmdUpdate.Text = "&OK"
        Me.cmdUpdate.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(685, 245)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(79, 23)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Tag = "R B"
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdRename
        '
        Me.cmdRename.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRename.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRename.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRename.Location = New System.Drawing.Point(685, 215)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRename.Size = New System.Drawing.Size(79, 23)
        Me.cmdRename.TabIndex = 3
        Me.cmdRename.Tag = "R B"
        Me.cmdRename.Text = "&Rename"
        Me.cmdRename.UseVisualStyleBackColor = False
        '
        'picUnchecked
        '
        Me.picUnchecked.BackColor = System.Drawing.SystemColors.Control
        Me.picUnchecked.Cursor = System.Windows.Forms.Cursors.Default
        Me.picUnchecked.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picUnchecked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picUnchecked.Image = CType(resources.GetObject("picUnchecked.Image"), System.Drawing.Image)
        Me.picUnchecked.Location = New System.Drawing.Point(341, 8)
        Me.picUnchecked.Name = "picUnchecked"
        Me.picUnchecked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picUnchecked.Size = New System.Drawing.Size(13, 13)
        Me.picUnchecked.TabIndex = 6
        Me.picUnchecked.TabStop = False
        Me.picUnchecked.Visible = False
        '
        'picChecked
        '
        Me.picChecked.BackColor = System.Drawing.SystemColors.Control
        Me.picChecked.Cursor = System.Windows.Forms.Cursors.Default
        Me.picChecked.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picChecked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picChecked.Image = CType(resources.GetObject("picChecked.Image"), System.Drawing.Image)
        Me.picChecked.Location = New System.Drawing.Point(356, 8)
        Me.picChecked.Name = "picChecked"
        Me.picChecked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picChecked.Size = New System.Drawing.Size(13, 13)
        Me.picChecked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picChecked.TabIndex = 5
        Me.picChecked.TabStop = False
        Me.picChecked.Visible = False
        '
        'grdProfiles
        '
        Me.grdProfiles.Location = New System.Drawing.Point(9, 8)
        Me.grdProfiles.Name = "grdProfiles"
        Me.grdProfiles.OcxState = CType(resources.GetObject("grdProfiles.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdProfiles.Size = New System.Drawing.Size(670, 261)
        Me.grdProfiles.TabIndex = 0
        '
        'sbStatus
        '
        Me.sbStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatus_Panel1})
        Me.sbStatus.Location = New System.Drawing.Point(0, 268)
        Me.sbStatus.Name = "sbStatus"
        Me.sbStatus.Size = New System.Drawing.Size(775, 22)
        Me.sbStatus.TabIndex = 7
        '
        '_sbStatus_Panel1
        '
        Me._sbStatus_Panel1.AutoSize = False
        Me._sbStatus_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbStatus_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbStatus_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._sbStatus_Panel1.Name = "_sbStatus_Panel1"
        Me._sbStatus_Panel1.Size = New System.Drawing.Size(96, 22)
        Me._sbStatus_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FProfiles
        '
        Me.AcceptButton = Me.cmdUpdate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(775, 290)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdRename)
        Me.Controls.Add(Me.picUnchecked)
        Me.Controls.Add(Me.picChecked)
        Me.Controls.Add(Me.grdProfiles)
        Me.Controls.Add(Me.sbStatus)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 15)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FProfiles"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picUnchecked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChecked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProfiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sbStatus.ResumeLayout(False)
        Me.sbStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
