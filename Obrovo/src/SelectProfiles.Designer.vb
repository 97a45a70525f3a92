<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectProfiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectProfiles))
        Me.grdViewProfiles = New System.Windows.Forms.DataGridView()
        Me.chkbxProfile = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.pDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rptType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dfrom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dTo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdRename = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.RecordsNumber = New System.Windows.Forms.Label()
        CType(Me.grdViewProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdViewProfiles
        '
        Me.grdViewProfiles.AllowUserToAddRows = False
        Me.grdViewProfiles.AllowUserToDeleteRows = False
        Me.grdViewProfiles.AllowUserToResizeRows = False
        Me.grdViewProfiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdViewProfiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkbxProfile, Me.pDesc, Me.rptType, Me.Dfrom, Me.dTo, Me.ID})
        Me.grdViewProfiles.Location = New System.Drawing.Point(13, 27)
        Me.grdViewProfiles.Name = "grdViewProfiles"
        Me.grdViewProfiles.ReadOnly = True
        Me.grdViewProfiles.RowHeadersVisible = False
        Me.grdViewProfiles.Size = New System.Drawing.Size(504, 157)
        Me.grdViewProfiles.TabIndex = 0
        '
        'chkbxProfile
        '
        Me.chkbxProfile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.chkbxProfile.DataPropertyName = "chkbx"
        Me.chkbxProfile.FalseValue = "False"
        Me.chkbxProfile.FillWeight = 20.0!
        Me.chkbxProfile.HeaderText = ""
        Me.chkbxProfile.MinimumWidth = 20
        Me.chkbxProfile.Name = "chkbxProfile"
        Me.chkbxProfile.ReadOnly = True
        Me.chkbxProfile.TrueValue = "True"
        Me.chkbxProfile.Width = 20
        '
        'pDesc
        '
        Me.pDesc.DataPropertyName = "ProfileDesc"
        Me.pDesc.HeaderText = "Profile Description"
        Me.pDesc.Name = "pDesc"
        Me.pDesc.ReadOnly = True
        '
        'rptType
        '
        Me.rptType.DataPropertyName = "RptType"
        Me.rptType.HeaderText = "Report Type"
        Me.rptType.Name = "rptType"
        Me.rptType.ReadOnly = True
        '
        'Dfrom
        '
        Me.Dfrom.DataPropertyName = "DateFrom"
        Me.Dfrom.HeaderText = "Date From"
        Me.Dfrom.Name = "Dfrom"
        Me.Dfrom.ReadOnly = True
        '
        'dTo
        '
        Me.dTo.DataPropertyName = "DateTo"
        Me.dTo.HeaderText = "Date To"
        Me.dTo.Name = "dTo"
        Me.dTo.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ProfileID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cmdUpdate.Location = New System.Drawing.Point(550, 27)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 1
        Me.cmdUpdate.Tag = "R T"
        Me.cmdUpdate.Text = "&OK"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cmdCancel.Location = New System.Drawing.Point(550, 67)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "R T"
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdRename
        '
        Me.cmdRename.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cmdRename.Location = New System.Drawing.Point(550, 126)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.Size = New System.Drawing.Size(75, 23)
        Me.cmdRename.TabIndex = 3
        Me.cmdRename.Tag = "&Rename"
        Me.cmdRename.Text = "&Rename"
        Me.cmdRename.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cmdDelete.Location = New System.Drawing.Point(550, 161)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.TabStop = False
        Me.cmdDelete.Tag = "R B"
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'RecordsNumber
        '
        Me.RecordsNumber.AutoSize = True
        Me.RecordsNumber.Location = New System.Drawing.Point(13, 191)
        Me.RecordsNumber.Name = "RecordsNumber"
        Me.RecordsNumber.Size = New System.Drawing.Size(39, 13)
        Me.RecordsNumber.TabIndex = 5
        Me.RecordsNumber.Text = "Label1"
        '
        'SelectProfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 211)
        Me.Controls.Add(Me.RecordsNumber)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdRename)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.grdViewProfiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelectProfiles"
        Me.Text = "Obrovo Invoice Manager V4.0.2 -Select Profile"
        CType(Me.grdViewProfiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdRename As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents grdViewProfiles As System.Windows.Forms.DataGridView
    Friend WithEvents RecordsNumber As System.Windows.Forms.Label
    Friend WithEvents chkbxProfile As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents pDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rptType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dfrom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
