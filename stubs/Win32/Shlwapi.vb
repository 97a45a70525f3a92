' Stands in for the shlwapi path functions PathFileExistsA and PathCompactPathA.
Public Module Shlwapi

    ''' <summary>1 when the path names an existing file or folder, else 0.</summary>
    Public Function PathFileExists(ByVal pszPath As String) As Integer
        Dim strPath As String = LocalPath(pszPath)
        PathFileExists = If(File.Exists(strPath) OrElse Directory.Exists(strPath), 1, 0)
    End Function

    ''' <summary>
    ''' Shortens pszPath in place to fit dx pixels, putting "..." in place of its end folders and,
    ''' when even that is too wide, of the end of the file name. The text is measured in the
    ''' default font of a new form, the font of the device context the callers pass in hDC.
    ''' </summary>
    Public Function PathCompactPath(ByVal hDC As Integer, ByRef pszPath As String, ByVal dx As Integer) As Integer
        Dim strPath As String = Split(pszPath, vbNullChar)(0)
        Dim lCut As Integer = strPath.LastIndexOfAny({"\"c, "/"c})
        Dim strHead As String = strPath.Substring(0, lCut + 1)
        Dim strName As String = strPath.Substring(lCut + 1)
        Dim Fits = Function(strText As String) TextRenderer.MeasureText(strText, Control.DefaultFont, Size.Empty, TextFormatFlags.NoPadding).Width <= dx
        PathCompactPath = 1
        If Fits(strPath) Then Exit Function
        ' The folder part is cut back up to its last separator, which stays in front of the name.
        For i As Integer = lCut - 1 To 0 Step -1
            If Fits(strHead.Substring(0, i) & "..." & strPath.Substring(lCut)) Then
                pszPath = strHead.Substring(0, i) & "..." & strPath.Substring(lCut)
                Exit Function
            End If
        Next
        For i As Integer = strName.Length - 1 To 0 Step -1
            pszPath = strName.Substring(0, i) & "..."
            If Fits(pszPath) Then Exit Function
        Next
    End Function

    ''' <summary>The path with "\" turned into the separator of this system.</summary>
    Friend Function LocalPath(ByVal strPath As String) As String
        LocalPath = strPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Module
