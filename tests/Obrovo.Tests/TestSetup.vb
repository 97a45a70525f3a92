' The tests share the program's global database object and its file beside the program: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Answers the message boxes and modal dialogs that the program's code opens during a test.</summary>
Friend Module DialogAnswers
    ''' <summary>Captions and texts of the message boxes and captions of the dialogs answered since the last Answer call.</summary>
    Friend Seen As New List(Of String)

    ''' <summary>The timer of the last Answer call; a new call replaces it.</summary>
    Private m_oTimer As Timer

    ''' <summary>
    ''' Answers the next modal windows, in order, with the answers given; later ones get the last answer.
    ''' An answer is a DialogResult, the file path (String) that a file dialog returns with OK, or an
    ''' action on the window (Sub(f) or Action(Of Form)) that works it as a user would. A window is not
    ''' answered twice in a row, nor while its action runs.
    ''' </summary>
    Friend Sub Answer(ParamArray aAnswers() As Object)
        Dim oQueue As New Queue(Of Object)(aAnswers)
        Dim oFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim oLast As Form = Nothing
        Dim oBusy As New HashSet(Of Form)
        If m_oTimer IsNot Nothing Then m_oTimer.Dispose()
        m_oTimer = New Timer With {.Interval = 100}
        Seen.Clear()
        AddHandler m_oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.Modal AndAlso f.Visible AndAlso f IsNot oLast AndAlso Not oBusy.Contains(f) Then
                                            oLast = f
                                            Seen.Add(f.Text & "|" & String.Join("|", f.GetType().GetFields(oFlags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))))
                                            Dim oAnswer As Object = If(oQueue.Count > 1, oQueue.Dequeue(), oQueue.Peek())
                                            If TypeOf oAnswer Is DialogResult Then
                                                f.DialogResult = oAnswer
                                            ElseIf TypeOf oAnswer Is String Then
                                                ' Types the name into the file dialog and clicks its Open or Save button
                                                Dim oDialog = f.GetType().GetField("owner", oFlags).GetValue(f)
                                                CType(GetType(FileDialog).GetField("fileNameComboBox", oFlags).GetValue(oDialog), ComboBox).Text = oAnswer
                                                CType(GetType(FileDialog).GetField("openSaveButton", oFlags).GetValue(oDialog), Button).PerformClick()
                                            Else
                                                ' Runs after the tick returns, so the timer ticks on while the action's own windows are open.
                                                Dim oWindow As Form = f
                                                oBusy.Add(oWindow)
                                                oWindow.BeginInvoke(Sub()
                                                                        CType(oAnswer, [Delegate]).DynamicInvoke(oWindow)
                                                                        oBusy.Remove(oWindow)
                                                                    End Sub)
                                            End If
                                        End If
                                    Next
                                End Sub
        m_oTimer.Start()
    End Sub
End Module

''' <summary>The main window as the tests start and work it.</summary>
Friend Module MainWindow
    ''' <summary>A fresh database (plus strMoreSql), upgraded, and the main window showing the Default profile, as Sub Main makes them.</summary>
    Friend Function StartMain(Optional ByVal strMoreSql As String = "") As FMain
        DatabaseTests.FreshDatabase(strMoreSql).UpgradeDatabase()
        Dim oForm As New FMain
        oForm.Show()
        oForm.Initialise(0)
        Return oForm
    End Function

    ''' <summary>Clicks a control as the mouse does; a command button is clicked on its face.</summary>
    Friend Sub Press(ByVal oControl As Control)
        If TypeOf oControl Is ColCommandButton Then oControl = CType(oControl, ColCommandButton).chkButton
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oControl, {EventArgs.Empty})
    End Sub
End Module

''' <summary>Files the tests write.</summary>
Friend Module TestFiles
    ''' <summary>A path in the temporary folder, ending in strExtension, that no other run uses.</summary>
    Friend Function FreshTempPath(Optional ByVal strExtension As String = "") As String
        Return Path.Combine(Path.GetTempPath(), "obrovo-" & Guid.NewGuid().ToString("N") & strExtension)
    End Function
End Module
