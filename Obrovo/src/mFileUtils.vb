Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility


''' <summary>
''' Every public routine stores a trapped error and raises it again at Exit_Procedure, with this
''' module's name added to the source. Routines that end in On Error Resume Next or a bare Resume
''' Exit_Procedure return a default value instead.
''' </summary>
Module MFileUtils

Private Const mMOD_NAME As String = "MFileUtils"

Private Const MAX_PATH As Short = 255
''' <summary>
''' These two 32-bit halves together form one 64-bit count of 100-nanosecond intervals. The field
''' order must match the Win32 layout because the structure is passed ByRef.
''' </summary>
Private Structure FILETIME
    Dim dwLowDateTime As Integer
    Dim dwHighDateTime As Integer
End Structure

''' <summary>
''' The field order and 16-bit sizes must match the Win32 SYSTEMTIME layout, which
''' FileTimeToSystemTime fills directly.
''' </summary>
Public Structure SYSTEMTIME
    Dim wYear As Short
    Dim wMonth As Short
    Dim wDayOfWeek As Short
    Dim wDay As Short
    Dim wHour As Short
    Dim wMinute As Short
    Dim wSecond As Short
    Dim wMilliseconds As Short
End Structure

''' <summary>
''' The "A" entry points are declared with the default ANSI marshalling, so strings are converted to
''' the system code page before each call.
''' </summary>
Private Declare Function GetModuleHandle _
  Lib "kernel32" Alias "GetModuleHandleA" _
  (ByVal lpModuleName As String) As Integer
Private Declare Function GetModuleFileName _
  Lib "kernel32" Alias "GetModuleFileNameA" _
  (ByVal hModule As Integer, _
  ByVal lpFileName As String, _
  ByVal nSize As Integer) As Integer
Private Declare Function GetFileVersionInfoSize _
  Lib "Version.DLL" Alias "GetFileVersionInfoSizeA" _
  (ByVal strFilename As String, _
  ByRef lHandle As Integer) As Integer
Private Declare Function GetFileVersionInfo _
  Lib "Version.DLL" Alias "GetFileVersionInfoA" _
  (ByVal strFilename As String, _
  ByVal lHandle As Integer, _
  ByVal lLen As Integer, _
  ByRef lpData As Byte) As Integer
Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
Public Declare Function GetProcAddress Lib "kernel32" (ByVal hModule As Integer, ByVal lpProcName As String) As Integer
Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
Private Declare Function StrFormatByteSize Lib "shlwapi" Alias "StrFormatByteSizeA" (ByVal dw As Integer, ByVal pszBuf As String, ByVal cchBuf As Integer) As Integer
Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
Private Declare Function GetLongPathName Lib "kernel32" Alias "GetLongPathNameA" (ByVal lpszShortPath As String, ByVal lpszLongPath As String, ByVal cchBuffer As Integer) As Integer
Private Declare Function GetTempPath_API Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
Private Declare Function GetTempFileName_API Lib "kernel32" Alias "GetTempFileNameA" (ByVal lpszPath As String, ByVal lpPrefixString As String, ByVal wUnique As Integer, ByVal lpTempFileName As String) As Integer
Private Declare Function PathCompactPathEx Lib "shlwapi.dll" Alias "PathCompactPathExA" (ByVal pszOut As String, ByVal pszSrc As String, ByVal cchMax As Integer, ByVal dwFlags As Integer) As Integer
Private Declare Function SearchTreeForFile Lib "IMAGEHLP.DLL" (ByVal lpRootPath As String, ByVal lpInputName As String, ByVal lpOutputName As String) As Integer

Public Function GetFileDate(ByVal strFilename As String, ByRef strFileDate As String, Optional ByVal strDateFormat As String = "DD MMM YYYY HH:MM:SS") As Boolean
    '    Routine Name :      GetFileDate
    '    Description  :      Returns the file's Last Modified date & time
    '    Parameters   :      strFilename..........Full path and name of file to find
    '                        strFileDate..........Modified date & Time returned here
    '                        strDateFormat........Formatting required for date... see "Format()" VB Help
    '    Returns      :      True or False
    '    Date Created :      16/07/99
    '    Date Modified:      11/06/02 Encapsulated FILETIME, FILETIME & removed long variables (no functionality removed)
    '                        07/11/02 fix to Format function for variable string instead of passing literal string
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim FTVBLastAccess As FILETIME
    Dim FTVBLastWrite As FILETIME
    Dim stReturn As SYSTEMTIME
    Dim lFileHandle As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String
    Dim vntMonths As Object

    vntMonths = New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", _
       "Aug", "Sep", "Oct", "Nov", "Dec" _
      }

    'init
    GetFileDate = False

    ' open file
    lFileHandle = OpenFile(strFilename, 0)
    If lFileHandle = 0 Then GoTo Exit_Procedure

    'retrieves the date and time that a file was last modified.
    If GetFileTime(lFileHandle, FTVBLastAccess, FTVBLastAccess, FTVBLastWrite) Then
        ' GetFileTime fills creation, last-access and last-write time in that order. The first two
        ' share one scratch variable, and only the last-write time is used. It is converted from
        ' UTC to local time in place before being split into fields.
        If FileTimeToLocalFileTime(FTVBLastWrite, FTVBLastWrite) Then
            If FileTimeToSystemTime(FTVBLastWrite, stReturn) Then
                ' wMonth runs from 1 to 12 and the array is zero-based, so wMonth 3 picks "Mar".
                ' The text built here, such as "5 Mar ...", is parsed again by Format into
                ' strDateFormat.
                strFileDate = CStr(stReturn.wDay) & " " & vntMonths(stReturn.wMonth - 1) & " " & stReturn.wYear & " " & stReturn.wHour & ":" & stReturn.wMinute & ":" & stReturn.wSecond
                'format date
                strFileDate = VB6.Format(strFileDate, strDateFormat)
                GetFileDate = True
            End If
        End If
    End If

Exit_Procedure:

    ' close lFileHandle if set
    If lFileHandle Then CloseFile(lFileHandle)

    If lErrCode Then
        ' Error trapping is turned off first so that the raise goes to the caller instead of
        ' jumping back into Err_Handler.
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:

    lErrCode = Err.Number
    ' The source is prefixed with this routine's name. Nested failures then read as a chain, such
    ' as "MFileUtils.GetFileDate <-- inner source".
    strErrSource = "MFileUtils.GetFileDate <-- " & Err.Source
    strErrDescription = Err.Description
    ' Resume (rather than Exit) clears the error state before the stored error is raised again at
    ' Exit_Procedure.
    Resume Exit_Procedure

End Function

Public Function GetFileVersion(ByVal strFilename As String, ByRef strVersion As String) As Boolean
    '    Routine Name :      GetFileVersion
    '    Description  :      Returns the actual version of any executable image
    '    Parameters   :      strFilename..........Full path and Name of file (or NULL if called by App.hInstance)
    '                        strVersion...........Returned version here
    '    Returns      :      TRUE/FALSE
    '    Date Created :      16/01/99
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements
    '                        12/02/04 Fix to pick up version of .exe when App.hInstance used

    On Error GoTo Err_Handler

    Dim lBuffer As Integer
    Dim lLen As Integer
    Dim strData As String
    Dim intPos As Integer
    Dim intPosEnd As Integer
    Dim abytBuffer() As Byte
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String
    Dim lResult As Integer
    Dim lHandle As Integer

    'init
    GetFileVersion = False

    ' A nonzero handle means the name matches a module already loaded in this process. In that
    ' case the full path of the loaded module is used instead of the name passed in.
    lHandle = GetModuleHandle(strFilename)

    If lHandle Then
        'This finds the .dll version of the program. If the program version is needed hInstance needs to be passed to here (not currently done)
        strFilename = Space(MAX_PATH)
        ' The MAX_PATH buffer of spaces is handed to the API, which writes a null-terminated path
        ' into it.
        lResult = GetModuleFileName(lHandle, strFilename, Len(strFilename))
    End If


    lLen = GetFileVersionInfoSize(strFilename, lBuffer)
    ' no file version found?
    If lLen = 0 Then GoTo Exit_Procedure
    ' cap to 64k
    If lLen > 64000 Then lLen = 64000

    strData = Space(lLen)
    ' ReDim with upper bound lLen gives lLen + 1 bytes. The first element is passed ByRef so the
    ' API writes into the array's memory.
    ReDim abytBuffer(lLen)

    ' The block is decoded as UTF-16 text so that the "FileVersion" key and its value can be found
    ' with InStr.
    lResult = GetFileVersionInfo(strFilename, lBuffer, lLen, abytBuffer(0))

    ' shift byte array into unicode string
    strData = System.Text.Encoding.Unicode.GetString(abytBuffer)

    ' look for file version marker
    intPos = InStr(1, strData, "FileVersion", CompareMethod.Binary)

    ' The value starts after the 11 characters of the key and the two characters that follow it. A
    ' key found at position 100 gives a value starting at 113. The value ends at the first null
    ' after that.
    If intPos > 0 Then
        ' move to start of version string
        intPos = intPos + Len("FileVersion") + 2
        strVersion = Mid(strData, intPos)
        ' find null terminator
        intPos = InStr(1, strVersion, Chr(0), CompareMethod.Binary)
        ' strip null and other trailing info
        strVersion = Left(strVersion, intPos - 1)
        ' success
        GetFileVersion = True
    End If

    ' fall thru...
Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:

    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileVersion <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function IsFunctionInDllFile(ByVal strDllFileName As String, ByVal strFunctionName As String) As Boolean
    '    Routine Name :      IsFunctionInDllFile
    '    Description  :      Opens an executable and checks for a specific named function within
    '    Parameters   :      strDllFileName......Full path and name of dll
    '                        strFunctionName.....Name of function to find
    '    Returns      :      TRUE/FALSE
    '    Date Created :      18/07/01
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    'vars
    Dim lDllHandle As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'load
    lDllHandle = LoadLibrary(strDllFileName)

    'find function
    IsFunctionInDllFile = IsFunctionInLoadedDll(lDllHandle, strFunctionName)

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    'close
    If lDllHandle Then FreeLibrary(lDllHandle)

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.IsFunctionInDllFile <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function IsFunctionInLoadedDll(ByVal lDllHandle As Integer, ByVal strFunctionName As String) As Boolean
    '    Routine Name :      IsFunctionInLoadedDll
    '    Description  :      Checks a dll (already loaded) for a specific named function within
    '    Parameters   :      lDllHandle..........Handle to dll (loaded by system)
    '                        strFunctionName.....Name of function to find
    '    Returns      :      TRUE/FALSE
    '    Date Created :      19/09/03
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    'vars
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'init
    If (lDllHandle = 0) Then
        ' A zero handle, for example from a failed LoadLibrary, gives False without calling
        ' GetProcAddress.
        IsFunctionInLoadedDll = False
        Exit Function
    End If

    'find function
    IsFunctionInLoadedDll = (GetProcAddress(lDllHandle, strFunctionName) <> 0)

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.IsFunctionInLoadedDll <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFileDrive(ByVal strFileAndPath As String) As String
    '    Routine Name :      GetFileDrive
    '    Description  :      Returns the drive portion
    '    Parameters   :      strFileAndPath...Path and file
    '    Returns      :      path or null
    '    Date Created :      09/09/98
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements
    '                        12/02/04 Fix to correctly handle not included colon (no drive letter included)

    On Error GoTo Err_Handler

    ' vars
    Dim lPos As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'ini
    lPos = InStr(1, strFileAndPath, ":")
    If lPos > 0 Then
        ' The result is everything up to and including the first colon, so "C:\dir\a.txt" gives
        ' "C:". Without a colon it returns Nothing.
        GetFileDrive = Left(strFileAndPath, lPos)
    End If

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileDrive <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFilePath(ByVal strFileAndPath As String) As String
    '    Routine Name :      GetFilePath
    '    Description  :      Returns the path portion (including drive if exists!)
    '    Parameters   :      strFileAndPath...Path and file
    '    Returns      :      path or null
    '    Date Created :      09/09/98
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim lPos As Integer
    Dim strTmp As String
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String


    strTmp = StrReverse(Replace(strFileAndPath, "/", "\"))

    ' look for file part
    lPos = InStr(1, strTmp, "\")
    ' The string is reversed so that the first backslash found is the last one in the path. Mid
    ' keeps it, so "C:\dir\a.txt" gives "C:\dir\" and "/dir/a.txt" gives "\dir\". Without any separator it returns Nothing.
    If lPos > 0 Then Return StrReverse(Mid(strTmp, lPos))

    ' just drive letter?
    lPos = InStr(1, strTmp, ":")
    If lPos > 0 Then GetFilePath = StrReverse(Mid(strTmp, lPos))

    ' else fall thru
Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFilePath <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFileName(ByVal strFileAndPath As String) As String
    '    Routine Name :      GetFileName
    '    Description  :      Returns the file name portion
    '    Parameters   :      strFileAndPath..Path and file
    '    Returns      :      file name (if exists!) or null
    '    Date Created :      09/09/98
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim lPos As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' ini
    Dim strTmp As String

    strTmp = StrReverse(Replace(strFileAndPath, "/", "\"))

    ' look for file part
    lPos = InStr(1, strTmp, "\")
    ' "C:\dir\a.txt", "/dir/a.txt" and "C:a.txt" all give "a.txt". A path ending in a separator gives an empty
    ' string.
    If lPos > 0 Then Return StrReverse(Left(strTmp, lPos - 1))

    ' is that all there is?
    lPos = InStr(1, strTmp, ":")
    If lPos > 0 Then Return StrReverse(Left(strTmp, lPos - 1))

    ' else fall thru
    GetFileName = strFileAndPath

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileName <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFileExtension(ByVal strFileAndPath As String) As String
    '    Routine Name :      GetFileExtension
    '    Description  :      Returns the file type
    '    Parameters   :      strFileAndPath.......Path and file
    '    Returns      :      extension or null
    '    Date Created :      09/09/98
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements


    On Error GoTo Err_Handler

    ' vars
    Dim lPos As Integer
    Dim strTmp As String
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String


    ' ini
    strTmp = StrReverse(strFileAndPath)

    ' look for first period
    lPos = InStr(1, strTmp, ".")
    ' The text after the last period is returned, so "a.b.txt" gives "txt". Without a period it
    ' returns Nothing.
    If lPos > 0 Then GetFileExtension = StrReverse(Left(strTmp, lPos - 1))

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileExtension <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFileNameByHandle(ByVal lFileHandle As Integer) As String
    '    Routine Name :      GetFileNameByHandle
    '    Description  :      Extracts handle then passes to GetModuleFileName
    '    Parameters   :      lFileHandle.........File handle of executable image
    '    Returns      :      file name with full path
    '    Date Created :      20/10/98
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    'vars
    Dim lBuffer As Integer
    Dim lStrLen As Integer
    Dim strFileName As String
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' A zero handle returns Nothing without calling the API.
    If lFileHandle = 0 Then Exit Function

    'init
    lBuffer = 255
    ' GetModuleFileName writes at most 255 characters here and returns the count copied.
    strFileName = New String(Chr(0), lBuffer)

    lStrLen = GetModuleFileName(lFileHandle, strFileName, lBuffer)

    If lStrLen > 0 Then
        GetFileNameByHandle = Left(strFileName, lStrLen)
    End If

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileNameByHandle <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetFileSize(ByVal strPathAndFile As String, Optional ByRef fFormatForDisplay As Boolean = False) As String
    '    Routine Name :      GetFileSize
    '    Description  :      Uses the FileLen ( ) statement to get the file size and returns it formatted.
    '    Parameters   :      strPathAndFile.......Full path of file to be measured
    '                        fFormatForDisplay....Boolean as to whether or not the returned file size is formatted
    '                        "1024" will be returned as "1.0 Kb" for example (optional)
    '    Returns      :      A string that represents the file size (by default just in bytes, can be formatted for display)
    '    Date Created :      14/05/03
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    'vars
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'ini
    GetFileSize = FileLen(strPathAndFile)

    'format?
    If fFormatForDisplay Then
        ' FileLen's result is held as text. With formatting on, it is converted to
        ' FormatFileSize's Integer parameter, so a file of 2,147,483,648 bytes or more raises an
        ' overflow that is passed to the caller.
        GetFileSize = FormatFileSize(GetFileSize)
    End If
    ' all done, fall thru

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetFileSize <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

''' <summary>
''' lNumBytes is a 32-bit Integer, so the largest size that can be formatted is 2,147,483,647 bytes.
''' </summary>
Public Function FormatFileSize(ByVal lNumBytes As Integer) As String
    '    Routine Name :      FormatFileSize
    '    Description  :      calls StrFormatByteSize in the Windows XP DLL to format the file size for display
    '    Parameters   :      lNumBytes.....number of bytes to be formatted
    '    Returns      :      Format file size such as "13.7 Mb" or "160 Kb".
    '    Date Created :      14/05/03
    '    Date Modified:      17/09/03 Removed call to Green_TrimString
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    Dim strBuf As String
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'init buffer
    strBuf = Space(MAX_PATH)

    'call
    StrFormatByteSize(lNumBytes, strBuf, Len(strBuf))

    'return
    FormatFileSize = MGlobal.TrimNull(strBuf)

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.FormatFileSize <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function FileExists(ByVal strFileAndOrPath As String) As Boolean
    '   Routine Name :      FileExists
    '   Description  :      calls PathFileExists in the Windows XP Shell DLL to check for existance of either file or path
    '   Parameters   :      strPathAndOrFile....Path (not mucked around with for terminal \ despite what the SDK says - SHLWAPI.H)
    '                       and file name, or file name only, or path only.
    '   Returns      :      TRUE or FALSE.
    '   Date Created :      14/05/03
    '   Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' PathFileExists returns 1 when the path exists, so any other value means False.
    FileExists = PathFileExists(strFileAndOrPath) = 1

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.FileExists <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

