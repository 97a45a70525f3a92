' Runs a dialog for a weekly schedule in which each of seven day rows has a check box, a
' start-time box, a duration box in hours and a label showing when the span ends. Checking a day
' sets a default end label and marks the row's boxes as in use. Leaving either text box validates
' and rewrites its text, then recomputes the label from both boxes through CalculateEndTime.
' ValidateStartTime and ValidateDuration normalise the text into the "h:mm" and "h.t" shapes that
' CalculateEndTime parses, and rejected input turns the box yellow and pulls focus back to it.
' Option Strict Off is needed because the shared handlers reach Text, BackColor and Focus on an
' Object sender by late binding.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class FBznzHours
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to RaiseError with the failing method's name appended, giving for example
    ''' "FBusinessHours.Initialise".
    ''' </summary>
    Private Const mMOD_NAME As String = "FBusinessHours"
    ''' <summary>
    ''' Initialise sets this True at the start of each use.
    ''' </summary>
    Private m_fCancelled As Boolean
    ''' <summary>
    ''' Delimited lists of business and non-business days exactly as handed to Initialise; nothing
    ''' here splits them.
    ''' </summary>
    Private m_strBusDays As String
    Private m_strNonBusDays As String

    Private txttimesubstring_1 As String = ""
    Private txttimesubstring_2 As Boolean
    Private txttimesubstring_3 As Boolean
    Private txttimesubstring_4 As String = ""
    Private txttimesubstring_5 As Boolean
    Private txttimesubstring_6 As Boolean

    Private validtxtbx1 As Boolean
    Private validtxtbx1result As Integer

    Private _Modified As Boolean
    Public Property Modified() As Boolean
        Get
            Return _Modified
        End Get
        Set(ByVal value As Boolean)
            _Modified = value
        End Set
    End Property

    Public Event Unloaded()

    ''' <summary>
    ''' Stores both day lists and sets the cancelled flag; an error is reported through RaiseError
    ''' and the sub still returns normally.
    ''' </summary>
    Public Sub Initialise(Optional ByRef strDelimBusDays As String = "", Optional ByRef strDelimNonBusDays As String = "")

        On Error GoTo PROC_ERR
        m_fCancelled = True
        m_strBusDays = strDelimBusDays
        m_strNonBusDays = strDelimNonBusDays

PROC_EXIT:
        Exit Sub
PROC_ERR:
        ' Resume PROC_EXIT clears the error state after the report, so the caller sees an ordinary
        ' return rather than an exception.
        RaiseError(mMOD_NAME & ".Initialise")
        Resume PROC_EXIT
    End Sub
    ''' <summary>
    ''' Sunday's row: checking shows a default 18:00 end and enables both boxes; unchecking clears
    ''' the label and disables them, and since a disabled box cannot take focus its Leave validation
    ''' cannot run.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.CheckState = CheckState.Checked Then
            _lblEndTime_1.Text = "18:00(Sun)"
            _txtTimeFrom_1.Enabled = True
            _txtHours_1.Enabled = True
        Else
            _lblEndTime_1.Text = ""
            _txtTimeFrom_1.Enabled = False
            _txtHours_1.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Unlike row 1, rows 2 to 7 keep their boxes enabled and only swap the back colour between
    ''' Window and Control, so their text can still be edited and validated while the day is
    ''' unchecked.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.CheckState = CheckState.Checked Then
            _lblEndTime_2.Text = "18:00(Mon)"
            _txtTimeFrom_2.BackColor = SystemColors.Window
            _txtHours_2.BackColor = SystemColors.Window
        Else
            _lblEndTime_2.Text = ""
            _txtTimeFrom_2.BackColor = SystemColors.Control
            _txtHours_2.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.CheckState = CheckState.Checked Then
            _lblEndTime_3.Text = "18:00(Tue)"
            _txtTimeFrom_3.BackColor = SystemColors.Window
            _txtHours_3.BackColor = SystemColors.Window
        Else
            _lblEndTime_3.Text = ""
            _txtTimeFrom_3.BackColor = SystemColors.Control
            _txtHours_3.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.CheckState = CheckState.Checked Then
            _lblEndTime_4.Text = "18:00(Wed)"
            _txtTimeFrom_4.BackColor = SystemColors.Window
            _txtHours_4.BackColor = SystemColors.Window
        Else
            _lblEndTime_4.Text = ""
            _txtTimeFrom_4.BackColor = SystemColors.Control
            _txtHours_4.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.CheckState = CheckState.Checked Then
            _lblEndTime_5.Text = "18:00(Thu)"
            _txtTimeFrom_5.BackColor = SystemColors.Window
            _txtHours_5.BackColor = SystemColors.Window
        Else
            _lblEndTime_5.Text = ""
            _txtTimeFrom_5.BackColor = SystemColors.Control
            _txtHours_5.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.CheckState = CheckState.Checked Then
            _lblEndTime_6.Text = "18:00(Fri)"
            _txtTimeFrom_6.BackColor = SystemColors.Window
            _txtHours_6.BackColor = SystemColors.Window
        Else
            _lblEndTime_6.Text = ""
            _txtTimeFrom_6.BackColor = SystemColors.Control
            _txtHours_6.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.CheckState = CheckState.Checked Then
            _lblEndTime_7.Text = "18:00(Sat)"
            _txtTimeFrom_7.BackColor = SystemColors.Window
            _txtHours_7.BackColor = SystemColors.Window
        Else
            _lblEndTime_7.Text = ""
            _txtTimeFrom_7.BackColor = SystemColors.Control
            _txtHours_7.BackColor = SystemColors.Control
        End If
    End Sub
    
    ''' <summary>
    ''' Serves clicks on all 14 time and duration boxes, and selects the whole text of every one of
    ''' them with an empty selection, not only the box clicked; a box where the user dragged out a
    ''' selection keeps it.
    ''' </summary>
    Private Sub SelectAll(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _txtTimeFrom_1.MouseClick, _txtTimeFrom_2.MouseClick, _txtTimeFrom_3.MouseClick, _txtTimeFrom_4.MouseClick, _txtTimeFrom_5.MouseClick, _txtTimeFrom_6.MouseClick, _txtTimeFrom_7.MouseClick, _txtHours_1.MouseClick, _txtHours_2.MouseClick, _txtHours_3.MouseClick, _txtHours_4.MouseClick, _txtHours_5.MouseClick, _txtHours_6.MouseClick, _txtHours_7.MouseClick
        If _txtTimeFrom_1.SelectionLength = 0 Then _txtTimeFrom_1.SelectAll()
        If _txtTimeFrom_2.SelectionLength = 0 Then _txtTimeFrom_2.SelectAll()
        If _txtTimeFrom_3.SelectionLength = 0 Then _txtTimeFrom_3.SelectAll()
        If _txtTimeFrom_4.SelectionLength = 0 Then _txtTimeFrom_4.SelectAll()
        If _txtTimeFrom_5.SelectionLength = 0 Then _txtTimeFrom_5.SelectAll()
        If _txtTimeFrom_6.SelectionLength = 0 Then _txtTimeFrom_6.SelectAll()
        If _txtTimeFrom_7.SelectionLength = 0 Then _txtTimeFrom_7.SelectAll()
        If _txtHours_1.SelectionLength = 0 Then _txtHours_1.SelectAll()
        If _txtHours_2.SelectionLength = 0 Then _txtHours_2.SelectAll()
        If _txtHours_3.SelectionLength = 0 Then _txtHours_3.SelectAll()
        If _txtHours_4.SelectionLength = 0 Then _txtHours_4.SelectAll()
        If _txtHours_5.SelectionLength = 0 Then _txtHours_5.SelectAll()
        If _txtHours_6.SelectionLength = 0 Then _txtHours_6.SelectAll()
        If _txtHours_7.SelectionLength = 0 Then _txtHours_7.SelectAll()
    End Sub
  
    ''' <summary>
    ''' Every row has a pair of Leave handlers like this; when validation fails the label keeps its
    ''' previous text.
    ''' </summary>
    Private Sub Validate_txtTimeFrom_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_1.Leave
        Dim strEndtime As String
        ' The check box caption doubles as the day name: CalculateEndTime abbreviates it and
        ' fnGetNextDay matches it against full English day names.
        Dim strCheckbox As String = CheckBox1.Text
        If ValidateStartTime(sender, e) Then
            ' The duration box is read as it stands, not validated, so a duration still typed as
            ' "8" yields no end time until that box is left.
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_1.Text, strCheckbox)
            _lblEndTime_1.Text = strEndtime
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the start handler: the duration is validated and the start box is read
    ''' unvalidated, so a start still showing "9.30" splits into one piece and clears the label.
    ''' </summary>
    Private Sub Validate_txtHours_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtHours_1.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox1.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_1.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_1.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_2.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox2.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_2.Text, strCheckbox)
            _lblEndTime_2.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_2(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_2.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox2.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_2.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_2.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_3.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox3.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_3.Text, strCheckbox)
            _lblEndTime_3.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_3(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_3.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox3.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_3.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_3.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_4.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox4.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_4.Text, strCheckbox)
            _lblEndTime_4.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_4(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_4.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox4.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_4.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_4.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_5.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox5.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_5.Text, strCheckbox)
            _lblEndTime_5.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_5(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_5.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox5.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_5.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_5.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_6.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox6.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_6.Text, strCheckbox)
            _lblEndTime_6.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_6(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_6.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox6.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_6.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_6.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtTimeFrom_7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txtTimeFrom_7.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox7.Text
        If ValidateStartTime(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(sender.Text), _txtHours_7.Text, strCheckbox)
            _lblEndTime_7.Text = strEndtime
        End If
    End Sub
    Private Sub Validate_txtHours_7(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtHours_7.Leave
        Dim strEndtime As String
        Dim strCheckbox As String = CheckBox7.Text
        If ValidateDuration(sender, e) Then
            strEndtime = CalculateEndTime(Convert.ToString(_txtTimeFrom_7.Text), Convert.ToString(sender.Text), strCheckbox)
            _lblEndTime_7.Text = strEndtime
        End If
    End Sub

    ''' <summary>
    ''' Builds the label text "h:mm (Day)" from a start, a duration and the row's caption.
    ''' </summary>
    Private Function CalculateEndTime(ByVal strStartTime As String, ByVal strDuration As String, ByVal strDay As String) As String
        ' Expects the start as "h:mm" and the duration with a decimal point. While the other box
        ' is empty or not yet checked there is no end time, and the label is cleared.
        Dim strTimeParts() As String = strStartTime.Split(New Char() {":"c})
        ' ValidateDuration normally leaves the duration as digits, a dot and one digit, e.g. "7.5"
        ' splits into "7" and "5".
        Dim strDurationParts() As String = strDuration.Split(New Char() {"."c})
        If UBound(strTimeParts) < 1 Or UBound(strDurationParts) < 1 Then Return ""
        ' IsNumeric on each piece rejects halves such as "9:" whose minutes are empty.
        If Not (IsNumeric(strTimeParts(0)) And IsNumeric(strTimeParts(1)) And IsNumeric(strDurationParts(0)) And IsNumeric(strDurationParts(1))) Then Return ""
        ' The end is counted in minutes, each tenth of an hour being six, and the hours wrap with
        ' Mod 24. For example, start "22:30" with duration "4.5" gives 1350 + 270 = 1620 minutes,
        ' so "3:00".
        Dim iMinutes As Integer = Convert.ToInt32(strTimeParts(0)) * 60 + Convert.ToInt32(strTimeParts(1)) + Convert.ToInt32(strDurationParts(0)) * 60 + Convert.ToInt32(strDurationParts(1)) * 6
        ' Minutes are zero-padded but hours are not, e.g. 545 minutes gives "9:05".
        Dim strEndTime As String = Convert.ToString((iMinutes \ 60) Mod 24) & ":" & Format(iMinutes Mod 60, "00")

        ' A sum of 24 hours or more means the span ends on the following day. For example, 22:30
        ' + 4.5 takes the next day's label, while 6:00 + 12.0 keeps the same day.
        If iMinutes >= 24 * 60 Then
            ' Validated inputs top out at 23:59 plus 24.0 hours, 1439 + 1440 = 2879 minutes, under
            ' 48 hours, so moving at most one day forward is enough.
            Dim strNextDay As String = fnGetNextDay(strDay)
            strEndTime = strEndTime & " " & strNextDay
        Else
            ' Takes the caption's first three characters, e.g. "Monday" gives "(Mon)".
            strEndTime = strEndTime & " " & "(" & strDay.Substring(0, 3) & ")"
        End If

        Return strEndTime
    End Function

    ''' <summary>
    ''' Maps a full English day name to the next day's bracketed abbreviation, wrapping Sunday to
    ''' Monday; Wednesday yields the four-letter "(Thur)". Any other caption falls back to its own
    ''' first three characters, so the label then names the same day rather than the next.
    ''' </summary>
    Private Function fnGetNextDay(ByVal strDay As String) As String
        Select Case strDay
            Case "Monday" : Return "(Tue)"
            Case "Tuesday" : Return "(Wed)"
            Case "Wednesday" : Return "(Thur)"
            Case "Thursday" : Return "(Fri)"
            Case "Friday" : Return "(Sat)"
            Case "Saturday" : Return "(Sun)"
            Case "Sunday" : Return "(Mon)"
            Case Else : Return "(" & strDay.Substring(0, 3) & ")"
        End Select

    End Function

    ''' <summary>
    ''' Accepts "h:mm" or "h.mm", checks hours 0 to 23 and minutes 0 to 59, and on success rewrites
    ''' the text with a colon and two-digit minutes and returns True. Every failure colours the box
    ''' yellow, puts focus back on it and returns False, so the user cannot leave a bad start time.
    ''' </summary>
    Private Function ValidateStartTime(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
        
        Dim iHours As Integer
        Dim iMinutes As Integer
        Dim strHours As String
        Dim strMinutes As String
        Dim AryTimeParts() As String
        Dim blnSenderFound As Boolean = False
        ' IndexOf > 0 needs a separator after at least one character, so "9", an empty box and
        ' ":30" all take the rejection branch.
        If sender.Text().ToString.IndexOf(":") > 0 Then
            AryTimeParts = sender.Text().ToString.Split(New Char() {":"c})
        ElseIf sender.Text().ToString.IndexOf(".") > 0 Then
            AryTimeParts = sender.Text().ToString.Split(New Char() {"."c})
        Else
            sender.BackColor = Color.Yellow
            sender.Focus()
            ' Marks the box as already rejected so the parsing below is skipped and False is
            ' returned.
            blnSenderFound = True
        End If

        If blnSenderFound = False Then
            If AryTimeParts Is Nothing Then
                sender.BackColor = Color.Yellow
                sender.Focus()
            ElseIf AryTimeParts.Length > 1 Then
                ' Only the first two pieces are used, so "9:30:15" is accepted and rewritten as
                ' "9:30".
                strHours = Convert.ToString(AryTimeParts(0))
                strMinutes = Convert.ToString(AryTimeParts(1))
            Else
                strHours = sender.Text
                strMinutes = "00"
            End If
            If Not (IsNumeric(strHours) And IsNumeric(strMinutes)) Then
                sender.BackColor = Color.Yellow
                sender.Focus()
            Else
                iHours = Convert.ToInt32(strHours)
                iMinutes = Convert.ToInt32(strMinutes)
                ' Range check; e.g. "24:00" and "9:60" are rejected.
                If iHours > 23 Or iHours < 0 Or iMinutes > 59 Or iMinutes < 0 Then
                    sender.BackColor = Color.Yellow
                    sender.Focus()
                Else
                    If strMinutes.Length = 0 Then
                        sender.Text = strHours & ":" & "00"
                    ElseIf strMinutes.Length = 1 Then
                        sender.Text = strHours & ":" & "0" & strMinutes
                    Else
                        sender.Text = strHours & ":" & strMinutes
                    End If
                    ' Success replaces any yellow left by an earlier rejection.
                    sender.BackColor = Color.White
                    Return True
                End If

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Normalises the duration box to hours with one decimal place and accepts values up to 24;
    ''' anything else turns the box yellow, refocuses it and returns False.
    ''' </summary>
    Private Function ValidateDuration(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
        ' A colon is taken as a decimal point, so "4:30" becomes "4.30", is rounded to 4.3, and
        ' CalculateEndTime then adds 4 × 60 + 3 × 6 = 258 minutes.
        sender.Text = Convert.ToString(sender.Text).Replace(":", ".")
        ' Whole numbers get ".0" so CalculateEndTime finds a fractional part: "8" becomes "8.0".
        ' An empty box becomes ".0", which is numeric and passes as zero hours, while ".5" becomes
        ' ".5.0" and is rejected.
        If Not (Convert.ToString(sender.Text).IndexOf(".") > 0) Then
            sender.text = sender.text & ".0"
        End If

        If Not IsNumeric(sender.Text) Then
            sender.BackColor = Color.Yellow
            sender.Focus()
        Else
            Dim iHours As Decimal = Convert.ToDecimal(sender.Text)
            ' Only the upper bound is checked, and 24 itself passes.
            If Convert.ToDouble(iHours) > 24 Then
                sender.BackColor = Color.Yellow
                sender.Focus()
            Else
                ' Math.Round on a Decimal rounds a midpoint to the even digit, so "7.25" becomes
                ' 7.2 and "7.35" becomes 7.4; the single digit left is what CalculateEndTime
                ' multiplies by six.
                sender.Text = Math.Round(Convert.ToDecimal(sender.Text), 1)
                sender.BackColor = Color.White
                Return True
            End If

        End If


        Return False

    End Function



End Class
