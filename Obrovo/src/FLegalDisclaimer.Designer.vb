<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLegalDisclaimer
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Public WithEvents rtbDataFromFile As System.Windows.Forms.RichTextBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLegalDisclaimer))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.rtbDataFromFile = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(368, 362)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 66)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'rtbDataFromFile
        '
        Me.rtbDataFromFile.BackColor = System.Drawing.SystemColors.Info
        Me.rtbDataFromFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbDataFromFile.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.rtbDataFromFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbDataFromFile.Location = New System.Drawing.Point(3, 3)
        Me.rtbDataFromFile.Name = "rtbDataFromFile"
        Me.rtbDataFromFile.ReadOnly = True
        Me.rtbDataFromFile.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.rtbDataFromFile.Size = New System.Drawing.Size(568, 363)
        Me.rtbDataFromFile.TabIndex = 1
        Me.rtbDataFromFile.TabStop = False
        Me.rtbDataFromFile.Tag = "varFull"
        Me.rtbDataFromFile.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rtbDataFromFile)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(583, 440)
        Me.Panel1.TabIndex = 4
        '
        'FLegalDisclaimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(583, 439)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial Black", 8.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FLegalDisclaimer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Obrovo Invoice Manager V4.0.2 - Disclaimer"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
