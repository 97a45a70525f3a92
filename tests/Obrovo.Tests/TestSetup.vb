' The tests share the program's global database object and its file beside the program: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Answers the message boxes and modal dialogs that the program's code opens during a test.</summary>
Friend Module DialogAnswers
    ''' <summary>Captions and texts of the message boxes and captions of the dialogs answered since the last Answer call.</summary>
    Friend Seen As New List(Of String)

    ''' <summary>Answers the next modal windows, in order, with the results given; later ones get the last result.</summary>
    Friend Sub Answer(ParamArray aResults() As DialogResult)
        Dim oQueue As New Queue(Of DialogResult)(aResults)
        Dim oTimer As New Timer With {.Interval = 100}
        Seen.Clear()
        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.Modal AndAlso f.Visible Then
                                            Seen.Add(f.Text & "|" & String.Join("|", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))))
                                            f.DialogResult = If(oQueue.Count > 1, oQueue.Dequeue(), oQueue.Peek())
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
    End Sub
End Module
