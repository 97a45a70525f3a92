<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManageInvoices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManageInvoices))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdArchive = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.grdViewInvoices = New System.Windows.Forms.DataGridView()
        Me.chkbxID = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AccNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Edate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RecordsNumber = New System.Windows.Forms.Label()
        CType(Me.grdViewInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(695, 30)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 26)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(695, 213)
        Me.cmdImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(75, 26)
        Me.cmdImport.TabIndex = 2
        Me.cmdImport.Text = "&Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdArchive
        '
        Me.cmdArchive.Location = New System.Drawing.Point(695, 261)
        Me.cmdArchive.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdArchive.Name = "cmdArchive"
        Me.cmdArchive.Size = New System.Drawing.Size(75, 26)
        Me.cmdArchive.TabIndex = 3
        Me.cmdArchive.Text = "&Archive"
        Me.cmdArchive.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(695, 310)
        Me.cmdDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 26)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'grdViewInvoices
        '
        Me.grdViewInvoices.AllowUserToAddRows = False
        Me.grdViewInvoices.AllowUserToDeleteRows = False
        Me.grdViewInvoices.AllowUserToResizeRows = False
        Me.grdViewInvoices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdViewInvoices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkbxID, Me.AccNumber, Me.InvNumber, Me.SDate, Me.Edate, Me.Fname, Me.ID})
        Me.grdViewInvoices.Location = New System.Drawing.Point(25, 30)
        Me.grdViewInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grdViewInvoices.Name = "grdViewInvoices"
        Me.grdViewInvoices.RowHeadersVisible = False
        Me.grdViewInvoices.Size = New System.Drawing.Size(653, 306)
        Me.grdViewInvoices.TabIndex = 5
        '
        'chkbxID
        '
        Me.chkbxID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.chkbxID.FillWeight = 20.0!
        Me.chkbxID.HeaderText = ""
        Me.chkbxID.Name = "chkbxID"
        Me.chkbxID.Width = 5
        '
        'AccNumber
        '
        Me.AccNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.AccNumber.DataPropertyName = "AccNumber"
        Me.AccNumber.FillWeight = 95.63452!
        Me.AccNumber.HeaderText = "Account Number"
        Me.AccNumber.Name = "AccNumber"
        Me.AccNumber.ReadOnly = True
        Me.AccNumber.Width = 126
        '
        'InvNumber
        '
        Me.InvNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.InvNumber.DataPropertyName = "InvNumber"
        Me.InvNumber.FillWeight = 95.63452!
        Me.InvNumber.HeaderText = "Invoice Number"
        Me.InvNumber.Name = "InvNumber"
        Me.InvNumber.ReadOnly = True
        Me.InvNumber.Width = 126
        '
        'SDate
        '
        Me.SDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SDate.DataPropertyName = "SDate"
        Me.SDate.FillWeight = 95.63452!
        Me.SDate.HeaderText = "Start Date"
        Me.SDate.Name = "SDate"
        Me.SDate.ReadOnly = True
        Me.SDate.Width = 126
        '
        'Edate
        '
        Me.Edate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Edate.DataPropertyName = "EDate"
        Me.Edate.FillWeight = 95.63452!
        Me.Edate.HeaderText = "End Date"
        Me.Edate.Name = "Edate"
        Me.Edate.ReadOnly = True
        Me.Edate.Width = 126
        '
        'Fname
        '
        Me.Fname.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Fname.DataPropertyName = "Fname"
        Me.Fname.FillWeight = 95.63452!
        Me.Fname.HeaderText = "Filename"
        Me.Fname.Name = "Fname"
        Me.Fname.ReadOnly = True
        Me.Fname.Width = 74
        '
        'ID
        '
        Me.ID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(21, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(331, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Select one or more invoice(s) to Archive or Delete:"
        '
        'RecordsNumber
        '
        Me.RecordsNumber.AutoSize = True
        Me.RecordsNumber.Location = New System.Drawing.Point(22, 343)
        Me.RecordsNumber.Name = "RecordsNumber"
        Me.RecordsNumber.Size = New System.Drawing.Size(39, 14)
        Me.RecordsNumber.TabIndex = 11
        Me.RecordsNumber.Text = "Label2"
        '
        'ManageInvoices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 366)
        Me.Controls.Add(Me.RecordsNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdViewInvoices)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdArchive)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(500, 500)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "ManageInvoices"
        Me.Text = "Obrovo Invoice Manager V4.0.2 - Manage  Invoices"
        CType(Me.grdViewInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdArchive As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents grdViewInvoices As System.Windows.Forms.DataGridView
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RecordsNumber As System.Windows.Forms.Label
    Friend WithEvents chkbxID As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AccNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Edate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
