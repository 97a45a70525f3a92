' Stands in for the comdlg32 functions GetOpenFileNameA, GetSaveFileNameA and CommDlgExtendedError,
' showing a Windows Forms file dialog. OPENFILENAME is the caller's own structure; its fields are
' read and set by name.
Public Module ComDlg32

    Private Const OFN_READONLY As Integer = &H1
    Private Const OFN_OVERWRITEPROMPT As Integer = &H2
    Private Const OFN_HIDEREADONLY As Integer = &H4
    Private Const OFN_NOCHANGEDIR As Integer = &H8
    Private Const OFN_NOVALIDATE As Integer = &H100
    Private Const OFN_ALLOWMULTISELECT As Integer = &H200
    Private Const OFN_EXTENSIONDIFFERENT As Integer = &H400
    Private Const OFN_PATHMUSTEXIST As Integer = &H800
    Private Const OFN_FILEMUSTEXIST As Integer = &H1000
    Private Const OFN_CREATEPROMPT As Integer = &H2000
    Private Const OFN_NODEREFERENCELINKS As Integer = &H100000

    ''' <summary>Why the last dialog returned 0: 0 when the user cancelled.</summary>
    Private m_lLastError As Integer

    ''' <summary>Shows an Open dialog for the OPENFILENAME; non-zero when a file was chosen.</summary>
    Public Function GetOpenFileName(ByRef pOpenfilename As Object) As Integer
        Dim lFlags As Integer = GetField(pOpenfilename, "Flags")
        Dim oDialog As New OpenFileDialog With {
            .Multiselect = (lFlags And OFN_ALLOWMULTISELECT) <> 0,
            .CheckFileExists = (lFlags And OFN_FILEMUSTEXIST) <> 0,
            .ShowReadOnly = (lFlags And OFN_HIDEREADONLY) = 0,
            .ReadOnlyChecked = (lFlags And OFN_READONLY) <> 0}
        GetOpenFileName = ShowFileDialog(oDialog, pOpenfilename)
        If GetOpenFileName <> 0 AndAlso oDialog.ReadOnlyChecked Then SetField(pOpenfilename, "Flags", GetField(pOpenfilename, "Flags") Or OFN_READONLY)
    End Function

    ''' <summary>Shows a Save As dialog for the OPENFILENAME; non-zero when a file name was chosen.</summary>
    Public Function GetSaveFileName(ByRef pOpenfilename As Object) As Integer
        Dim lFlags As Integer = GetField(pOpenfilename, "Flags")
        GetSaveFileName = ShowFileDialog(New SaveFileDialog With {
            .OverwritePrompt = (lFlags And OFN_OVERWRITEPROMPT) <> 0,
            .CreatePrompt = (lFlags And OFN_CREATEPROMPT) <> 0}, pOpenfilename)
    End Function

    ''' <summary>The error code of the last dialog that returned 0; 0 after a cancel.</summary>
    Public Function CommDlgExtendedError() As Integer
        CommDlgExtendedError = m_lLastError
    End Function

    ''' <summary>
    ''' Sets the dialog up from the OPENFILENAME fields (owner, title, filter and filter index,
    ''' initial folder, file name, default extension, flags), shows it and, on OK, puts the
    ''' chosen path, file title, offsets and filter index back.
    ''' </summary>
    Private Function ShowFileDialog(ByVal oDialog As FileDialog, ByRef oOfn As Object) As Integer
        Dim lFlags As Integer = GetField(oOfn, "Flags")
        Dim strDefExt As String = GetText(oOfn, "lpstrDefExt")
        Dim astrFilter() As String = Split(GetField(oOfn, "lpstrFilter") & "", vbNullChar)
        Dim lFilterParts As Integer = astrFilter.Length
        Do While lFilterParts > 0 AndAlso astrFilter(lFilterParts - 1) = ""
            lFilterParts -= 1
        Loop
        With oDialog
            .Title = GetText(oOfn, "lpstrTitle")
            .Filter = Join(astrFilter.Take(lFilterParts).ToArray, "|")
            .FilterIndex = Math.Max(1, CInt(GetField(oOfn, "nFilterIndex")))
            .InitialDirectory = LocalPath(GetText(oOfn, "lpstrInitialDir"))
            .FileName = LocalPath(GetText(oOfn, "lpstrFile"))
            .DefaultExt = strDefExt
            .AddExtension = strDefExt <> ""
            .RestoreDirectory = (lFlags And OFN_NOCHANGEDIR) <> 0
            .CheckPathExists = (lFlags And OFN_PATHMUSTEXIST) <> 0
            .ValidateNames = (lFlags And OFN_NOVALIDATE) = 0
            .DereferenceLinks = (lFlags And OFN_NODEREFERENCELINKS) = 0
            Dim oOwner As Control = Control.FromHandle(New IntPtr(CInt(GetField(oOfn, "hwndOwner"))))
            Dim eResult As DialogResult = .ShowDialog(oOwner)
            m_lLastError = 0
            If eResult <> DialogResult.OK Then Return 0
            Dim strName As String = Path.GetFileName(.FileName)
            SetField(oOfn, "lpstrFile", .FileName & vbNullChar)
            SetField(oOfn, "lpstrFileTitle", strName & vbNullChar)
            SetField(oOfn, "nFileOffset", .FileName.Length - strName.Length)
            SetField(oOfn, "nFileExtension", If(strName.Contains("."), .FileName.Length - strName.Length + strName.LastIndexOf("."c) + 1, 0))
            SetField(oOfn, "nFilterIndex", .FilterIndex)
            If strDefExt <> "" AndAlso Not String.Equals(Path.GetExtension(strName).TrimStart("."c), strDefExt, StringComparison.OrdinalIgnoreCase) Then lFlags = lFlags Or OFN_EXTENSIONDIFFERENT
            SetField(oOfn, "Flags", lFlags)
        End With
        ShowFileDialog = 1
    End Function

    ''' <summary>The value of the named field of the structure.</summary>
    Private Function GetField(ByVal oStructure As Object, ByVal strField As String) As Object
        GetField = oStructure.GetType.GetField(strField).GetValue(oStructure)
    End Function

    ''' <summary>A string field up to its first null character; "" when it is not set.</summary>
    Private Function GetText(ByVal oStructure As Object, ByVal strField As String) As String
        GetText = Split(GetField(oStructure, strField) & "", vbNullChar)(0)
    End Function
End Module
