<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBznzHours
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public ToolTip As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fraBusHours = New System.Windows.Forms.GroupBox
        Me._txtHours_7 = New System.Windows.Forms.TextBox
        Me._txtHours_6 = New System.Windows.Forms.TextBox
        Me._txtHours_5 = New System.Windows.Forms.TextBox
        Me._txtHours_4 = New System.Windows.Forms.TextBox
        Me._txtHours_3 = New System.Windows.Forms.TextBox
        Me._txtHours_2 = New System.Windows.Forms.TextBox
        Me._txtHours_1 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_7 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_6 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_5 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_4 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_3 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_2 = New System.Windows.Forms.TextBox
        Me._txtTimeFrom_1 = New System.Windows.Forms.TextBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.cmdReturnToDflt = New System.Windows.Forms.Button
        Me._lblEndTime_7 = New System.Windows.Forms.Label
        Me._lblEndTime_6 = New System.Windows.Forms.Label
        Me._lblEndTime_5 = New System.Windows.Forms.Label
        Me._lblEndTime_4 = New System.Windows.Forms.Label
        Me._lblEndTime_3 = New System.Windows.Forms.Label
        Me._lblEndTime_2 = New System.Windows.Forms.Label
        Me._lblEndTime_1 = New System.Windows.Forms.Label
        Me._lblBusHours_1 = New System.Windows.Forms.Label
        Me._lblHrs_6 = New System.Windows.Forms.Label
        Me._lblHrs_5 = New System.Windows.Forms.Label
        Me._lblHrs_4 = New System.Windows.Forms.Label
        Me._lblHrs_3 = New System.Windows.Forms.Label
        Me._lblHrs_2 = New System.Windows.Forms.Label
        Me._lblHrs_1 = New System.Windows.Forms.Label
        Me._lblHrs_0 = New System.Windows.Forms.Label
        Me._lblBusHours_0 = New System.Windows.Forms.Label
        Me._lblBusHours_2 = New System.Windows.Forms.Label
        Me._lblBusHours_3 = New System.Windows.Forms.Label
        Me.fraBusHours.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(412, 345)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 46
        Me.cmdOK.Tag = "R T"
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(515, 345)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 47
        Me.cmdCancel.Tag = "R T"
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'fraBusHours
        '
        Me.fraBusHours.BackColor = System.Drawing.SystemColors.Control
        Me.fraBusHours.Controls.Add(Me._txtHours_7)
        Me.fraBusHours.Controls.Add(Me._txtHours_6)
        Me.fraBusHours.Controls.Add(Me._txtHours_5)
        Me.fraBusHours.Controls.Add(Me._txtHours_4)
        Me.fraBusHours.Controls.Add(Me._txtHours_3)
        Me.fraBusHours.Controls.Add(Me._txtHours_2)
        Me.fraBusHours.Controls.Add(Me._txtHours_1)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_7)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_6)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_5)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_4)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_3)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_2)
        Me.fraBusHours.Controls.Add(Me._txtTimeFrom_1)
        Me.fraBusHours.Controls.Add(Me.CheckBox7)
        Me.fraBusHours.Controls.Add(Me.CheckBox6)
        Me.fraBusHours.Controls.Add(Me.CheckBox5)
        Me.fraBusHours.Controls.Add(Me.CheckBox4)
        Me.fraBusHours.Controls.Add(Me.CheckBox3)
        Me.fraBusHours.Controls.Add(Me.CheckBox2)
        Me.fraBusHours.Controls.Add(Me.CheckBox1)
        Me.fraBusHours.Controls.Add(Me.cmdReturnToDflt)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_7)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_6)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_5)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_4)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_3)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_2)
        Me.fraBusHours.Controls.Add(Me._lblEndTime_1)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_1)
        Me.fraBusHours.Controls.Add(Me._lblHrs_6)
        Me.fraBusHours.Controls.Add(Me._lblHrs_5)
        Me.fraBusHours.Controls.Add(Me._lblHrs_4)
        Me.fraBusHours.Controls.Add(Me._lblHrs_3)
        Me.fraBusHours.Controls.Add(Me._lblHrs_2)
        Me.fraBusHours.Controls.Add(Me._lblHrs_1)
        Me.fraBusHours.Controls.Add(Me._lblHrs_0)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_0)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_2)
        Me.fraBusHours.Controls.Add(Me._lblBusHours_3)
        Me.fraBusHours.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraBusHours.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.fraBusHours.Location = New System.Drawing.Point(25, 21)
        Me.fraBusHours.Name = "fraBusHours"
        Me.fraBusHours.Padding = New System.Windows.Forms.Padding(0)
        Me.fraBusHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBusHours.Size = New System.Drawing.Size(336, 285)
        Me.fraBusHours.TabIndex = 49
        Me.fraBusHours.TabStop = False
        Me.fraBusHours.Text = "Business Hours"
        '
        '_txtHours_7
        '
        Me._txtHours_7.BackColor = System.Drawing.SystemColors.Control
        Me._txtHours_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_7.Location = New System.Drawing.Point(194, 208)
        Me._txtHours_7.MaxLength = 0
        Me._txtHours_7.Name = "_txtHours_7"
        Me._txtHours_7.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_7.TabIndex = 61
        Me._txtHours_7.Text = "12.0"
        '
        '_txtHours_6
        '
        Me._txtHours_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_6.Location = New System.Drawing.Point(194, 182)
        Me._txtHours_6.MaxLength = 0
        Me._txtHours_6.Name = "_txtHours_6"
        Me._txtHours_6.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_6.TabIndex = 60
        Me._txtHours_6.Text = "12.0"
        '
        '_txtHours_5
        '
        Me._txtHours_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_5.Location = New System.Drawing.Point(194, 158)
        Me._txtHours_5.MaxLength = 0
        Me._txtHours_5.Name = "_txtHours_5"
        Me._txtHours_5.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_5.TabIndex = 59
        Me._txtHours_5.Text = "12.0"
        '
        '_txtHours_4
        '
        Me._txtHours_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_4.Location = New System.Drawing.Point(194, 127)
        Me._txtHours_4.MaxLength = 0
        Me._txtHours_4.Name = "_txtHours_4"
        Me._txtHours_4.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_4.TabIndex = 58
        Me._txtHours_4.Text = "12.0"
        '
        '_txtHours_3
        '
        Me._txtHours_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_3.Location = New System.Drawing.Point(194, 99)
        Me._txtHours_3.MaxLength = 0
        Me._txtHours_3.Name = "_txtHours_3"
        Me._txtHours_3.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_3.TabIndex = 57
        Me._txtHours_3.Text = "12.0"
        '
        '_txtHours_2
        '
        Me._txtHours_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_2.Location = New System.Drawing.Point(194, 73)
        Me._txtHours_2.MaxLength = 0
        Me._txtHours_2.Name = "_txtHours_2"
        Me._txtHours_2.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_2.TabIndex = 56
        Me._txtHours_2.Text = "12.0"
        '
        '_txtHours_1
        '
        Me._txtHours_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtHours_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtHours_1.Location = New System.Drawing.Point(194, 43)
        Me._txtHours_1.MaxLength = 0
        Me._txtHours_1.Name = "_txtHours_1"
        Me._txtHours_1.Size = New System.Drawing.Size(39, 20)
        Me._txtHours_1.TabIndex = 55
        Me._txtHours_1.Text = "12.0"
        '
        '_txtTimeFrom_7
        '
        Me._txtTimeFrom_7.BackColor = System.Drawing.SystemColors.Control
        Me._txtTimeFrom_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_7.Location = New System.Drawing.Point(127, 208)
        Me._txtTimeFrom_7.Name = "_txtTimeFrom_7"
        Me._txtTimeFrom_7.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_7.TabIndex = 54
        Me._txtTimeFrom_7.Text = "06:00"
        '
        '_txtTimeFrom_6
        '
        Me._txtTimeFrom_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_6.Location = New System.Drawing.Point(127, 182)
        Me._txtTimeFrom_6.Name = "_txtTimeFrom_6"
        Me._txtTimeFrom_6.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_6.TabIndex = 53
        Me._txtTimeFrom_6.Text = "06:00"
        '
        '_txtTimeFrom_5
        '
        Me._txtTimeFrom_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_5.Location = New System.Drawing.Point(127, 155)
        Me._txtTimeFrom_5.Name = "_txtTimeFrom_5"
        Me._txtTimeFrom_5.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_5.TabIndex = 52
        Me._txtTimeFrom_5.Text = "06:00"
        '
        '_txtTimeFrom_4
        '
        Me._txtTimeFrom_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_4.Location = New System.Drawing.Point(127, 127)
        Me._txtTimeFrom_4.Name = "_txtTimeFrom_4"
        Me._txtTimeFrom_4.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_4.TabIndex = 51
        Me._txtTimeFrom_4.Text = "06:00"
        '
        '_txtTimeFrom_3
        '
        Me._txtTimeFrom_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_3.Location = New System.Drawing.Point(127, 99)
        Me._txtTimeFrom_3.Name = "_txtTimeFrom_3"
        Me._txtTimeFrom_3.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_3.TabIndex = 50
        Me._txtTimeFrom_3.Text = "06:00"
        '
        '_txtTimeFrom_2
        '
        Me._txtTimeFrom_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_2.Location = New System.Drawing.Point(127, 74)
        Me._txtTimeFrom_2.Name = "_txtTimeFrom_2"
        Me._txtTimeFrom_2.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_2.TabIndex = 49
        Me._txtTimeFrom_2.Text = "06:00"
        '
        '_txtTimeFrom_1
        '
        Me._txtTimeFrom_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtTimeFrom_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTimeFrom_1.Location = New System.Drawing.Point(127, 43)
        Me._txtTimeFrom_1.Name = "_txtTimeFrom_1"
        Me._txtTimeFrom_1.Size = New System.Drawing.Size(45, 20)
        Me._txtTimeFrom_1.TabIndex = 48
        Me._txtTimeFrom_1.Text = "06:00"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox7.Location = New System.Drawing.Point(22, 213)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(70, 18)
        Me.CheckBox7.TabIndex = 47
        Me.CheckBox7.Text = "Saturday"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox6.Location = New System.Drawing.Point(22, 185)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(56, 18)
        Me.CheckBox6.TabIndex = 46
        Me.CheckBox6.Text = "Friday"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox5.Location = New System.Drawing.Point(22, 158)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(72, 18)
        Me.CheckBox5.TabIndex = 45
        Me.CheckBox5.Text = "Thursday"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox4.Location = New System.Drawing.Point(22, 130)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(84, 18)
        Me.CheckBox4.TabIndex = 44
        Me.CheckBox4.Text = "Wednesday"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox3.Location = New System.Drawing.Point(22, 102)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(68, 18)
        Me.CheckBox3.TabIndex = 43
        Me.CheckBox3.Text = "Tuesday"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox2.Location = New System.Drawing.Point(22, 74)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(64, 18)
        Me.CheckBox2.TabIndex = 42
        Me.CheckBox2.Text = "Monday"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox1.Location = New System.Drawing.Point(22, 46)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(63, 18)
        Me.CheckBox1.TabIndex = 41
        Me.CheckBox1.Text = "Sunday"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cmdReturnToDflt
        '
        Me.cmdReturnToDflt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturnToDflt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturnToDflt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturnToDflt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturnToDflt.Location = New System.Drawing.Point(217, 245)
        Me.cmdReturnToDflt.Name = "cmdReturnToDflt"
        Me.cmdReturnToDflt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturnToDflt.Size = New System.Drawing.Size(116, 23)
        Me.cmdReturnToDflt.TabIndex = 40
        Me.cmdReturnToDflt.Text = "&Return to Defaults"
        Me.cmdReturnToDflt.UseVisualStyleBackColor = False
        '
        '_lblEndTime_7
        '
        Me._lblEndTime_7.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_7.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_7.Location = New System.Drawing.Point(255, 213)
        Me._lblEndTime_7.Name = "_lblEndTime_7"
        Me._lblEndTime_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_7.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_7.TabIndex = 39
        '
        '_lblEndTime_6
        '
        Me._lblEndTime_6.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_6.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_6.Location = New System.Drawing.Point(255, 185)
        Me._lblEndTime_6.Name = "_lblEndTime_6"
        Me._lblEndTime_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_6.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_6.TabIndex = 34
        Me._lblEndTime_6.Text = "18:00 (Fri)"
        '
        '_lblEndTime_5
        '
        Me._lblEndTime_5.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_5.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_5.Location = New System.Drawing.Point(255, 158)
        Me._lblEndTime_5.Name = "_lblEndTime_5"
        Me._lblEndTime_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_5.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_5.TabIndex = 29
        Me._lblEndTime_5.Text = "18:00 (Thu)"
        '
        '_lblEndTime_4
        '
        Me._lblEndTime_4.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_4.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_4.Location = New System.Drawing.Point(255, 130)
        Me._lblEndTime_4.Name = "_lblEndTime_4"
        Me._lblEndTime_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_4.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_4.TabIndex = 24
        Me._lblEndTime_4.Text = "18:00 (Wed)"
        '
        '_lblEndTime_3
        '
        Me._lblEndTime_3.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_3.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_3.Location = New System.Drawing.Point(255, 102)
        Me._lblEndTime_3.Name = "_lblEndTime_3"
        Me._lblEndTime_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_3.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_3.TabIndex = 19
        Me._lblEndTime_3.Text = "18:00 (Tue)"
        '
        '_lblEndTime_2
        '
        Me._lblEndTime_2.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_2.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_2.Location = New System.Drawing.Point(255, 74)
        Me._lblEndTime_2.Name = "_lblEndTime_2"
        Me._lblEndTime_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_2.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_2.TabIndex = 14
        Me._lblEndTime_2.Text = "18:00 (Mon)"
        '
        '_lblEndTime_1
        '
        Me._lblEndTime_1.BackColor = System.Drawing.Color.Transparent
        Me._lblEndTime_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblEndTime_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblEndTime_1.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblEndTime_1.Location = New System.Drawing.Point(255, 46)
        Me._lblEndTime_1.Name = "_lblEndTime_1"
        Me._lblEndTime_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblEndTime_1.Size = New System.Drawing.Size(67, 13)
        Me._lblEndTime_1.TabIndex = 9
        '
        '_lblBusHours_1
        '
        Me._lblBusHours_1.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_1.ForeColor = System.Drawing.SystemColors.GrayText
        Me._lblBusHours_1.Location = New System.Drawing.Point(255, 22)
        Me._lblBusHours_1.Name = "_lblBusHours_1"
        Me._lblBusHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_1.Size = New System.Drawing.Size(67, 17)
        Me._lblBusHours_1.TabIndex = 4
        Me._lblBusHours_1.Text = "End Time:"
        '
        '_lblHrs_6
        '
        Me._lblHrs_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_6.Location = New System.Drawing.Point(236, 213)
        Me._lblHrs_6.Name = "_lblHrs_6"
        Me._lblHrs_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_6.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_6.TabIndex = 38
        Me._lblHrs_6.Text = "hrs"
        '
        '_lblHrs_5
        '
        Me._lblHrs_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_5.Location = New System.Drawing.Point(236, 186)
        Me._lblHrs_5.Name = "_lblHrs_5"
        Me._lblHrs_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_5.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_5.TabIndex = 33
        Me._lblHrs_5.Text = "hrs"
        '
        '_lblHrs_4
        '
        Me._lblHrs_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_4.Location = New System.Drawing.Point(236, 158)
        Me._lblHrs_4.Name = "_lblHrs_4"
        Me._lblHrs_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_4.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_4.TabIndex = 28
        Me._lblHrs_4.Text = "hrs"
        '
        '_lblHrs_3
        '
        Me._lblHrs_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_3.Location = New System.Drawing.Point(236, 131)
        Me._lblHrs_3.Name = "_lblHrs_3"
        Me._lblHrs_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_3.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_3.TabIndex = 23
        Me._lblHrs_3.Text = "hrs"
        '
        '_lblHrs_2
        '
        Me._lblHrs_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_2.Location = New System.Drawing.Point(236, 106)
        Me._lblHrs_2.Name = "_lblHrs_2"
        Me._lblHrs_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_2.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_2.TabIndex = 18
        Me._lblHrs_2.Text = "hrs"
        '
        '_lblHrs_1
        '
        Me._lblHrs_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_1.Location = New System.Drawing.Point(236, 76)
        Me._lblHrs_1.Name = "_lblHrs_1"
        Me._lblHrs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_1.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_1.TabIndex = 13
        Me._lblHrs_1.Text = "hrs"
        '
        '_lblHrs_0
        '
        Me._lblHrs_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblHrs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHrs_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHrs_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHrs_0.Location = New System.Drawing.Point(236, 46)
        Me._lblHrs_0.Name = "_lblHrs_0"
        Me._lblHrs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHrs_0.Size = New System.Drawing.Size(19, 13)
        Me._lblHrs_0.TabIndex = 8
        Me._lblHrs_0.Text = "hrs"
        '
        '_lblBusHours_0
        '
        Me._lblBusHours_0.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBusHours_0.Location = New System.Drawing.Point(19, 22)
        Me._lblBusHours_0.Name = "_lblBusHours_0"
        Me._lblBusHours_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_0.Size = New System.Drawing.Size(99, 17)
        Me._lblBusHours_0.TabIndex = 1
        Me._lblBusHours_0.Text = "Day of the Week:"
        '
        '_lblBusHours_2
        '
        Me._lblBusHours_2.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBusHours_2.Location = New System.Drawing.Point(124, 22)
        Me._lblBusHours_2.Name = "_lblBusHours_2"
        Me._lblBusHours_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_2.Size = New System.Drawing.Size(61, 17)
        Me._lblBusHours_2.TabIndex = 2
        Me._lblBusHours_2.Text = "Start Time:"
        '
        '_lblBusHours_3
        '
        Me._lblBusHours_3.BackColor = System.Drawing.Color.Transparent
        Me._lblBusHours_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBusHours_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBusHours_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBusHours_3.Location = New System.Drawing.Point(191, 22)
        Me._lblBusHours_3.Name = "_lblBusHours_3"
        Me._lblBusHours_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBusHours_3.Size = New System.Drawing.Size(52, 17)
        Me._lblBusHours_3.TabIndex = 3
        Me._lblBusHours_3.Text = "Duration:"
        '
        'FBznzHours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 415)
        Me.Controls.Add(Me.fraBusHours)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "FBznzHours"
        Me.Text = "FBznzHours"
        Me.fraBusHours.ResumeLayout(False)
        Me.fraBusHours.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents fraBusHours As System.Windows.Forms.GroupBox
	Public WithEvents cmdReturnToDflt As System.Windows.Forms.Button
	Public WithEvents _lblEndTime_7 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_6 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_5 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_4 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_3 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_2 As System.Windows.Forms.Label
	Public WithEvents _lblEndTime_1 As System.Windows.Forms.Label
	Public WithEvents _lblBusHours_1 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_6 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_5 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_4 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_3 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_2 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_1 As System.Windows.Forms.Label
	Public WithEvents _lblHrs_0 As System.Windows.Forms.Label
	Public WithEvents _lblBusHours_0 As System.Windows.Forms.Label
	Public WithEvents _lblBusHours_2 As System.Windows.Forms.Label
	Public WithEvents _lblBusHours_3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents _txtHours_7 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_6 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_5 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_4 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_3 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_2 As System.Windows.Forms.TextBox
    Friend WithEvents _txtHours_1 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_7 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_6 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_5 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_4 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_3 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_2 As System.Windows.Forms.TextBox
    Friend WithEvents _txtTimeFrom_1 As System.Windows.Forms.TextBox
#End Region 
End Class
