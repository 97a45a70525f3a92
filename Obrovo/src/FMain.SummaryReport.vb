Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Partial Friend Class FMain
    Inherits System.Windows.Forms.Form

#Region "Generate Excel Reports"

#Region "Summary"
    ''' <summary>
    ''' Builds the summary workbook from the Summary template: one row per account, eTag, LPN, state
    ''' and fleet under the report's header lines, with the totals under the data. Past m_MAX_ROWS
    ''' rows the report goes on over sheets from Summary_1.xlt, and the last sheet's totals add the
    ''' earlier sheets. It saves to strOutputFilename, and bClose chooses between quitting Excel and
    ''' leaving it visible. lRecordCount must be the row count of the current report.
    ''' </summary>
    Private Sub GenerateExcelReportSummary(ByVal strOutputFilename As String, ByVal lRecordCount As Integer, ByRef oFrmWait As FWait, ByVal strFromDate As String, ByVal strToDate As String, ByVal bReportRangeByInvoice As Boolean, ByVal strInvoiceFrom As String, ByVal strInvoiceTo As String, ByVal strOrderBy As String, ByVal bClose As Boolean)
        On Error GoTo ErrorHandler
        Dim strDateRange As String
        Dim strInvoiceRange As String
        Dim strTitle2 As String
        Dim strSheetTitlePrefix As String
        Dim oMyRS As ADODB.Recordset
        Dim oMyExcel As Excel.Application
        Dim oMyBook As Excel.Workbook
        Dim sRow() As Object
        Dim sheet As Short
        Dim col As Short
        Dim sCountOffset As Short
        Dim r As Integer
        Dim c As Integer
        Dim iLastUsedRow As Integer
        Dim lSheetIndex As Integer
        Dim strExcelTemplate As String
        Dim strExcelTemplate1 As String
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        If bReportRangeByInvoice Then
            strDateRange = "Date range of Report: From " & MGlobal.g_oDB.GetTripDateRangeFromInvoice(strInvoiceFrom, strInvoiceTo)
            strInvoiceRange = "Invoice Number(s) of Report: " & MGlobal.g_oDB.GetTripInvoices(strInvoiceFrom, strInvoiceTo)
            strTitle2 = "Account Number(s) of Report: " & MGlobal.g_oDB.GetTripAccountsByInvoice(strInvoiceFrom, strInvoiceTo, txtAcctID.Text)
            ' The sheet is named after the end date; "/" becomes "-" because sheet names cannot
            ' contain it.
            strSheetTitlePrefix = "Summary " & Replace(VB.Split(strDateRange, " to ")(1), "/", "-")
        Else
            strDateRange = "Date range of Report: From " & strFromDate & " to " & strToDate
            strTitle2 = "Account Number(s) of Report: " & MGlobal.g_oDB.GetTripAccountsByDate(strFromDate, strToDate, txtAcctID.Text)
            strSheetTitlePrefix = "Summary " & Replace(strToDate, "/", "-")
        End If

        ' Run the report
        oMyRS = MGlobal.g_oDB.CreateCurrentReport

        lSheetIndex = 0
        strExcelTemplate = My.Application.Info.DirectoryPath & "\Templates\Summary.xls"
        strExcelTemplate1 = My.Application.Info.DirectoryPath & "\Templates\Summary_1.xlt"

        oMyExcel = New Excel.Application
        oMyBook = oMyExcel.Workbooks.Add(strExcelTemplate)
        ReDim sRow(m_SUMMARY_FIELDS_S1)

        oMyBook.Worksheets(1).Activate()
        sheet = 1

        ' A report over m_MAX_ROWS is split from the start, so the first sheet also carries " 1"
        ' and the sum formulas can address every sheet by the same kind of name.
        If lRecordCount > m_MAX_ROWS Then
            sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate1, True, False)
            PrepareReportInfo(enuReportType.enuSummary, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix & " 1")
        Else
            PrepareReportInfo(enuReportType.enuSummary, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix)
        End If

        Do While oMyRS.EOF = False
            ' The template row is row 8 with the four total rows under it, so data starts at row
            ' 13 and ends up from row 8 once MoveAndFormatData has moved the total rows under it.
            r = 13
            c = r

            r = InsertData(lRecordCount, lSheetIndex, strSheetTitlePrefix, oFrmWait, oMyExcel, oMyRS, sRow, r, m_SUMMARY_FIELDS_S1)

            iLastUsedRow = r - 1
            MoveAndFormatData(oMyExcel, 8, c, iLastUsedRow, m_SUMMARY_FIELDS_S1)
            AutoFitCells(oMyExcel)

            ' More records go on the next sheet; the last argument is true when the rest fits on it.
            If oMyRS.EOF = False Then
                sheet = ContinueNextSheet(oMyExcel, sheet, strExcelTemplate1, False, lRecordCount - (sheet * m_MAX_ROWS) <= m_MAX_ROWS)
                PrepareReportInfo(enuReportType.enuSummary, bReportRangeByInvoice, strDateRange, strInvoiceRange, strTitle2, "", oMyExcel, strSheetTitlePrefix & " " & sheet)
            End If
        Loop

        ' The totals of the last sheet add the data of every earlier sheet: a full sheet holds
        ' m_MAX_ROWS rows from row 8. Columns 6 to 10 are Trips, Tolls, Fees, Total and GST.
        If sheet > 1 Then
            For col = 6 To m_SUMMARY_FIELDS_S1
                oMyExcel.Cells(iLastUsedRow - 4, col).Select()
                For sCountOffset = 1 To sheet - 1
                    oMyExcel.ActiveCell.FormulaR1C1 = oMyExcel.ActiveCell.FormulaR1C1 & "+SUM('" & strSheetTitlePrefix & " " & sCountOffset & "'!R8C" & col & ":R" & (7 + m_MAX_ROWS) & "C" & col & ")"
                Next sCountOffset
            Next col
            AutoFitCells(oMyExcel)
        End If

        ' Lets SaveAs overwrite an existing file without a prompt.
        oMyExcel.DisplayAlerts = False
        ' The saved workbook opens on the first sheet.
        oMyBook.Worksheets(1).Activate()
        oMyBook.SaveAs(strOutputFilename)

        If bClose Then
            oMyBook.Close(MsgBoxResult.No)
            oMyExcel.Quit()
            MsgBox("The report has been successfully output to:" & vbCrLf & strOutputFilename, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
        Else
            oMyExcel.Visible = True
        End If

ExitProc:
        On Error Resume Next
        oMyExcel = Nothing
        oMyBook = Nothing
        oMyRS = Nothing

        If lErrNumber <> 0 Then
            ' A failure while showing the message must not be skipped silently.
            On Error GoTo 0
            DisplayError(Me.Text, lErrNumber, strErrSource, strErrDescription, False)
        End If
        Exit Sub

ErrorHandler:
        Select Case Err.Number
            ' Error 1004: the file could not be written.
            Case 1004
                lErrNumber = Err.Number
                strErrSource = "FMain.GenerateExcelReportSummary <-- " & Err.Source
                strErrDescription = Err.Description & " Unable to write to the selected filename.  Please close the file if you have it open, or ensure you have write access to the selected folder."
            Case Else
                lErrNumber = Err.Number
                strErrSource = "FMain.GenerateExcelReportSummary <-- " & Err.Source
                strErrDescription = Err.Description
        End Select
        ' Quits Excel without prompts so no hidden instance is left after a failure.
        If Not oMyExcel Is Nothing Then
            oMyExcel.DisplayAlerts = False
            oMyExcel.Quit()
        End If
        Resume ExitProc
    End Sub
#End Region

#End Region
End Class
