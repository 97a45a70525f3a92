' Holds the main form's event handlers and helpers for the report criteria inputs. The account,
' fleet, number-plate and tag list boxes clear the "(ALL)" placeholder when entered and pass their
' text through RemoveRepeatsAndEmptyRows when left. The date and time boxes are checked in
' Validating, which keeps focus in a box until its value passes. DisplayProfile copies the current
' m_oProfile and its stored business hours into the controls, then calls EnableBusinessHoursFrame.
' Event handlers show any error through DisplayError, while the helpers re-raise it with their
' name added to the location chain.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Excel = Microsoft.Office.Interop.Excel
Partial Friend Class FMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires when any button in the sort-option control array loses focus and hides the focus shape
    ''' with the same index, so each button needs a matching shpSortFocus element.
    ''' </summary>
    Private Sub optSortCriteria_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSortCriteria_0.Leave, _optSortCriteria_3.Leave, _optSortCriteria_2.Leave, _optSortCriteria_1.Leave, optSortCriteria.Leave
        ' The position of the sending button within the control array picks both the button and
        ' its shape.
        Dim Index As Short = optSortCriteria.GetIndex(eventSender)
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        ' A cMousePtr instance is held for the whole handler and released at Exit_Handler, on both
        ' the normal path and the error path.
        Dim oMP As New cMousePtr

        shpSortFocus(Index).Visible = False