''' <summary>
''' The result is True whether the file exists or not, as long as no error occurs. Errors are not
''' raised; they leave the result False.
''' </summary>
Public Function SetFileAsWritable(strPathAndFile As String) As Boolean
    '    Routine Name :      SetFileAsWritable
    '    Description  :      removes the readonly attribute from file if it is set
    '    Parameters   :      strPathAndFile......path and file
    '    Returns      :      true or false
    '    Date Created :      19/09/03
    '                        18/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    Dim lAttr As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' init
    SetFileAsWritable = False

    ' exist?
    If FileExists(strPathAndFile) Then

        ' remove the attribs that make the file not writable - doing it the
        ' long way round and clearing each attrib separately .........
        lAttr = GetAttr(strPathAndFile)

        If (lAttr And vbReadOnly) Then
            ' Bit 2048 is removed from the attributes written back as well as the read-only bit.
            If (lAttr And 2048) Then lAttr = lAttr - 2048
            ' Subtraction works only because the read-only bit is known to be set at this point.
            SetAttr(strPathAndFile, lAttr - vbReadOnly)
        End If

    End If

    SetFileAsWritable = True    'as this function is only aiming to set the file as writable and it uses the return value to check for this, we remain positive at this point and return without error as long as SetAttr doesn't produce an error.

