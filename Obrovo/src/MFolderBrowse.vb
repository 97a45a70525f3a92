' Shows the Windows shell folder picker and returns the chosen folder with a trailing backslash,
' or "" if the user cancels. BrowseForFolder first makes sure the starting folder exists, creating
' it if needed, and stores it in pInitPath. It then fills a BrowseInfo with the owner window, an
' ANSI title pointer, flags and a callback pointer, and calls SHBrowseForFolder. While the dialog
' is open, the shell calls BrowseCallbackProc: on start it selects pInitPath, and on each
' selection change it shows the new path as status text. pInitPath and pCallback are module-level,
' so each call to BrowseForFolder replaces them. Errors are re-raised with a source chain that
' names this module.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Module MFolderBrowse

	Private Const mMOD_NAME As String = "MFolderBrowse"

	' Browse for folder:
	Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Integer
	''' <summary>
	''' Writes the path into a buffer the caller allocates, so callers pass Space(MAX_PATH) and cut
	''' the result at the first null.
	''' </summary>
	Private Declare Function SHGetPathFromIDList Lib "shell32"  (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
	Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
	''' <summary>
	''' Sends the BFFM messages to the dialog; lParam carries a pointer to an ANSI string.
	''' </summary>
	Private Declare Function SendMessageLong Lib "user32"  Alias "SendMessageA" (ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

	''' <summary>
	''' Passed ByRef to SHBrowseForFolder, so the field order must match the shell's structure;
	''' pointers are held as 32-bit Integers.
	''' </summary>
	Private Structure BrowseInfo
		Dim hwndOwner As Integer
		Dim pIDLRoot As Integer
		Dim pszDisplayName As Integer
		Dim lpszTitle As Integer
		Dim ulFlags As Integer
		Dim lpfnCallback As Integer
		Dim lParam As Integer
		Dim iImage As Integer
	End Structure

	Private Const BIF_RETURNONLYFSDIRS As Short = &H1s
	Private Const BIF_DONTGOBELOWDOMAIN As Short = &H2s
	Private Const BIF_STATUSTEXT As Short = &H4s
	Private Const MAX_PATH As Short = 260s
	Private Const BFFM_INITIALIZED As Short = 1s
	Private Const BFFM_SELCHANGED As Short = 2s
	Private Const WM_USER As Integer = &H400
	''' <summary>
	''' WM_USER + 100 = 1124 and WM_USER + 102 = 1126, the ANSI forms of these messages, which match
	''' the ANSI strings sent with them.
	''' </summary>
	Private Const BFFM_SETSTATUSTEXT As Decimal = WM_USER + 100
	Private Const BFFM_SETSELECTION As Decimal = WM_USER + 102

	Private Delegate Function BrowseCallbackProcDelegate(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lp As Integer, ByVal pData As Integer) As Integer

	''' <summary>
	''' Held at module level so the callback stays alive while the dialog is open.
	''' </summary>
	Private pCallback As BrowseCallbackProcDelegate

	''' <summary>
	''' Set by BrowseForFolder and read by the callback when the dialog starts.
	''' </summary>
	Private pInitPath As String

	Public Function BrowseForFolder(ByVal hWnd As Integer, ByVal szTitle As String, ByVal szInitPath As String, Optional ByVal fIncludeNetwork As Boolean = False) As String
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		Dim udtBI As BrowseInfo
		Dim iFolderID As Integer
		Dim szPath As String
		Dim pTitle As IntPtr

		' Save initial path globally
		pInitPath = ""
		' An empty path, or one that cannot be created, leaves pInitPath as "".
		If Len(szInitPath) > 0 Then
			If CreateDirectory(szInitPath) Then  ' Make sure initial path exists
				' For example, "C:\Data\" becomes "C:\Data".
				pInitPath = IIf(Right(szInitPath, 1) = "\", Left(szInitPath, Len(szInitPath) - 1), szInitPath)  ' Strip trailing "\"
			End If
		End If

		With udtBI
			' Gather Browse Info structure components:
			.hwndOwner = hWnd
			' The title is copied to unmanaged memory and freed as soon as the dialog returns.
			pTitle = Marshal.StringToHGlobalAnsi(szTitle)
			.lpszTitle = pTitle.ToInt32()  ' Zero terminate title
			pCallback = AddressOf BrowseCallbackProc
			.lpfnCallback = Marshal.GetFunctionPointerForDelegate(pCallback).ToInt32()
			' Leaving out network folders adds BIF_DONTGOBELOWDOMAIN; both choices return only
			' file-system folders and show status text.
			If fIncludeNetwork Then
				.ulFlags = BIF_RETURNONLYFSDIRS Or BIF_STATUSTEXT
			Else
				.ulFlags = BIF_RETURNONLYFSDIRS Or BIF_STATUSTEXT Or BIF_DONTGOBELOWDOMAIN
			End If
		End With

		' Invoke the dialog box:
		iFolderID = SHBrowseForFolder(udtBI)
		Marshal.FreeHGlobal(pTitle)
		' A non-zero ID list means the user chose a folder; zero means the dialog was cancelled.
		If iFolderID Then
			' Yes, get the path:
			szPath = Space(MAX_PATH)
			SHGetPathFromIDList(iFolderID, szPath)
			' For example, a buffer holding "C:\Data" then a null gives InStr = 8, so Left keeps 7
			' characters, and the next line returns "C:\Data\".
			szPath = Left(szPath, InStr(szPath, vbNullChar) - 1)  ' Strip extra null characters
			szPath = szPath & IIf(Right(szPath, 1) = "\", "", "\") ' Add final backslash
			BrowseForFolder = szPath
		Else
			BrowseForFolder = ""
		End If

ErrExit:
		If lErrNumber Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Function

ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".BrowseForFolder <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Function

	''' <summary>
	''' Returns 0 for every message.
	''' </summary>
	Private Function BrowseCallbackProc(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lp As Integer, ByVal pData As Integer) As Integer
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		Dim szPath As String
		Dim pStr As IntPtr

		szPath = Space(MAX_PATH)
		Select Case uMsg
			Case BFFM_INITIALIZED
				szPath = pInitPath
				pStr = Marshal.StringToHGlobalAnsi(szPath)
				' A wParam of -1 (TRUE) tells the dialog that lParam is a path string, not an ID
				' list.
				SendMessageLong(hWnd, BFFM_SETSELECTION, -1, pStr.ToInt32())
				Marshal.FreeHGlobal(pStr)
			Case BFFM_SELCHANGED
				' lp is the ID list of the new selection; items outside the file system give an
				' empty path, so the status text is left as it was.
				SHGetPathFromIDList(lp, szPath)
				szPath = Left(szPath, InStr(szPath, vbNullChar) - 1)  ' Strip extra null characters
				If Len(szPath) > 0 Then
					szPath = szPath & IIf(Right(szPath, 1) = "\", "", "\") ' Add final backslash
					pStr = Marshal.StringToHGlobalAnsi(szPath)
					SendMessageLong(hWnd, BFFM_SETSTATUSTEXT, 0, pStr.ToInt32())
					Marshal.FreeHGlobal(pStr)
				End If
		End Select

		BrowseCallbackProc = 0

ErrExit:
		If lErrNumber Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Function

ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".BrowseCallbackProc <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Function

	''' <summary>
	''' Returns its argument unchanged.
	''' </summary>
	Private Function AddrToLong(ByRef FuncAddr As Integer) As Integer
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		AddrToLong = FuncAddr

ErrExit:
		On Error Resume Next
		If lErrNumber Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Function

ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".AddrToLong <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Function

	' ------------------------------
	' Returns: True if Dir exists or can be created
	Function CreateDirectory(ByVal InputDirName As String) As Boolean
		' An existing path returns True at once. Otherwise the name is trimmed and given a
		' trailing backslash, and MakeSureDirectoryPathExists creates each missing level.
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		Dim result As Integer
		Dim szDir As String
		If FileExists(InputDirName) Then
			CreateDirectory = True
			Exit Function
		End If
		szDir = Trim(InputDirName)
		szDir = szDir & IIf(Right(szDir, 1) = "\", "", "\")  ' Add final backslash
		result = MakeSureDirectoryPathExists(szDir)  ' Returns non-zero if successful
		' A non-zero result becomes True and zero becomes False.
		CreateDirectory = result

ErrExit:
		If lErrNumber Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Function

ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".CreateDirectory <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Function
End Module
