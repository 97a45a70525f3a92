' Wraps the Windows Open and Save file dialogs behind public fields in the style of the VB6
' CommonDialog control. Callers set the fields and call ShowOpen or ShowSave. Both go through
' ShowFileDlg, which packs the fields into an OPENFILENAME structure, calls the matching API and
' writes the chosen path back to FileName. On a zero return, RaiseDialogError turns the extended
' error code into a CDG_ERRORCONSTANTS number and raises it. Each routine catches errors, prefixes
' its own name to Err.Source and re-raises, except that ShowOpen and ShowSave swallow the cancel
' code.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The only state is the public fields, so an instance can be reused. FileName carries the last
''' result into the next call as the pre-filled name.
''' </summary>
Friend Class CCommonDlg

    ''' <summary>
    ''' Prefix for each routine's sTHIS_PROC name. Every handler prepends that name to Err.Source,
    ''' building chains such as "CCommonDlg.ShowOpen &lt;-- CCommonDlg.ShowFileDlg &lt;-- ...".
    ''' </summary>
    Const mMOD_NAME As String = "CCommonDlg"

    ' API Declares

#Region "Enumerations"

    ''' <summary>
    ''' Selects which API ShowFileDlg calls. Any other value reaches its Case Else, which is handled
    ''' like a failed dialog.
    ''' </summary>
    Private Enum SHOW_DLG_FLAGS
        SHOW_OPEN = 0
        SHOW_SAVE = 1
    End Enum

    'The Windows dialog constants.  Many don't apply to Visual Basic
    Public Enum CDG_OPENSAVECONSTANTS
        ''' <summary>
        ''' Bit flags that callers OR together into Flags, which ShowFileDlg copies unchanged into
        ''' OPENFILENAME.Flags; e.g. cdlOFNFileMustExist Or cdlOFNHideReadOnly gives &amp;H1004.
        ''' </summary>
        cdlOFNAllowMultiselect = &H200
        cdlOFNCreatePrompt = &H2000
        cdlOFNExplorer = &H80000
        cdlOFNExtensionDifferent = &H400
        cdlOFNFileMustExist = &H1000
        cdlOFNHelpButton = &H10
        cdlOFNHideReadOnly = &H4
        cdlOFNLongNames = &H200000
        cdlOFNNoChangeDir = &H8
        cdlOFNNoDereferenceLinks = &H100000
        cdlOFNNoLongNames = &H40000
        cdlOFNNoReadOnlyReturn = 32768
        cdlOFNNoValidate = &H100
        cdlOFNOverwritePrompt = &H2
        cdlOFNPathMustExist = &H800
        cdlOFNReadOnly = &H1
        cdlOFNShareAware = &H4000
    End Enum

    ''' <summary>
    ''' Flag values named for the colour dialog; the file-dialog path here does not read them.
    ''' </summary>
    Public Enum CDG_COLORCONSTANTS
        cdCClFullOpen = &H2
        cdlCCShowHelp = &H8
        cdlCCPreventFullOpen = &H4
        cdlCCRGBInit = &H1
    End Enum

    ''' <summary>
    ''' Flag values named for the font dialog, kept with the other dialog constant sets.
    ''' </summary>
    Public Enum CDG_FONTCONSTANTS
        cdlCFANSIOnly = &H400
        cdlCFApply = &H200
        cdlCFBoth = &H3
        cdlCFEffects = &H100
        cdlCFFixedPitchOnly = &H4000
        cdlCFForceFontExist = &H10000
        cdlCFHelpButton = &H4
        cdlCFLimitSize = &H2000
        cdlCFNoFaceSel = &H80000
        cdlCFNoSimulations = &H1000
        cdlCFNoSizeSel = &H200000
        cdlCFNoStyleSel = &H100000
        cdlCFNoVectorFonts = &H800
        cdlCFPrinterFonts = &H2
        cdlCFScalableOnly = &H20000
        cdlCFScreenFonts = &H1
        cdlCFTTOnly = &H40000
        cdlCFWYSIWYG = 32768
    End Enum

    Public Enum CDG_HELPCONSTANTS
        cdlHelpCommandHelp = &H102
        cdlHelpContents = &H3
        cdlHelpContext = &H1
        cdlHelpContextPopup = &H8
        cdlHelpForceFile = &H9
        cdlHelpHelpOnHelp = &H4
        cdlHelpIndex = &H3
        cdlHelpKey = &H101
        cdlHelpPartialKey = &H105
        cdlHelpQuit = &H2
        cdlHelpSetContents = &H5
        cdlHelpSetIndex = &H5
    End Enum

    ' custom defined class enumerations
    Public Enum CDG_PRINTERCONSTANTS
        ''' <summary>
        ''' Flag values named for the print dialog.
        ''' </summary>
        cdlPDAllPages = &H0
        cdlPDCollate = &H10
        cdlPDDisablePrintToFile = &H80000
        cdlPDHelpButton = &H800
        cdlPDHidePrintToFile = &H100000
        cdlPDNoPageNums = &H8
        cdlPDNoSelection = &H4
        cdlPDNoWarning = &H80
        cdlPDPageNums = &H2
        cdlPDPrintSetup = &H40
        cdlPDPrintToFile = &H20
        cdlPDReturnDC = &H100
        cdlPDReturnDefault = &H400
        cdlPDReturnIC = &H200
        cdlPDSelection = &H1
        cdlPDUseDevModeCopies = &H40000
    End Enum

    ''' <summary>
    ''' Error numbers this class raises to callers. RaiseDialogError maps extended codes onto them,
    ''' and cdlCancel (32755) is the one ShowOpen and ShowSave treat as a normal outcome.
    ''' </summary>
    Public Enum CDG_ERRORCONSTANTS
        cdlAlloc = 32752
        cdlCancel = 32755
        cdlDialogFailure = 32768
        cdlFindResFailure = 32761
        cdlHelp = 32751
        cdlInitialization = 32765
        cdlLoadResFailure = 32760
        cdlLockResFailure = 32759
        cdlMemAllocFailure = 32758
        cdlMemLockFailure = 32757
        cdlNoFonts = 24574
        cdlBufferTooSmall = 20476
        cdlInvalidFileName = 20477
        cdlSubclassFailure = 20478
        cdlCreateICFailure = 28661
        cdlDndmMismatch = 28662
        cdlGetDevModeFail = 28666
        cdlInitFailure = 28665
        cdlLoadDrvFailure = 28667
        cdlLoadStrFailure = 32762
        cdlNoDefaultPrn = 28663
        cdlNoDevices = 28664
        cdlParseFailure = 28669
        cdlPrinterCodes = 28671
        cdlPrinterNotFound = 28660
        cdlRetDefFailure = 28668
        cdlSetupFailure = 28670
    End Enum

    '--- end of constants
    ' title CCommonDlg
#End Region

#Region "Private Shared Constants"
    'The constants below have the prefix CDERR_, as returned
    'by CommDlgExtendedError()
    Private Const CDERR_DIALOGFAILURE As Integer = &HFFFF '  65535
    Private Const CDERR_FINDRESFAILURE As Integer = 6
    ''' <summary>
    ''' Zero is what CommDlgExtendedError returns when the dialog closed with no error, which is how
    ''' a Cancel press reaches RaiseDialogError.
    ''' </summary>
    Private Const CDERR_GENERALCODES As Integer = &H0
    Private Const CDERR_INITIALIZATION As Integer = 2
    Private Const CDERR_LOADRESFAILURE As Integer = 7
    Private Const CDERR_LOADSTRFAILURE As Integer = 5
    Private Const CDERR_LOCKRESFAILURE As Integer = 8
    Private Const CDERR_MEMALLOCFAILURE As Integer = 9
    Private Const CDERR_MEMLOCKFAILURE As Integer = 10
    Private Const CDERR_NOHINSTANCE As Integer = 4
    Private Const CDERR_NOHOOK As Integer = 11
    Private Const CDERR_NOTEMPLATE As Integer = 3
    Private Const CDERR_REGISTERMSGFAIL As Integer = 12
    Private Const CDERR_STRUCTSIZE As Integer = 1
    Private Const CFERR_CHOOSEFONTCODES As Integer = &H2000 '  8192
    Private Const CFERR_MAXLESSTHANMIN As Integer = &H2002 '  8194
    Private Const CFERR_NOFONTS As Integer = &H2001 '  8193
    Private Const FNERR_BUFFERTOOSMALL As Integer = &H3003 '  12291
    Private Const FNERR_FILENAMECODES As Integer = &H3000 '  12288
    Private Const FNERR_INVALIDFILENAME As Integer = &H3002 '  12290
    Private Const FNERR_SUBCLASSFAILURE As Integer = &H3001 '  12289
    Private Const FRERR_BUFFERLENGTHZERO As Integer = &H4001 '  16385
    Private Const FRERR_FINDREPLACECODES As Integer = &H4000 '  16384
    Private Const PDERR_CREATEICFAILURE As Integer = &H100A '  4106
    Private Const PDERR_DEFAULTDIFFERENT As Integer = &H100C '  4108
    Private Const PDERR_DNDMMISMATCH As Integer = &H1009 '  4105
    Private Const PDERR_GETDEVMODEFAIL As Integer = &H1005 '  4101
    Private Const PDERR_INITFAILURE As Integer = &H1006 '  4102
    Private Const PDERR_LOADDRVFAILURE As Integer = &H1004 '  4100
    Private Const PDERR_NODEFAULTPRN As Integer = &H1008 '  4104
    Private Const PDERR_NODEVICES As Integer = &H1007 '  4103
    Private Const PDERR_PARSEFAILURE As Integer = &H1002 '  4098
    Private Const PDERR_PRINTERCODES As Integer = &H1000 '  4096
    Private Const PDERR_PRINTERNOTFOUND As Integer = &H100B '  4107
    Private Const PDERR_RETDEFFAILURE As Integer = &H1003 '  4099
    Private Const PDERR_SETUPFAILURE As Integer = &H1001 '  4097
    '--- end of constants
    Private Const ciMaxFilenameLength As Short = 4096
#End Region

#Region "Class Member Variables"

    ''' <summary>
    ''' Entries are "|"-separated description|pattern pairs, e.g. "Text (*.txt)|*.txt|All
    ''' (*.*)|*.*". ShowFileDlg converts them to the null-separated form the API reads.
    ''' </summary>
    Public Filter As String
    ''' <summary>
    ''' Passed straight to nFilterIndex, which the API counts in filter pairs starting at 1.
    ''' </summary>
    Public FilterIndex As Integer
    ''' <summary>
    ''' Combination of CDG_OPENSAVECONSTANTS bits.
    ''' </summary>
    Public Flags As Integer
    Public CancelError As Boolean
    Public DialogTitle As String
    Public InitDir As String
    ''' <summary>
    ''' Owner window handle. Class_Initialize sets it to 0, which opens the dialog with no owner.
    ''' </summary>
    Public hWnd As Integer ' MSSTDFMT.StdHandle

    ''' <summary>
    ''' Both input and output: its text pre-fills the file buffer, and afterwards it holds the
    ''' selected path, or "" when the dialog failed or was cancelled.
    ''' </summary>
    Public FileName As String
    ''' <summary>
    ''' Read only to pre-fill the lpstrFileTitle buffer.
    ''' </summary>
    Public FileTitle As String
    ''' <summary>
    ''' Applied only when non-empty; otherwise lpstrDefExt keeps the structure's default value.
    ''' </summary>
    Public DefaultExt As String

    ''' <summary>
    ''' Mirrors the Win32 OPENFILENAME layout and is passed whole to the API. Member order and sizes
    ''' must stay as they are, or the API reads the wrong fields. lpstrFile comes back holding the
    ''' result.
    ''' </summary>
    Private Structure OPENFILENAME
        Public lStructSize As Integer
        Public hwndOwner As Integer
        Public hInstance As Integer
        Public lpstrFilter As String
        Public lpstrCustomFilter As String
        Public nMaxCustFilter As Integer
        Public nFilterIndex As Integer
        Public lpstrFile As String
        Public nMaxFile As Integer
        Public lpstrFileTitle As String
        Public nMaxFileTitle As Integer
        Public lpstrInitialDir As String
        Public lpstrTitle As String
        Public Flags As Integer
        Public nFileOffset As Short
        Public nFileExtension As Short
        Public lpstrDefExt As String
        Public lCustData As Integer
        Public lpfnHook As Integer
        Public lpTemplateName As String
    End Structure

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Shows the Open dialog through ShowFileDlg. A cancel is swallowed, so callers get a normal
    ''' return with FileName set to "". Any other error is re-raised with this routine's name
    ''' prefixed to its source.
    ''' </summary>
    Public Sub ShowOpen()

        Const sTHIS_PROC As String = mMOD_NAME & ".ShowOpen"

        Dim iErrNum As Integer
        Dim sErrSrc As String
        Dim sErrDesc As String

        On Error GoTo ErrorHandler

        Call ShowFileDlg(SHOW_DLG_FLAGS.SHOW_OPEN)

