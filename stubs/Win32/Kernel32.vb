' Stands in for the kernel32 file-time functions _lopen, GetFileTime, FileTimeToLocalFileTime,
' FileTimeToSystemTime and _lclose. FILETIME and SYSTEMTIME are the caller's own structures; their
' fields are read and set by name.
Public Module Kernel32

    Private Const HFILE_ERROR As Integer = -1

    ''' <summary>Files opened by OpenFile, by handle.</summary>
    Private ReadOnly m_colFiles As New Dictionary(Of Integer, FileStream)
    Private m_lLastHandle As Integer

    ''' <summary>Opens the file for reading (lReadWrite 0), writing (1) or both (2); its handle, or HFILE_ERROR.</summary>
    Public Function OpenFile(ByVal strPathName As String, ByVal lReadWrite As Integer) As Integer
        Dim eAccess() As FileAccess = {FileAccess.Read, FileAccess.Write, FileAccess.ReadWrite}
        Try
            Dim oFile As New FileStream(LocalPath(strPathName), FileMode.Open, eAccess(lReadWrite And 3), FileShare.ReadWrite)
            m_lLastHandle += 1
            m_colFiles(m_lLastHandle) = oFile
            OpenFile = m_lLastHandle
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is IndexOutOfRangeException
            OpenFile = HFILE_ERROR
        End Try
    End Function

    ''' <summary>Closes a handle from OpenFile: 0, or HFILE_ERROR for an unknown handle.</summary>
    Public Function CloseFile(ByVal lFileHandle As Integer) As Integer
        If Not m_colFiles.ContainsKey(lFileHandle) Then Return HFILE_ERROR
        m_colFiles(lFileHandle).Dispose()
        m_colFiles.Remove(lFileHandle)
        CloseFile = 0
    End Function

    ''' <summary>Fills the creation, last-access and last-write times (UTC FILETIMEs) of an open file; 0 for an unknown handle.</summary>
    Public Function GetFileTime(ByVal lFileHandle As Integer, ByRef ftCreationTime As Object, ByRef ftLastAccessTime As Object, ByRef ftLastWriteTime As Object) As Integer
        If Not m_colFiles.ContainsKey(lFileHandle) Then Return 0
        Dim strFile As String = m_colFiles(lFileHandle).Name
        SetFileTime(ftCreationTime, File.GetCreationTimeUtc(strFile).ToFileTimeUtc)
        SetFileTime(ftLastAccessTime, File.GetLastAccessTimeUtc(strFile).ToFileTimeUtc)
        SetFileTime(ftLastWriteTime, File.GetLastWriteTimeUtc(strFile).ToFileTimeUtc)
        GetFileTime = 1
    End Function

    ''' <summary>Converts a UTC FILETIME into local time; non-zero on success.</summary>
    Public Function FileTimeToLocalFileTime(ByVal ftUTCFileTime As Object, ByRef ftLocalFileTime As Object) As Integer
        Dim dtLocal As Date = Date.FromFileTimeUtc(GetFileTimeValue(ftUTCFileTime)).ToLocalTime
        SetFileTime(ftLocalFileTime, Date.SpecifyKind(dtLocal, DateTimeKind.Utc).ToFileTimeUtc)
        FileTimeToLocalFileTime = 1
    End Function

    ''' <summary>Splits a FILETIME into the fields of a SYSTEMTIME; non-zero on success.</summary>
    Public Function FileTimeToSystemTime(ByVal ftFileTime As Object, ByRef stSystemTime As Object) As Integer
        Dim dt As Date = Date.FromFileTimeUtc(GetFileTimeValue(ftFileTime))
        SetField(stSystemTime, "wYear", dt.Year)
        SetField(stSystemTime, "wMonth", dt.Month)
        SetField(stSystemTime, "wDayOfWeek", CInt(dt.DayOfWeek))
        SetField(stSystemTime, "wDay", dt.Day)
        SetField(stSystemTime, "wHour", dt.Hour)
        SetField(stSystemTime, "wMinute", dt.Minute)
        SetField(stSystemTime, "wSecond", dt.Second)
        SetField(stSystemTime, "wMilliseconds", dt.Millisecond)
        FileTimeToSystemTime = 1
    End Function

    ''' <summary>The 64-bit count held in a FILETIME's two 32-bit halves.</summary>
    Private Function GetFileTimeValue(ByVal ftTime As Object) As Long
        Dim lLow As Integer = ftTime.GetType.GetField("dwLowDateTime").GetValue(ftTime)
        Dim lHigh As Integer = ftTime.GetType.GetField("dwHighDateTime").GetValue(ftTime)
        GetFileTimeValue = (CLng(lHigh) << 32) Or (lLow And &HFFFFFFFFL)
    End Function

    ''' <summary>Stores a 64-bit count into a FILETIME's two 32-bit halves.</summary>
    Private Sub SetFileTime(ByRef ftTime As Object, ByVal lValue As Long)
        Dim abValue() As Byte = BitConverter.GetBytes(lValue)
        SetField(ftTime, "dwLowDateTime", BitConverter.ToInt32(abValue, 0))
        SetField(ftTime, "dwHighDateTime", BitConverter.ToInt32(abValue, 4))
    End Sub

    ''' <summary>Sets the named public or private field of a boxed structure, converting the value to the field's type.</summary>
    Friend Sub SetField(ByRef oStructure As Object, ByVal strField As String, ByVal vValue As Object)
        ' Held as ValueType, the box is handed on as it is; as Object, VB would hand on a copy.
        Dim oBox As ValueType = oStructure
        Dim oField As Reflection.FieldInfo = oBox.GetType.GetField(strField, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        oField.SetValue(oBox, Convert.ChangeType(vValue, oField.FieldType))
    End Sub
End Module
