<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPreviewReport
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents grdViewAccounts As System.Windows.Forms.DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents RecordsNumber As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPreviewReport))
        Me.grdViewAccounts = New System.Windows.Forms.DataGridView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.RecordsNumber = New System.Windows.Forms.Label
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
        Me.grdViewAccounts.Location = New System.Drawing.Point(12, 12)
        Me.grdViewAccounts.Name = "grdViewAccounts"
        Me.grdViewAccounts.RowHeadersVisible = False
        Me.grdViewAccounts.Size = New System.Drawing.Size(613, 331)
        Me.grdViewAccounts.TabIndex = 1
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(631, 12)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'RecordsNumber
        '
        Me.RecordsNumber.AutoSize = True
        Me.RecordsNumber.Location = New System.Drawing.Point(13, 350)
        Me.RecordsNumber.Name = "RecordsNumber"
        Me.RecordsNumber.Size = New System.Drawing.Size(39, 13)
        Me.RecordsNumber.TabIndex = 3
        Me.RecordsNumber.Text = "Label1"
        '
        'FPreviewReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 366)
        Me.Controls.Add(Me.RecordsNumber)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdViewAccounts)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FPreviewReport"
        Me.Text = "Report"
        CType(Me.grdViewAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
