''' <summary>The forms' embedded resources and the help files read from the program's folder.</summary>
Public Class ResourceTests

    ''' <summary>Every form reads its icons, pictures and ActiveX states from its resources while it is built; each one constructs and shows.</summary>
    <Fact>
    Public Sub EachFormConstructsAndShows()
        Dim aMakers() As Func(Of Form) = {
            Function() New FMain, Function() New FWait, Function() New FRichTextBox, Function() New SelectProfiles,
            Function() New ManageInvoices, Function() New ManageAccounts, Function() New FImportFile, Function() New FPreviewReport,
            Function() New FBusinessHours, Function() New FProfileName, Function() New FProfiles, Function() New FCalendar,
            Function() New FReportWait, Function() New FLegalDisclaimer, Function() New FBznzHours}
        Dim oFailed As New List(Of String)
        ' Load handlers of forms opened without their data show their error messages; those are answered.
        DialogAnswers.Answer(DialogResult.OK)
        For Each oMake In aMakers
            Dim frm As Form = Nothing
            Try
                frm = oMake()
                frm.Show()
                Application.DoEvents()
            Catch ex As Exception
                oFailed.Add(If(frm Is Nothing, "construct", frm.Name) & ": " & ex.Message)
            Finally
                If frm IsNot Nothing Then frm.Dispose()
            End Try
        Next
        Assert.True(oFailed.Count = 0, String.Join(vbLf, oFailed))
    End Sub

    ''' <summary>Each help window, opened as the program opens it, shows its file with the version and the program's date filled in.</summary>
    <Fact>
    Public Sub HelpWindowsFillVersionAndDate()
        Dim strDate As String = File.GetLastWriteTime(GetType(FMain).Assembly.Location).ToString("dd/MM/yyyy")
        MGlobal.strApplicationVersion = "3.0.0"
        For Each strFile In {"UserInstructions.rtf", "FAQs.rtf", "AdvBusHours.rtf", "Disclaimer.rtf"}
            Dim frm As New FRichTextBox
            Try
                frm.Initialise("Help", GetAppPath() & strFile, 0, 5000, 10000)
                DialogAnswers.Answer(DialogResult.OK)
                frm.Show()
                Application.DoEvents()
                Assert.Empty(DialogAnswers.Seen)
                Assert.Contains("Version 3.0.0, built " & strDate, frm.rtbDataFromFile.Text)
                If strFile = "Disclaimer.rtf" Then Assert.Contains(MGlobal.TEXT_DISCLAIMER, frm.rtbDataFromFile.Text)
            Finally
                frm.Dispose()
            End Try
        Next
    End Sub

End Class
