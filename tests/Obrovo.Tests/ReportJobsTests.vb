''' <summary>Create Report on the main window: its checks and messages, and the preview, CSV and Excel outputs.</summary>
Public Class ReportJobsTests

    ''' <summary>
    ''' The main window as StartMain starts it (strMoreSql run on the database first), with invoice INV100
    ''' of account A1 (June 2026): tag T1 on Monday 1/6 08:00 ($2.20) and Saturday 6/6 10:00 ($3.30 and
    ''' a $1.10 fee). Sets the date range to June 2026 and checks the Report Output radio lOutput.
    ''' </summary>
    Private Shared Function StartMainWithJuneInvoice(ByVal lOutput As Integer, Optional ByVal strMoreSql As String = "") As FMain
        Dim oForm As FMain = StartMain(strMoreSql)
        Dim lInv As Integer = g_oDB.AddInvoiceDetails("A1", "INV100", "01-Jun-2026 00:00:00", "30-Jun-2026 00:00:00", "inv100.txt")
        Dim lTag As Integer = g_oDB.AddETagDetails("A1", "T1", "ABC", "NSW", "F1")
        g_oDB.AddCostDetails(lInv, lTag, "01-Jun-2026 08:00:00", 2.2, 0.2, 0, 0, True)
        g_oDB.AddCostDetails(lInv, lTag, "06-Jun-2026 10:00:00", 3.3, 0.3, 1.1, 0.1, True)
        oForm.txtDateFrom.Text = "01/06/2026"
        oForm.txtDateTo.Text = "30/06/2026"
        oForm.optRptOutputType(lOutput).Checked = True
        Return oForm
    End Function

    ''' <summary>From after To is refused; criteria matching nothing and an empty database (import offer declined) are told apart.</summary>
    <Fact>
    Public Sub CreateReportRefusesReversedDatesAndTellsWhyNothingMatches()
        Using oForm As FMain = StartMainWithJuneInvoice(3)
            DialogAnswers.Answer(DialogResult.OK, DialogResult.OK, DialogResult.No)
            oForm.txtDateFrom.Text = "30/06/2026"
            oForm.txtDateTo.Text = "01/06/2026"
            Press(oForm.cmdCreateReport)
            oForm.txtDateFrom.Text = "01/07/2026"
            oForm.txtDateTo.Text = "31/07/2026"
            Press(oForm.cmdCreateReport)
            g_oDB.RemoveInvoiceDetails(0)
            Press(oForm.cmdCreateReport)
        End Using
        Assert.Equal(3, DialogAnswers.Seen.Count)
        Assert.Contains("Please ensure that the From date is before the To date.", DialogAnswers.Seen(0))
        Assert.Contains("There are no entries matching the specified report criteria.", DialogAnswers.Seen(1))
        Assert.Contains("No data available.", DialogAnswers.Seen(2))
    End Sub

    ''' <summary>Preview Only shows the Summary rows in the report grid with the record count.</summary>
    <Fact>
    Public Sub PreviewOnlyShowsTheReportRows()
        Dim aRow() As String = {}
        Dim strCount As String = ""
        Using oForm As FMain = StartMainWithJuneInvoice(3), oTimer As New Timer With {.Interval = 10}
            ' Reads the grid of the first window that opens, then lets the answers close it and any other.
            AddHandler oTimer.Tick, Sub()
                                        Dim oWindow As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                        If oWindow Is Nothing Then Exit Sub
                                        oTimer.Stop()
                                        If TypeOf oWindow Is FPreviewReport Then
                                            With CType(oWindow, FPreviewReport)
                                                aRow = .grdViewAccounts.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.FormattedValue)).ToArray()
                                                strCount = .Text & ": " & .RecordsNumber.Text
                                            End With
                                        End If
                                        DialogAnswers.Answer(DialogResult.OK)
                                    End Sub
            ' Stops earlier answers; None closes nothing.
            DialogAnswers.Answer(DialogResult.None)
            oTimer.Start()
            Press(oForm.cmdCreateReport)
        End Using
        Assert.Equal("Summary Report: 1 Records", strCount)
        Assert.Equal({"", "A1", "T1", "ABC", "NSW", "F1", "2", "$5.50", "$1.10", "$6.60", "$0.60"}, aRow)
    End Sub

    ''' <summary>
    ''' Create Text File (CSV) saves the header, the rows, the TOTAL row of SUM formulas from column
    ''' F, a line of commas and the label line led by the selected profile's name, and says where.
    ''' </summary>
    <Fact>
    Public Sub CsvOutputWritesRowsTotalsAndLabel()
        Dim strFile As String = FreshTempPath(".csv")
        Try
            Using oForm As FMain = StartMainWithJuneInvoice(0, "INSERT INTO Profiles VALUES (1, 'Fleet A', 0, 0, '', '', '', '', 0, '01/06/2026', '30/06/2026', 1, 0, 0, '', '');" &
                                                "INSERT INTO BusHours VALUES (1, '1,5,06:00,18:00', '', '', '', '', '');")
                ' Loads the profile as Select Profile does.
                oForm.Initialise(1)
                DialogAnswers.Answer(strFile, DialogResult.OK)
                Press(oForm.cmdCreateReport)
            End Using
            Dim aLines() As String = File.ReadAllLines(strFile).Where(Function(s) s <> "").ToArray()
            Assert.EndsWith(",AcctNo,eTagSerial,LPN,State,FleetID,Trips,Tolls,Fees,Total,GST", aLines(0))
            Assert.Equal({",A1,T1,ABC,NSW,F1,2,$5.50,$1.10,$6.60,$0.60",
                          "TOTAL,,,,,=SUM(F2:F2),=SUM(G2:G2),=SUM(H2:H2),=SUM(I2:I2),=SUM(J2:J2),=SUM(K2:K2)",
                          New String(","c, 11),
                          "FLEET A_SUMMARY_01062026_30062026"}, aLines.Skip(1))
            Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("The report has been successfully output to:" & vbNewLine & strFile))
        Finally
            File.Delete(strFile)
        End Try
    End Sub

    ''' <summary>Create Excel File saves the workbook and says where; Create Excel File and Open saves it and leaves Excel open without a message.</summary>
    <Fact>
    Public Sub ExcelOutputSavesTheWorkbook()
        Dim strFile As String = FreshTempPath(".xls")
        Dim strOpenFile As String = FreshTempPath(".xls")
        Try
            Using oForm As FMain = StartMainWithJuneInvoice(1)
                DialogAnswers.Answer(strFile, DialogResult.OK, strOpenFile)
                Press(oForm.cmdCreateReport)
                oForm.optRptOutputType(2).Checked = True
                Press(oForm.cmdCreateReport)
            End Using
            Assert.Contains("<Worksheet", File.ReadAllText(strFile))
            Assert.Contains("<Worksheet", File.ReadAllText(strOpenFile))
            Assert.Equal(3, DialogAnswers.Seen.Count)
            Assert.Contains("The report has been successfully output to:" & vbNewLine & strFile, DialogAnswers.Seen(1))
        Finally
            File.Delete(strFile)
            File.Delete(strOpenFile)
        End Try
    End Sub

    ''' <summary>Each fault in the invoice-number range is named, and the report is not made.</summary>
    <Fact>
    Public Sub InvoiceRangeChecksNameEachFault()
        Dim aRanges(,) As String = {{"", "5"}, {"100", "TRANS5"}, {"9", "5"}, {"TR5X", "TR9"}, {"TR5", "TX9"}, {"TRANS", "TRANS9"}, {"TRANS9", "TRANS"}, {"TRANS9", "TRANS5"}}
        Using oForm As FMain = StartMainWithJuneInvoice(3)
            oForm.radRange(1).Checked = True
            DialogAnswers.Answer(DialogResult.OK)
            For i As Integer = 0 To aRanges.GetUpperBound(0)
                oForm.txtInvoiceFrom.Text = aRanges(i, 0)
                oForm.txtInvoiceTo.Text = aRanges(i, 1)
                Press(oForm.cmdCreateReport)
            Next
        End Using
        Assert.Equal({"Please enter an invoice number for From Invoice #.",
                      "Invalid invoice range. The invoice numbers must either both be numeric or both be alphanumeric.",
                      "Please enter an invoice number for To Invoice # that is greater than From Invoice #.",
                      "Invoice # must either be numeric or start with letters and end in numbers. The following are valid examples:" & vbNewLine & "43141991" & vbNewLine & "TRANS2034239",
                      "Both invoice numbers must begin with the same letters.",
                      "From Invoice # is missing the number part.",
                      "To Invoice # is missing the number part.",
                      "Please enter an invoice number for To Invoice # that is greater than From Invoice #."}, DialogAnswers.Seen.Select(Function(s) s.Split("|"c)(1)))
    End Sub

    ''' <summary>Basic business hours must run forwards and advanced ones must be set; a date box holding no date ends with the error message.</summary>
    <Fact>
    Public Sub BusinessHoursAndDatesAreChecked()
        Using oForm As FMain = StartMainWithJuneInvoice(0)
            DialogAnswers.Answer(DialogResult.OK)
            oForm.optRptType(2).Checked = True
            oForm.txtTimeFrom.Text = "17:00"
            oForm.txtTimeTo.Text = "09:00"
            Press(oForm.cmdCreateReport)
            oForm.optBusHours(1).Checked = True
            Press(oForm.cmdCreateReport)
            oForm.txtDateTo.Text = "31/13/2026"
            Press(oForm.cmdCreateReport)
        End Using
        Assert.Equal({"Invalid Business Hours|Please ensure that the Time From is earlier than the Time To." & vbNewLine & vbNewLine & "If you wish to configure business hours for night shift work, please use the Advanced Business Hours option.",
                      "Advanced Business Hours|Please configure the advanced business hours." & vbNewLine & vbNewLine & "Click on the Set Advanced button to set up the Advanced Business Hours.",
                      "Obrovo Invoice Manager|Unable to generate report. Conversion from string ""31/13/2026"" to type 'Date' is not valid. (error code: 13)."},
                     DialogAnswers.Seen.Select(Function(s) String.Join("|", s.Split("|"c).Take(2))))
    End Sub

End Class
