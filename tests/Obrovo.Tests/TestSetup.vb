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
    ''' An answer is a DialogResult, or the file path (String) that a file dialog returns with OK.
    ''' </summary>
    Friend Sub Answer(ParamArray aAnswers() As Object)
        Dim oQueue As New Queue(Of Object)(aAnswers)
        Dim oFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        If m_oTimer IsNot Nothing Then m_oTimer.Dispose()
        m_oTimer = New Timer With {.Interval = 100}
        Seen.Clear()
        AddHandler m_oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.Modal AndAlso f.Visible Then
                                            Seen.Add(f.Text & "|" & String.Join("|", f.GetType().GetFields(oFlags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))))
                                            Dim oAnswer As Object = If(oQueue.Count > 1, oQueue.Dequeue(), oQueue.Peek())
                                            If TypeOf oAnswer Is DialogResult Then
                                                f.DialogResult = oAnswer
                                            Else
                                                ' Types the name into the file dialog and clicks its Open or Save button
                                                Dim oDialog = f.GetType().GetField("owner", oFlags).GetValue(f)
                                                CType(GetType(FileDialog).GetField("fileNameComboBox", oFlags).GetValue(oDialog), ComboBox).Text = oAnswer
                                                CType(GetType(FileDialog).GetField("openSaveButton", oFlags).GetValue(oDialog), Button).PerformClick()
                                            End If
                                        End If
                                    Next
                                End Sub
        m_oTimer.Start()
    End Sub
End Module