Exit_Procedure:

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    ' Nothing is stored here, so Exit_Procedure never raises and the caller only sees False.
    Resume Exit_Procedure

End Function

Public Function GetShortFileOrPath(ByVal strLongName As String) As String
    '    Routine Name :      GetShortFileOrPath
    '    Description  :      calls GetShortPathName in the Windows Kernel to get the 8.3 filename or path.
    '    Parameters   :      strLongName.....Long path or file name that will be used to obtain the short name
    '                        This string can be fully qualified or relative.
    '    Returns      :      A string that represents the 8.3 filename or path.  Ensured with a filename or fully qualified path
    '                        if the original value used is either or both respectively.
    '    Date Created :      14/05/03
    '                        26/06/03 moved declare statement to start of m(p)Win32API class module
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    Dim strShortFileOrPath As String
    Dim cch As Integer
    Dim strErrSource As String
    Dim strErrDescription As String
    Dim lErrCode As Integer

    ' buffer
    strShortFileOrPath = Space(255)
    cch = Len(strShortFileOrPath)

    'create short name
    cch = GetShortPathName(strLongName, strShortFileOrPath, cch)
    ' GetShortPathName returns 0 on failure, which gives an empty string here.
    GetShortFileOrPath = Left(strShortFileOrPath, cch)

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetShortFileOrPath <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure

