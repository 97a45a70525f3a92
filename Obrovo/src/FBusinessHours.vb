' Implements a dialog for editing a weekly business-hours schedule and a list of non-business
' dates, exchanged with the caller as pipe-delimited strings. The caller calls Initialise before
' the form loads. Load fills the day check boxes, start times and durations from those strings or
' from defaults. OK packs the controls back into the strings and clears Cancelled, and the caller
' reads Cancelled, BusinessDays and NonBusinessDays after the form closes. Validating handlers
' check each field and call UpdateTimeTo to refresh the computed end-time label, and most methods
' share one error pattern: event handlers report through DisplayError and helpers re-raise with a
' chained source.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class FBusinessHours
	Inherits System.Windows.Forms.Form
	
	Private Const mMOD_NAME As String = "FBusinessHours"
	
	''' <summary>
	''' Help window, created on each click of cmdInstructions and closed again in FormClosed.
	''' </summary>
	Private m_frmInstructions As FRichTextBox
	
	''' <summary>
	''' Initialise sets this to True, and only a successful cmdOK_Click sets it to False, so closing
	''' the form any other way reports Cancelled. A form shown without calling Initialise starts at
	''' the Boolean default, False.
	''' </summary>
	Private m_fCancelled As Boolean
	
	''' <summary>
	''' Seven entries, Sunday first, each followed by "|": "0" for a non-business day or
	''' "1,&lt;start&gt;,&lt;hours&gt;", for example
	''' "0|1,09:00,7.5|1,09:00,7.5|1,09:00,7.5|1,09:00,7.5|1,09:00,7.5|0|".
	''' </summary>
	Private m_strBusDays As String
	''' <summary>
	''' Non-business dates joined by "|", one for each line of txtNonBusHours.
	''' </summary>
	Private m_strNonBusDays As String
	
	Public Event Unloaded()
	
	''' <summary>
	''' Must run before Load, because Load reads both fields to decide between restoring the given
	''' schedule and showing defaults. The parameters are ByRef but only read. An empty string makes
	''' Load use the defaults for the days and leave the date list blank.
	''' </summary>
	Public Sub Initialise(Optional ByRef strDelimBusDays As String = "", Optional ByRef strDelimNonBusDays As String = "")
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		' Any error jumps to ErrLabel, which saves its number, source and description and resumes
		' at ExitLabel. ExitLabel re-raises them, so the caller sees a source chain such as
		' "FBusinessHours.Initialise <-- ...".
		On Error GoTo ErrLabel
		
		m_fCancelled = True
		
		m_strBusDays = strDelimBusDays
		m_strNonBusDays = strDelimNonBusDays
		
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDescription)
		End If
		Exit Sub
		
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.Initialise <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Public ReadOnly Property Cancelled() As Boolean
		'Purpose : Allows access to the cancelled state of the form.
		Get
			Cancelled = m_fCancelled
		End Get
	End Property
	
	Public ReadOnly Property BusinessDays() As String
		'Purpose : Returns the Business Days string.
		Get
			BusinessDays = m_strBusDays
		End Get
	End Property
	
	Public ReadOnly Property NonBusinessDays() As String
		'Purpose : Returns the Non Business Days string.
		Get
			NonBusinessDays = m_strNonBusDays
		End Get
	End Property
	
	Private Sub chkDay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDay.CheckStateChanged
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		' Position of the clicked box in the chkDay control array, where 1 is Sunday and 7 is
		' Saturday.
		Dim Index As Short = chkDay.GetIndex(eventSender)
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' Fires whenever a day's check state changes, including changes made by code in
		' ShowDefaultBusDays and ShowBusDays, and makes that day's fields editable or read-only.
		ShowOrHideTimes(Index)
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			' Event handlers report the error to the user instead of re-raising it, because no
			' caller above them could handle it.
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.chkDay_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub cmdAddNonBusHours_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddNonBusHours.Click
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		' Adds a line break only when the box already holds text, so the first date does not
		' follow an empty line.
		If Len(txtNonBusHours.Text) > 0 Then txtNonBusHours.Text = txtNonBusHours.Text & vbCrLf
		' Appends the picker's date as day/month/year, the same layout txtNonBusHours_Validating
		' writes back.
		txtNonBusHours.Text = txtNonBusHours.Text & VB6.Format(dtpBusinessDay.Value, "dd/mm/yyyy")
		' The text then goes through RemoveRepeatsAndEmptyRows, so adding a date that is already
		' listed should leave one copy.
		txtNonBusHours.Text = RemoveRepeatsAndEmptyRows(txtNonBusHours.Text, "")
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.cmdAddNonBusHours_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' Cancelled keeps the True set by Initialise, so the caller treats this as a cancel.
		Me.Close()
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.cmdCancel_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub cmdInstructions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInstructions.Click
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		
		' Any instructions window that is still open is closed and replaced, so every click opens
		' a new window that loads the RTF file again.
		If Not m_frmInstructions Is Nothing Then
			m_frmInstructions.Close()
			m_frmInstructions = Nothing
		End If
		If m_frmInstructions Is Nothing Then
			m_frmInstructions = New FRichTextBox()
			' Loads the RTF file found under the application path returned by GetAppPath.
			m_frmInstructions.Initialise("Invoice Manager - Advanced Business Hours", GetAppPath() & "AdvBusHours.rtf", 0, 5600, 10500)
		End If
		
		If m_frmInstructions.WindowState = FormWindowState.Minimized Then
			m_frmInstructions.WindowState = FormWindowState.Normal
		End If
		
		' Shows the window modeless (style 0) and owned by this form, so the user can keep editing
		' the schedule while reading it.
		Call VB6.ShowForm(m_frmInstructions, 0, Me)
		
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.cmdInstructions_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim lDayIndex As Integer
		Dim fChecked As Boolean
		Dim oMousePtr As New CMousePtr
		
		' Turns the line list into the stored form: two lines "a" and "b" become "a|b". This is
		' the text as it stands after its Validating event.
		m_strNonBusDays = Replace(txtNonBusHours.Text, vbCrLf, "|")
		
		fChecked = False
		
		m_strBusDays = ""
		' Index 1 is Sunday and 7 is Saturday, matching ShowDefaultBusDays. Each day adds its own
		' entry ending in "|", so the result always has a trailing "|" and Split gives eight
		' elements, of which ShowBusDays reads the first seven.
		For lDayIndex = 1 To 7
			If chkDay.Item(lDayIndex).CheckState = System.Windows.Forms.CheckState.Checked Then
				' Time and hours are copied exactly as typed. Their Validating handlers are what
				' keep them in a valid format.
				m_strBusDays = m_strBusDays & "1," & txtTimeFrom(lDayIndex).Text & "," & txtHours(lDayIndex).Text & "|"
				fChecked = True
			Else
				m_strBusDays = m_strBusDays & "0|"
			End If
		Next 
		
		' At least one business day is required. Both strings are emptied, the dialog stays open
		' with focus on Sunday's box, and Cancelled keeps its value.
		If Not fChecked Then
			ErrorBox("Please ensure that at least one day is selected as a business day.", Me.Text)
			chkDay.Item(1).Focus()
			m_strBusDays = ""
			m_strNonBusDays = ""
		Else
			m_fCancelled = False
			
			' Hide the form but don't deallocate, user can get settings before deallocating form
			Me.Close()
		End If
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.cmdOK_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub cmdReturnToDflt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturnToDflt.Click
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		ShowDefaultBusDays()
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.cmdReturnToDflt_Click <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub FBusinessHours_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		
		' The caption is built from the application title, so it follows the assembly information.
		Me.Text = My.Application.Info.Title & " - Set Advanced Business Hours"
		
		' Business days
		If Len(m_strBusDays) > 0 Then
			' ShowBusDays first applies the defaults itself and then overlays the stored values,
			' so days missing from the string keep the defaults.
			ShowBusDays()
		Else
			ShowDefaultBusDays()
		End If
		
		' An empty non-business string leaves the box as designed, without calling ShowNonBusDays.
		If Len(m_strNonBusDays) > 0 Then ShowNonBusDays()
		
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.Form_Load <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub

    Private Sub FBusinessHours_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        On Error GoTo ErrLabel
        '~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' EVENT: Unload
        '
        ' Handles things such as unload events, clearing objects from
        ' memory, etc.
        '~~~~~~~~~~~~~~~~~~~~~~~~~~

        If m_frmInstructions Is Nothing Then m_frmInstructions = New FRichTextBox
        ' Creates a window when none was ever opened, so Close always has an object to act on.
        m_frmInstructions.Close()

        Dim oMousePtr As CMousePtr
        ' Raised after the help window is closed. The Cancelled, BusinessDays and NonBusinessDays
        ' properties still hold their values for listeners to read.
        RaiseEvent Unloaded()

ExitLabel:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
        End If
        oMousePtr = Nothing
        Exit Sub
ErrLabel:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                strErrSource = "FBusinessHours.Form_Unload <-- " & Err.Source
                strErrDescription = Err.Description
        End Select
        Resume ExitLabel
    End Sub
	
	Private Sub txtHours_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtHours_7.Enter, _txtHours_7.Click, _txtHours_6.Enter, _txtHours_6.Click, _txtHours_5.Enter, _txtHours_5.Click, _txtHours_4.Enter, _txtHours_4.Click, _txtHours_3.Enter, _txtHours_3.Click, _txtHours_2.Enter, _txtHours_2.Click, _txtHours_1.Enter, _txtHours_1.Click, txtHours.Enter
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim Index As Short = txtHours.GetIndex(eventSender)
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' Selecting all text on entry or click lets a typed value replace the old one in full.
		SelectAll(txtHours.Item(Index))
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtHours_GotFocus <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub txtHours_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtHours_7.Validating, _txtHours_6.Validating, _txtHours_5.Validating, _txtHours_4.Validating, _txtHours_3.Validating, _txtHours_2.Validating, _txtHours_1.Validating, txtHours.Validating
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		' Working copy of Cancel. Every path, including the error path, reaches EventExitSub and
		' writes it back, and True keeps focus in the box.
		Dim cancel As Boolean = eventArgs.Cancel
		Dim Index As Short = txtHours.GetIndex(eventSender)
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' Asks CheckNumberFormat to accept up to one decimal place. Both IIf calls have constant
		' conditions, so the tip always reads "up to 1 decimal place".
		If Not CheckNumberFormat(txtHours.Item(Index), 1) Then
			ToolTip1.SetToolTip(txtHours.Item(Index), "Please ensure that a valid number has been entered with " & IIf(True, "up to ", "") & 1 & " decimal place" & IIf(False, "s", "") & ".")
			cancel = True
		Else
			With txtHours.Item(Index)
				' Durations must lie in the range 0 < hours <= 24: "0" and "24.5" are rejected,
				' while "24" and "0.5" pass. Only a value that passes refreshes the end time.
				If (Val(.Text) <= 0) Then
					ToolTip1.SetToolTip(txtHours.Item(Index), "Please ensure that the Duration is set as a positive number greater than zero.")
					.BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
					cancel = True
				ElseIf (Val(.Text) > 24) Then 
					ToolTip1.SetToolTip(txtHours.Item(Index), "Please ensure that the Duration is less than 24 hours.")
					.BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
					cancel = True
				Else
					UpdateTimeTo((Index))
				End If
			End With
		End If
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		' Jumps past the error block to EventExitSub so that Cancel is assigned. Resume ExitLabel
		' from ErrLabel also comes back through this line.
		GoTo EventExitSub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtHours_Validate <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
EventExitSub: 
		eventArgs.Cancel = cancel
	End Sub
	
	Private Sub txtNonBusHours_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNonBusHours.Leave
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' Runs on leaving the box, so duplicates and blank lines go even when validation is not
		' triggered.
		txtNonBusHours.Text = RemoveRepeatsAndEmptyRows(txtNonBusHours.Text, "")
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtNonBusHours_LostFocus <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub txtNonBusHours_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtNonBusHours.Validating
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim cancel As Boolean = eventArgs.Cancel
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		
		Dim avDates() As String
		Dim lDateIndex As Integer
		Dim avDates_Formatted As String
		
		' Cleans the text first so blank lines and repeats are not tested as dates.
		txtNonBusHours.Text = RemoveRepeatsAndEmptyRows(txtNonBusHours.Text, "")
		
		If Len(txtNonBusHours.Text) > 0 Then
			' Each line must parse as a date whose year is after 1970 and at most 30 years past
			' the current year. The first line that fails stops the loop and leaves the whole text
			' as typed, highlighted, with the bad line quoted in the tooltip.
			avDates = Split(txtNonBusHours.Text, vbCrLf)
			For lDateIndex = 0 To UBound(avDates)
				If Not IsDate(avDates(lDateIndex)) Then
					txtNonBusHours.BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
					ToolTip1.SetToolTip(txtNonBusHours, "Please ensure that only valid dates are entered (issue with '" & avDates(lDateIndex) & "').")
					cancel = True
					GoTo DateValidationExit
				ElseIf CDate(avDates(lDateIndex)).Year <= 1970 Or CDate(avDates(lDateIndex)).Year > (Now.Year + 30) Then 
					txtNonBusHours.BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
					ToolTip1.SetToolTip(txtNonBusHours, "Please ensure that only valid dates are entered (issue with '" & avDates(lDateIndex) & "').")
					cancel = True
					GoTo DateValidationExit
				Else
					' Good lines are rebuilt as dd/mm/yyyy, each followed by a line break that is
					' trimmed below.
					avDates_Formatted = avDates_Formatted & VB6.Format(avDates(lDateIndex), "dd/mm/yyyy") & vbCrLf
				End If
			Next 
		End If
		
		' Drops the final two-character line break. An empty box skips the loop, so the text stays
		' empty.
		If Len(avDates_Formatted) > 0 Then txtNonBusHours.Text = VB.Left(avDates_Formatted, Len(avDates_Formatted) - 2)
		' The normal colour and the empty tooltip are restored only when every line passed.
		txtNonBusHours.BackColor = System.Drawing.Color.White
		
		ToolTip1.SetToolTip(txtNonBusHours, "")

DateValidationExit: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		GoTo EventExitSub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtNonBusHours_Validate <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		' Error path: reports at DateValidationExit, then goes on to EventExitSub like the other
		' paths.
		Resume DateValidationExit
		
EventExitSub: 
		eventArgs.Cancel = cancel
	End Sub
	
	Private Sub txtTimeFrom_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtTimeFrom_7.Enter, _txtTimeFrom_7.Click, _txtTimeFrom_6.Enter, _txtTimeFrom_6.Click, _txtTimeFrom_5.Enter, _txtTimeFrom_5.Click, _txtTimeFrom_4.Enter, _txtTimeFrom_4.Click, _txtTimeFrom_3.Enter, _txtTimeFrom_3.Click, _txtTimeFrom_2.Enter, _txtTimeFrom_2.Click, _txtTimeFrom_1.Enter, _txtTimeFrom_1.Click, txtTimeFrom.Enter
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim Index As Short = txtTimeFrom.GetIndex(eventSender)
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		SelectAll(txtTimeFrom.Item(Index))
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtTimeFrom_GotFocus <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub txtTimeFrom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtTimeFrom_7.Validating, _txtTimeFrom_6.Validating, _txtTimeFrom_5.Validating, _txtTimeFrom_4.Validating, _txtTimeFrom_3.Validating, _txtTimeFrom_2.Validating, _txtTimeFrom_1.Validating, txtTimeFrom.Validating
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		Dim cancel As Boolean = eventArgs.Cancel
		Dim Index As Short = txtTimeFrom.GetIndex(eventSender)
		On Error GoTo ErrLabel
		Dim oMousePtr As New CMousePtr
		' The check is delegated to CheckTimeFormat with "06:00" as its second argument. Only a
		' time that passes refreshes the end-time label.
		If Not CheckTimeFormat(txtTimeFrom.Item(Index), "06:00") Then
			ToolTip1.SetToolTip(txtTimeFrom.Item(Index), "Please ensure that the time is entered in 24-hour format (eg 16:30 for 4:30pm).")
			cancel = True
		Else
			UpdateTimeTo((Index))
		End If
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNum, strErrSource, strErrDescription, False)
		End If
		oMousePtr = Nothing
		GoTo EventExitSub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.txtTimeFrom_Validate <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
EventExitSub: 
		eventArgs.Cancel = cancel
	End Sub
	
	Private Sub ShowNonBusDays()
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		Dim strDefaultNonBusDays As String
		' Reverses the packing done in cmdOK_Click: "a|b" shows as two lines.
		strDefaultNonBusDays = Replace(m_strNonBusDays, "|", vbCrLf)
		txtNonBusHours.Text = strDefaultNonBusDays
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDescription)
		End If
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.ShowNonBusDays <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub ShowBusDays()
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim strArgsDay() As String
		Dim strArgs() As String
		Dim iDayEnum As Integer
		
		' Resets names, times, durations and check states first, so entries that are short or
		' missing fall back to defaults.
		ShowDefaultBusDays()
		
		strArgsDay = Split(m_strBusDays, "|")
		
		For iDayEnum = 0 To 6
			' A string with fewer than seven entries leaves the remaining days as set by
			' ShowDefaultBusDays.
			If iDayEnum > UBound(strArgsDay) Then Exit For
			' Only an entry of exactly "0" marks a non-business day. Any other entry, even an
			' empty one, checks the day.
			If strArgsDay(iDayEnum) = "0" Then
				chkDay.Item(iDayEnum + 1).CheckState = System.Windows.Forms.CheckState.Unchecked
			Else
				chkDay.Item(iDayEnum + 1).CheckState = System.Windows.Forms.CheckState.Checked
				' A bare "1" keeps the values from the reset above. The time and the hours of an
				' entry such as "1,06:00,8.0" or "1,06:00,8" are copied only when Split gives at
				' least three fields.
				If Len(strArgsDay(iDayEnum)) > 1 Then
					strArgs = Split(strArgsDay(iDayEnum), ",")
					If UBound(strArgs) > 1 Then txtTimeFrom(iDayEnum + 1).Text = strArgs(1)
					If UBound(strArgs) > 1 Then txtHours(iDayEnum + 1).Text = strArgs(2)
				End If
				' Setting CheckState fires chkDay_CheckStateChanged only when the state really
				' changes, so the end time is refreshed here as well, after the copied values are
				' in place.
				UpdateTimeTo((iDayEnum + 1))
			End If
		Next iDayEnum
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDescription)
		End If
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.ShowBusDays <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	''' <summary>
	''' Names the seven days Sunday to Saturday and resets them to the defaults: Monday to Friday
	''' checked, each day starting at DFLT_TIME_FROM for DFLT_DURATION hours.
	''' </summary>
	Private Sub ShowDefaultBusDays()
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim iDayIndex As Integer
		
		For iDayIndex = 1 To 7
			' With Sunday as the first day, index 1 is Sunday and 7 is Saturday, the same
			' numbering as vbSunday, vbSaturday and the Weekday calls in UpdateTimeTo.
			chkDay.Item(iDayIndex).Text = WeekdayName(iDayIndex, False, VB.FirstDayOfWeek.Sunday)
			txtTimeFrom.Item(iDayIndex).Text = DFLT_TIME_FROM
			txtHours.Item(iDayIndex).Text = DFLT_DURATION
			' Weekend days start unchecked and Monday to Friday start checked.
			If iDayIndex = vbSunday Or iDayIndex = vbSaturday Then
				chkDay.Item(iDayIndex).CheckState = System.Windows.Forms.CheckState.Unchecked
			Else
				chkDay.Item(iDayIndex).CheckState = System.Windows.Forms.CheckState.Checked
			End If
			' Called directly because the CheckStateChanged handler runs only when the state
			' changed, and a day already in the target state would otherwise keep stale colours
			' and labels.
			ShowOrHideTimes(iDayIndex)
		Next iDayIndex
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDescription)
		End If
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.ShowDefaultBusDays <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	Private Sub ShowOrHideTimes(ByVal lDayIndex As Integer)
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		Dim fVisible As Boolean
		' Checked days get editable white boxes, and unchecked days get read-only boxes in the
		' Control colour. The text is kept, so rechecking a day restores its earlier values.
		fVisible = (chkDay.Item(lDayIndex).CheckState = System.Windows.Forms.CheckState.Checked)
		' Time
        With txtTimeFrom.Item(lDayIndex)
            .ReadOnly = Not fVisible
            .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(fVisible, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
        End With
        ' Hours
        With txtHours.Item(lDayIndex)
            .ReadOnly = Not fVisible
            .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(fVisible, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
        End With
        ' The label blanks itself for an unchecked day, so hiding and refreshing happen in one
        ' call.
        UpdateTimeTo(lDayIndex)
ExitLabel:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDescription)
        End If
        Exit Sub
ErrLabel:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                strErrSource = "FBusinessHours.ShowOrHideTimes <-- " & Err.Source
                strErrDescription = Err.Description
        End Select
        Resume ExitLabel
    End Sub
	
	Private Sub UpdateTimeTo(ByVal lDayIndex As Integer)
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDescription As String
		On Error GoTo ErrLabel
		
		' Blank the end time first
		lblEndTime.Item(lDayIndex).Text = ""
		
		Dim strFirstDayOfWeekFirstMonth As String
        ' End time as a date and time, so that shifts running past midnight move to the next
        ' weekday.
        Dim strEndTime As Date
		
		' Business day?
        If (chkDay.Item(lDayIndex).CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            ' No, get out
		Else
			' First see if all fields are set
			If Len(txtTimeFrom.Item(lDayIndex).Text) = 0 Then GoTo ExitLabel
			' An empty start or duration leaves the label blank instead of raising a conversion
			' error.
			If Len(txtHours.Item(lDayIndex).Text) = 0 Then GoTo ExitLabel
			
			' Get a date that is this day in the current year
			strFirstDayOfWeekFirstMonth = CStr(CDate("1 Jan " & CStr(Year(Now))))
			Do Until Weekday(CDate(strFirstDayOfWeekFirstMonth)) = lDayIndex
				' The date goes back and forth through text with CStr and CDate, so it follows the
				' current culture's date format.
				strFirstDayOfWeekFirstMonth = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CDate(strFirstDayOfWeekFirstMonth))
			Loop 
			
			' Add the hours on
			strEndTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 60 * CDbl(txtHours.Item(lDayIndex).Text), CDate(strFirstDayOfWeekFirstMonth & " " & txtTimeFrom.Item(lDayIndex).Text))
			
			' Update the label
			lblEndTime.Item(lDayIndex).Text = VB6.Format(strEndTime, "hh:nn") & " (" & WeekdayName(Weekday(strEndTime), True, VB.FirstDayOfWeek.Sunday) & ")"
		End If
ExitLabel: 
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDescription)
		End If
		Exit Sub
ErrLabel: 
		Select Case Err.Number
			Case Else
				lErrNum = Err.Number
				strErrSource = "FBusinessHours.UpdateTimeTo <-- " & Err.Source
				strErrDescription = Err.Description
		End Select
		Resume ExitLabel
	End Sub
	
	''' <summary>
	''' Clicking an end-time label checks both of that day's fields and recalculates only when both
	''' pass. Unlike the Validating handlers, it does not hold focus, and failures show only as
	''' tooltips.
	''' </summary>
	Private Sub lblEndTimeRefresh(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _lblEndTime_7.MouseClick, _lblEndTime_6.MouseClick, _lblEndTime_5.MouseClick, _lblEndTime_4.MouseClick, _lblEndTime_3.MouseClick, _lblEndTime_2.MouseClick, _lblEndTime_1.MouseClick
		Dim Index As Short = lblEndTime.GetIndex(sender)
		
		Dim blnError As Boolean = False
		
		If Not CheckTimeFormat(txtTimeFrom.Item(Index), "06:00") Then
			ToolTip1.SetToolTip(txtTimeFrom.Item(Index), "Please ensure that the time is entered in 24-hour format (eg 16:30 for 4:30pm).")
			blnError = True
		End If
		
		If Not CheckNumberFormat(txtHours.Item(Index), 1) Then
			ToolTip1.SetToolTip(txtHours.Item(Index), "Please ensure that a valid number has been entered with " & IIf(True, "up to ", "") & 1 & " decimal place" & IIf(False, "s", "") & ".")
			blnError = True
		End If
		
		If blnError = False Then UpdateTimeTo((Index))
	End Sub
End Class