ErrorExit:
        ' The handler is switched off first so the Err.Raise below goes to the caller instead of
        ' looping back into ErrorHandler.
        On Error GoTo 0

        ' iErrNum stays 0 when ShowFileDlg returned normally, so Case 0 does nothing. Errors
        ' arrive here through ErrorHandler's Resume.
        Select Case iErrNum
            Case CDG_ERRORCONSTANTS.cdlCancel
                'Do nothing

            Case 0

            Case Else
                Err.Raise(iErrNum, sErrSrc, sErrDesc)

        End Select
        Exit Sub

ErrorHandler:
        ' Captured before Resume, which clears the Err object.
        iErrNum = Err.Number
        sErrSrc = sTHIS_PROC & " <-- " & Err.Source
        sErrDesc = Err.Description
        Resume ErrorExit

    End Sub

    ''' <summary>
    ''' Same flow as ShowOpen but for the Save dialog; keep the two in step when changing error
    ''' handling.
    ''' </summary>
    Public Sub ShowSave()

        Const sTHIS_PROC As String = mMOD_NAME & ".ShowSave"

        Dim iErrNum As Integer
        Dim sErrSrc As String
        Dim sErrDesc As String

        On Error GoTo ErrorHandler

        Call ShowFileDlg(SHOW_DLG_FLAGS.SHOW_SAVE)

