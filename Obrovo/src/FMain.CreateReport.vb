' Builds reports from imported invoice data when the user clicks Create Report, filtered by a date
' or invoice range and by account, fleet, LPN and tag lists. cmdCreateReport_Click checks the
' inputs and works out the sort order and the business-day list. It asks g_oDB to prepare the
' report query and counts the matching rows before any output is chosen. It then either shows a
' preview, writes a CSV file itself, or passes everything to GenerateExcelReport.
' GenerateExcelReport asks for an .xls filename and hands off to the per-type Excel writers.
' Errors are stored and shown only after the wait form and any open file have been closed.
Imports Microsoft.Office.Interop

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the whole report flow. It validates the inputs, prepares the query, checks the row
    ''' count and then writes the output. Every early exit jumps to EXIT_FUNCTION, so the file
    ''' handle and the wait form are released on all paths.
    ''' </summary>
    Private Sub cmdCreateReport_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateReport.Click
        Dim strOutputTitle As String
        Dim strSortCriteria As String
        Dim strBusHours As String
        Dim l_lErrNum As Integer
        Dim l_strErrSource As String
        Dim l_strErrDescription As String

        Dim rs As ADODB.Recordset
        Dim lReportType As enuReportType
        Dim i As Integer

        Dim objWait As FWait
        Dim j As Integer
        ' k holds the open CSV file number, or -1 when no file is open, so the clean-up code knows
        ' whether it must close a file.
        Dim k As Integer = -1

        Dim myReport As FPreviewReport

        Dim l_strOutput As String
        Dim l_strPath As String
        Dim l_strColumn As String

        Dim vRowData As Object
        Dim lNextIndex As Integer

        Dim n As Integer
        Dim l_strFirstColumn As String

        Dim ctlCommonDlg As CCommonDlg

        Dim strDesc As Object
        Dim l_strTotalRow As String

        On Error GoTo ERROR_HANDLER

        ' A new database object is placed in the shared g_oDB on each click, so every report
        ' starts from a freshly initialised connection.
        g_oDB = New CDatabase
        g_oDB.Initialise()

        ' radRange(0) selects a date range and radRange(1) selects an invoice range. Only one of
        ' these checks runs.
        Dim l_bRangeByDate As Boolean = radRange(0).Checked
        Dim l_bRangeByInvoice As Boolean = radRange(1).Checked
        Dim MousePtr As CMousePtr = New CMousePtr

        '###  v1.1.14 - Ensure that the From Date is less than the To Date
        If l_bRangeByInvoice Then
            '## v1.1.6 - only show the Open File dialog if the batch number format is oK
            If Not ValidateInvoice() Then
                GoTo EXIT_FUNCTION
            End If

        Else
            ' CDate raises an error for text that is not a date. That error reaches ERROR_HANDLER
            ' and is reported through the Case Else message.
            If CDate(txtDateFrom.Text) > CDate(txtDateTo.Text) Then
                ErrorBox("Please ensure that the From date is before the To date.", Me.Text)
                txtDateFrom.Focus()
                GoTo EXIT_FUNCTION
            End If
        End If

        '## Ensure that the user is aware of the fact that matching entries are already being processed
        '## (otherwise they may attempt to select a different option repeatedly because they think nothing
        '## is happening.

        If optSortCriteria(0).Checked Then
            ' If no sort option is checked, strSortCriteria stays Nothing and is passed on
            ' unchanged.
            strSortCriteria = "AcctNo, FleetID, eTagSerial, LPN"
        End If
        If optSortCriteria(1).Checked Then
            strSortCriteria = "FleetID, eTagSerial, LPN"
        End If
        If optSortCriteria(2).Checked Then
            strSortCriteria = "LPN"
        End If
        If optSortCriteria(3).Checked Then
            strSortCriteria = "eTagSerial, LPN"
        End If
        objWait = New FWait
        ' The wait form is modeless, and DoEvents lets it paint before the slow query blocks the
        ' UI thread.
        VB6.ShowForm(objWait, VB6.FormShowConstants.Modeless, Me)
        objWait.Refresh()
        Application.DoEvents()

        If optRptType(0).Checked Then

            strOutputTitle = "Summary Report"
            lReportType = enuReportType.enuSummary

            '## Create extract
            g_oDB.CreateReportSQL(lReportType, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strSortCriteria, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", "", "")

            ' i is the number of matching rows. Zero sends the flow into the no-data branch below.
            i = g_oDB.GetReportRecordCount()

        ElseIf optRptType(1).Checked Then

            strOutputTitle = "Weekday Report"
            lReportType = enuReportType.enuWeekday

            '## Create weekday reports
            rs = g_oDB.CreateReport(lReportType, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strSortCriteria, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", "", "")
            g_oDB.CreateReportSQL(lReportType, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strSortCriteria, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", "", "")
            i = g_oDB.GetReportRecordCount()

        ElseIf optRptType(2).Checked Then

            strOutputTitle = "Business Hours Report"

            If optBusHours(0).Checked Then
                lReportType = enuReportType.enuBusHours

                '## Ensure that the time From is before the time To
                If txtTimeFrom.Text > txtTimeTo.Text Then
                    ErrorBox("Please ensure that the Time From is earlier than the Time To." & vbNewLine & vbNewLine & "If you wish to configure business hours for night shift work, please use the Advanced Business Hours option.", "Invalid Business Hours")
                    txtTimeFrom.Focus()
                    GoTo EXIT_FUNCTION
                End If

                Dim lDayTo As Integer
                Dim lDayFrom As Integer
                Dim lDayCount As Integer

                ' Day numbers run from 1 to 7, taken from the combo index plus one.
                lDayFrom = cboDayFrom.SelectedIndex + 1
                lDayTo = cboDayTo.SelectedIndex + 1

                strBusHours = ""
                ' Walks forward from the start day and wraps past 7 back to 1 until it reaches the
                ' end day. For example, from 6 to 2 gives j=6,7,8,9, which maps to 6,7,1,2 and
                ' builds "6,7,1,2,". When the start and end days are equal, the loop stops after
                ' one day. The list never holds more than eight entries.
                For j = lDayFrom To (lDayFrom + 7)
                    lDayCount = j Mod 7
                    If lDayCount = 0 Then lDayCount = 7
                    strBusHours = strBusHours & lDayCount & ","
                    If lDayCount = lDayTo Then Exit For
                Next
                ' Strips the trailing comma left by the loop.
                strBusHours = VB.Left(strBusHours, Len(strBusHours) - 1)

                g_oDB.CreateReportSQL(lReportType, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strSortCriteria, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, strBusHours, txtTimeFrom.Text, txtTimeTo.Text, "", "")

                i = g_oDB.GetReportRecordCount()

            Else
                '## Advanced business hours


                '## Ensure that the Advanced Business Hours have been set
                If Len(m_strAdvBusDays) = 0 Then
                    ErrorBox("Please configure the advanced business hours." & vbNewLine & vbNewLine & "Click on the Set Advanced button to set up the Advanced Business Hours.", "Advanced Business Hours")
                    cmdSetAdvBusHours.Focus()
                    GoTo EXIT_FUNCTION
                End If
                lReportType = enuReportType.enuBusHoursAdv
                g_oDB.CreateReportSQL(lReportType, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strSortCriteria, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", m_strAdvBusDays, m_strAdvNonBusDays)
                i = g_oDB.GetReportRecordCount()

            End If
        End If

        ' With no matching rows, the code checks whether any account IDs exist at all. This
        ' separates an empty database, where the user is offered the invoice import, from criteria
        ' that simply matched nothing.
        If i = 0 Then
            objWait.Close()
            objWait = Nothing

            '## Check to see that there are entries at all in the database...
            MousePtr = Nothing
            rs = g_oDB.SelectIDs(enuIDType.enuAcctID)
            If rs.EOF Then
                ' ask if they want to import an invoice - they should have imported an invoice before
                If YesNoBox("No data available.  Please ensure that at least one invoice has been imported before attempting to create a report." & vbNewLine & vbNewLine & "Would you like to import an invoice now?", strOutputTitle, True) Then
                    rs = g_oDB.GetInvoices(True)
                    Dim fManage As New ManageInvoices
                    With fManage
                        .Initialise(rs)
                        VB6.ShowForm(fManage, VB6.FormShowConstants.Modal, Me)
                    End With
                End If

            Else
                ErrorBox("There are no entries matching the specified report criteria.", strOutputTitle)
            End If
            GoTo EXIT_FUNCTION
        Else
            '## Report the results
            If optRptOutputType(3).Checked Then
                ' Output option 3 shows an on-screen modal preview of the current report
                ' recordset.
                rs = g_oDB.CreateCurrentReport()
                If Not myReport Is Nothing Then
                    myReport.Close()
                    myReport = Nothing
                End If
                If myReport Is Nothing Then
                    myReport = New FPreviewReport
                    myReport.Initialise(strOutputTitle, rs)
                    VB6.ShowForm(myReport, VB6.FormShowConstants.Modal, Me)
                End If
                myReport = Nothing

            ElseIf optRptOutputType(1).Checked Then
                '## Excel Formatting
                MousePtr = Nothing
                ' Output options 1 and 2 differ only in the bClose flag passed to the Excel
                ' writer. strBusHours has a value only for the simple business-hours report.
                Call GenerateExcelReport(lReportType, i, txtDateFrom.Text, txtDateTo.Text, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, strSortCriteria, True, strBusHours, txtTimeFrom.Text, txtTimeTo.Text, m_strAdvBusDays, m_strAdvNonBusDays)

            ElseIf optRptOutputType(2).Checked Then
                '## Excel Formatting
                MousePtr = Nothing
                Call GenerateExcelReport(lReportType, i, txtDateFrom.Text, txtDateTo.Text, l_bRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, strSortCriteria, False, strBusHours, txtTimeFrom.Text, txtTimeTo.Text, m_strAdvBusDays, m_strAdvNonBusDays)

            Else

                '## CSV Formatting

                rs = g_oDB.CreateCurrentReport()

                n = rs.Fields.Count
                For j = 0 To n - 1
                    l_strColumn = l_strColumn & VB.Replace(rs.Fields(j).Name, ",", "\,") & ","

                Next
                If Len(l_strColumn) > 0 Then l_strColumn = VB.Left(l_strColumn, Len(l_strColumn) - 1)

                ' Fields are joined with a placeholder delimiter first. Commas already in the data
                ' can then be escaped before the placeholder becomes the real comma.
                l_strOutput = rs.GetString(ADODB.StringFormatEnum.adClipString, -1, "[COL_DELIM]", vbNewLine, "")
                l_strOutput = VB.Replace(l_strOutput, ",", "\,")
                l_strOutput = VB.Replace(l_strOutput, "[COL_DELIM]", ",")

                vRowData = VB.Split(l_strOutput, vbNewLine)
                ' GetString ends every row with vbNewLine, so Split yields one extra empty
                ' element. Three data rows give four elements, UBound 3 and lNextIndex 4. With the
                ' header on spreadsheet row 1, the data occupies rows 2 to 4, so SUM ranges end at
                ' lNextIndex.
                lNextIndex = UBound(vRowData) + 1 '## v1.1.24 20081209
                ' Only the row count is needed, so the split array is released.
                vRowData = ""

                '## Add in the last "SUM" column for the 1 row at the bottom...
                If optRptType(0).Checked Then
                    '## Summary report output
                    l_strFirstColumn = "SUMMARY"
                    ' Builds a TOTAL line with one cell per column. The leading descriptive
                    ' columns (five here) get an empty cell, and every later column gets a SUM
                    ' formula over its data rows.
                    l_strTotalRow = "TOTAL"
                    For j = 1 To n

                        Select Case j
                            Case 1 To 5
                            Case Else
                                ' Converts the 1-based column number to a spreadsheet letter.
                                ' Column 6 gives "F". Column 27 first gives "[", which is past
                                ' "Z", so it becomes "A" plus Chr(91-26), which is "AA".
                                strDesc = VB.Chr(65 + j - 1)
                                If Asc(strDesc) > Asc("Z") Then
                                    strDesc = "A" & Chr(Asc(strDesc) - 26)
                                End If
                                l_strTotalRow = l_strTotalRow & "=SUM(" & strDesc & "2:" & strDesc & lNextIndex & ")"
                        End Select
                        l_strTotalRow = l_strTotalRow & ","
                    Next

                ElseIf optRptType(1).Checked Then
                    '## Weekday output
                    l_strFirstColumn = "WEEKDAY"
                    ' The weekday report has seven descriptive columns before the summed ones.
                    l_strTotalRow = "TOTAL"
                    For j = 1 To n

                        Select Case j
                            Case 1 To 7
                            Case Else
                                strDesc = VB.Chr(65 + j - 1)
                                If Asc(strDesc) > Asc("Z") Then
                                    strDesc = "A" & Chr(Asc(strDesc) - 26)
                                End If
                                l_strTotalRow = l_strTotalRow & "=SUM(" & strDesc & "2:" & strDesc & lNextIndex & ")"
                        End Select
                        l_strTotalRow = l_strTotalRow & ","
                    Next

                ElseIf optRptType(2).Checked Then
                    '## Business hours
                    l_strFirstColumn = "BUSINESS_HOURS"
                    ' The business-hours report skips five columns, the same as the summary
                    ' report.
                    l_strTotalRow = "TOTAL"
                    For j = 1 To n

                        Select Case j
                            Case 1 To 5
                            Case Else
                                strDesc = VB.Chr(65 + j - 1)
                                If Asc(strDesc) > Asc("Z") Then
                                    strDesc = "A" & Chr(Asc(strDesc) - 26)
                                End If
                                l_strTotalRow = l_strTotalRow & "=SUM(" & strDesc & "2:" & strDesc & lNextIndex & ")"
                        End Select
                        l_strTotalRow = l_strTotalRow & ","
                    Next
                End If
                ' Each column appended a trailing comma, so the last one is removed to keep the
                ' cell count at n.
                If VB.Right(l_strTotalRow, 1) = "," Then l_strTotalRow = VB.Left(l_strTotalRow, Len(l_strTotalRow) - 1)



                '## Total blank row for columns
                l_strTotalRow = l_strTotalRow & vbNewLine & New String(","c, n)

                ' The final line is a report name. It starts with the profile description in upper
                ' case when a profile is loaded, followed by the report label and both dates as
                ' ddmmyyyy.
                l_strTotalRow = l_strTotalRow & vbNewLine & IIf(m_oProfile.lProfileID <> 0, UCase(m_oProfile.strProfileDesc) & "_", "")

                l_strTotalRow = l_strTotalRow & l_strFirstColumn & "_" & VB6.Format(txtDateFrom.Text, "ddmmyyyy") & "_" & VB6.Format(txtDateTo.Text, "ddmmyyyy")

                If lNextIndex > 0 Then

                    objWait.Initialise("Please select the report filename...")

                    ' GetOutputFilename supplies the suggested folder and name for the save
                    ' dialog.
                    l_strPath = GetOutputFilename("csv")

                    ctlCommonDlg = New CCommonDlg
                    With ctlCommonDlg
                        .hWnd = Me.Handle.ToInt32
                        .DialogTitle = "Save Report As..."
                        .InitDir = GetFilePath(l_strPath)
                        .FileName = GetFileName(l_strPath)
                        .Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                        .FilterIndex = 1
                        .Flags = &H200000 Or &H80000 Or &H8 Or &H4 Or &H2
                        .DefaultExt = "csv"
                        ' With CancelError set, cancelling the dialog raises an error rather than
                        ' returning normally. Error 32755 is handled below without a message.
                        .CancelError = True
                        .ShowSave()
                        l_strPath = .FileName
                    End With

                    If Len(l_strPath) > 0 Then

                        objWait.Initialise("Creating the Report File...")
                        objWait.Pause = False
                        ' Appends .csv when the chosen name has another extension, so the file is
                        ' always written as CSV.
                        If UCase(GetFileExtension(l_strPath)) <> "CSV" Then l_strPath = l_strPath & ".csv"

                        ' Creates the target folder first so that FileOpen does not fail on a
                        ' missing path.
                        CreateDirectory(GetFilePath(l_strPath))
                        k = FreeFile()
                        ' Output mode overwrites any existing file. A file locked by another
                        ' program raises error 70, which is handled below.
                        FileOpen(k, l_strPath, OpenMode.Output)

                        ' The file is written as header line, data rows, then the totals block.
                        ' This order matches the row numbers used in the SUM formulas.
                        PrintLine(k, l_strColumn)
                        PrintLine(k, l_strOutput)
                        PrintLine(k, l_strTotalRow)

                        FileClose(k)
                        ' Resetting k stops EXIT_FUNCTION from closing the same file again.
                        k = -1

                    Else
                        GoTo EXIT_FUNCTION
                    End If


                End If

                objWait.Close()
                objWait = Nothing
                '## v1.1.12
                If Not optRptOutputType(1).Checked Then
                    MsgBox("The report has been successfully output to:" & vbNewLine & l_strPath, MsgBoxStyle.Information, Me.Text)
                End If
            End If
        End If

EXIT_FUNCTION:
        ' Resume Next here keeps the clean-up steps running even if closing the file or the form
        ' fails.
        On Error Resume Next
        If k >= 0 Then FileClose(k)

        If Not objWait Is Nothing Then
            objWait.Close()
            objWait = Nothing
        End If
        If l_lErrNum <> 0 Then
            ' Error trapping is turned off before DisplayError so that a failure while showing the
            ' message is not silently swallowed.
            On Error GoTo 0
            DisplayError(Me.Text, l_lErrNum, l_strErrSource, l_strErrDescription, False)
        End If
        MousePtr = Nothing
        Exit Sub

ERROR_HANDLER:
        ' The error details are saved here and shown only at EXIT_FUNCTION, after the file and
        ' wait form are released. A nonzero l_lErrNum is what triggers the message.
        Select Case Err.Number
            Case 32755
                '## Do nothing
            Case CInt(Val("&h80004005"))
                l_lErrNum = vbObjectError
                l_strErrSource = ""
                l_strErrDescription = "Unable to generate report. " & Err.Description & " (error code: " & Hex(Err.Number) & ")" & vbNewLine & vbNewLine & "Please select fewer entries as the Selection Criteria."
            Case 70
                l_lErrNum = vbObjectError
                l_strErrSource = ""
                l_strErrDescription = "Unable to generate report. " & Err.Description & " (error code: " & Hex(Err.Number) & ")" & vbNewLine & vbNewLine & "Please ensure that the current report is not already open and that you have permission to write to the output directory."
            Case Else
                l_lErrNum = vbObjectError
                l_strErrSource = "FMain.cmdCreateReport_Click <-- " & Err.Source
                l_strErrDescription = "Unable to generate report. " & Err.Description & " (error code: " & Err.Number & ")."
        End Select
        ' Resume clears the current error and continues at the clean-up label.
        Resume EXIT_FUNCTION

    End Sub

    '## This code can be used immediately by the Mass
    '##            Doc System - allows for users to output profiles as Excel files

    '## 13/11/2003 v1.1.44 Moved subroutine from FreamManageReports to FMain so
    '##                    that all code is global and available for use anywhere.
    Private Sub GenerateExcelReport(ByVal enuRptType As enuReportType, ByVal lRecordCount As Integer, ByVal strFromDate As String, ByVal strToDate As String, ByVal bReportRangeByInvoice As Boolean, ByVal strInvoiceFrom As String, ByVal strInvoiceTo As String, ByVal strOrderBy As String, ByVal bClose As Boolean, Optional ByVal strBHDayList As String = "2,3,4,5,6", Optional ByVal strBHTimeFrom As String = "06:00", Optional ByVal strBHTimeTo As String = "16:00", Optional ByVal strAdvBusDays As String = "", Optional ByVal strAdvNonBusDays As String = "")  '### UPGRADE v40050.0911
        ' Resume Next lets every statement run even after an error. The checks on the filename and
        ' the open file are what stop the routine early.
        On Error Resume Next
        Dim l_strReportFile As String
        Dim ctlCommonDlg As CCommonDlg
        Dim objWait As FWait

        l_strReportFile = GetOutputFilename("xls")

        ctlCommonDlg = New CCommonDlg
        With ctlCommonDlg
            .hWnd = Me.Handle.ToInt32
            .DialogTitle = "Save Report As..."
            .InitDir = GetFilePath(l_strReportFile)
            .FileName = GetFileName(l_strReportFile)
            .Filter = "Excel Files (*.xls)|*.xls|All Files (*.*)|*.*"
            .FilterIndex = 1
            .Flags = &H200000 Or &H80000 Or &H8 Or &H4 Or &H2
            .DefaultExt = "xls"
            .CancelError = True
            .ShowSave()
            l_strReportFile = .FileName
        End With

        ' An empty filename ends the routine without writing anything.
        If Len(l_strReportFile) <= 0 Then GoTo EXIT_SUB

        ' Stops early when IsFileOpen reports the chosen file as open, so the writer does not fail
        ' part way through.
        If IsFileOpen(l_strReportFile) Then
            MsgBox("Unable to write to the selected filename.  Please close the file if you have it open, or ensure you have write access to the selected folder.", MsgBoxStyle.Critical)
            GoTo EXIT_SUB
        End If

        objWait = New FWait
        objWait.Initialise("Generating Report...")
        objWait.Refresh()

        ' Simple and advanced business hours share one writer, which is told which mode to use by
        ' the boolean argument. The summary and weekday reports have writers of their own.
        ' enuWeekdayDetailed matches a case but calls nothing.
        Select Case enuRptType
            Case enuReportType.enuSummary

                Call GenerateExcelReportSummary(l_strReportFile, lRecordCount, objWait, strFromDate, strToDate, bReportRangeByInvoice, strInvoiceFrom, strInvoiceTo, strOrderBy, bClose)

            Case enuReportType.enuWeekday

                Call GenerateExcelReportWeekday(l_strReportFile, lRecordCount, objWait, strFromDate, strToDate, bReportRangeByInvoice, strInvoiceFrom, strInvoiceTo, strOrderBy, bClose)

            Case enuReportType.enuBusHours

                Call GenerateExcelReportBusHours(l_strReportFile, lRecordCount, objWait, strFromDate, strToDate, bReportRangeByInvoice, strInvoiceFrom, strInvoiceTo, strOrderBy, bClose, False, strBHDayList, strBHTimeFrom, strBHTimeTo, strAdvBusDays, strAdvNonBusDays)

            Case enuReportType.enuBusHoursAdv

                Call GenerateExcelReportBusHours(l_strReportFile, lRecordCount, objWait, strFromDate, strToDate, bReportRangeByInvoice, strInvoiceFrom, strInvoiceTo, strOrderBy, bClose, True, strBHDayList, strBHTimeFrom, strBHTimeTo, strAdvBusDays, strAdvNonBusDays)

            Case enuReportType.enuWeekdayDetailed

        End Select

        ' The wait form is created only after the filename checks, so the early exits have no form
        ' to close.
        objWait.Close()
        objWait = Nothing

EXIT_SUB:
    End Sub
End Class
