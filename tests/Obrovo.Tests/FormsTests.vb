''' <summary>The forms' VB6 helpers as the program uses them: Format on times, numbers and dates; control arrays raising the forms' handlers.</summary>
Public Class FormsTests

    ''' <summary>Time and number boxes are rewritten through VB6 Format; the report SQL gets its dates and business-hour times from it.</summary>
    <Fact>
    Public Sub FormatRewritesTimesNumbersAndDates()
        Dim oBox As New TextBox With {.Text = "6:5"}
        Dim strSQL As String

        Assert.True(CheckTimeFormat(oBox))
        Assert.Equal("06:05", oBox.Text)
        oBox.Text = "2:30 pm"
        Assert.True(CheckTimeFormat(oBox))
        Assert.Equal("14:30", oBox.Text)
        oBox.Text = "3.14159"
        Assert.True(CheckNumberFormat(oBox, 2))
        Assert.Equal("3.14", oBox.Text)
        oBox.Text = "2.6"
        Assert.True(CheckNumberFormat(oBox, 0))
        Assert.Equal("3", oBox.Text)

        ' dd/mm/yyyy text becomes Jet dd-mmm-yyyy; Tuesday's 22:00 for 4 hours stops at 23:59 and carries on to 02:00 on Wednesday.
        strSQL = New CDatabase().CreateReportSQL(enuReportType.enuBusHoursAdv, "5/3/2024", "06/03/2024", "", "", "", "", "AcctNo", False, "", "",
                                                 strAdvBusDays:="0|0|1,22:00,4|0|0|0|0|")
        Assert.Contains("C.StartDate>=#05-Mar-2024 12:00:00 AM# AND C.StartDate<=#06-Mar-2024 11:59:59 PM#", strSQL)
        Assert.Contains("(Weekday(C.StartDate)=3 AND Format(C.StartDate, ""hh:nn"")>='22:00')", strSQL)
        Assert.Contains("(Weekday(C.StartDate)=4 AND Format(C.StartDate, ""hh:nn"")<='02:00')", strSQL)
    End Sub

    ''' <summary>On the main form the Report Type radios enable the Business Hours frame for Business Hours only and name the output file; a sort option shows its focus oval while it has the focus.</summary>
    <Fact>
    Public Sub ControlArraysRaiseTheMainFormHandlersForTheirElement()
        DialogAnswers.Answer(DialogResult.OK)
        Using oForm As New FMain
            Dim aOvals() As Microsoft.VisualBasic.PowerPacks.OvalShape = {oForm._shpSortFocus_0, oForm._shpSortFocus_1, oForm._shpSortFocus_2, oForm._shpSortFocus_3}

            oForm._optRptType_1.Checked = True
            Assert.False(oForm.fraBusHours.Enabled)
            oForm._optRptType_2.Checked = True
            Assert.True(oForm.fraBusHours.Enabled)
            Assert.EndsWith("BusinessHours" & Today.ToString("ddMMMyyyy", Globalization.CultureInfo.InvariantCulture) & ".csv", CStr(oForm.txtOutputFile.Tag))
            oForm._optRptType_0.Checked = True
            Assert.False(oForm.fraBusHours.Enabled)

            oForm.ActiveControl = oForm._optSortCriteria_1
            Assert.Equal({False, True, False, False}, aOvals.Select(Function(o) o.Visible))
            oForm.ActiveControl = oForm._optSortCriteria_3
            Assert.Equal({False, False, False, True}, aOvals.Select(Function(o) o.Visible))
        End Using
        Assert.Empty(DialogAnswers.Seen)
    End Sub

End Class
