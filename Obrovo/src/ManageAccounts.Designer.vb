<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManageAccounts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManageAccounts))
        Me.grdViewAccounts = New System.Windows.Forms.DataGridView()
        Me.ChkboxAccNo = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSelAll = New System.Windows.Forms.Button()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdSelNone = New System.Windows.Forms.Button()
        Me.RecordsNumber = New System.Windows.Forms.Label()
        CType(Me.grdViewAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdViewAccounts
        '
        Me.grdViewAccounts.AllowUserToAddRows = False
        Me.grdViewAccounts.AllowUserToDeleteRows = False
        Me.grdViewAccounts.AllowUserToResizeRows = False
        Me.grdViewAccounts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdViewAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdViewAccounts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChkboxAccNo})
        Me.grdViewAccounts.Location = New System.Drawing.Point(13, 32)
        Me.grdViewAccounts.Name = "grdViewAccounts"
        Me.grdViewAccounts.RowHeadersVisible = False
        Me.grdViewAccounts.Size = New System.Drawing.Size(217, 331)
        Me.grdViewAccounts.TabIndex = 0
        '
        'ChkboxAccNo
        '
        Me.ChkboxAccNo.HeaderText = ""
        Me.ChkboxAccNo.Name = "ChkboxAccNo"
        Me.ChkboxAccNo.Width = 20
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(255, 87)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSelAll
        '
        Me.cmdSelAll.Location = New System.Drawing.Point(255, 292)
        Me.cmdSelAll.Name = "cmdSelAll"
        Me.cmdSelAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelAll.TabIndex = 2
        Me.cmdSelAll.Text = "Select &All"
        Me.cmdSelAll.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(255, 32)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 3
        Me.cmdUpdate.Text = "&OK"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdSelNone
        '
        Me.cmdSelNone.Location = New System.Drawing.Point(255, 340)
        Me.cmdSelNone.Name = "cmdSelNone"
        Me.cmdSelNone.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelNone.TabIndex = 4
        Me.cmdSelNone.Text = "Select &None"
        Me.cmdSelNone.UseVisualStyleBackColor = True
        '
        'RecordsNumber
        '
        Me.RecordsNumber.AutoSize = True
        Me.RecordsNumber.Location = New System.Drawing.Point(13, 380)
        Me.RecordsNumber.Name = "RecordsNumber"
        Me.RecordsNumber.Size = New System.Drawing.Size(39, 13)
        Me.RecordsNumber.TabIndex = 5
        Me.RecordsNumber.Text = "Label1"
        '
        'ManageAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(330, 395)
        Me.Controls.Add(Me.RecordsNumber)
        Me.Controls.Add(Me.cmdSelNone)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdSelAll)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grdViewAccounts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManageAccounts"
        Me.Text = "All Known Accounts"
        CType(Me.grdViewAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents grdViewAccounts As System.Windows.Forms.DataGridView
    Public WithEvents cmdSelAll As System.Windows.Forms.Button
    Public WithEvents cmdSelNone As System.Windows.Forms.Button
    Friend WithEvents RecordsNumber As System.Windows.Forms.Label
    Friend WithEvents ChkboxAccNo As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
