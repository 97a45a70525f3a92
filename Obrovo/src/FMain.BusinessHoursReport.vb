' Builds the business-hours Excel workbook in three stages: a summary, then business-day trip
' detail, then non-business-day trip detail. Each stage takes a recordset from g_oDB and fills
' template sheets with it. Whenever a stage's records exceed m_MAX_ROWS, the stage spreads across
' extra sheets made from a template, and cross-sheet SUM formulas are added to the last sheet's
' totals row. The sheet index iSheet carries over from one stage to the next, so the stages must
' run in this order. GetBusinessHours supplies the parameter text shown in each sheet's header.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FMain
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' bClose chooses between saving and quitting Excel or leaving it open for the user. bAdvanced
    ''' switches to the per-day criteria strings. Any error quits Excel and is shown once at
    ''' ExitProc.
    ''' </summary>
    Private Sub GenerateExcelReportBusHours(ByVal strOutputFilename As String, ByVal lRecordCount As Integer, ByRef oFrmWait As FWait, ByVal strFromDate As String, ByVal strToDate As String, ByVal bReportRangeByInvoice As Boolean, ByVal strInvoiceFrom As String, ByVal strInvoiceTo As String, ByVal strOrderBy As String, ByVal bClose As Boolean, ByVal bAdvanced As Boolean, Optional ByVal strBHDayList As String = "2,3,4,5,6", Optional ByVal strBHTimeFrom As String = "06:00", Optional ByVal strBHTimeTo As String = "16:00", Optional ByVal strAdvBusDays As String = "", Optional ByVal strAdvNonBusDays As String = "")
        On Error GoTo ErrorHandler

        Dim rstProcess As ADODB.Recordset
        Dim oXL As Microsoft.Office.Interop.Excel.Application
        Dim oWB As Microsoft.Office.Interop.Excel.Workbook
        Dim oWS As Microsoft.Office.Interop.Excel.Worksheet

        Dim strInvoice As String
        Dim strAcctRange As String
        Dim strReportRange As String
        Dim strBusinessHours As String

        Dim aData() As Object
        Dim icol As Short
        Dim iKeyCol As Short
        Dim iLastRow As Integer
        Dim iDataStartRow As Integer
        Dim iRow As Integer
        Dim iSheet As Short

        Dim strTempFile As String
        Dim strTemplate_1 As String
        Dim strTemplate_2 As String
        Dim strTemplate_3 As String

        Dim strSheet_1 As String
        Dim strSheet_2 As String

        Dim strTitle As String

        Dim iCount As Integer

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDesc As String

        ' ************
        ' ONE
        ' -----------
        ' Excel - Output Business Hour Report
        ' ************

        If bReportRangeByInvoice Then
            ' The title is the text after " to " in the returned range, with "/" replaced because
            ' Excel sheet names cannot contain "/". If the returned range has no " to ", the index
            ' fails and the error handler runs.
            strReportRange = "Date range of Report: From " & g_oDB.GetTripDateRangeFromInvoice(strInvoiceFrom, strInvoiceTo)
            strInvoice = "Invoice Number(s) of Report: " & g_oDB.GetTripInvoices(strInvoiceFrom, strInvoiceTo)
            strAcctRange = "Account Number(s) of Report: " & g_oDB.GetTripAccountsByInvoice(strInvoiceFrom, strInvoiceTo, txtAcctID.Text)
            strTitle = "Business Hours " & Replace(VB.Split(strReportRange, " to ")(1), "/", "-")
        Else
            ' strInvoice stays unset in date mode.
            strReportRange = "Date range of Report: From " & strFromDate & " to " & strToDate
            strAcctRange = "Account Number(s) of Report: " & g_oDB.GetTripAccountsByDate(strFromDate, strToDate, txtAcctID.Text)
            strTitle = "Business Hours " & Replace(strToDate, "/", "-")
        End If
        strBusinessHours = "Business Days / Hours Parameters: " & GetBusinessHours(bAdvanced, strBHDayList, strBHTimeFrom, strBHTimeTo)

        ' The summary recordset comes from whatever report SQL is current in g_oDB, so
        ' lRecordCount must match it. The two detail stages call CreateReportSQL themselves.
        rstProcess = g_oDB.CreateCurrentReport()

        iCount = 0
        strTempFile = My.Application.Info.DirectoryPath & "\Templates\BusHours.xls"
        strTemplate_1 = My.Application.Info.DirectoryPath & "\Templates\BusHours_1.xlt"
        strTemplate_2 = My.Application.Info.DirectoryPath & "\Templates\BusHours_2.xlt"
        strTemplate_3 = My.Application.Info.DirectoryPath & "\Templates\BusHours_3.xlt"

        strSheet_1 = "Detailed Business Trips"
        strSheet_2 = "Detailed Non-Business Trips"

        oXL = New Microsoft.Office.Interop.Excel.Application
        ' The workbook is based on BusHours.xls, whose pre-laid-out sheets are later reached
        ' through oWB.Sheets(iSheet).
        oWB = oXL.Workbooks.Add(strTempFile)

        ' Nineteen slots (0 to 18), matching the 18 columns passed to InsertData.
        ReDim aData(18)

        oWS = oWB.Worksheets(1)
        oWS.Activate()

        iSheet = 1
        ' Sheet titles are numbered only when the data is split across sheets.
        If lRecordCount > m_MAX_ROWS Then                               ' Exceeds # of rows per sheet, continue report on next sheet
            iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_1, True, False)
            PrepareReportInfo(enuReportType.enuBusHours, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strTitle & " 1")
        Else
            PrepareReportInfo(enuReportType.enuBusHours, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strTitle)
        End If
        Do Until rstProcess.EOF

            ' Each pass fills a fresh sheet, so writing restarts at row 14.
            iRow = 14
            iDataStartRow = iRow

            ' InsertData advances rstProcess and iCount and returns the row after the last one
            ' written. It can stop before EOF when the sheet is full, which is why EOF is checked
            ' again below.
            iRow = InsertData(lRecordCount, iCount, strTitle, oFrmWait, oXL, rstProcess, aData, iRow, 18)

            iLastRow = iRow - 1
            MoveAndFormatData(oXL, 9, iDataStartRow, iLastRow, 18)

            AutoFitCells(oXL)

            If Not rstProcess.EOF Then                          ' Exceeds # of rows per sheet, continue report on next sheet
                ' The last argument is true when the records left after the full sheets fit on one
                ' sheet. For example, with 150000 records and a limit of 60000: after sheet 1,
                ' 90000 remain (False); after sheet 2, 30000 remain (True).
                iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_1, False, (lRecordCount - (iSheet * m_MAX_ROWS)) < m_MAX_ROWS)
                PrepareReportInfo(enuReportType.enuBusHours, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strTitle & " " & iSheet)
            End If
        Loop

        '******************
        ' Calc Summary Totals
        '******************
        If iSheet > 1 Then
            ' The totals cell four rows above the last data row on the final sheet already holds
            ' that sheet's own formula. SUM terms for each earlier sheet are appended to it. With
            ' iSheet = 3, column 6 gains +SUM('<title> 1'!R9C6:'<title> 1'!R60010C6) and the same
            ' term for sheet 2. The range starts at row 9, the row passed to MoveAndFormatData.
            For icol = 6 To 18    'column 6 = F, column 18 = R
                oXL.Cells(iLastRow - 4, icol).Select()
                For iKeyCol = 1 To iSheet - 1
                    oXL.ActiveCell.FormulaR1C1 = oXL.ActiveCell.FormulaR1C1 & "+SUM('" & strTitle & " " & iKeyCol & "'!R" & 9 & "C" & icol & ":'" & strTitle & " " & iKeyCol & "'!R" & 60010 & "C" & icol & ")"
                Next iKeyCol
            Next
            AutoFitCells(oXL)
        End If

        ' Steps past the summary sheets to the next template sheet, which gets a header with no
        ' title.
        iSheet = iSheet + 1
        oWS = oWB.Sheets(iSheet)
        oWS.Activate()

        '****************************
        'Trip Detail - Business Days
        '****************************
        PrepareReportInfo(enuReportType.enuBusHours, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, "")
        AutoFitCells(oXL)

        ' Advanced Business Day Criteria
        If bAdvanced Then
            ' Advanced mode passes the fixed default days and times together with the advanced
            ' strings. Simple mode passes the user's days and times and blank advanced strings.
            ' The non-business stage repeats this choice.
            g_oDB.CreateReportSQL(enuReportType.enuBusHoursAdvDetailed_BH, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strOrderBy, bReportRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", strAdvBusDays, strAdvNonBusDays)
        Else
            g_oDB.CreateReportSQL(enuReportType.enuBusHoursDetailed_BH, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strOrderBy, bReportRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, strBHDayList, strBHTimeFrom, strBHTimeTo, "", "")
        End If
        ' The count is refreshed so the splitting test uses this stage's own size.
        lRecordCount = g_oDB.GetReportRecordCount()
        rstProcess = g_oDB.CreateCurrentReport()

        iCount = 0

        ' Seventeen slots for the 16 detail columns.
        ReDim aData(16)

        ' Remembers the sheet index before this stage, so sheets within the stage are numbered
        ' from 1.
        Dim iSheetNameCounter_BH As Short = iSheet

        iSheet = iSheet + 1

        oWS = oWB.Sheets(iSheet)
        oWS.Activate()

        If lRecordCount > m_MAX_ROWS Then                               ' Exceeds # of rows per sheet, continue report on next sheet
            iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_2, True, False)
            PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_1 & " 1")
        Else
            PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_1)
        End If

        ' iRowCount is the number of sheets this stage has used so far.
        Dim iRowCount As Short = iSheet - iSheetNameCounter_BH

        Do Until rstProcess.EOF

            ' Detail templates start data at row 15 and pass row 10 to MoveAndFormatData, where
            ' the SUM ranges below also start.
            iRow = 15
            iDataStartRow = iRow

            iRow = InsertData(lRecordCount, iCount, strSheet_1, oFrmWait, oXL, rstProcess, aData, iRow, 16)

            iLastRow = iRow - 1
            MoveAndFormatData(oXL, 10, iDataStartRow, iLastRow, 16)
            AutoFitCells(oXL)

            If Not rstProcess.EOF Then                          ' Exceeds # of rows per sheet, continue report on next sheet
                ' iRowCount is used instead of iSheet because this stage does not begin at sheet
                ' 1.
                iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_2, False, (lRecordCount - (iRowCount * m_MAX_ROWS)) < m_MAX_ROWS)
                iRowCount = iSheet - iSheetNameCounter_BH
                PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_1 & " " & iRowCount)
            End If
        Loop

        ' Calculate Summary Totals
        If iRowCount > 1 Then
            ' Only columns F, N, O and P get cross-sheet totals. The names are rebuilt as
            ' "Detailed Business Trips 1", "… 2" by subtracting the stage's base index. The ranges
            ' cover rows 10 to 60011.
            For icol = 6 To 16    ' column 6 = F
                Select Case icol
                    Case 6, 14, 15, 16
                        oXL.Cells(iLastRow - 4, icol).Select()
                        For iKeyCol = iSheetNameCounter_BH + 1 To iSheet - 1
                            oXL.ActiveCell.FormulaR1C1 = oXL.ActiveCell.FormulaR1C1 & "+SUM('" & strSheet_1 & " " & iKeyCol - iSheetNameCounter_BH & "'!R" & 10 & "C" & icol & ":'" & strSheet_1 & " " & iKeyCol - iSheetNameCounter_BH & "'!R" & 60011 & "C" & icol & ")"
                        Next iKeyCol
                End Select

            Next icol
            AutoFitCells(oXL)
        End If


        '****************************
        'Trip Detail - Non-Business Days
        '****************************
        If bAdvanced Then
            g_oDB.CreateReportSQL(enuReportType.enuBusHoursAdvDetailed_NBH, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strOrderBy, bReportRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", strAdvBusDays, strAdvNonBusDays)
        Else
            g_oDB.CreateReportSQL(enuReportType.enuBusHoursDetailed_NBH, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strOrderBy, bReportRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, strBHDayList, strBHTimeFrom, strBHTimeTo, "", "")
        End If
        lRecordCount = g_oDB.GetReportRecordCount()
        rstProcess = g_oDB.CreateCurrentReport()

        iCount = 0

        ' The non-business stage counts its sheets from the last sheet used by the business stage.
        iSheetNameCounter_BH = iSheet
        iSheet = iSheet + 1

        oWS = oWB.Sheets(iSheet)
        oWS.Activate()

        If lRecordCount > m_MAX_ROWS Then                               ' Exceeds # of rows per sheet, continue report on next sheet
            iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_3, True, False)
            PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_2 & " 1")
        Else
            PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_2)
        End If

        iRowCount = iSheet - iSheetNameCounter_BH

        Do Until rstProcess.EOF

            iRow = 15
            iDataStartRow = iRow

            iRow = InsertData(lRecordCount, iCount, strSheet_2, oFrmWait, oXL, rstProcess, aData, iRow, 16)

            iLastRow = iRow - 1
            MoveAndFormatData(oXL, 10, iDataStartRow, iLastRow, 16)
            AutoFitCells(oXL)

            If Not rstProcess.EOF Then                          ' Exceeds # of rows per sheet, continue report on next sheet
                iSheet = ContinueNextSheet(oXL, iSheet, strTemplate_3, False, (lRecordCount - (iRowCount * m_MAX_ROWS)) < m_MAX_ROWS)
                iRowCount = iSheet - iSheetNameCounter_BH
                PrepareReportInfo(enuReportType.enuBusHoursDetailed, bReportRangeByInvoice, strReportRange, strInvoice, strAcctRange, strBusinessHours, oXL, strSheet_2 & " " & iRowCount)
            End If
        Loop

        ' Calculate Summary Totals
        If iRowCount > 1 Then
            For icol = 6 To 16
                Select Case icol
                    Case 6, 14, 15, 16
                        oXL.Cells(iLastRow - 4, icol).Select()
                        For iKeyCol = iSheetNameCounter_BH + 1 To iSheet - 1
                            oXL.ActiveCell.FormulaR1C1 = oXL.ActiveCell.FormulaR1C1 & "+SUM('" & strSheet_2 & " " & iKeyCol - iSheetNameCounter_BH & "'!R" & 10 & "C" & icol & ":'" & strSheet_2 & " " & iKeyCol - iSheetNameCounter_BH & "'!R" & 60011 & "C" & icol & ")"
                        Next iKeyCol
                End Select
            Next icol
            AutoFitCells(oXL)
        End If

        ' Alerts are turned off so SaveAs does not prompt, for example about replacing an existing
        ' file. The first sheet is activated so the workbook opens on the summary.
        oXL.DisplayAlerts = False
        oWB.Worksheets(1).Activate()
        oWB.SaveAs(strOutputFilename)

        ' Output has finished, notify user if the report is to be opened
        If bClose Then
            ' When bClose is false, Excel is left visible for the user, and ExitProc only drops
            ' the references without quitting.
            oWB.Close(MsgBoxResult.No)
            oXL.Quit()
            MsgBox("The report has been successfully output to:" & vbCrLf & strOutputFilename, MsgBoxStyle.Information, Me.Text)
        Else
            oXL.Visible = True
        End If

ExitProc:

        ' Reached after success and after errors. Resume Next keeps the cleanup itself from
        ' raising, and only an error captured by the handler is displayed.
        On Error Resume Next
        oXL = Nothing
        oWB = Nothing
        oWS = Nothing

        If lErrNumber <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrNumber, strErrSource, strErrDesc, False)
        End If
        Exit Sub

        '-----------------------------------------------------------------------

ErrorHandler:

        ' Error 1004 gets extra advice because a locked or unwritable output file raises it during
        ' SaveAs.
        Select Case Err.Number
            Case 1004 ' Error in application-defined or object defined error, no access to file
                lErrNumber = Err.Number
                strErrSource = "FMain.GenerateExcelReportBusHours <-- " & Err.Source
                strErrDesc = Err.Description & " Unable to write to the selected filename.  Please close the file if you have it open, or ensure you have write access to the selected folder."
            Case Else
                lErrNumber = Err.Number
                strErrSource = "FMain.GenerateExcelReportBusHours <-- " & Err.Source
                strErrDesc = Err.Description
        End Select
        ' Quits Excel with prompts off so a failed report does not leave a hidden Excel running or
        ' ask to save.
        If Not oXL Is Nothing Then
            oXL.DisplayAlerts = False
            oXL.Quit()
        End If
        Resume ExitProc
    End Sub

    ''' <summary>
    ''' Advanced mode reads the m_strAdvBusDays field and ignores the three optional parameters.
    ''' </summary>
    Private Function GetBusinessHours(ByVal bAdvanced As Boolean, Optional ByVal strBHDayList As String = "", Optional ByVal strBHTimeFrom As String = "", Optional ByVal strBHTimeTo As String = "") As String
        ' 20080912 - Added strBHDayList, strBHTimeFrom and strBHTimeTo as optional parameters for non-advanced queries

        Dim strBusinessHours As String
        Dim aBusDayList() As String
        Dim strOneBusDay() As String


        If bAdvanced Then

            Dim k As Short
            Dim strEndTime As String


            'Create comma delimited string for bus. days
            aBusDayList = VB.Split(m_strAdvBusDays, "|")
            ' Segments are separated by "|". The loop stops one short of the last element, so the
            ' final segment is never read as a day. A "0" segment is a non-business day. Otherwise
            ' field 1 is the start time and field 2 is the length in hours.
            For k = 0 To UBound(aBusDayList) - 1
                If aBusDayList(k) <> "0" Then
                    strOneBusDay = VB.Split(aBusDayList(k), ",")

                    'Trim leading zeros
                    Try
                        ' The end time is the start plus hours × 60 minutes; for example, "08:00"
                        ' with "8.5" gives 4:30pm. The fallback formats "hh:mmtt", lowercases it
                        ' and drops a leading zero, so "04:30PM" becomes "4:30pm".
                        strEndTime = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Minute, CDbl(strOneBusDay(2)) * 60, CDate(strOneBusDay(1))), "h:mmam/pm")
                    Catch ex As Exception
                        strEndTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 60 * CDbl(strOneBusDay(2)), CDate(strOneBusDay(1))).ToString("hh:mmtt").Trim.ToLower
                        If strEndTime.IndexOf("0") = 0 Then strEndTime = strEndTime.Substring(1, strEndTime.Length - 1)
                    End Try
                    ' k is zero-based from Sunday, so WeekdayName(k + 1, …Sunday) maps index 0 to
                    ' Sun and 1 to Mon.
                    strBusinessHours = strBusinessHours & WeekdayName(k + 1, True, VB.FirstDayOfWeek.Sunday) & " " & VB6.Format(CDate(strOneBusDay(1)), "h:mmam/pm") & " - " & strEndTime & ", "
                End If
            Next k

            ' Removes the trailing ", ".
            If Len(strBusinessHours) > 0 Then strBusinessHours = VB.Left(strBusinessHours, Len(strBusinessHours) - 2)
        Else

            aBusDayList = Split(strBHDayList, ",")

            ' Only the first and last entries are used, so the list reads as a continuous range.
            ' The defaults "2,3,4,5,6", "06:00" and "16:00" give "Mon - Fri, 6:00am - 4:00pm". An
            ' empty list makes CShort fail, and that error reaches the caller's handler.
            strBusinessHours = WeekdayName(CShort(aBusDayList(0)), True, VB.FirstDayOfWeek.Sunday) & " - " & WeekdayName(CShort(aBusDayList(UBound(aBusDayList))), True, VB.FirstDayOfWeek.Sunday) & ", " & VB6.Format(CDate(strBHTimeFrom), "h:mmam/pm") & " - " & VB6.Format(CDate(strBHTimeTo), "h:mmam/pm")
        End If

        ' "None" appears when no advanced day is active.
        If Len(strBusinessHours) = 0 Then strBusinessHours = "None"

        Return strBusinessHours
    End Function

End Class
