Imports System.Drawing
Imports System.Reflection

''' <summary>The program's helpers over Windows DLL functions: files and folders, path shortening, colours, cursor, Save As dialog and the single-instance check.</summary>
Public Class Win32Tests

    ''' <summary>FileExists sees files and folders, CreateDirectory makes nested folders from a "\" path, GetFileDate reads the last-write date.</summary>
    <Fact>
    Public Sub FileHelpersWorkOnTheFileSystem()
        Dim strDir As String = FreshTempPath()
        Dim strFile As String = Path.Combine(strDir, "a\b") & "\invoice.txt"
        Dim strDate As String = ""
        Try
            Assert.False(MFileUtils.FileExists(strDir))
            Assert.True(MFolderBrowse.CreateDirectory(strDir & "\a\b"))
            Assert.True(Directory.Exists(Path.Combine(strDir, "a", "b")))
            Assert.True(MFileUtils.FileExists(strDir & "\a\"))
            Assert.False(MFileUtils.FileExists(strFile))
            Assert.False(MFileUtils.GetFileDate(strFile, strDate, "dd/mm/yyyy"))

            File.WriteAllText(Path.Combine(strDir, "a", "b", "invoice.txt"), "x")
            File.SetLastWriteTime(Path.Combine(strDir, "a", "b", "invoice.txt"), #3/5/2021 2:07:09 PM#)
            Assert.True(MFileUtils.FileExists(strFile))
            Assert.True(MFileUtils.GetFileDate(strFile, strDate, "dd/mm/yyyy hh:nn:ss"))
            Assert.Equal("05/03/2021 14:07:09", strDate)
        Finally
            Directory.Delete(strDir, True)
        End Try
    End Sub

    ''' <summary>PathCompactByWidth leaves a path that fits and otherwise keeps its start and file name around "...", or cuts the name itself.</summary>
    <Fact>
    Public Sub PathCompactByWidthShortensPathsToFit()
        Dim strPath As String = "C:\Documents and Settings\Someone\My Documents\Reports\SummaryReport_01032024.csv"
        Assert.Equal(strPath, PathCompactByWidth(0, strPath, 2000))

        Dim strShort As String = PathCompactByWidth(0, strPath, 250)
        Assert.StartsWith("C:\Doc", strShort)
        Assert.EndsWith("...\SummaryReport_01032024.csv", strShort)

        strShort = PathCompactByWidth(0, strPath, 60)
        Assert.StartsWith("Summ", strShort)
        Assert.EndsWith("...", strShort)
    End Sub

    ''' <summary>ConvertColourToRGB gives red in the low byte, for plain and system colours.</summary>
    <Fact>
    Public Sub ConvertColourToRGBGivesRedInTheLowByte()
        Assert.Equal(&H30201, ConvertColourToRGB(Color.FromArgb(1, 2, 3)))
        Assert.Equal(SystemColors.Highlight.R Or SystemColors.Highlight.G * 256 Or SystemColors.Highlight.B * 65536, ConvertColourToRGB(SystemColors.Highlight))
    End Sub

    ''' <summary>Over "View the Disclaimer" the main form shows the hand cursor and colours the link while pressed.</summary>
    <Fact>
    Public Sub DisclaimerLinkShowsTheHand()
        Using oForm As New FMain
            Dim oArgs As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
            Dim oRaise = Sub(strEvent As String) GetType(Control).GetMethod("On" & strEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm.lblViewDisclaimer, {oArgs})
            Cursor.Current = Cursors.Default
            DialogAnswers.Answer(DialogResult.OK)
            oRaise("MouseMove")
            Assert.Same(Cursors.Hand, Cursor.Current)
            oForm.lblViewDisclaimer.ForeColor = Color.Black
            oRaise("MouseDown")
            Assert.Equal(ColorTranslator.FromOle(&H14A248).ToArgb(), oForm.lblViewDisclaimer.ForeColor.ToArgb())
            Assert.Empty(DialogAnswers.Seen)
        End Using
    End Sub

    ''' <summary>ShowSave shows a Save As dialog from its fields: cancelled it gives no file name; accepted, the name in the initial folder.</summary>
    <Fact>
    Public Sub ShowSaveGivesTheChosenFileOrNothing()
        Dim oDialog As New CCommonDlg With {
            .DialogTitle = "Save Report As...", .InitDir = Path.GetTempPath(), .FileName = "obrovo-test.csv",
            .Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*", .FilterIndex = 1,
            .Flags = &H200000 Or &H80000 Or &H8 Or &H4 Or &H2, .DefaultExt = "csv", .CancelError = True}
        DialogAnswers.Answer(DialogResult.Cancel)
        oDialog.ShowSave()
        Assert.Equal("", oDialog.FileName)
        Assert.Contains(DialogAnswers.Seen, Function(s) s.StartsWith("Save Report As..."))

        oDialog.FileName = "obrovo-test.csv"
        DialogAnswers.Answer(Path.Combine(Path.GetTempPath(), "obrovo-test.csv"))
        oDialog.ShowSave()
        Assert.Equal(Path.Combine(Path.GetTempPath(), "obrovo-test.csv"), oDialog.FileName)
    End Sub

    ''' <summary>DisplayPreviousAppInstance finds no window of the program's title, then finds one shown under another window and activates it.</summary>
    <Fact>
    Public Sub DisplayPreviousAppInstanceActivatesTheEarlierWindow()
        Dim oCheck As MethodInfo = GetType(MGlobal).GetMethod("DisplayPreviousAppInstance", BindingFlags.NonPublic Or BindingFlags.Static)
        Assert.False(CBool(oCheck.Invoke(Nothing, Nothing)))

        Using oFirst As New Form With {.Text = Global.Obrovo.My.MyProject.Application.Info.Title}, oOther As New Form With {.Text = "Other"}
            oFirst.Show()
            oOther.Show()
            Application.DoEvents()
            Assert.NotSame(oFirst, Form.ActiveForm)
            Assert.True(CBool(oCheck.Invoke(Nothing, Nothing)))
            For i As Integer = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
            Assert.Same(oFirst, Form.ActiveForm)
        End Using
    End Sub

End Class