End Function

Public Function GetLongFileOrPath(ByVal strShortFilePath As String) As String
    '    Routine Name :      GetLongFileOrPath
    '    Description  :      tarts the process of obtaining the path and filename details
    '                        in LFN format for a path or filename already in 8.3 format.
    '    Parameters   :      strShortFilePath..........Short path or filename that will be "converted" to LFN form.  If not in
    '                        8.3 format then naturally the function fails.  This string of course can be a relative or fully qualified path and filename.
    '    Returns      :      A string that represents the converted path or filename.  Ensured with a filename or fully qualified path
    '                        if the original value used is either or both respectively.
    '    Date Created :      14/05/03
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements
    '    Date Modified:      12/02/04 Removed Goto Exit_Procedure as no error handling

    On Error Resume Next

    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    'If all else fails we return the short file or path to avoid leaving the caller listlessly nothing.  This is meaningless if kernel32.dll isn't present
    GetLongFileOrPath = strShortFilePath

    'find long path name
    If Not IsFunctionInDllFile("kernel32", "GetLongPathNameA") Then
        'do it yourself
        GetLongFileOrPath = GetLongFileOrPath_NO_API(strShortFilePath)
    Else
        Dim lBufferLen As Integer
        Dim strLongFileOrPath As String

        ' The 255-character null buffer is filled by the API, which returns the number of
        ' characters copied.
        strLongFileOrPath = New String(Chr(0), 255)

        lBufferLen = GetLongPathName(strShortFilePath, strLongFileOrPath, Len(strLongFileOrPath))

        ' Err.Number is checked because Resume Next hides failures. If the call fails, the short
        ' name set as the default is returned unchanged.
        If lBufferLen > 0 And Err.Number = 0 Then
            GetLongFileOrPath = Left(strLongFileOrPath, lBufferLen)
        End If
    End If

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

