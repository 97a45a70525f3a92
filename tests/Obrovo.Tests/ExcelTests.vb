Imports System.Reflection
Imports System.Xml.Linq

''' <summary>The Excel reports: each generator of FMain writes a workbook from the report query, read back from the saved file.</summary>
Public Class ExcelTests
    Private Shared ReadOnly ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
    Private Const ACCOUNT As String = "98765"
    Private Const SORT As String = "AcctNo, FleetID, eTagSerial, LPN"

    ''' <summary>
    ''' Loads into a fresh database one invoice of account 98765 with three trips in March 2024: eTag TAG9 (fleet F1) on
    ''' Tue 5/3 08:30 ($4.40, GST $0.40) and Sat 9/3 20:00 ($6.60, GST $0.60, fee $0.55, GST $0.05),
    ''' eTag TAG8 (fleet F2) on Wed 6/3 12:00 ($2.20, GST $0.20), and a fee of TAG8 on Thu 7/3 09:00 ($1.10, GST $0.10)
    ''' that has no end date. Then runs the report query as
    ''' cmdCreateReport_Click does and the FMain generator strGenerator with the arguments
    ''' GenerateExcelReport gives it plus aMore, saving and closing. Returns the saved workbook's
    ''' cells: sheet name, then "row,column", then text.
    ''' </summary>
    Private Shared Function MakeWorkbook(ByVal enuType As enuReportType, ByVal strGenerator As String, ByVal strAdvBusDays As String, ParamArray aMore() As Object) As Dictionary(Of String, Dictionary(Of String, String))
        Dim strFile As String = FreshTempPath(".xls")
        DatabaseTests.FreshDatabase()
        Dim lInvID As Integer = g_oDB.AddInvoiceDetails(ACCOUNT, "INV98765", "01-Mar-2024 00:00:00", "31-Mar-2024 00:00:00", "test.txt")
        Try
            Dim lTag9 As Integer = g_oDB.AddETagDetails(ACCOUNT, "TAG9", "ABC123", "NSW", "F1")
            Dim lTag8 As Integer = g_oDB.AddETagDetails(ACCOUNT, "TAG8", "XYZ789", "VIC", "F2")
            g_oDB.AddCostDetails(lInvID, lTag9, "05-Mar-2024 08:30:00", 4.4, 0.4, 0, 0, True, "G1", "G2", "05-Mar-2024 08:45:00", "M2")
            g_oDB.AddCostDetails(lInvID, lTag9, "09-Mar-2024 20:00:00", 6.6, 0.6, 0.55, 0.05, True, "G3", "G4", "09-Mar-2024 20:20:00", "M2")
            g_oDB.AddCostDetails(lInvID, lTag8, "06-Mar-2024 12:00:00", 2.2, 0.2, 0, 0, True, "G1", "G4", "06-Mar-2024 12:30:00", "M5")
            g_oDB.AddCostDetails(lInvID, lTag8, "07-Mar-2024 09:00:00", 0, 0, 1.1, 0.1, False)
            Using oForm As New FMain, oWait As New FWait
                oForm.txtDateFrom.Text = "01/03/2024"
                oForm.txtDateTo.Text = "31/03/2024"
                oForm.txtAcctID.Text = ACCOUNT
                GetType(FMain).GetField("m_strAdvBusDays", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(oForm, strAdvBusDays)
                g_oDB.CreateReportSQL(enuType, "01/03/2024", "31/03/2024", ACCOUNT, "", "", "", SORT, False, "", "", "2,3,4,5,6", "06:00", "16:00", strAdvBusDays, "")
                Dim aArgs() As Object = {strFile, g_oDB.GetReportRecordCount(), oWait, "01/03/2024", "31/03/2024", False, "", "", SORT, True}
                ' The generator ends with the "successfully output" message box.
                DialogAnswers.Answer(DialogResult.OK)
                GetType(FMain).GetMethod(strGenerator, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, aArgs.Concat(aMore).ToArray())
                Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("successfully output"))
            End Using

            Dim oBook As New Dictionary(Of String, Dictionary(Of String, String))
            For Each xSheet As XElement In XDocument.Load(strFile).Root.Elements(ss + "Worksheet")
                oBook(xSheet.Attribute(ss + "Name").Value) = xSheet.Descendants(ss + "Cell").ToDictionary(Function(x) x.Parent.Attribute(ss + "Index").Value & "," & x.Attribute(ss + "Index").Value, Function(x) x.Value)
            Next
            Return oBook
        Finally
            File.Delete(strFile)
        End Try
    End Function

    ''' <summary>The texts of columns 1 to lLast of a row.</summary>
    Private Shared Function Row(ByVal oCells As Dictionary(Of String, String), ByVal lRow As Integer, ByVal lLast As Integer) As String()
        Return Enumerable.Range(1, lLast).Select(Function(c) If(oCells.ContainsKey(lRow & "," & c), oCells(lRow & "," & c), "")).ToArray()
    End Function

    ''' <summary>The number in a cell, rounded to cents.</summary>
    Private Shared Function Num(ByVal oCells As Dictionary(Of String, String), ByVal strCell As String) As Double
        Return Math.Round(Double.Parse(oCells(strCell), Globalization.CultureInfo.InvariantCulture), 2)
    End Function

    ''' <summary>The last row holding anything.</summary>
    Private Shared Function LastRow(ByVal oCells As Dictionary(Of String, String)) As Integer
        Return oCells.Keys.Max(Function(k) CInt(k.Split(","c)(0)))
    End Function

    ''' <summary>Summary: one sheet named after the To date, a row per eTag from row 8 and the totals right under them.</summary>
    <Fact>
    Public Sub SummaryWorkbookHasRowsPerETagAndTotals()
        Dim oBook = MakeWorkbook(enuReportType.enuSummary, "GenerateExcelReportSummary", "")
        Assert.Equal({"Summary 31-03-2024"}, oBook.Keys)
        Dim oCells = oBook("Summary 31-03-2024")
        Assert.Equal("Date range of Report: From 01/03/2024 to 31/03/2024", oCells("4,1"))
        Assert.Equal({ACCOUNT, "TAG9", "ABC123", "NSW", "F1", "2", "11", "0.55", "11.55", "1.05"}, Row(oCells, 8, 10))
        Assert.Equal({ACCOUNT, "TAG8", "XYZ789", "VIC", "F2", "1", "2.2", "1.1", "3.3", "0.3"}, Row(oCells, 9, 10))
        Assert.Equal("Total", oCells("10,1"))
        Assert.Equal({3, 13.2, 1.65, 14.85, 1.35}, Enumerable.Range(6, 5).Select(Function(c) Num(oCells, "10," & c)))
        Assert.Equal(10, LastRow(oCells))
    End Sub

    ''' <summary>Weekday: the per-day sheet (rows from 8), the summary header sheet and the detailed trips (rows from 9), each total under its data.</summary>
    <Fact>
    Public Sub WeekdayWorkbookHasDaySheetSummaryAndDetailedTrips()
        Dim oBook = MakeWorkbook(enuReportType.enuWeekday, "GenerateExcelReportWeekday", "")
        Assert.Equal({"Weekday 31-03-2024", "Report Summary", "Detailed Trip Report"}, oBook.Keys)

        Dim oDays = oBook("Weekday 31-03-2024")
        Assert.Equal({ACCOUNT, "TAG9", "ABC123", "NSW", "F1", "2024", "Mar"}, Row(oDays, 8, 7))
        ' Tuesday is columns 12 to 15, Wednesday 16 to 19, Saturday 28 to 31, the totals 36 to 40.
        Assert.Equal({"1", "4.4", "0", "0.4"}, Row(oDays, 8, 15).Skip(11))
        Assert.Equal({"1", "6.6", "0.55", "0.65"}, Row(oDays, 8, 31).Skip(27))
        Assert.Equal({"1", "2.2"}, Row(oDays, 9, 17).Skip(15))
        Assert.Equal({3, 13.2, 1.65, 14.85, 1.35}, Enumerable.Range(36, 5).Select(Function(c) Num(oDays, "10," & c)))
        Assert.Equal(10, LastRow(oDays))

        Assert.Equal("Account Number(s) of Report: " & ACCOUNT, oBook("Report Summary")("5,1"))

        Dim oTrips = oBook("Detailed Trip Report")
        Assert.Equal({ACCOUNT, "TAG9", "ABC123", "NSW", "F1", "1", "M2", "G1", "G2"}, Row(oTrips, 9, 9))
        Assert.Equal("TAG9", oTrips("10,2"))
        Assert.Equal("TAG8", oTrips("11,2"))
        ' The fee has no end date
        Assert.Equal({"TAG8", "0", "2024/03/07", "", "1.1"}, {2, 6, 10, 12, 15}.Select(Function(c) Row(oTrips, 12, 15)(c - 1)))
        Assert.Equal({3, 13.2, 1.65, 1.35}, {6, 14, 15, 16}.Select(Function(c) Num(oTrips, "13," & c)))
        Assert.Equal(13, LastRow(oTrips))

        ' A workbook that cannot be saved is reported.
        Using oForm As New FMain, oWait As New FWait
            DialogAnswers.Answer(DialogResult.OK)
            GetType(FMain).GetMethod("GenerateExcelReportWeekday", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, {Path.GetTempPath(), g_oDB.GetReportRecordCount(), oWait, "01/03/2024", "31/03/2024", False, "", "", SORT, True})
        End Using
        Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("Unable to write to the selected filename."))
    End Sub

    ''' <summary>
    ''' Business Hours: basic Mon - Fri 6:00am - 4:00pm puts the Saturday evening trip outside business
    ''' hours; advanced hours with Saturday 6:00pm - 10:00pm put it inside.
    ''' </summary>
    <Fact>
    Public Sub BusinessHoursWorkbooksSplitTripsByBasicAndAdvancedHours()
        Dim oBook = MakeWorkbook(enuReportType.enuBusHours, "GenerateExcelReportBusHours", "", False, "2,3,4,5,6", "06:00", "16:00", "", "")
        Assert.Equal({"Business Hours 31-03-2024", "Trip Details", "Detailed Business Trips", "Detailed Non-Business Trips"}, oBook.Keys)
        Dim oHours = oBook("Business Hours 31-03-2024")
        Assert.StartsWith("Business Days / Hours Parameters: Mon", oHours("6,1"))
        Assert.EndsWith(", 6:00am - 4:00pm", oHours("6,1"))
        Assert.Equal({ACCOUNT, "TAG9", "ABC123", "NSW", "F1", "1", "4.4", "0", "0.4", "1", "6.6", "0.55", "0.65", "2", "11", "0.55", "11.55", "1.05"}, Row(oHours, 9, 18))
        Assert.Equal("TAG8", oHours("10,2"))
        Assert.Equal({2, 6.6, 1, 3, 14.85}, {6, 7, 10, 14, 17}.Select(Function(c) Num(oHours, "11," & c)))
        Assert.Equal(11, LastRow(oHours))
        Assert.Equal({"TAG9", "TAG8", "TAG8"}, {10, 11, 12}.Select(Function(r) oBook("Detailed Business Trips")(r & ",2")))
        Assert.Equal({2, 1.1}, {6, 15}.Select(Function(c) Num(oBook("Detailed Business Trips"), "13," & c)))
        Assert.Equal({"TAG9", "2024/03/09", "20:00"}, {2, 10, 11}.Select(Function(c) oBook("Detailed Non-Business Trips")("10," & c)))
        Assert.Equal({1, 6.6, 0.55}, {6, 14, 15}.Select(Function(c) Num(oBook("Detailed Non-Business Trips"), "11," & c)))

        ' Sunday off, Monday to Friday from 06:00 for 10 hours, Saturday from 18:00 for 4 hours.
        Const ADV As String = "0|1,06:00,10|1,06:00,10|1,06:00,10|1,06:00,10|1,06:00,10|1,18:00,4|"
        oBook = MakeWorkbook(enuReportType.enuBusHoursAdv, "GenerateExcelReportBusHours", ADV, True, "2,3,4,5,6", "06:00", "16:00", ADV, "")
        oHours = oBook("Business Hours 31-03-2024")
        Assert.EndsWith(" 6:00pm - 10:00pm", oHours("6,1"))
        Assert.Equal({3, 13.2, 0, 3}, {6, 7, 10, 14}.Select(Function(c) Num(oHours, "11," & c)))
        Assert.Equal({"TAG9", "TAG9", "TAG8"}, {10, 11, 12}.Select(Function(r) oBook("Detailed Business Trips")(r & ",2")))
    End Sub

End Class
