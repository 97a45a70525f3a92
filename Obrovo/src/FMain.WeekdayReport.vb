Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports ADOX
Imports System.IO
Partial Friend Class FMain
    Inherits System.Windows.Forms.Form

    Private Const m_MAX_ROWS As Integer = 60000

#Region "Generate Excel Reports"

#Region "Weekday"
    ''' <summary>
    ''' Builds the weekday workbook from three templates: detailed trip sheets, then the summary
    ''' sheet, then the 06:00–16:00 weekday detail sheets. It saves to strOutputFilename, and bClose
    ''' chooses between quitting Excel and leaving it visible. lRecordCount must be the row count of
    ''' the current report, because it decides how the detailed trips are split across sheets.
    ''' </summary>
    Private Sub GenerateExcelReportWeekday(ByVal strOutputFilename As String, ByVal lRecordCount As Integer, ByRef oFrmWait As FWait, ByVal strFromDate As String, ByVal strToDate As String, ByVal bReportRangeByInvoice As Boolean, ByVal strInvoiceFrom As String, ByVal strInvoiceTo As String, ByVal strOrderBy As String, ByVal bClose As Boolean)
        On Error GoTo ErrorHandler
        Dim strInvoiceRange As String
        Dim strTitle2 As String
        Dim oMyRS As ADODB.Recordset
        Dim oMyExcel As Excel.Application
        Dim oMyBook As Excel.Workbook
        Dim oMySheet As Excel.Worksheet
        Dim strSheet1 As String
        Dim sRow() As Object
        Dim sheet As Short
        Dim col As Short
        Dim r As Integer
        Dim c As Integer
        Dim iLastUsedRow As Integer
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strDateRange As String
        Dim strExcelTemplate As String
        Dim strExcelTemplate1 As String
        Dim strExcelTemplate2 As String
        Dim strSheetTitlePrefix As String
        Dim lSheetIndex As Integer
        Dim sCountOffset As Short
        Dim sLastSum As Short
        Dim sLastSummedSheet As Short

        ' Create detailed Weekday sheets
        If bReportRangeByInvoice Then
            strDateRange = "Date range of Report: From " & MGlobal.g_oDB.GetTripDateRangeFromInvoice(strInvoiceFrom, strInvoiceTo)
            strInvoiceRange = "Invoice Number(s) of Report: " & MGlobal.g_oDB.GetTripInvoices(strInvoiceFrom, strInvoiceTo)
            strTitle2 = "Account Number(s) of Report: " & MGlobal.g_oDB.GetTripAccountsByInvoice(strInvoiceFrom, strInvoiceTo, txtAcctID.Text)
            ' Needs " to " in the returned date range, otherwise the index raises an error that
            ' goes to ErrorHandler. "/" is replaced because Excel sheet names cannot contain it.
            strSheetTitlePrefix = "Weekday " & Replace(Split(strDateRange, " to ")(1), "/", "-")
        Else
            strDateRange = "Date range of Report: From " & strFromDate & " to " & strToDate
            strTitle2 = "Account Number(s) of Report: " & MGlobal.g_oDB.GetTripAccountsByDate(strFromDate, strToDate, txtAcctID.Text)
            strSheetTitlePrefix = "Weekday " & Replace(strToDate, "/", "-")
        End If

        ' Run the report
        oMyRS = MGlobal.g_oDB.CreateCurrentReport

        ' Start at 0.
        lSheetIndex = 0

        ' Get the template workbooks
        strExcelTemplate = My.Application.Info.DirectoryPath & "\Templates\Weekday.xls"
        strExcelTemplate1 = My.Application.Info.DirectoryPath & "\Templates\Weekday_1.xlt"
        strExcelTemplate2 = My.Application.Info.DirectoryPath & "\Templates\Weekday_2.xlt"

        ' Prepare the sheets to be named
        strSheet1 = "Detailed Trip Report"

        ' Create new excel object that we will use to reference our template file
        oMyExcel = New Excel.Application
        oMyBook = oMyExcel.Workbooks.Add(strExcelTemplate)
        ' Indexes 0 to 41, matching the 41 columns passed to InsertData.
        ReDim sRow(41)

        ' Save our first sheet
        oMySheet = oMyBook.Worksheets(1)
        oMySheet.Activate()
        sheet = 1

        ' Create the Detailed Trip report header information
        If lRecordCount > m_MAX_ROWS Then
            ' A report over m_MAX_ROWS is split from the start, so the first sheet also carries "
            ' 1" and the sum formulas can address it by name.
            sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate1, True, False)
            PrepareReportInfo(enuReportType.enuWeekday, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix & " 1")
        Else
            PrepareReportInfo(enuReportType.enuWeekday, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix)
        End If

        ' Start by writing the Detailed Trip data to the first sheet
        Do While oMyRS.EOF = False

            r = 13 'starts adding data at row 14
            ' Keeps the first data row for MoveAndFormatData.
            c = r

            ' Populate all rows
            r = InsertData(lRecordCount, lSheetIndex, strSheetTitlePrefix, oFrmWait, oMyExcel, oMyRS, sRow, r, 41)

            iLastUsedRow = r - 1
            MoveAndFormatData(oMyExcel, 8, c, iLastUsedRow, 41)
            AutoFitCells(oMyExcel)

            ' Do we have more records to write?  If so, create another sheet and start writing.
            If oMyRS.EOF = False Then
                ' The last argument is true when the rest fits on one sheet. For example, 130000
                ' records with sheet = 2 leave 10000, which is below 60000.
                sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate1, False, lRecordCount - (sheet * m_MAX_ROWS) < m_MAX_ROWS)
                PrepareReportInfo(enuReportType.enuWeekdayDetailed, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix & " " & sheet)
            End If
        Loop

        ' Setup the Detailed Trip sum formulas
        If sheet > 1 Then
            For col = 8 To 40
                'headers of tolls
                oMyExcel.Cells(iLastUsedRow - 4, col).Select()
                For sCountOffset = 1 To (sheet - 1)
                    ' Appends one SUM per earlier sheet to the total cell of the last sheet. Each
                    ' quoted name must match the name given through PrepareReportInfo (prefix,
                    ' space, number). Rows 8 to 60009 must span a full sheet of m_MAX_ROWS rows
                    ' starting at row 8.
                    oMyExcel.ActiveCell.FormulaR1C1 = oMyExcel.ActiveCell.FormulaR1C1 & "+SUM('" & strSheetTitlePrefix & " " & sCountOffset & "'!R" & 8 & "C" & col & ":'" & strSheetTitlePrefix & " " & sCountOffset & "'!R" & 60009 & "C" & col & ")"
                Next sCountOffset
            Next col
        End If
        AutoFitCells(oMyExcel)

        ' Now move the report to the Weekday sheet.
        sheet = sheet + 1
        ' The summary must be the template sheet directly after the last detailed sheet.
        oMySheet = oMyBook.Sheets(sheet)
        oMySheet.Activate()
        PrepareReportInfo(enuReportType.enuSummary, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, "")

        AutoFitCells(oMyExcel)

        ' Create the Weekday Report
        ' Start by writing the Weekday data to the first sheet
        ReDim sRow(16)

        ' Keeps the summary sheet index so weekday sheet numbers start at 1. For example, with
        ' detail sheets 1–3 and the summary on 4, the first weekday sheet is 5 and sLastSum is 1.
        sLastSummedSheet = sheet
        sheet = sheet + 1

        ' Since the existing query relies on specific CSV data, rather than generating new SQL, hardcode this report query.
        ' Changing the query in GetTripReportSQL could impact everything else here.
        MGlobal.g_oDB.CreateReportSQL(enuReportType.enuWeekdayDetailed, txtDateFrom.Text, txtDateTo.Text, txtAcctID.Text, txtFleetIDs.Text, txtLPNs.Text, txtTags.Text, strOrderBy, bReportRangeByInvoice, txtInvoiceFrom.Text, txtInvoiceTo.Text, "2,3,4,5,6", "06:00", "16:00", "", "")

        ' Retrieve the RecordCount that satisfy given criteria.
        lRecordCount = MGlobal.g_oDB.GetReportRecordCount()

        ' Start at 0.
        lSheetIndex = 0

        ' Run the report
        oMyRS = MGlobal.g_oDB.CreateCurrentReport

        ' Save our first sheet
        oMySheet = oMyBook.Sheets(sheet)
        oMySheet.Activate()

        ' Create the Detailed Trip report header information
        If lRecordCount > m_MAX_ROWS Then
            sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate2, True, False)
            PrepareReportInfo(enuReportType.enuWeekdayDetailed, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheet1 & " 1")
        Else
            PrepareReportInfo(enuReportType.enuWeekdayDetailed, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheet1)
        End If

        sLastSum = sheet - sLastSummedSheet

        Do While oMyRS.EOF = False
            r = 14 'starts adding data at row 15
            c = r

            ' Populate all rows
            ' Retrieve the Weekday data
            r = InsertData(lRecordCount, lSheetIndex, strSheet1, oFrmWait, oMyExcel, oMyRS, sRow, r, 16)

            iLastUsedRow = r - 1
            MoveAndFormatData(oMyExcel, 9, c, iLastUsedRow, 16)
            AutoFitCells(oMyExcel)

            ' Do we have more records to write?  If so, create another sheet and start writing.
            If oMyRS.EOF = False Then
                ' Counts from sLastSum, the number of weekday sheets, not from the absolute sheet
                ' index.
                sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate2, False, lRecordCount - (sLastSum * m_MAX_ROWS) < m_MAX_ROWS)
                sLastSum = sheet - sLastSummedSheet
                PrepareReportInfo(enuReportType.enuWeekdayDetailed, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheet1 & " " & sLastSum)
            End If
        Loop

        ' Setup the Weekday sheet formulas
        If sLastSum > 1 Then
            For col = 6 To 16
                Select Case col
                    ' Only these columns get cross-sheet sums.
                    Case 6, 14, 15, 16
                        'headers of tolls
                        oMyExcel.Cells(iLastUsedRow - 4, col).Select()
                        For sCountOffset = sLastSummedSheet + 1 To sheet - 1
                            ' Weekday sheets are addressed as strSheet1 plus a 1-based number, so
                            ' the summary index is subtracted. Rows 9 to 60010 are one row lower
                            ' than the detailed sums because weekday data is moved to row 9.
                            oMyExcel.ActiveCell.FormulaR1C1 = oMyExcel.ActiveCell.FormulaR1C1 & "+SUM('" & strSheet1 & " " & sCountOffset - sLastSummedSheet & "'!R" & 9 & "C" & col & ":'" & strSheet1 & " " & sCountOffset - sLastSummedSheet & "'!R" & 60010 & "C" & col & ")"
                        Next sCountOffset
                End Select
            Next col
            AutoFitCells(oMyExcel)
        End If

        ' Lets SaveAs overwrite an existing file without a prompt.
        oMyExcel.DisplayAlerts = False

        ' The saved workbook opens on the first sheet.
        oMyBook.Worksheets(1).Activate()

        ' Save as the new file specified.
        oMyBook.SaveAs(strOutputFilename)

        If bClose Then
            oMyBook.Close(MsgBoxResult.No)
            oMyExcel.Quit()
            MsgBox("The report has been successfully output to:" & vbCrLf & strOutputFilename, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
        Else
            oMyExcel.Visible = True
        End If

CleanupReport:
        ' Cleanup errors must not jump back into ErrorHandler.
        On Error Resume Next
        ' Cleanup
        oMyExcel = Nothing
        oMyBook = Nothing
        oMySheet = Nothing
        oMyRS = Nothing

        If lErrNumber Then
            On Error GoTo 0
            ' Display error message and provide traceability.
            DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
        End If

        Exit Sub
ErrorHandler:
        Select Case VB.Err.Number
            ' Error 1004 gets a hint that the file is open or the folder is not writable.
            Case 1004
                lErrNumber = VB.Err.Number
                strErrSource = "FMain.GenerateExcelReportWeekday" & " <-- " & VB.Err.Source
                strErrDescription = VB.Err.Description & " " & "Unable to write to the selected filename.  Please close the file if you have it open, or ensure you have write access to the selected folder."
                ' No more error handlers, cause the following code to be executed.
            Case Else
                lErrNumber = VB.Err.Number
                strErrSource = "FMain.GenerateExcelReportWeekday" & " <-- " & VB.Err.Source
                strErrDescription = VB.Err.Description
        End Select

        ' Quits Excel without prompts so no hidden instance is left after a failure.
        If Not (oMyExcel Is Nothing) Then
            oMyExcel.DisplayAlerts = False
            oMyExcel.Quit()
        End If

        Resume CleanupReport
    End Sub
#End Region

#End Region
End Class
