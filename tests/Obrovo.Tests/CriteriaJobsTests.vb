''' <summary>The report criteria on the main window: the List buttons, the ID boxes, the report range and the basic and advanced business hours.</summary>
Public Class CriteriaJobsTests

    ''' <summary>One line per day, Sunday to Saturday, of the advanced hours dialog: "ticked,start,hours,end time (day" (the day name may end in "."); a greyed (read-only) row is marked "grey:".</summary>
    Private Shared Function Days(ByVal oForm As FBusinessHours) As String()
        Return Enumerable.Range(1, 7).Select(Function(i) If(oForm.txtTimeFrom(i).ReadOnly And oForm.txtHours(i).ReadOnly, "grey:", "") & oForm.chkDay(i).Checked & "," & oForm.txtTimeFrom(i).Text & "," & oForm.txtHours(i).Text & "," & Left(oForm.lblEndTime(i).Text, 10)).ToArray()
    End Function

    ''' <summary>The default advanced hours: Monday to Friday from 06:00 for 12 hours.</summary>
    Private Shared ReadOnly DefaultDays() As String = {"grey:False,06:00,12.0,", "True,06:00,12.0,18:00 (Mon", "True,06:00,12.0,18:00 (Tue", "True,06:00,12.0,18:00 (Wed",
                                                       "True,06:00,12.0,18:00 (Thu", "True,06:00,12.0,18:00 (Fri", "grey:False,06:00,12.0,"}

    ''' <summary>The e-Tag List opens every tag ticked; OK with all 11 asks first (No keeps the dialog), then the ticked tags fill the box; Cancel changes nothing.</summary>
    <Fact>
    Public Sub ListButtonsFillTheIdBoxesWithTheTickedRows()
        Dim strSql As String = "INSERT INTO Invoices VALUES (1, 'A1', 'INV1', date('now'), date('now'), 'inv1.txt');"
        Dim aTicked() As Boolean = {}
        For i As Integer = 1 To 11
            strSql &= String.Format("INSERT INTO eTagDetails VALUES ({0}, 'A1', 'T{0:00}', 'L{0}', 'NSW', '');", i)
        Next
        Using oForm As FMain = StartMain(strSql)
            DialogAnswers.Answer(Sub(f) CType(f, ManageAccounts).cmdUpdate.PerformClick(), DialogResult.No,
                          Sub(f)
                              Dim oList As ManageAccounts = f
                              aTicked = oList.grdViewAccounts.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CBool(r.Cells(0).Value)).ToArray()
                              oList.cmdSelNone.PerformClick()
                              oList.grdViewAccounts.Rows(2).Cells(0).Value = True
                              oList.grdViewAccounts.Rows(0).Cells(0).Value = True
                              oList.cmdUpdate.PerformClick()
                          End Sub)
            Press(oForm._cmdLookupIDs_3)
            Assert.Equal(Enumerable.Repeat(True, 11), aTicked)
            Assert.Equal({"T01", "T03"}, oForm.txtTags.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
            Assert.StartsWith("All Known e-Tag Serial Numbers|To minimise the report generation time, it is recommended that a maximum of 10 attributes be selected." & vbNewLine & vbNewLine & "Would you like to continue with the 11 selected attributes?", DialogAnswers.Seen(1))

            DialogAnswers.Answer(Sub(f) CType(f, ManageAccounts).cmdCancel.PerformClick())
            Press(oForm._cmdLookupIDs_2)
            Assert.Equal("(ALL)", oForm.txtLPNs.Text)
            Assert.StartsWith("All Known Licence Plate Numbers|", DialogAnswers.Seen(0))
        End Using
    End Sub

    ''' <summary>Entering an ID box clears "(ALL)"; leaving it drops blanks and repeats and sorts the rest, lines ended in CRLF or LF alike, or puts "(ALL)" back.</summary>
    <Fact>
    Public Sub IdBoxesClearAllOnEnterAndTidyOnLeave()
        Using oForm As FMain = StartMain()
            oForm.ActiveControl = oForm.txtAcctID
            Assert.Equal("", oForm.txtAcctID.Text)
            oForm.txtAcctID.Text = " B2" & vbCrLf & vbCrLf & "A1" & vbCrLf & "B2 " & vbCrLf
            oForm.ActiveControl = oForm.txtFleetIDs
            Assert.Equal("A1" & vbCrLf & "B2", oForm.txtAcctID.Text)
            Assert.Equal("", oForm.txtFleetIDs.Text)
            ' Return in a box under Mono types a line feed alone
            oForm.txtFleetIDs.Text = "FLEET9" & vbLf & vbLf & "FLEET1 " & vbLf & "FLEET9" & vbLf & "FLEET2"
            oForm.ActiveControl = oForm.txtLPNs
            Assert.Equal("FLEET1" & vbCrLf & "FLEET2" & vbCrLf & "FLEET9", oForm.txtFleetIDs.Text)
            oForm.ActiveControl = oForm.txtTags
            Assert.Equal("(ALL)", oForm.txtLPNs.Text)
        End Using
    End Sub

    ''' <summary>by Invoice # swaps the date boxes for the invoice boxes; a date box holding no date keeps the focus, marked, and a date is rewritten dd/mm/yyyy.</summary>
    <Fact>
    Public Sub ReportRangeSwitchesBoxesAndChecksDatesOnLeave()
        Using oForm As FMain = StartMain()
            oForm._radRange_1.Checked = True
            Assert.Equal({False, True}, {oForm.txtDateFrom.Visible, oForm.txtInvoiceFrom.Visible})
            oForm._radRange_0.Checked = True
            Assert.Equal({True, False}, {oForm.txtDateFrom.Visible, oForm.txtInvoiceFrom.Visible})

            oForm.ActiveControl = oForm.txtDateFrom
            oForm.txtDateFrom.Text = "29/02/2023"
            oForm.ActiveControl = oForm.txtDateTo
            Assert.Same(oForm.txtDateFrom, oForm.ActiveControl)
            Assert.Equal(Drawing.Color.Yellow.ToArgb(), oForm.txtDateFrom.BackColor.ToArgb())
            Assert.Equal("Please ensure that a valid date is entered.", oForm.ToolTip1.GetToolTip(oForm.txtDateFrom))
            oForm.txtDateFrom.Text = "1/3/24"
            oForm.ActiveControl = oForm.txtDateTo
            Assert.Same(oForm.txtDateTo, oForm.ActiveControl)
            Assert.Equal("01/03/2024", oForm.txtDateFrom.Text)
            Assert.Equal("", oForm.ToolTip1.GetToolTip(oForm.txtDateFrom))
        End Using
    End Sub

    ''' <summary>A time that is no time keeps the focus, marked; a blank Time From becomes 06:00; Set Default stores the days and times as business hours 0.</summary>
    <Fact>
    Public Sub BasicHoursCheckTimesAndSetDefaultStoresThem()
        Using oForm As FMain = StartMain()
            oForm._optRptType_2.Checked = True
            oForm.ActiveControl = oForm.txtTimeFrom
            oForm.txtTimeFrom.Text = "25:00"
            oForm.ActiveControl = oForm.txtTimeTo
            Assert.Same(oForm.txtTimeFrom, oForm.ActiveControl)
            Assert.Equal(Drawing.Color.Yellow.ToArgb(), oForm.txtTimeFrom.BackColor.ToArgb())
            oForm.txtTimeFrom.Text = ""
            oForm.ActiveControl = oForm.txtTimeTo
            Assert.Equal("06:00", oForm.txtTimeFrom.Text)
            oForm.txtTimeTo.Text = "17:30"
            oForm.cboDayFrom.SelectedIndex = 2
            oForm.cboDayTo.SelectedIndex = 4
            oForm.cmdSetDfltBusHours.PerformClick()
        End Using
        Assert.Equal("2,4,06:00,17:30", g_oDB.GetBusinessHours(0, CDatabase.enuBusHoursType.ebhStdBusHours))
    End Sub

    ''' <summary>
    ''' Set Advanced opens on Monday to Friday 06:00 for 12 hours. OK hands the ticked days and the
    ''' non-business dates (sorted as dates) to the main window, which opens the dialog with them
    ''' next time; Cancel keeps them. The days run Sunday to Saturday where the week starts on
    ''' Monday too, and a stored day with whole hours opens as stored.
    ''' </summary>
    <Fact>
    Public Sub AdvancedHoursReachTheMainWindowOnOKOnly()
        Dim aFirst() As String = {}, aSecond() As String = {}, aThird() As String = {}, aStored() As String
        Dim strDates As String = "", strDayNames As String = ""
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = CType(oCulture.Clone(), Globalization.CultureInfo)
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.FirstDayOfWeek = DayOfWeek.Monday
        Using oForm As FMain = StartMain()
            strDayNames = oForm.cboDayFrom.Text
            oForm._optRptType_2.Checked = True
            oForm._optBusHours_1.Checked = True
            DialogAnswers.Answer(Sub(f)
                                     Dim oHours As FBusinessHours = f
                                     aFirst = Days(oHours)
                                     strDayNames &= "," & oHours._chkDay_1.Text
                                     oHours._chkDay_1.CheckState = CheckState.Checked
                                     oHours.ActiveControl = oHours._txtTimeFrom_1
                                     oHours._txtTimeFrom_1.Text = "22:00"
                                     oHours.ActiveControl = oHours._txtHours_1
                                     oHours._txtHours_1.Text = "8"
                                     oHours.ActiveControl = oHours.txtNonBusHours
                                     oHours.txtNonBusHours.Text = "2/1/2025"
                                     oHours.dtpBusinessDay.Value = New Date(2024, 12, 25)
                                     oHours.cmdAddNonBusHours.PerformClick()
                                     oHours.ActiveControl = oHours.cmdOK
                                     oHours.cmdOK.PerformClick()
                                 End Sub)
            oForm.cmdSetAdvBusHours.PerformClick()
            DialogAnswers.Answer(Sub(f)
                                     Dim oHours As FBusinessHours = f
                                     aSecond = Days(oHours)
                                     strDates = oHours.txtNonBusHours.Text
                                     oHours._chkDay_2.CheckState = CheckState.Unchecked
                                     oHours.cmdCancel.PerformClick()
                                 End Sub)
            oForm.cmdSetAdvBusHours.PerformClick()
            DialogAnswers.Answer(Sub(f)
                                     aThird = Days(f)
                                     CType(f, FBusinessHours).cmdCancel.PerformClick()
                                 End Sub)
            oForm.cmdSetAdvBusHours.PerformClick()
        End Using
        Using oHours As New FBusinessHours
            oHours.Initialise("0|1,07:00,8|0|0|0|0|0|")
            oHours.Show()
            aStored = Days(oHours)
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = oCulture
        Assert.Equal("Monday,Sunday", strDayNames)
        Assert.Equal("True,07:00,8,15:00 (Mon", aStored(1))
        Assert.Equal(DefaultDays, aFirst)
        Assert.Equal({"True,22:00,8.0,06:00 (Mon"}.Concat(DefaultDays.Skip(1)), aSecond)
        Assert.Equal("25/12/2024" & vbCrLf & "02/01/2025", strDates)
        Assert.Equal(aSecond, aThird)
    End Sub

    ''' <summary>A List button with nothing to list says why: invoices without Fleet IDs, or no invoice at all (the offer to import one declined).</summary>
    <Fact>
    Public Sub ListButtonsWithoutDataSayWhy()
        Using oForm As FMain = StartMain("INSERT INTO Invoices VALUES (1, 'A1', 'INV1', date('now'), date('now'), 'inv1.txt');")
            DialogAnswers.Answer(DialogResult.OK, DialogResult.No)
            Press(oForm._cmdLookupIDs_1)
            g_oDB.RemoveInvoiceDetails(1)
            Press(oForm._cmdLookupIDs_0)
            Assert.Equal("(ALL)", oForm.txtAcctID.Text)
        End Using
        Assert.Equal({"All Known Fleet IDs|No data available.  Although an invoice has been imported, it does not contain any Fleet IDs.",
                      "All Known Accounts|No data available.  Please ensure that at least one invoice has been imported before attempting to create a report." & vbNewLine & vbNewLine & "Would you like to import an invoice now?"},
                     DialogAnswers.Seen.Select(Function(s) String.Join("|", s.Split("|"c).Take(2))))
    End Sub

    ''' <summary>
    ''' The advanced hours dialog refuses OK with no business day, and keeps the focus, marked with
    ''' a tip, in a start time, duration or non-business date it cannot take; Return to Defaults
    ''' resets the days and User Instructions opens their help window.
    ''' </summary>
    <Fact>
    Public Sub AdvancedHoursRefuseWhatTheyCannotTake()
        Dim oTips As New List(Of String)
        Dim aDefaults() As String = {}
        Dim bStaysOpen As Boolean
        Dim strHelp As String = ""
        Using oForm As FMain = StartMain()
            oForm._optRptType_2.Checked = True
            oForm._optBusHours_1.Checked = True
            DialogAnswers.Answer(Sub(f)
                                     Dim oHours As FBusinessHours = f
                                     ' Puts the text in the box, leaves it for OK and notes the tip if the focus stays.
                                     Dim Enter = Sub(oBox As TextBox, strText As String)
                                                     oHours.ActiveControl = oBox
                                                     oBox.Text = strText
                                                     oHours.ActiveControl = oHours.cmdOK
                                                     If oHours.ActiveControl Is oBox Then oTips.Add(oHours.ToolTip1.GetToolTip(oBox))
                                                 End Sub
                                     For i As Integer = 2 To 6
                                         oHours.chkDay(i).CheckState = CheckState.Unchecked
                                     Next
                                     oHours.cmdOK.PerformClick()
                                     bStaysOpen = oHours.Visible
                                     oHours._chkDay_3.CheckState = CheckState.Checked
                                     Enter(oHours._txtTimeFrom_3, "24:30")
                                     Enter(oHours._txtTimeFrom_3, "07:00")
                                     For Each strHours In {"x", "0", "24.5", "9"}
                                         Enter(oHours._txtHours_3, strHours)
                                     Next
                                     For Each strDates In {"31/02/2024", "1/1/1970", ""}
                                         Enter(oHours.txtNonBusHours, strDates)
                                     Next
                                     oHours.cmdReturnToDflt.PerformClick()
                                     aDefaults = Days(oHours)
                                     oHours.cmdInstructions.PerformClick()
                                     strHelp = String.Join("|", Application.OpenForms.OfType(Of FRichTextBox)().Select(Function(x) x.Text))
                                     oHours.cmdCancel.PerformClick()
                                 End Sub, DialogResult.OK)
            oForm.cmdSetAdvBusHours.PerformClick()
        End Using
        Assert.StartsWith("Obrovo Invoice Manager - Set Advanced Business Hours|Please ensure that at least one day is selected as a business day.", DialogAnswers.Seen(1))
        Assert.True(bStaysOpen)
        Assert.Equal({"Please ensure that the time is entered in 24-hour format (eg 16:30 for 4:30pm).",
                      "Please ensure that a valid number has been entered with up to 1 decimal place.",
                      "Please ensure that the Duration is set as a positive number greater than zero.",
                      "Please ensure that the Duration is less than 24 hours.",
                      "Please ensure that only valid dates are entered (issue with '31/02/2024').",
                      "Please ensure that only valid dates are entered (issue with '1/1/1970')."}, oTips)
        Assert.Equal(DefaultDays, aDefaults)
        Assert.Contains("Invoice Manager - Advanced Business Hours", strHelp)
        Assert.DoesNotContain(Application.OpenForms.OfType(Of FRichTextBox)(), Function(x) x.Visible)
    End Sub

End Class