Exit_Handler:
        On Error Resume Next

        ' The error is shown here and not raised, because an event handler has no calling code to
        ' pass it to. On Error GoTo 0 comes first so that a failure inside DisplayError is not
        ' hidden by the Resume Next above.
        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        ' Number, source and description are copied before Resume, because Resume clears the Err
        ' object.
        lErrNum = Err.Number
        strErrLoc = "FMain.optSortCriteria_LostFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both for the button being unchecked and for the one being checked, so
    ''' only the newly checked button acts. Index 0 shows the date range inputs and hides the
    ''' invoice range inputs, and index 1 does the reverse. Any other index leaves visibility
    ''' unchanged.
    ''' </summary>
    Private Sub radRange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radRange.CheckedChanged
        If eventSender.Checked Then
            Select Case radRange.GetIndex(eventSender)
                Case 0
                    lblDateFrom.Visible = True
                    lblDateTo.Visible = True
                    txtDateFrom.Visible = True
                    txtDateTo.Visible = True
                    lblInvoiceFrom.Visible = False
                    lblInvoiceTo.Visible = False
                    txtInvoiceFrom.Visible = False
                    txtInvoiceTo.Visible = False
                Case 1
                    lblDateFrom.Visible = False
                    lblDateTo.Visible = False
                    txtDateFrom.Visible = False
                    txtDateTo.Visible = False
                    lblInvoiceFrom.Visible = True
                    lblInvoiceTo.Visible = True
                    txtInvoiceFrom.Visible = True
                    txtInvoiceTo.Visible = True
            End Select
        End If
    End Sub

    Private Sub txtAcctID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcctID.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Only an exact "(ALL)" is cleared, so any list the user has typed is kept when the box is
        ' entered again.
        If txtAcctID.Text = "(ALL)" Then txtAcctID.Text = ""

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtAcctID_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtAcctID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcctID.Leave
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The result replaces the text. Its second argument is the same placeholder that the Enter
        ' handler clears.
        txtAcctID.Text = RemoveRepeatsAndEmptyRows(txtAcctID.Text, "(ALL)")

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtAcctID_LostFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    ''' <summary>
    ''' Enables or disables the business-hours frame, all of its option buttons and all of its
    ''' labels together. The day and time inputs, plus cmdSetDfltBusHours, are enabled only when
    ''' fEnableIt is set and the first option is checked. cmdSetAdvBusHours is enabled only when
    ''' fEnableIt is set and that option is not checked. For example, with fEnableIt True and option
    ''' 0 checked, the combos and times become editable and only cmdSetAdvBusHours is disabled. With
    ''' fEnableIt False, everything is disabled.
    ''' </summary>
    Private Sub EnableBusinessHoursFrame(Optional ByVal fEnableIt As Boolean = True)
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim n As Integer
        Dim fAdvTimes As Boolean
        fraBusHours.Enabled = fEnableIt
        For n = 0 To optBusHours.Count() - 1
            optBusHours(n).Enabled = fEnableIt
        Next
        For n = 0 To lblBusHours.Count() - 1
            lblBusHours(n).Enabled = fEnableIt
        Next
        ' The state of the first option is read after the loops. Changing Enabled does not alter
        ' Checked, so the value read is the same either way.
        fAdvTimes = optBusHours(0).Checked
        cboDayFrom.Enabled = fEnableIt And fAdvTimes
        ' Editable inputs get the Window background and disabled ones get the Control background,
        ' so a disabled field looks greyed. IIf evaluates both colour branches, and the result
        ' goes through the OLE form to produce a Color.
        cboDayFrom.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(fEnableIt And fAdvTimes, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
        cboDayTo.Enabled = fEnableIt And fAdvTimes
        cboDayTo.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(fEnableIt And fAdvTimes, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
        txtTimeFrom.Enabled = fEnableIt And fAdvTimes
        txtTimeFrom.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(fEnableIt And fAdvTimes, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
        txtTimeTo.Enabled = fEnableIt And fAdvTimes
        txtTimeTo.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(fEnableIt And fAdvTimes, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))

        cmdSetDfltBusHours.Enabled = fEnableIt And fAdvTimes
        cmdSetAdvBusHours.Enabled = fEnableIt And Not fAdvTimes

Exit_Handler:
        On Error Resume Next

        ' Re-raises with "FMain.EnableBusinessHoursFrame <-- source" as the location, so the
        ' caller's DisplayError shows the whole chain of calls.
        If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrLoc, strErrDesc)
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.EnableBusinessHoursFrame <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtDateFrom_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDateFrom.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Selects the existing text on entry so that typing replaces the whole date.
        SelectAll(txtDateFrom)

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtDateFrom_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtDateFrom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        ' Cancel starts from the incoming value and is written back at EventExitSub. Both the
        ' normal path and the error path reach that label, so eventArgs is always updated.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Setting Cancel on an invalid date stops focus from leaving the box until the value
        ' parses.
        If Not CheckDateFormat(txtDateFrom) Then Cancel = True

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        GoTo EventExitSub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtDateFrom_Validate <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Returns True when the box holds a parseable date. In that case it rewrites the text as
    ''' dd/mm/yyyy, for example a day, abbreviated month and four-digit year become two-digit day,
    ''' two-digit month and four-digit year, then restores the normal background and clears the
    ''' tooltip. Otherwise it returns False and marks the box with the highlight colour from
    ''' GetHighlightErrorColour and an explanatory tooltip. The date boxes always hold this one text
    ''' layout after they pass validation.
    ''' </summary>
    Private Function CheckDateFormat(ByRef oTextBox As TextBox) As Boolean
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        ' False is set first, so any path that does not reach the success branch reports the date
        ' as invalid.
        CheckDateFormat = False
        With oTextBox
            If VB.IsDate(.Text) Then
                ' VB6.Format reads the text as a date in the current culture before writing it in
                ' the fixed layout.
                .Text = VB6.Format(.Text, "dd/mm/yyyy")
                .BackColor = System.Drawing.SystemColors.Window
                ToolTip1.SetToolTip(oTextBox, "")
                CheckDateFormat = True
            Else
                ' A failure while colouring the box or setting its tooltip is ignored here, and
                ' the function still returns False.
                On Error Resume Next
                .BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
                ToolTip1.SetToolTip(oTextBox, "Please ensure that a valid date is entered.")
            End If
        End With

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrLoc, strErrDesc)
        Exit Function

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.CheckDateFormat <-- " & Err.Source
        strErrDesc = Err.Description
    End Function
    Private Sub txtDateTo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDateTo.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' As with the start date, the existing text is selected so that new input replaces it.
        SelectAll(txtDateTo)

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtDateTo_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler

    End Sub
    Private Sub txtDateTo_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Uses the same check as the start date. A failing end date blocks focus from leaving the
        ' box.
        If Not CheckDateFormat(txtDateTo) Then Cancel = True

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        GoTo EventExitSub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtDateTo_Validate <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtFleetIDs_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFleetIDs.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The fleet list box uses the same placeholder rule as the account box.
        If txtFleetIDs.Text = "(ALL)" Then txtFleetIDs.Text = ""

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtFleetIDs_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtFleetIDs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFleetIDs.Leave
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The text is normalised on leave with the same placeholder as the other list boxes.
        txtFleetIDs.Text = RemoveRepeatsAndEmptyRows(txtFleetIDs.Text, "(ALL)")

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtFleetIDs_LostFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtLPNs_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLPNs.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The number-plate list box uses the same placeholder clearing as the other list boxes.
        If txtLPNs.Text = "(ALL)" Then txtLPNs.Text = ""

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtLPNs_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtLPNs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLPNs.Leave
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The number-plate list is normalised the same way when the box is left.
        txtLPNs.Text = RemoveRepeatsAndEmptyRows(txtLPNs.Text, "(ALL)")

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtLPNs_LostFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtTags_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTags.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The tag list box uses the same placeholder clearing on entry.
        If txtTags.Text = "(ALL)" Then txtTags.Text = ""

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTags_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtTags_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTags.Leave
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The tag list is normalised the same way when the box is left.
        txtTags.Text = RemoveRepeatsAndEmptyRows(txtTags.Text, "(ALL)")

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTags_LostFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
    Private Sub txtTimeFrom_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTimeFrom.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Selects the whole time text on entry so typing replaces it.
        SelectAll(txtTimeFrom)

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTimeFrom_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler

    End Sub
    Private Sub txtTimeFrom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeFrom.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' Focus is held in the start-time box while CheckTimeFormat fails. "06:00" is passed here,
        ' and the end-time box passes "18:00" instead.
        If Not CheckTimeFormat(txtTimeFrom, "06:00") Then Cancel = True

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        GoTo EventExitSub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTimeFrom_Validate <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtTimeTo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTimeTo.Enter
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        SelectAll(txtTimeTo)

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTimeTo_GotFocus <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler

    End Sub
    Private Sub txtTimeTo_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeTo.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim oMP As New cMousePtr

        ' The end-time box uses the same validation pattern with "18:00" as the second argument.
        If Not CheckTimeFormat(txtTimeTo, "18:00") Then Cancel = True

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : DisplayError(Me.Text, lErrNum, strErrLoc, strErrDesc, False)
        oMP = Nothing
        GoTo EventExitSub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.txtTimeTo_Validate <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Builds the standard business-hours string "dayFromIndex,dayToIndex,timeFrom,timeTo", which
    ''' is the layout DisplayProfile splits back apart. For example, combo indexes 0 and 4 with
    ''' times 06:00 and 18:00 give "0,4,06:00,18:00". A combo with no selection contributes -1, and
    ''' a comma inside a time would shift the fields.
    ''' </summary>
    Private Function ConstructStdBusHours() As String
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        ConstructStdBusHours = cboDayFrom.SelectedIndex & "," & cboDayTo.SelectedIndex & "," & txtTimeFrom.Text & "," & txtTimeTo.Text

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrLoc, strErrDesc)
        Exit Function

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.ConstructStdBusHours <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Function
    ''' <summary>
    ''' Loads every criteria control from m_oProfile and loads the stored business hours for that
    ''' profile from g_oDB. Profile index values select entries in the option control arrays, so an
    ''' out-of-range index raises an error, which is re-raised to the caller.
    ''' </summary>
    Private Sub DisplayProfile()
        Dim lErrNum As Integer
        Dim strErrLoc As String
        Dim strErrDesc As String

        On Error GoTo LocalErrHandler

        Dim strStdBusHours As String
        Dim lYear As Integer
        Dim n As Short
        Dim strHours() As String
        With m_oProfile
            lblProfileDesc.Text = .strProfileDesc
            optRptType(.lRptType).Checked = True
            optRptOutputType(.lRptOutput).Checked = True
            ' Profile lists are stored separated by "|", and each item is shown on its own line in
            ' the multi-line box.
            txtAcctID.Text = Replace(.strAcctIDs, "|", vbCrLf)
            txtFleetIDs.Text = Replace(.strFleetIDs, "|", vbCrLf)
            txtLPNs.Text = Replace(.strLPNs, "|", vbCrLf)
            txtTags.Text = Replace(.strETags, "|", vbCrLf)
            optSortCriteria(.lSortBy).Checked = True
            ' Every range button is cleared before the stored one is set, so exactly one is
            ' checked whatever the previous state was.
            For n = 0 To radRange.Count() - 1
                radRange(n).Checked = False
            Next
            radRange(.lRangeOption).Checked = True
            ' The handler is called directly so the date or invoice inputs match the stored
            ' option. If the Checked change has already raised the event, running it again only
            ' sets the same Visible values.
            radRange_CheckedChanged(radRange(.lRangeOption), New System.EventArgs())
            txtInvoiceFrom.Text = .strInvoiceFrom
            txtInvoiceTo.Text = .strInvoiceTo
            ' The default start date is 1 April of the current year, or of the previous year if
            ' today is before 1 April. For example, a day in February of year Y gives 1 April of
            ' Y-1, and a day in May gives 1 April of Y.
            lYear = VB.Year(VB.Now)
            If VB.Now < CDate("1 Apr " & lYear) Then lYear = lYear - 1
            If Len(.strDateFrom) > 0 Then
                txtDateFrom.Text = .strDateFrom
            Else
                txtDateFrom.Text = VB6.Format("1 Apr " & lYear, "dd/mm/yyyy")
            End If
            If Len(.strDateTo) > 0 Then
                txtDateTo.Text = .strDateTo
            Else
                ' An empty stored end date defaults to today in the same dd/mm/yyyy layout.
                txtDateTo.Text = VB6.Format(VB.Now, "dd/mm/yyyy")
            End If
            optBusHours(.lBusHoursType).Checked = True
            ' Three business-hours strings are read for this profile. The two advanced ones are
            ' kept in form fields for other code, and the standard one is parsed below.
            strStdBusHours = g_oDB.GetBusinessHours(.lProfileID, CDatabase.enuBusHoursType.ebhStdBusHours)
            m_strAdvNonBusDays = g_oDB.GetBusinessHours(.lProfileID, CDatabase.enuBusHoursType.ebhAdvNonBusDays)
            m_strAdvBusDays = g_oDB.GetBusinessHours(.lProfileID, CDatabase.enuBusHoursType.ebhAdvBusHours)
        End With

        If Len(strStdBusHours) > 0 Then
            strHours = Split(strStdBusHours, ",")
            ' At least four fields are needed, otherwise the day and time controls keep their
            ' current values. Val turns a non-numeric index into 0. An index outside the combo's
            ' item range raises an error.
            If UBound(strHours) >= 3 Then
                cboDayFrom.SelectedIndex = CInt(Val(strHours(0)))
                cboDayTo.SelectedIndex = CInt(Val(strHours(1)))
                txtTimeFrom.Text = strHours(2)
                txtTimeTo.Text = strHours(3)
            End If
        End If

        ' The business-hours frame is enabled only when the profile's report type is 2. This call
        ' runs after the hours are loaded, so the enabled state reflects the options just set.
        EnableBusinessHoursFrame((m_oProfile.lRptType = 2))

Exit_Handler:
        On Error Resume Next

        If lErrNum Then On Error GoTo 0 : Err.Raise(lErrNum, strErrLoc, strErrDesc)
        Exit Sub

LocalErrHandler:
        lErrNum = Err.Number
        strErrLoc = "FMain.DisplayProfile <-- " & Err.Source
        strErrDesc = Err.Description
        Resume Exit_Handler
    End Sub
End Class
