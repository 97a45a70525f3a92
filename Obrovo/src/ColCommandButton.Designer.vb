<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ColCommandButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkButton As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ColCommandButton))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkButton = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ColCommandButton
        '
        Me.ClientSize = New System.Drawing.Size(83, 25)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ColCommandButton"
        '
        'chkButton
        '
        Me.chkButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkButton.Text = "Caption"
        Me.chkButton.Size = New System.Drawing.Size(82, 24)
        Me.chkButton.Location = New System.Drawing.Point(0, 0)
        Me.chkButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkButton.TabIndex = 0
        Me.chkButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkButton.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkButton.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkButton.BackColor = System.Drawing.SystemColors.Control
        Me.chkButton.CausesValidation = True
        Me.chkButton.Enabled = True
        Me.chkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkButton.TabStop = True
        Me.chkButton.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkButton.Visible = True
        Me.chkButton.Name = "chkButton"
        Me.Controls.Add(chkButton)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