ErrorExit:
        On Error GoTo 0

        Select Case iErrNum
            Case CDG_ERRORCONSTANTS.cdlCancel
                'Do nothing

            Case 0

            Case Else
                Err.Raise(iErrNum, sErrSrc, sErrDesc)

        End Select
        Exit Sub

ErrorHandler:
        iErrNum = Err.Number
        sErrSrc = sTHIS_PROC & " <-- " & Err.Source
        sErrDesc = Err.Description
        Resume ErrorExit

    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds OPENFILENAME from the public fields and calls the open or save API. On success it
    ''' writes the cleaned path to FileName. On failure it clears FileName and calls
    ''' RaiseDialogError, whose error is caught here and re-raised with this routine's name added.
    ''' </summary>
    Private Sub ShowFileDlg(ByRef sdfShowType As SHOW_DLG_FLAGS)

        Const sTHIS_PROC As String = mMOD_NAME & ".ShowFileDlg"

        Dim uShellFile As OPENFILENAME 'user defined data type

        Dim iRet As Integer
        Dim sFilter As String
        Dim iCharCount As Integer
        Dim iErrNum As Integer
        Dim sErrSrc As String
        Dim sErrDesc As String

        On Error GoTo ErrorHandler

        ' Set first because the API checks this size. A mismatch comes back as CDERR_STRUCTSIZE
        ' and is raised as cdlDialogFailure.
        uShellFile.lStructSize = Len(uShellFile)

        uShellFile.hwndOwner = hWnd
        ' Instance handle of the running program, taken from the VB6 compatibility library.
        uShellFile.hInstance = VB6.GetHInstance.ToInt32

        sFilter = Filter

        'The filter lpstrFilter string passed to GetOpen/SaveFileName
        'must have "\0" instead of "|".  Since VB delimits filter entries
        'with "|", we must replace "|" with "\0"
        iCharCount = 1
        ' Each InStr restarts at the last replaced position; that character is now a null, so the
        ' search moves on. Example: "Text|*.txt|All|*.*" becomes "Text\0*.txt\0All\0*.*". An empty
        ' Filter finds nothing and exits at once.
        Do While iCharCount > 0
            iCharCount = InStr(iCharCount, sFilter, "|")
            If iCharCount > 0 Then Mid(sFilter, iCharCount, 1) = vbNullChar
        Loop

        'The filter string we passed to the dialog lpstrFilter member
        'must have two terminating null characters, so add a third
        If Right(sFilter, 1) <> vbNullChar Then sFilter = sFilter & vbNullChar
        ' Example: "Text\0*.txt" gets one null appended. A Filter that already ended in "|"
        ' already ends in a null and gets nothing added. An empty Filter becomes a single null.
        uShellFile.lpstrFilter = sFilter
        ' The assignments that follow pad FileName with nulls to ciMaxFilenameLength characters.
        ' For example, "a.txt" (5 chars) plus Mid from position 6 of 4096 nulls gives 4091 nulls,
        ' 4096 in all, and nMaxFile becomes 4095. A FileName of 4096 or more characters gets no
        ' padding, because Mid past the end returns "". lpstrFileTitle is padded the same way, but
        ' nMaxFileTitle copies nMaxFile.
        uShellFile.nFilterIndex = FilterIndex

        'The lpstrFile member is set to the FileName property.
        uShellFile.lpstrFile = FileName & Mid(New String(vbNullChar, ciMaxFilenameLength), Len(FileName) + 1)

        'The nMaxFile member is set to the maximum number of characters
        'the string pointed to by the lpstrFile element can hold
        uShellFile.nMaxFile = Len(uShellFile.lpstrFile) - 1

        'The lpstrFileTitle string is set to the FileTitle property.
        uShellFile.lpstrFileTitle = FileTitle & Mid(New String(vbNullChar, ciMaxFilenameLength), Len(FileTitle) + 1)

        'nMaxFileTitle is set to the length of the lpstrFileTitle string.
        uShellFile.nMaxFileTitle = uShellFile.nMaxFile

        'The lpstrInitialDir is set to the InitDir property. If the InitDir
        'property is uninitialized (has zero length), the CommonDialog class
        'uses the current directory as specified by Windows as the initial
        'directory.
        uShellFile.lpstrInitialDir = InitDir

        'The lpstrTitle is set to the DialogTitle property.
        uShellFile.lpstrTitle = DialogTitle

        'The lpstrDefExt member is set to the DefaultExt property.
        If Len(DefaultExt) > 0 Then uShellFile.lpstrDefExt = DefaultExt
        'The Flags member is set to the properties.
        uShellFile.Flags = Flags

        ' Only SHOW_OPEN and SHOW_SAVE call the API. Any other value leaves iRet at 0 and so takes
        ' the failure branch below.
        Select Case sdfShowType
            Case SHOW_DLG_FLAGS.SHOW_OPEN
                iRet = GetOpenFileName(uShellFile)
            Case SHOW_DLG_FLAGS.SHOW_SAVE
                iRet = GetSaveFileName(uShellFile)
            Case Else
                iRet = 0
        End Select

        ' A zero return means cancel or error. RaiseDialogError raises on every path, so control
        ' leaves this branch for ErrorHandler.
        If iRet = 0 Then
            FileName = ""
            Call RaiseDialogError()
        Else 'Strip the extra null characters from the FileName property (which contains the fully qualified path of the selected file).
            ' Removes pairs of nulls left from the padding. "C:\a.txt" followed by 3 nulls becomes
            ' "C:\a.txt" plus one null, which the next line strips; an even count of nulls goes
            ' entirely. Single nulls between entries, as in multi-select results, stay in place.
            FileName = Replace(uShellFile.lpstrFile, vbNullChar & vbNullChar, "")
            If Right(FileName, 1) = vbNullChar Then FileName = Left(FileName, Len(FileName) - 1)
        End If

ErrorExit:

        ' Reached both after success (iErrNum 0, plain exit) and through Resume from ErrorHandler;
        ' a nonzero number counts as True.
        If iErrNum Then
            On Error GoTo 0
            Err.Raise(iErrNum, sErrSrc, sErrDesc)
        End If
        Exit Sub

ErrorHandler:
        iErrNum = Err.Number
        ' Chains the source, so an error raised in RaiseDialogError reaches ShowOpen or ShowSave
        ' with "CCommonDlg.ShowFileDlg <-- " in front of the inner source.
        sErrSrc = sTHIS_PROC & " <-- " & Err.Source
        sErrDesc = Err.Description
        Resume ErrorExit

    End Sub

    ''' <summary>
    ''' New calls this explicitly so that hWnd starts at 0. Any error is re-raised with this
    ''' routine's name in the source.
    ''' </summary>
    Private Sub Class_Initialize()
        '****************************************************************
        ' PURP: Class Initialization routine.
        ' called automatically when an instance of this class is created.
        '****************************************************************

        Const sTHIS_PROC As String = mMOD_NAME & ".Class_Initialize"

        Dim iErrNum As Integer
        Dim sErrSrc As String
        Dim sErrDesc As String

        On Error GoTo ErrorHandler

        hWnd = 0

ErrorExit:
        On Error Resume Next

        If iErrNum Then
            On Error GoTo 0
            Err.Raise(iErrNum, sErrSrc, sErrDesc)
        End If
        Exit Sub

ErrorHandler:
        Select Case Err.Number
            Case Else
                iErrNum = Err.Number
                sErrSrc = sTHIS_PROC & " <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume ErrorExit
    End Sub

    ''' <summary>
    ''' Runs Class_Initialize so the field defaults are in place before callers set anything.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize()
    End Sub


    ''' <summary>
    ''' Reads the extended error from the last dialog call and raises it as a CDG_ERRORCONSTANTS
    ''' number with a readable message. It gives meaningful results only right after a failed
    ''' GetOpenFileName or GetSaveFileName call.
    ''' </summary>
    Private Sub RaiseDialogError()

        Const sTHIS_PROC As String = mMOD_NAME & ".RaiseDialogError"

        Dim iLastExtendedError As Integer
        Dim sErrorMsg As String
        Dim iErrNum As Integer
        Dim sErrSrc As String
        Dim sErrDesc As String

        On Error GoTo ErrorHandler

        iLastExtendedError = CommDlgExtendedError()

        'Translate the CommonDialog Specific Errors into VB Errors.
        Select Case iLastExtendedError
            Case CDERR_DIALOGFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "Unable to open the dialog box."

                'General CommonDialog/File Open Save Error
            Case CDERR_FINDRESFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlFindResFailure
                sErrorMsg = "Unable to find the desired resource."

            ' Zero means there is no extended error, which is the case when the user presses
            ' Cancel. It becomes cdlCancel (32755), which ShowOpen and ShowSave ignore, so
            ' FileName stays "".
            Case CDERR_GENERALCODES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlCancel
                sErrorMsg = "User cancelled the Common Dialog"

            Case CDERR_INITIALIZATION
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlInitialization
                sErrorMsg = "Unable to initialize the Common Dialog.  Possibly insufficient memory."

            Case CDERR_LOADRESFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlLoadResFailure
                sErrorMsg = "Unable to load the desired resource."

            Case CDERR_LOADSTRFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlLoadStrFailure
                sErrorMsg = "Unable to load the desired string."

            Case CDERR_LOCKRESFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlLockResFailure
                sErrorMsg = "Unable to lock the desired resource."

            Case CDERR_MEMALLOCFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlMemAllocFailure
                sErrorMsg = "Unable to allocate sufficient memory."

            Case CDERR_MEMLOCKFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlMemLockFailure
                sErrorMsg = "Unable to lock the desired memory."

            ' Several distinct codes collapse to cdlDialogFailure (32768), so callers can tell
            ' them apart only by the message.
            Case CDERR_NOHINSTANCE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was not provided with a valid instance handle."

            Case CDERR_NOHOOK
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was not provided with a valid hook function handle."

            Case CDERR_NOTEMPLATE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was not provided with a valid template."

            Case CDERR_REGISTERMSGFAIL
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "Unable to successfully register a window message."

            Case CDERR_STRUCTSIZE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was provided with an invalid structure size."


            Case CFERR_CHOOSEFONTCODES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "An error occurred with the Choose Font common dialog box."

            Case CFERR_MAXLESSTHANMIN
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was provided with a maximum font size value smaller than the provided minimum font size."

            Case CFERR_NOFONTS
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "Unable to find any existing fonts."


            ' Raised when the returned names do not fit the nMaxFile limit set in ShowFileDlg,
            ' 4095 characters for a short FileName.
            Case FNERR_BUFFERTOOSMALL
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlBufferTooSmall
                sErrorMsg = "The maximum filename buffer size has been reached.  Please select fewer files or use shorter filenames."

            Case FNERR_FILENAMECODES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "An error occurred with the Open File or Save File common dialog box."

            Case FNERR_INVALIDFILENAME
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlInvalidFileName
                sErrorMsg = "Invalid filename."

            Case FNERR_SUBCLASSFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlSubclassFailure
                sErrorMsg = "Insufficient memory to subclass the list box."

            ' Shares cdlBufferTooSmall (20476) with FNERR_BUFFERTOOSMALL.
            Case FRERR_BUFFERLENGTHZERO
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlBufferTooSmall
                sErrorMsg = "Buffer length of zero is invalid."

            Case FRERR_FINDREPLACECODES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "An error ocurred with the Find or Replace common dialog box."


                'Printer Specific Errors
            Case PDERR_CREATEICFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlCreateICFailure
                sErrorMsg = "Unable to create an information context."

            Case PDERR_DEFAULTDIFFERENT
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDialogFailure
                sErrorMsg = "The function was told that the information provided described the default printer, but the default printer's actual settings were different."

            Case PDERR_DNDMMISMATCH
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlDndmMismatch
                sErrorMsg = "The data in the two data structures describe different printers (i.e., they hold conflicting information)."

            Case PDERR_GETDEVMODEFAIL
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlGetDevModeFail
                sErrorMsg = "The printer driver failed to initialize the DEVMODE structure."

            Case PDERR_INITFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlInitFailure
                sErrorMsg = "Unable to initialize."

            Case PDERR_LOADDRVFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlLoadDrvFailure
                sErrorMsg = "Unable to load the desired device driver."

            Case PDERR_NODEFAULTPRN
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlNoDefaultPrn
                sErrorMsg = "Unable to find a default printer."

            Case PDERR_NODEVICES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlNoDevices
                sErrorMsg = "Unable to find any printers."

            Case PDERR_PARSEFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlParseFailure
                sErrorMsg = "Unable to parse the printer-related strings in WIN.INI."

            Case PDERR_PRINTERCODES
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlPrinterCodes
                sErrorMsg = "An error occurred with the Print common dialog box."

            Case PDERR_PRINTERNOTFOUND
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlPrinterNotFound
                sErrorMsg = "Unable to find information about the requested printer."

            Case PDERR_RETDEFFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlRetDefFailure
                sErrorMsg = "The handles to the data structures provided were nonzero even though the function was asked to return information about the default printer."

            Case PDERR_SETUPFAILURE
                iLastExtendedError = CDG_ERRORCONSTANTS.cdlSetupFailure
                sErrorMsg = "Unable to load the desired resources."

            ' An unlisted code is raised under its own number: code N gives error N with the
            ' message "Unknown error occurred [Code: N]."
            Case Else
                sErrorMsg = "Unknown error occurred [Code: " & iLastExtendedError & "]."

        End Select

        ' The handler is cleared first so this deliberate raise goes straight to ShowFileDlg
        ' rather than into ErrorHandler below. The ErrorExit path runs only if something before
        ' this line failed.
        On Error GoTo 0
        Err.Raise(iLastExtendedError, "", sErrorMsg)

ErrorExit:

        If iErrNum Then
            On Error GoTo 0
            Err.Raise(iErrNum, sErrSrc, sErrDesc)
        End If
        Exit Sub

ErrorHandler:
        iErrNum = Err.Number
        sErrSrc = sTHIS_PROC & " <-- " & Err.Source
        sErrDesc = Err.Description
        Resume ErrorExit

    End Sub
#End Region
End Class
