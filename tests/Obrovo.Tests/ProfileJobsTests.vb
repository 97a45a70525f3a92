Imports System.Reflection

''' <summary>The main window's jobs: start, Save and Select Profile, help windows, the Disclaimer and Exit.</summary>
Public Class ProfileJobsTests

    ''' <summary>The program's title, which its windows show.</summary>
    Private Shared ReadOnly Title As String = GetType(FMain).Assembly.GetCustomAttribute(Of AssemblyTitleAttribute)().Title

    ''' <summary>An answer for the profile-name window: types the name and confirms it with the OK button.</summary>
    Private Shared Function ProfileName(ByVal strName As String) As Action(Of Form)
        Return Sub(f)
                   CType(f, FProfileName).txtProfileName.Text = strName
                   CType(f, FProfileName).cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Ticks the row of the Select Profile grid whose description is given.</summary>
    Private Shared Sub Tick(ByVal frm As Form, ByVal strDesc As String)
        For Each oRow As DataGridViewRow In CType(frm, SelectProfiles).grdViewProfiles.Rows
            oRow.Cells("chkbxProfile").Value = (oRow.Cells("pDesc").Value.ToString().Trim() = strDesc)
        Next
    End Sub

    ''' <summary>Captions of the windows on screen other than the main window.</summary>
    Private Shared Function OpenCaptions() As String()
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not TypeOf f Is FMain AndAlso Not f.InvokeRequired).Select(Function(f) f.Text).ToArray()
    End Function

    ''' <summary>Closes the help windows, which stay open after the main window closes.</summary>
    Private Shared Sub CloseHelp()
        For Each frm As FRichTextBox In Application.OpenForms.OfType(Of FRichTextBox)().Where(Function(f) Not f.InvokeRequired).ToList()
            frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Main compacts, opens and checks the database, shows the Default profile with the business days Set Default stored, and runs until
    ''' Exit is confirmed. The program started on its own stays up while collections finalize what its start left behind.
    ''' </summary>
    <Fact>
    Public Sub MainShowsTheDefaultProfileUntilExit()
        Dim strShown As String = Nothing
        Using frmFirst As FMain = StartMain()
            frmFirst.cboDayFrom.SelectedIndex = 6
            frmFirst.cboDayTo.SelectedIndex = 2
            Press(frmFirst.cmdSetDfltBusHours)
        End Using
        ' Windows left by earlier tests would count as a running instance
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
        Application.DoEvents()
        Dim oStart As New Diagnostics.ProcessStartInfo("mono", "Obrovo.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        oStart.EnvironmentVariables("MONO_GC_DEBUG") = "collect-before-allocs=2000"
        Using oProgram As Diagnostics.Process = Diagnostics.Process.Start(oStart)
            Assert.False(oProgram.WaitForExit(5000))
            oProgram.Kill()
            oProgram.WaitForExit()
        End Using
        Dim oCloser As New Timer With {.Interval = 200}
        AddHandler oCloser.Tick, Sub()
                                     Dim frm As FMain = Application.OpenForms.OfType(Of FMain)().FirstOrDefault(Function(f) f.Visible)
                                     If frm Is Nothing OrElse strShown IsNot Nothing Then Return
                                     strShown = frm.lblProfileDesc.Text & "|" & frm.txtAcctID.Text & "|" & frm.cmdSaveProfile.Enabled & "|" & frm.cboDayFrom.SelectedIndex & "," & frm.cboDayTo.SelectedIndex
                                     Press(frm.cmdClose)
                                 End Sub
        oCloser.Start()
        DialogAnswers.Answer(DialogResult.Yes)
        MGlobal.Main()
        oCloser.Stop()
        Assert.Equal("Default Profile|(ALL)|True|6,2", strShown)
        Assert.Equal(1, DialogAnswers.Seen.Count)
        Assert.Contains("Are you sure?", DialogAnswers.Seen(0))
        Assert.Empty(Application.OpenForms.OfType(Of FMain)())
    End Sub

    ''' <summary>
    ''' Save Profile on the Default profile writes nothing when the name is cancelled, then adds a profile under the name typed; saved
    ''' again, Yes overwrites that profile and its own business hours, twice over. Each name window is disposed once it is done with.
    ''' </summary>
    <Fact>
    Public Sub SaveProfileAddsANamedProfileThenOverwritesIt()
        Dim aNameWindows As New List(Of Form)
        Dim frm As FMain = StartMain()
        DialogAnswers.Answer(New Action(Of Form)(Sub(f)
                                                     aNameWindows.Add(f)
                                                     CType(f, FProfileName).cmdCancel.PerformClick()
                                                 End Sub),
                             New Action(Of Form)(Sub(f)
                                                     aNameWindows.Add(f)
                                                     ProfileName("Fleet")(f)
                                                 End Sub),
                             DialogResult.Yes)
        frm.txtAcctID.Text = "A1" & vbCrLf & "A2"
        Press(frm.cmdSaveProfile)
        Assert.True(g_oDB.ReadProfile(1).EOF)
        Press(frm.cmdSaveProfile)
        Assert.True(aNameWindows.Count = 2 AndAlso aNameWindows.All(Function(f) f.IsDisposed))
        Assert.Equal("Fleet", frm.lblProfileDesc.Text)
        frm.txtAcctID.Text = "A3"
        frm.txtTimeTo.Text = "17:00"
        Press(frm.cmdSaveProfile)
        Assert.Contains("Click Yes to overwrite the current profile.", DialogAnswers.Seen.Last())
        frm.txtTimeTo.Text = "16:00"
        Press(frm.cmdSaveProfile)
        Dim oProfile As New CProfile
        oProfile.ReadProfile(1)
        Assert.Equal("Fleet|A3|1", oProfile.strProfileDesc & "|" & oProfile.strAcctIDs & "|" & oProfile.lBusHoursID)
        Assert.Equal({"1,5,06:00,16:00", "1,5,06:00,18:00"}, {1, 0}.Select(Function(i) g_oDB.GetBusinessHours(i, CDatabase.enuBusHoursType.ebhStdBusHours)))
        Assert.True(g_oDB.ReadProfile(2).EOF)
        frm.Close()
    End Sub

    ''' <summary>Select Profile renames a profile, then asks for a tick until one is made, loads it into the main window, and deletes it after Yes.</summary>
    <Fact>
    Public Sub SelectProfileRenamesLoadsAndDeletes()
        Dim lRows As Integer
        Dim frm As FMain = StartMain()
        Dim oProfile As New CProfile With {.strProfileDesc = "Fleet", .strAcctIDs = "A1|A2", .strDateFrom = "01/06/2010", .strDateTo = "30/06/2010"}
        oProfile.lBusHoursID = g_oDB.AddBusHours("1,5,07:00,17:00", "", "")
        g_oDB.AddProfile(oProfile)
        DialogAnswers.Answer(
                New Action(Of Form)(Sub(f)
                                        Tick(f, "Fleet")
                                        CType(f, SelectProfiles).cmdRename.PerformClick()
                                        CType(f, SelectProfiles).cmdUpdate.PerformClick()
                                        Tick(f, "Trucks")
                                        CType(f, SelectProfiles).cmdUpdate.PerformClick()
                                    End Sub),
                ProfileName("Trucks"),
                DialogResult.OK,
                New Action(Of Form)(Sub(f)
                                        Tick(f, "Trucks")
                                        CType(f, SelectProfiles).cmdDelete.PerformClick()
                                        lRows = CType(f, SelectProfiles).grdViewProfiles.RowCount
                                        CType(f, SelectProfiles).cmdCancel.PerformClick()
                                    End Sub),
                DialogResult.Yes)
        Press(frm.cmdLoadProfile)
        Assert.Contains("Please select an item.", DialogAnswers.Seen(2))
        Assert.Equal("Trucks|A1" & vbCrLf & "A2|01/06/2010|07:00", frm.lblProfileDesc.Text & "|" & frm.txtAcctID.Text & "|" & frm.txtDateFrom.Text & "|" & frm.txtTimeFrom.Text)
        Press(frm.cmdLoadProfile)
        Assert.Contains("You have selected to delete 1 profile.", DialogAnswers.Seen.Last())
        Assert.Equal(1, lRows)
        Assert.True(g_oDB.ReadProfile(1).EOF)
        frm.Close()
    End Sub

    ''' <summary>User Instructions and FAQs open from the main window, each press replacing the window; Advanced Business Hours instructions open from Set Advanced.</summary>
    <Fact>
    Public Sub HelpButtonsOpenTheirWindows()
        Dim aFromHours() As String = Nothing
        Dim frm As FMain = StartMain()
        DialogAnswers.Answer(New Action(Of Form)(Sub(f)
                                                     CType(f, FBusinessHours).cmdInstructions.PerformClick()
                                                     aFromHours = OpenCaptions()
                                                     CType(f, FBusinessHours).cmdCancel.PerformClick()
                                                 End Sub), DialogResult.Yes)
        Press(frm.cmdInstructions)
        Press(frm.cmdFAQs)
        Press(frm.cmdFAQs)
        Assert.Equal({"Invoice Manager - User Instructions", Title & " - FAQs"}, OpenCaptions())
        frm._optRptType_2.Checked = True
        frm._optBusHours_1.Checked = True
        Press(frm.cmdSetAdvBusHours)
        Assert.Contains("Invoice Manager - Advanced Business Hours", aFromHours)
        Assert.True(Application.OpenForms.OfType(Of FRichTextBox)().All(Function(f) f.rtbDataFromFile.Text.Length > 0))
        Assert.Single(DialogAnswers.Seen)
        CloseHelp()
        frm.Close()
    End Sub

    ''' <summary>The View the Disclaimer label opens the Disclaimer window.</summary>
    <Fact>
    Public Sub DisclaimerLinkOpensTheDisclaimer()
        Dim frm As FMain = StartMain()
        DialogAnswers.Answer(DialogResult.Yes)
        Press(frm.lblViewDisclaimer)
        Assert.Equal({Title & " - Disclaimer"}, OpenCaptions())
        Assert.Contains(MGlobal.TEXT_DISCLAIMER, Application.OpenForms.OfType(Of FRichTextBox)().Single().rtbDataFromFile.Text)
        Assert.Empty(DialogAnswers.Seen)
        CloseHelp()
        frm.Close()
    End Sub

    ''' <summary>Exit asks first: No keeps the main window, Yes closes it.</summary>
    <Fact>
    Public Sub ExitClosesOnlyAfterYes()
        Dim frm As FMain = StartMain()
        DialogAnswers.Answer(DialogResult.No, DialogResult.Yes)
        Press(frm.cmdClose)
        Application.DoEvents()
        Assert.True(frm.Visible)
        Press(frm.cmdClose)
        Application.DoEvents()
        Assert.False(frm.Visible)
        Assert.Equal(2, DialogAnswers.Seen.Count)
        Assert.Contains("Exiting " & Title & ".", DialogAnswers.Seen(0))
    End Sub

    ''' <summary>A list over 255 characters is saved only after Yes, cut to whole entries; a blank profile name is refused.</summary>
    <Fact>
    Public Sub SaveProfileCutsLongListsAndNeedsAName()
        Dim frm As FMain = StartMain()
        Dim strFleets As String = String.Join(vbCrLf, Enumerable.Range(100, 60).Select(Function(i) "FLEET" & i))
        DialogAnswers.Answer(DialogResult.No, DialogResult.Yes, ProfileName("  "), DialogResult.OK, ProfileName("Long"), DialogResult.Yes)
        frm.txtFleetIDs.Text = strFleets
        Press(frm.cmdSaveProfile)
        Assert.Single(DialogAnswers.Seen)
        Assert.Contains("The selection criteria for the Fleet IDs exceeds the database limitations", DialogAnswers.Seen(0))
        Press(frm.cmdSaveProfile)
        Assert.Contains(DialogAnswers.Seen, Function(s) s.Contains("Please enter a name for the Profile."))
        Dim oProfile As New CProfile
        oProfile.ReadProfile(1)
        Assert.Equal("Long", oProfile.strProfileDesc)
        Assert.Equal(String.Join("|", Enumerable.Range(100, 28).Select(Function(i) "FLEET" & i)), oProfile.strFleetIDs)
        frm.Close()
    End Sub

    ''' <summary>The Default profile cannot be renamed or deleted; on a database the program cannot write, Save, Rename and Delete are off.</summary>
    <Fact>
    Public Sub DefaultProfileAndReadOnlyDatabaseAreProtected()
        Dim bRename As Boolean = True
        Dim bDelete As Boolean = True
        Dim oDefault As New Action(Of Form)(Sub(f)
                                                Tick(f, "Default Profile")
                                                CType(f, SelectProfiles).cmdRename.PerformClick()
                                                CType(f, SelectProfiles).cmdDelete.PerformClick()
                                                CType(f, SelectProfiles).cmdCancel.PerformClick()
                                            End Sub)
        Dim oLocked As New Action(Of Form)(Sub(f)
                                               bRename = CType(f, SelectProfiles).cmdRename.Enabled
                                               bDelete = CType(f, SelectProfiles).cmdDelete.Enabled
                                               CType(f, SelectProfiles).cmdCancel.PerformClick()
                                           End Sub)
        DialogAnswers.Answer(oDefault, DialogResult.OK, DialogResult.OK, DialogResult.Yes, DialogResult.OK, oLocked, DialogResult.Yes)
        Dim frm As FMain = StartMain()
        Press(frm.cmdLoadProfile)
        Assert.Contains("Unable to modify the Default Profile.", DialogAnswers.Seen(1))
        Assert.Contains("Unable to delete the Default Profile.", DialogAnswers.Seen(2))
        Assert.False(g_oDB.ReadProfile(0).EOF)
        frm.Close()

        Try
            frm = StartMain("CREATE TRIGGER NoWrite BEFORE UPDATE ON Profiles BEGIN SELECT RAISE(ABORT, 'attempt to write a readonly database'); END;")
            Assert.Equal("No database write access...", DialogAnswers.Seen(4).Split("|"c)(0))
            Assert.False(frm.cmdSaveProfile.Enabled)
            Press(frm.cmdLoadProfile)
            Assert.False(bRename Or bDelete)
            frm.Close()
        Finally
            DatabaseTests.FreshDatabase().UpgradeDatabase()
        End Try
    End Sub
End Class