End Function

''' <summary>
''' This rebuilds the long form one path element at a time using Dir. It expects a path that starts
''' with a drive root such as "C:\". Empty or non-existent input returns Nothing.
''' </summary>
Private Function GetLongFileOrPath_NO_API(ByVal strShortFilePath As String) As String
    
    ' returns long name. No API in Win 9x machine
    ' Must supply a valid file system path
    ' At each pass, the next path element is appended until the
    ' entire path is rebuilt

    ' Dir is used on each level of the path in turn to extract
    ' the long name of that path element.

    On Error Resume Next

    Dim strPathBuilder As String
    Dim fCalledAsSubFunction As Boolean
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    If Len(strShortFilePath) < 1 Then
        'abort
        Exit Function
    End If

    ' does the file actually exist?
    If Not FileExists(strShortFilePath) Then
        'abort
    Else

        Dim strTempName As String
        Dim i As Integer
        Dim lStartPos As Integer

        ' ensure string ends in "\"
        If Right$(strShortFilePath, 1) <> "\" Then
            strShortFilePath = strShortFilePath & "\"
            ' This marks that a backslash was added here, so it is removed again at the end. Input
            ' that already ended in "\" keeps its trailing backslash.
            fCalledAsSubFunction = True
        End If

        'start at the root
        lStartPos = 4
        ' The search starts at position 4 to skip the three-character root, such as "C:\". For
        ' "C:\PROGRA~1\" the first backslash found is at 12.
        i = InStr(lStartPos, strShortFilePath, "\")

        Do While i
            'Dir to end of first element in the path
            'store temporarily, since this might be
            'the root directory

            strTempName = ""

            'NOTE: The C parameter (vbary) only flags names exactly,
            'as in CMD.EXE.  Modifying it allows for hidden files
            'to be returned. Atttributes for directories must also
            'be specified. Once the name is returned, they wildcards
            'are not used for subsequent calls.  They only apply
            'to the first call.
            'The long path is extracted one level at a time (thus, strTempName at
            'this point contains the long version of the name at that level
            '(not the whole path at that level).

            strTempName = FileSystem.Dir(Strings.Left(strShortFilePath, i - 1), vbHidden Or vbSystem Or vbDirectory)

            ' If Dir finds nothing, for example at the root, the short element is kept as it is.
            ' The error is cleared so the loop carries on under Resume Next.
            If Len(strTempName) = 0 Then
                strTempName = Mid(strShortFilePath, lStartPos, i - lStartPos)
                Err.Clear()
            End If

            ' build path string
            strPathBuilder = strPathBuilder & strTempName & "\"

            'Look for the next "\" unless the last element was the
            'filename.  If so, the Do loop ends and the path is returned.
            'Extract the next level using the last path position as the
            'starting location, and look for the next "\"

            lStartPos = i + 1
            i = InStr(lStartPos, strShortFilePath, "\")

        Loop

        ' For example, "C:\PROGRA~1" becomes "Program Files\" in the builder. The trailing
        ' backslash is trimmed and "C:\" is prepended at the end to give "C:\Program Files".
        If Len(strPathBuilder) > 0 And fCalledAsSubFunction Then
            'trim trailing "\"
            strPathBuilder = Left(strPathBuilder, Len(strPathBuilder) - 1)
        End If

        
        GetLongFileOrPath_NO_API = Left(strShortFilePath, 3) & strPathBuilder


    ' fall thru

    End If

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

End Function

Public Function GetTempPath() As String
    '    Routine Name :      GetTempPath
    '    Description  :      calls GetTempPath in the Windows Kernel to obtain the path of the system's "temp" path.
    '    Parameters   :      None
    '    Returns      :      A string that represents the temp path.  Ensured with the appended suffix: "\".
    '    Date Created :      14/05/03
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    Dim strTempPath As New VB6.FixedLengthString(260)

    On Error GoTo Err_Handler

    Dim dw As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    dw = GetTempPath_API(260, strTempPath.Value)

    GetTempPath = Left(strTempPath.Value, dw)

    ' A trailing backslash is guaranteed so callers can append a file name directly.
    If Right(GetTempPath, 1) <> "\" Then GetTempPath = GetTempPath & "\"

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetTempPath <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function GetTempFileName(Optional ByVal strFilePrefix As String = "tmp") As String
    '    Routine Name :      GetTempFileName
    '    Description  :      calls GetTempFileName in the Windows Kernel to obtain a temp file name.
    '    Parameters   :      strFilePrefix....Optional: Prefix to append to the file name - by default: tmp
    '    Returns      :      A string that represents the temp file name.
    '    Date Created :      14/05/03
    '    Date Modified:      17/09/03 Removed call to Green_TrimString
    '    Date Modified:      11/05/04 If val param not supplied then default to char.value 'tmp'.

    Dim strTfn As New VB6.FixedLengthString(260)

    On Error GoTo Err_Handler

    Dim lTmp As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' Passing 0 as wUnique makes the system pick a unique name and create the empty file. The
    ' caller owns deleting it. Only the first three characters of the prefix are used.
    lTmp = GetTempFileName_API(GetTempPath, strFilePrefix, 0, strTfn.Value)

    ' The fixed-length buffer is cut at the first null, leaving just the file name.
    GetTempFileName = Left(strTfn.Value, InStr(1, strTfn.Value, Chr(0)) - 1)

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.GetTempFileName <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function PathCompactByWidth(ByVal hDC As Integer, ByVal strPathOrFile As String, ByVal lNumPixels As Integer) As String
    '    Routine Name :      PathCompactByWidth
    '    Description  :      calls PathCompactPath in the Windows XP Shell dll to shorten Path or File if string's length is
    '                        greater than the supplied value (lNumPixels). Abbreviated text gets appended with ellipses (...).
    '    Parameters   :      hDC..............Handle of the device context of the font used to compare the size of the string and
    '                        the number of pixels used to display the string. The handle should have been obtained by the GetDC( ) function.
    '                        strPathOrFile....String buffer that contains the path to be modified.
    '                        lNumPixels.......The number of pixels the string will be compared against.  The string will be
    '                        truncated to fall within this size limit.
    '    Returns      :      A string of the truncated path or file.  If a file name then no dir's are included.
    '                        If a path then obviously no filename is part of the display.
    '    Date Created :      14/05/03
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim strTempstring As String
    Dim lPos As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' ini
    strTempstring = strPathOrFile
    ' A copy is passed so that the API can rewrite it in place. The copy's own length is the
    ' buffer size the API gets.
    lPos = PathCompactPath(hDC, strTempstring, lNumPixels)
    PathCompactByWidth = MGlobal.TrimNull(strTempstring)

Exit_Procedure:

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    Dim lNum As Integer
    lNum = Err.Number
    lErrCode = Err.Number
    strErrSource = "MFileUtils.PathCompactByWidth <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function PathCompactByChars(ByVal strPathOrFile As String, ByVal lNumChars As Integer) As String
    '    Routine Name :      PathCompactByChars
    '    Description  :      calls PathCompactPathEx in the Windows XP Shell dll to shorten Path or File if string's length is
    '                        greater than the supplied value (lNumChars). Abbreviated text gets appended with ellipses (...).
    '    Parameters   :      strPathOrFile....String buffer that contains the path to be abbreviated
    '                        lNumChars........The number of characters the string will be compared against.  The string will be
    '                        truncated to fall within this size limit.
    '    Returns      :      A string of the truncated path or file.  If a file name then no dir's are included.
    '                        If a path then obviously no filename is part of the display.
    '    Date Created :      19/09/03
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim strTempstring As String
    Dim lPos As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    ' ini
    strTempstring = New String(Chr(0), MAX_PATH)
    ' cchMax counts the terminating null, so lNumChars of 20 leaves at most 19 visible characters.
    ' The output buffer is MAX_PATH characters of nulls.
    lPos = PathCompactPathEx(strTempstring, strPathOrFile, lNumChars, 0)
    PathCompactByChars = MGlobal.TrimWhite(strTempstring)

Exit_Procedure:

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    Dim lNum As Integer
    lNum = Err.Number
    lErrCode = Err.Number
    strErrSource = "MFileUtils.PathCompactByChars <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function FindFile(ByVal RootPath As String, ByVal FileName As String) As String
    '    Routine Name :      FindFile
    '    Description  :      calls SearchTreeForFile API (from IMAGHLP.DLL) to locate a file and return the full path and file name of it
    '    Parameters   :      RootPath..........str...Where to start looking from.  Eg. if supplied with "C:\" it will search the whole
    '                        C drive - or specify a sub dir to start further down to speed up the search.
    '                        filename..........str...The name of the file you want to find.

    '    Returns      :      A string containing the full path and name of the file. Nothing if nothing was found.

    '    Date Created :      19/09/03
    '    Date Modified:      04/02/04 Removed call to Green_Null & returns Null(nothing) if file not found
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    'vars
    Dim strPathOfFile As String
    Dim lResult As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String


    strPathOfFile = Space(510)

    lResult = SearchTreeForFile(RootPath, FileName, strPathOfFile)

    ' A nonzero result means the file was found. The 510-character buffer then holds the
    ' null-terminated full path.
    If lResult Then
        FindFile = MGlobal.TrimNull(strPathOfFile)
    Else
        'return 'Null' if nothing is found.  Shouldn't return ""
        FindFile = Nothing
    End If

Exit_Procedure:

    ' protect the following from a real error appearing - our error would overwrite that real error
    On Error Resume Next

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    ' Errors are swallowed here. The caller gets Nothing both when nothing is found and when an
    ' error occurs.
    FindFile = Nothing
    Resume Exit_Procedure
End Function

Public Function FileExecute(ByVal strFilename As String, ByVal strParameters As String, ByVal strViewPath As String, Optional ByRef hWnd As Integer = 0) As Integer
    '    Routine Name :      FileExecute
    '    Description  :      calls ShellExec API to run files associated with known file extensions
    '                        this method will run the files/script with the default app/utility assigned by windows to the file extension
    '    Parameters   :      strFileName.......path to file to be executed
    '                        strParameters.....command line paramaters (path if no /d)
    '                        strViewPath.......path to set as current for /a app

    '    Returns      :      the instance handle or >32 if success in starting app, or error code if failed
    '    Date Created :      16/02/00
    '    Date Modified:      09/07/01 Incorporated 0 default for hWnd
    '                        19/09/03 Replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim lInstance As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String


    ' Show mode 1 opens the program in a normal window.
    lInstance = ShellExecute(hWnd, "open", strFilename, strParameters, strViewPath, 1)
    ' ShellExecute returns a value above 32 on success. Smaller values are error codes, and they
    ' trigger the "Open With" dialog through RUNDLL32.
    If lInstance < 32 Then
        ' check for association
        lInstance = ShellExecute(hWnd, "open", "RUNDLL32.EXE", "shell32.dll,OpenAs_RunDLL " & Chr(34) & strFilename & Chr(34), strViewPath, 1)
    End If

    FileExecute = lInstance

Exit_Procedure:

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.FileExecute <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

Public Function AppendTextToFile(ByVal strFilename As String, ByVal strData As String) As Boolean
    '    Routine Name :      AppendTextToFile
    '    Description  :      appends text to a text file using normal VB Open statement
    '    Parameters   :      strFilename......name of file to be opened
    '                        strData..........data to be appended to the end of the file
    '    Returns      :      True/False
    '                        False may be returned if the file couldn't be opened for some reason e.g. locked by another user.
    '    Date Created :      unknown
    '    Date Modified:      19/09/03 Replaced calls to Green_Error with Err.Raise statements
    '                        28/09/03 Use "FileOpen" and generally tidy code

    On Error GoTo Err_Handler

    ' vars
    Dim lFile As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String


    AppendTextToFile = False


    lFile = FreeFile()
    FileOpen(lFile, strFilename, OpenMode.Append)
    ' PrintLine adds a line break after the data, so each call appends one line.
    PrintLine(lFile, strData)
    FileClose(lFile)
    ' Clearing the file number after closing stops Exit_Procedure from closing it a second time.
    lFile = 0

    AppendTextToFile = True

Exit_Procedure:

    ' Errors from the cleanup close are ignored so they do not replace the error stored by the
    ' handler.
    On Error Resume Next

    If lFile Then
        FileClose(lFile)
        lFile = 0
    End If
    
    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:

    Select Case Err.Number
        ' Error 76 is path not found. The folder part of the file name is created and the open is
        ' tried again.
        Case 76
            'out dir doesn't exist
            If MFolderBrowse.CreateDirectory(MFileUtils.GetFilePath(strFilename)) Then
                ' Resume re-runs the statement that raised, which is the FileOpen.
                Resume
            Else
                ' If the folder cannot be created, the result is False and no error is raised.
                Exit Function
            End If

        Case Else
            lErrCode = Err.Number
            strErrSource = "MFileUtils.AppendTextToFile <-- " & Err.Source
            strErrDescription = Err.Description
            Resume Exit_Procedure

    End Select

End Function

Public Function ReadTextFile(ByVal strFilename As String) As String
    '    Routine Name :      ReadTextFile
    '    Description  :      reads a text file & returns the text as a string
    '    Parameters   :      strFilename..Name of file to be read
    '    Returns      :      string containing file
    '    Date Created :      09/09/98
    '    Date Modified:      19/09/03 replaced calls to Green_Error with Err.Raise statements

    On Error GoTo Err_Handler

    ' vars
    Dim lFile As Integer
    Dim lLen As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    If Not FileExists(strFilename) Then
        'error - file not found
        Err.Raise(53)
    End If

    ' The byte length from FileLen is checked against the 12,800,000-byte limit below.
    lLen = FileLen(strFilename)


    ' safety check for big nasty files..... er maybe I watch too much TV
    If lLen > 12800000 Then
        'error - out of memory
        Err.Raise(14)
    End If

    ' number of characters to read, which multi-byte text makes smaller than the byte count
    lLen = System.Text.Encoding.Default.GetCharCount(File.ReadAllBytes(strFilename))

    ' open file
    lFile = FreeFile()
    FileOpen(lFile, strFilename, OpenMode.Input)

    ' read
    ReadTextFile = ReadTextFile & InputString(lFile, lLen)

    ' close
    FileClose(lFile)
    lFile = 0

Exit_Procedure:

    On Error Resume Next

    If lFile Then
        FileClose(lFile)
        lFile = 0
    End If

    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If

    Exit Function

Err_Handler:
    lErrCode = Err.Number
    strErrSource = "MFileUtils.ReadTextFile <-- " & Err.Source
    strErrDescription = Err.Description
    Resume Exit_Procedure
End Function

''' <summary>
''' This reads lLenToRead characters starting at byte lStartPos. lLenRemaining carries back what is
''' left so callers can loop until it reaches 0.
''' </summary>
Public Function ReadTextFileSection(ByVal strFilename As String, ByVal lStartPos As Integer, ByVal lLenToRead As Integer, ByRef lLenRemaining As Integer) As String
    ' ------------------------------------------------
    ' SYNOPSIS     :
    '               strSection = ReadTextFileSection( strFileName As String, lStartPos As Integer, lLenToRead As Integer, lLenRemaining As Integer )
    '
    ' PARAMETERS   : short - path of file to be read
    '                lStartPos - pos in file to start from (1 = start of file)
    '                lLenToRead - number of chars to read
    '                lLenRemaining - reference to return number of unread chars
    '                                at the end of the file, zero if reached
    ' RETURNS      : string, empty at end of file
    '                lLenRemaining - rtn number of unread chars
    ' HISTORY      : added Unicode support -
    '                passing back remaining unread Unicode chars,
    '                not total unread bytes, and error handling
    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -

    ' use our error handler ...
    On Error GoTo Err_Handler

    ' vars
    Dim lFile As Integer
    Dim lFileLen As Integer
    Dim lErrCode As Integer
    Dim strErrSource As String
    Dim strErrDescription As String

    If Not FileExists(strFilename) Then
        'error - file not found
        Err.Raise(53)
    End If

    ' hi zero... errone programmer...
    If lStartPos < 1 Then lStartPos = 1

    ' length of file
    lFileLen = FileLen(strFilename)

    ' Checking the validity of the start pos and the buffer size against actual file size.
    ' these checks written because The Files String may have more text than the file has yet.
    If lStartPos > lFileLen Then  ' beyond end of file...
        ' A start position past the file length counts as the end. It gives an empty
        ' string and 0 remaining.
        lLenRemaining = 0
        ReadTextFileSection = ""
        Exit Function
    End If

    ' adjust remaining length if past start
    lLenRemaining = lFileLen - lStartPos + 1
    ' adjust the len to read if its higher than what we have in the file
    If lLenToRead > lLenRemaining Then lLenToRead = lLenRemaining

    ' safety check for big nasty files..... er maybe I watch too much TV
    If lLenToRead > 12800000 Then
        ' Reads longer than this limit are cut down to it rather than refused.
        lLenToRead = 12800000
    End If

    ' opened ok? read on MacDuff...
    lFile = FreeFile()
    FileOpen(lFile, strFilename, OpenMode.Input)

    ' start at that there byte...
    Seek(lFile, lStartPos)

    ' read and return...
    ReadTextFileSection = InputString(lFile, lLenToRead)

    ' close
    FileClose(lFile)
    lFile = 0

    ' The remainder is reduced by the characters actually returned, which can be fewer than the
    ' bytes requested.
    lLenRemaining = lLenRemaining - Len(ReadTextFileSection)
    ' safety catch for unexpected differences in file length compared to other
    ' statements in this function - prevent negative remainders
    If lLenRemaining < 0 Then lLenRemaining = 0

Exit_Procedure:

    On Error Resume Next

    If lFile Then
        FileClose(lFile)
        lFile = 0
    End If
        
    If lErrCode Then
        On Error GoTo 0
        Err.Raise(lErrCode, strErrSource, strErrDescription)
    End If
    
    Exit Function

Err_Handler:
    Select Case Err.Number
        ' Error 62 means InputString ran past the end of the file, which happens when multi-byte
        ' characters make the character count smaller than the byte count. The read length is
        ' halved and the read is retried. Because Option Strict is off, the halved Double is
        ' rounded to even when stored back, so 7 becomes 4 and 5 becomes 2.
        Case 62
            'fix Unicode issues by halving value
            lLenToRead = lLenToRead / 2
            ' restart
            Seek(lFile, lStartPos)
            ' Resume re-runs the InputString that raised. It repeats with a smaller length each
            ' time error 62 comes back.
            Resume 'resume statement that we in fact errored on
        Case Else
            lErrCode = Err.Number
            strErrSource = "MFileUtils.ReadTextFile <-- " & Err.Source
            strErrDescription = Err.Description
            Resume Exit_Procedure
    End Select

End Function
End Module
