Imports System.Reflection

''' <summary>The main window's jobs: start, Save and Select Profile, help windows, the Disclaimer and Exit.</summary>
Public Class ProfileJobsTests

    ''' <summary>The program's title, which its windows show.</summary>
    Private Shared ReadOnly Title As String = GetType(FMain).Assembly.GetCustomAttribute(Of AssemblyTitleAttribute)().Title

    ''' <summary>Runs a job on a thread of its own, so that only the job's own timers answer its windows.</summary>
    Private Shared Sub OnOwnThread(ByVal oJob As Action)
        Dim oError As Exception = Nothing
        Dim oThread As New Threading.Thread(Sub()
                                                Try
                                                    oJob()
                                                Catch ex As Exception
                                                    oError = ex
                                                End Try
                                            End Sub)
        oThread.SetApartmentState(Threading.ApartmentState.STA)
        oThread.Start()
        If Not oThread.Join(60000) Then Throw New TimeoutException("A window was left unanswered.")
        If oError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oError).Throw()
    End Sub

    ''' <summary>
    ''' Answers the newest modal window of this thread with the next answer, the last one repeating: a DialogResult closes
    ''' it, a String is typed into the profile-name window and confirmed with its OK button, an Action(Of Form) works the
    ''' window. oSeen gets the caption and texts of each window answered.
    ''' </summary>
    Private Shared Sub Respond(ByVal oSeen As List(Of String), ParamArray aAnswers() As Object)
        Dim oQueue As New Queue(Of Object)(aAnswers)
        Dim oBusy As New HashSet(Of Form)
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not x.InvokeRequired)
                                    If f Is Nothing OrElse oBusy.Contains(f) Then Return
                                    oBusy.Add(f)
                                    oSeen.Add(f.Text & "|" & String.Join("|", f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))))
                                    Dim oAnswer As Object = If(oQueue.Count > 1, oQueue.Dequeue(), oQueue.Peek())
                                    ' A timer does not tick again while its handler runs, so the answer, which may open further windows, runs from a timer of its own.
                                    Dim oOnce As New Timer With {.Interval = 1}
                                    AddHandler oOnce.Tick, Sub()
                                                               oOnce.Stop()
                                                               If TypeOf oAnswer Is DialogResult Then
                                                                   f.DialogResult = oAnswer
                                                               ElseIf TypeOf oAnswer Is String Then
                                                                   CType(f, FProfileName).txtProfileName.Text = oAnswer
                                                                   CType(f, FProfileName).cmdOK.PerformClick()
                                                               Else
                                                                   CType(oAnswer, Action(Of Form))(f)
                                                               End If
                                                               oBusy.Remove(f)
                                                           End Sub
                                    oOnce.Start()
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>A fresh database, upgraded, and the main window showing the Default profile, as Sub Main makes them.</summary>
    Private Shared Function ShowMain(Optional ByVal strMoreSql As String = "") As FMain
        DatabaseTests.FreshDatabase(strMoreSql).UpgradeDatabase()
        Dim frm As New FMain
        frm.Initialise(0)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Clicks a control as the mouse does; a command button is clicked on its face.</summary>
    Private Shared Sub Press(ByVal oControl As Control)
        If TypeOf oControl Is ColCommandButton Then oControl = CType(oControl, ColCommandButton).chkButton
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oControl, {EventArgs.Empty})
    End Sub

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

    ''' <summary>Main compacts, opens and checks the database, shows the Default profile, and runs until Exit is confirmed.</summary>
    <Fact>
    Public Sub MainShowsTheDefaultProfileUntilExit()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim strShown As String = Nothing
                        DatabaseTests.FreshDatabase(bOpen:=False)
                        Dim oCloser As New Timer With {.Interval = 200}
                        AddHandler oCloser.Tick, Sub()
                                                     Dim frm As FMain = Application.OpenForms.OfType(Of FMain)().FirstOrDefault(Function(f) f.Visible)
                                                     If frm Is Nothing OrElse strShown IsNot Nothing Then Return
                                                     strShown = frm.lblProfileDesc.Text & "|" & frm.txtAcctID.Text & "|" & frm.cmdSaveProfile.Enabled
                                                     Press(frm.cmdClose)
                                                 End Sub
                        oCloser.Start()
                        Respond(oSeen, DialogResult.Yes)
                        MGlobal.Main()
                        oCloser.Stop()
                        Assert.Equal("Default Profile|(ALL)|True", strShown)
                        Assert.Equal(1, oSeen.Count)
                        Assert.Contains("Are you sure?", oSeen(0))
                        Assert.Empty(Application.OpenForms.OfType(Of FMain)())
                    End Sub)
    End Sub

    ''' <summary>Save Profile on the Default profile adds a profile under the name typed; saved again, Yes overwrites that profile.</summary>
    <Fact>
    Public Sub SaveProfileAddsANamedProfileThenOverwritesIt()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim frm As FMain = ShowMain()
                        Respond(oSeen, "Fleet", DialogResult.Yes)
                        frm.txtAcctID.Text = "A1" & vbCrLf & "A2"
                        Press(frm.cmdSaveProfile)
                        Assert.Equal("Fleet", frm.lblProfileDesc.Text)
                        frm.txtAcctID.Text = "A3"
                        Press(frm.cmdSaveProfile)
                        Assert.Contains("Click Yes to overwrite the current profile.", oSeen.Last())
                        Dim oProfile As New CProfile
                        oProfile.ReadProfile(1)
                        Assert.Equal("Fleet|A3", oProfile.strProfileDesc & "|" & oProfile.strAcctIDs)
                        Assert.True(g_oDB.ReadProfile(2).EOF)
                        frm.Close()
                    End Sub)
    End Sub

    ''' <summary>Select Profile renames a profile, loads it into the main window, and deletes it after Yes.</summary>
    <Fact>
    Public Sub SelectProfileRenamesLoadsAndDeletes()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim lRows As Integer
                        Dim frm As FMain = ShowMain()
                        Dim oProfile As New CProfile With {.strProfileDesc = "Fleet", .strAcctIDs = "A1|A2", .strDateFrom = "01/06/2010", .strDateTo = "30/06/2010"}
                        oProfile.lBusHoursID = g_oDB.AddBusHours("1,5,07:00,17:00", "", "")
                        g_oDB.AddProfile(oProfile)
                        Respond(oSeen,
                                New Action(Of Form)(Sub(f)
                                                        Tick(f, "Fleet")
                                                        CType(f, SelectProfiles).cmdRename.PerformClick()
                                                        Tick(f, "Trucks")
                                                        CType(f, SelectProfiles).cmdUpdate.PerformClick()
                                                    End Sub),
                                "Trucks",
                                New Action(Of Form)(Sub(f)
                                                        Tick(f, "Trucks")
                                                        CType(f, SelectProfiles).cmdDelete.PerformClick()
                                                        lRows = CType(f, SelectProfiles).grdViewProfiles.RowCount
                                                        CType(f, SelectProfiles).cmdCancel.PerformClick()
                                                    End Sub),
                                DialogResult.Yes)
                        Press(frm.cmdLoadProfile)
                        Assert.Equal("Trucks|A1" & vbCrLf & "A2|01/06/2010|07:00", frm.lblProfileDesc.Text & "|" & frm.txtAcctID.Text & "|" & frm.txtDateFrom.Text & "|" & frm.txtTimeFrom.Text)
                        Press(frm.cmdLoadProfile)
                        Assert.Contains("You have selected to delete 1 profile.", oSeen.Last())
                        Assert.Equal(1, lRows)
                        Assert.True(g_oDB.ReadProfile(1).EOF)
                        frm.Close()
                    End Sub)
    End Sub

    ''' <summary>User Instructions and FAQs open from the main window, each press replacing the window; Advanced Business Hours instructions open from Set Advanced.</summary>
    <Fact>
    Public Sub HelpButtonsOpenTheirWindows()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim aFromHours() As String = Nothing
                        Dim frm As FMain = ShowMain()
                        Respond(oSeen, New Action(Of Form)(Sub(f)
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
                        Assert.Single(oSeen)
                        CloseHelp()
                        frm.Close()
                    End Sub)
    End Sub

    ''' <summary>The View the Disclaimer label opens the Disclaimer window.</summary>
    <Fact>
    Public Sub DisclaimerLinkOpensTheDisclaimer()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim frm As FMain = ShowMain()
                        Respond(oSeen, DialogResult.Yes)
                        Press(frm.lblViewDisclaimer)
                        Assert.Equal({Title & " - Disclaimer"}, OpenCaptions())
                        Assert.Contains(MGlobal.TEXT_DISCLAIMER, Application.OpenForms.OfType(Of FRichTextBox)().Single().rtbDataFromFile.Text)
                        Assert.Empty(oSeen)
                        CloseHelp()
                        frm.Close()
                    End Sub)
    End Sub

    ''' <summary>Exit asks first: No keeps the main window, Yes closes it.</summary>
    <Fact>
    Public Sub ExitClosesOnlyAfterYes()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim frm As FMain = ShowMain()
                        Respond(oSeen, DialogResult.No, DialogResult.Yes)
                        Press(frm.cmdClose)
                        Application.DoEvents()
                        Assert.True(frm.Visible)
                        Press(frm.cmdClose)
                        Application.DoEvents()
                        Assert.False(frm.Visible)
                        Assert.Equal(2, oSeen.Count)
                        Assert.Contains("Exiting " & Title & ".", oSeen(0))
                    End Sub)
    End Sub

    ''' <summary>A list over 255 characters is saved only after Yes, cut to whole entries; a blank profile name is refused.</summary>
    <Fact>
    Public Sub SaveProfileCutsLongListsAndNeedsAName()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
                        Dim frm As FMain = ShowMain()
                        Dim strFleets As String = String.Join(vbCrLf, Enumerable.Range(100, 60).Select(Function(i) "FLEET" & i))
                        Respond(oSeen, DialogResult.No, DialogResult.Yes, "  ", DialogResult.OK, "Long", DialogResult.Yes)
                        frm.txtFleetIDs.Text = strFleets
                        Press(frm.cmdSaveProfile)
                        Assert.Single(oSeen)
                        Assert.Contains("The selection criteria for the Fleet IDs exceeds the database limitations", oSeen(0))
                        Press(frm.cmdSaveProfile)
                        Assert.Contains(oSeen, Function(s) s.Contains("Please enter a name for the Profile."))
                        Dim oProfile As New CProfile
                        oProfile.ReadProfile(1)
                        Assert.Equal("Long", oProfile.strProfileDesc)
                        Assert.Equal(String.Join("|", Enumerable.Range(100, 28).Select(Function(i) "FLEET" & i)), oProfile.strFleetIDs)
                        frm.Close()
                    End Sub)
    End Sub

    ''' <summary>The Default profile cannot be renamed or deleted; on a database the program cannot write, Save, Rename and Delete are off.</summary>
    <Fact>
    Public Sub DefaultProfileAndReadOnlyDatabaseAreProtected()
        OnOwnThread(Sub()
                        Dim oSeen As New List(Of String)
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
                        Respond(oSeen, oDefault, DialogResult.OK, DialogResult.OK, DialogResult.Yes, DialogResult.OK, oLocked, DialogResult.Yes)
                        Dim frm As FMain = ShowMain()
                        Press(frm.cmdLoadProfile)
                        Assert.Contains("Unable to modify the Default Profile.", oSeen(1))
                        Assert.Contains("Unable to delete the Default Profile.", oSeen(2))
                        Assert.False(g_oDB.ReadProfile(0).EOF)
                        frm.Close()

                        Try
                            frm = ShowMain("CREATE TRIGGER NoWrite BEFORE UPDATE ON Profiles BEGIN SELECT RAISE(ABORT, 'attempt to write a readonly database'); END;")
                            Assert.Equal("No database write access...", oSeen(4).Split("|"c)(0))
                            Assert.False(frm.cmdSaveProfile.Enabled)
                            Press(frm.cmdLoadProfile)
                            Assert.False(bRename Or bDelete)
                            frm.Close()
                        Finally
                            DatabaseTests.FreshDatabase().UpgradeDatabase()
                        End Try
                    End Sub)
    End Sub
End Class
