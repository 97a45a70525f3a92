' Helpers of FMain that fill and lay out report worksheets through Excel interop. InsertData
' copies ADODB recordset rows into a two-dimensional array and writes it to the sheet in blocks.
' MoveAndFormatData copies a template row's formatting onto the written block and moves the rows
' under the template. PrepareReportInfo writes the header lines, and AutoFitCells sets column
' widths and page setup. ContinueNextSheet adds or activates the next sheet. Every routine works
' on objExcel.ActiveSheet or the active window, so whichever sheet is active when each is called
' is the one that changes.
#Region "Imports"
Imports ADODB
Imports JRO
Imports ADOX.DataTypeEnum
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Friend Class FMain
	Inherits System.Windows.Forms.Form
	
    #Region "Constants"
    #End Region

    #Region "Variables"
    #End Region

    ''' <summary>
    ''' Autofits every column but keeps column A's width, then sets landscape at 100% zoom. Any
    ''' error is captured by ErrorHandler and raised again from CleanUp with "FMain.AutoFitCells
    ''' &lt;-- " put in front of its source, so callers see the chain.
    ''' </summary>
    Private Sub AutoFitCells(ByRef objExcel As Excel.Application)
        On Error GoTo ErrorHandler
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String

        Dim objActiveSheet As Excel.Worksheet = objExcel.ActiveSheet
        ' Short holds only whole numbers, so a fractional width of column A is rounded when it is
        ' saved and restored.
        Dim intColumnWidth As Short
        With objActiveSheet
            ' Column A's width is saved before AutoFit so that it can be put back after the
            ' autofit.
            intColumnWidth = .Columns(1).Cells.ColumnWidth
            .Cells.EntireColumn.AutoFit()
            .Columns(1).Cells.ColumnWidth = intColumnWidth
            .Range("A2").Select()
        End With
        With objActiveSheet.PageSetup
            .Orientation = Excel.XlPageOrientation.xlLandscape
            .CenterVertically = False
            .Zoom = 100
        End With
        ' The view is switched to page break preview only for the page-break drag and is set back
        ' to normal afterwards.
        objExcel.ActiveWindow.View = Excel.XlWindowView.xlPageBreakPreview
        If objActiveSheet.VPageBreaks.Count > 0 Then
            ' Drags the first vertical page break off to the right, so the printed width is not
            ' split at that break.
            objActiveSheet.VPageBreaks(1).DragOff(Excel.XlDirection.xlToRight, 1)
        End If
        objExcel.ActiveWindow.View = Excel.XlWindowView.xlNormalView

CleanUp:
        ' Errors are ignored while cleaning up; On Error GoTo 0 comes before Err.Raise so the
        ' saved error reaches the caller and is not swallowed.
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lngErrNum, strErrSource, strErrDesc)
        End If
        Exit Sub

ErrorHandler:
        ' Only Case Else exists, so every error number is recorded and raised again.
        Select Case Err.Number
            Case Else
                lngErrNum = Err.Number
                strErrSource = "FMain.AutoFitCells <-- " & Err.Source
                strErrDesc = Err.Description
        End Select
        Resume CleanUp
    End Sub

    ''' <summary>
    ''' Example: rowTemplate=8, rowStart=9, rowEnd=20, intSize=5 pastes row 8's formats onto A9:E20,
    ''' cuts A9:E12, inserts it at row 21, then deletes row 17 and row 8.
    ''' </summary>
    Private Sub MoveAndFormatData(ByRef objExcel As Excel.Application, ByVal rowTemplate As Integer, ByVal rowStart As Integer, ByVal rowEnd As Integer, ByVal intSize As Short)
        Dim objActiveSheet As Excel.Worksheet
        objActiveSheet = objExcel.ActiveSheet

        ' Builds a whole-row address such as "8:8", so the formats of every column in the template
        ' row are copied.
        objActiveSheet.Range(rowTemplate & ":" & rowTemplate).Select()
        objExcel.Selection.Copy()
        ' objExcel.Cells refers to the active sheet, the same sheet as objActiveSheet.
        objActiveSheet.Range(objExcel.Cells(rowStart, 1), objExcel.Cells(rowEnd, intSize)).Select()
        objExcel.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, _
                                        Operation:=Excel.Constants.xlNone, _
                                        SkipBlanks:=False, _
                                        Transpose:=False)
        ' The four rows directly under the template are cut and inserted above the row after the
        ' data block.
        objActiveSheet.Range(objExcel.Cells(rowTemplate + 1, 1), objExcel.Cells(rowTemplate + 4, intSize)).Select()
        objExcel.Selection.Cut()
        objActiveSheet.Range(rowEnd + 1 & ":" & rowEnd + 1).Select()
        objExcel.Selection.Insert(Shift:=Excel.XlDirection.xlDown)
        ' The lower row is deleted first. Deleting the template row first would shift the rows
        ' below it up by one and make rowEnd - 3 point one row too low.
        objActiveSheet.Rows(rowEnd - 3).EntireRow.Delete()
        objActiveSheet.Rows(rowTemplate).EntireRow.Delete()
        objActiveSheet.Cells(rowTemplate, 1).Select()
    End Sub

    Private Sub PrepareReportInfo(ByVal enuRptType As MGlobal.enuReportType, _
                                  ByVal bReportRangeByInvoice As Boolean, _
                                  ByVal strDateRange As String, _
                                  ByVal strInvoices As String, _
                                  ByVal strAccounts As String, _
                                  ByVal strBusHours As String, _
                                  ByRef objExcel As Excel.Application, _
                                  ByVal strSheetName As String)
        Dim objActiveSheet As Excel.Worksheet
        objActiveSheet = objExcel.ActiveSheet

        ' Each branch writes strDateRange to A4. With an invoice range, strInvoices goes to A5 and
        ' strAccounts moves down to A6; otherwise strAccounts is in A5. Report types not listed
        ' write no header text.
        Select Case enuRptType
            Case MGlobal.enuReportType.enuSummary
                objExcel.Range("A4").Select()
                objExcel.ActiveCell.FormulaR1C1 = strDateRange
                ' The whole cell is reset to Regular first, so only the fixed-length prefix is
                ' bold.
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 21).Font
                    .FontStyle = "Bold"
                End With
                If bReportRangeByInvoice Then
                    objExcel.Range("A5").Select()
                    objExcel.ActiveCell.FormulaR1C1 = strInvoices
                    objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                    With objExcel.ActiveCell.Characters(1, 28).Font
                        .FontStyle = "Bold"
                    End With

                    objExcel.Range("A6").Select()
                Else
                    objExcel.Range("A5").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strAccounts
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 28).Font
                    .FontStyle = "Bold"
                End With

            Case MGlobal.enuReportType.enuWeekday, MGlobal.enuReportType.enuWeekdayDetailed
                objExcel.Range("A4").Select()
                objExcel.ActiveCell.FormulaR1C1 = strDateRange
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 21).Font
                    .FontStyle = "Bold"
                End With
                If bReportRangeByInvoice Then
                    objExcel.Range("A5").Select()
                    objExcel.ActiveCell.FormulaR1C1 = strInvoices
                    objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                    With objExcel.ActiveCell.Characters(1, 28).Font
                        .FontStyle = "Bold"
                    End With
                    objExcel.Range("A6").Select()
                Else
                    objExcel.Range("A5").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strAccounts
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 28).Font
                    .FontStyle = "Bold"
                End With

            ' Business-hours types add strBusHours on the next row. Without an invoice range the
            ' rows are A4 date, A5 accounts and A6 hours; with one, the hours line is in A7.
            Case MGlobal.enuReportType.enuBusHours, MGlobal.enuReportType.enuBusHoursAdv
                objExcel.Range("A4").Select()
                objExcel.ActiveCell.FormulaR1C1 = strDateRange
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 21).Font
                    .FontStyle = "Bold"
                End With
                If bReportRangeByInvoice Then
                    objExcel.Range("A5").Select()
                    objExcel.ActiveCell.FormulaR1C1 = strInvoices
                    objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                    With objExcel.ActiveCell.Characters(1, 28).Font
                        .FontStyle = "Bold"
                    End With
                    objExcel.Range("A6").Select()
                Else
                    objExcel.Range("A5").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strAccounts
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 28).Font
                    .FontStyle = "Bold"
                End With

                If bReportRangeByInvoice Then
                    objExcel.Range("A7").Select()
                Else
                    objExcel.Range("A6").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strBusHours
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 33).Font
                    .FontStyle = "Bold"
                End With

            Case MGlobal.enuReportType.enuBusHoursDetailed, MGlobal.enuReportType.enuBusHoursAdvDetailed
                objExcel.Range("A4").Select()
                objExcel.ActiveCell.FormulaR1C1 = strDateRange
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 21).Font
                    .FontStyle = "Bold"
                End With
                If bReportRangeByInvoice Then
                    objExcel.Range("A5").Select()
                    objExcel.ActiveCell.FormulaR1C1 = strInvoices
                    objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                    With objExcel.ActiveCell.Characters(1, 28).Font
                        .FontStyle = "Bold"
                    End With
                    objExcel.Range("A6").Select()
                Else
                    objExcel.Range("A5").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strAccounts
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 28).Font
                    .FontStyle = "Bold"
                End With

                If bReportRangeByInvoice Then
                    objExcel.Range("A7").Select()
                Else
                    objExcel.Range("A6").Select()
                End If
                objExcel.ActiveCell.FormulaR1C1 = strBusHours
                objExcel.ActiveCell.Characters.Font.FontStyle = "Regular"
                With objExcel.ActiveCell.Characters(1, 33).Font
                    .FontStyle = "Bold"
                End With

        End Select

        ' Len returns 0 for an empty or Nothing string, so the sheet keeps its name in that case.
        If Len(strSheetName) > 0 Then
            objActiveSheet.Name = strSheetName
        End If
    End Sub

    'Purpose    :   - Loads data into array
    '              - Purpose of array is to transfer the data into Excel using the clipboard method
    Private Function InsertData(ByVal lRecordCount As Integer, ByRef lPosition As Integer, ByVal strReportName As String, ByRef oFrmWait As FWait, ByRef objExcel As Excel.Application, ByRef oRS As ADODB.Recordset, ByRef DataArray() As Object, ByVal rowStart As Integer, ByVal intFields As Short) As Integer
        ' Writes rows from the current recordset position, starting at rowStart, and returns the
        ' next free sheet row. Example: rowStart=9 with 12 records gives one write to rows 9 to 20
        ' and returns 21.
        Dim intCol As Short
        Dim lRow As Integer
        Dim lRowObj As Integer
        Dim lObjRows As Integer
        Dim lModulo As Integer
        Dim Data(,) As Object
        Dim objActiveSheet As Excel.Worksheet
        ' VB bounds are upper bounds, so the array has lRecordCount+1 rows and Fields.Count+1
        ' columns. Rows are reused after each write without clearing.
        Data = New Object(lRecordCount, oRS.Fields.Count) {}
        objActiveSheet = objExcel.ActiveSheet

        lRowObj = rowStart
        lRow = 0
        lObjRows = 0
        ' CInt uses banker's rounding: 250 records give 2, so DoEvents runs on every second row.
        ' 50 or fewer records give 0, which is raised to 1 to avoid Mod by zero.
        lModulo = CInt(lRecordCount / 100)
        If lModulo = 0 Then
            lModulo = 1
        End If

        While Not oRS.EOF
            ' Field 0 is skipped; field n goes to array column n-1. Appending "" turns a Null
            ' value into an empty string before Trim.
            For intCol = 1 To oRS.Fields.Count - 1
                Data(lRow, intCol - 1) = Trim(oRS(intCol).Value & "")
            Next intCol
            oRS.MoveNext()
            lRow = lRow + 1
            lObjRows = lObjRows + 1
            ' lPosition is ByRef and keeps counting across calls, so the DoEvents test uses the
            ' overall position, not the count in this call.
            lPosition = lPosition + 1

            If lPosition Mod lModulo = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If

            ' A block is written once it reaches 5001 rows, once this call has read m_MAX_ROWS
            ' rows, or at the end of the recordset. lObjRows is never reset inside the call.
            If lRow > 5000 Or lObjRows >= m_MAX_ROWS Or oRS.EOF Then

                ' Transfer the array into Excel
                objActiveSheet.Cells(lRowObj, 1).Resize(lRow, intFields).Value = VB6.CopyArray(Data)
                lRowObj = lRowObj + lRow

                If lObjRows >= m_MAX_ROWS Then
                    ' Leaves the recordset on the next unread row so that a later call can go on
                    ' from there.
                    Exit While
                Else
                    lRow = 0
                End If
            End If
        End While

        InsertData = lRowObj
    End Function

    ''' <summary>
    ''' Returns the index of the sheet to fill next. When neither flag is set and intCurSheet=2, a
    ''' template sheet is added after sheet 2 and 3 is returned.
    ''' </summary>
    Private Function ContinueNextSheet(ByRef objExcel As Excel.Application, ByVal intCurSheet As Short, ByVal strTemplateFile As String, ByVal blnFirstSheet As Boolean, ByVal blnLastSheet As Boolean) As Short
        Dim objActiveSheet As Excel.Worksheet
        objActiveSheet = objExcel.ActiveSheet

        If blnLastSheet Then
            ' On the last sheet nothing is added; the sheet that already follows is activated.
            objExcel.Sheets(intCurSheet + 1).Activate()
        Else
            If blnFirstSheet Then
                ' The template sheet is added before sheet intCurSheet and takes its index, so the
                ' index is returned unchanged.
                objExcel.Sheets.Add(objExcel.Sheets.Item(intCurSheet), , , strTemplateFile)
                ContinueNextSheet = intCurSheet
                Exit Function
            End If
            objExcel.Sheets.Add(, objExcel.Sheets(intCurSheet), , strTemplateFile)
        End If
        ' intCurSheet is ByVal, so this increment changes only the value returned.
        intCurSheet = intCurSheet + 1

        ContinueNextSheet = intCurSheet
    End Function
End Class
