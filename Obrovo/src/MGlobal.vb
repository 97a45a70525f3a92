Option Explicit On
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module MGlobal

    Private Const mMOD_NAME As String = "MGlobal"

    Public Const DFLT_INPUT_FOLDER As String = "Data"
    Public Const DFLT_TIME_FROM As String = "06:00"
    Public Const DFLT_TIME_TO As String = "18:00"
    ''' <summary>
    ''' 12.0 hours is the span from DFLT_TIME_FROM to DFLT_TIME_TO, 06:00 to 18:00.
    ''' </summary>
    Public Const DFLT_DURATION As String = "12.0"
    Public Const DFLT_ALL As String = "(ALL)"

    Public Enum enuIDType
        enuAcctID
        enuFleetID
        enuLPN
        enuETag
        ''' <summary>
        ''' _Count must stay last. Its value equals the number of members before it, so new members
        ''' go above it; the same holds for every enum here.
        ''' </summary>
        _Count
    End Enum

    Public Enum enuFileType
        GATe
        GLIDe
        _Count
    End Enum

    Public Enum enuImportMode
        enuImportFile
        enuArchiveByDate
        enuArchiveByList
        _Count
    End Enum

    Public Enum enuViewType
        enuViewOnly
        enuMultiSelect
        enuSingleSelect
        _Count
    End Enum

    Public Enum enuReportType
        enuSummary
        enuWeekday
        enuWeekdayDetailed
        enuBusHours
        enuBusHoursDetailed
        enuBusHoursDetailed_BH
        enuBusHoursDetailed_NBH
        enuBusHoursAdv
        enuBusHoursAdvDetailed
        enuBusHoursAdvDetailed_BH
        enuBusHoursAdvDetailed_NBH
        _Count
    End Enum

    ' Custom logo colours
    Private Const LOGO_BLUE As Integer = &HAB5D00
    Private Const LOGO_YELLOW As Integer = &HFFFFFF
    Public Const LOGO_DARK_GREY As Integer = &H282D2E
    Public Const LOGO_MID_GREY As Integer = &H454E50
    Public Const LOGO_MID_LIGHT_GREY As Integer = &HAFAFAF
    Public Const LOGO_LIGHT_GREY As Integer = &HF6F6F6
    Public Const LOGO_GREEN As Integer = &H14A248
    Public Const LOGO_ORANGE As Integer = &HED9B2B

    Public Const LOGO_BLACK As Integer = &H0

    ' Custom Color constants for App
    ' Green
    Public Const COLOUR_HEADER As Integer = &H14A248
    Public Const COLOUR_HEADER_FORECOLOR As Integer = &HFFFFFF
    Public Const COLOUR_SWISH_FORECOLOR As Integer = &HF6F6F6
    Public Const COLOUR_HYPERLINK As Integer = &H14A248
    Public Const COLOUR_HYPERLINK_CLICK As Integer = &H14A248

    ' Custom TEXT Constants
    Public Const TEXT_VIEW_DISCLAIMER As String = "View the Disclaimer"
    Public Const TEXT_DISCLAIMER As String = _
        "This tool has been made available by " & _
            "Northway Tollroads Pty Ltd ABN 00 000 000 000.  No representation or warranty, " & _
            "express or implied, is made as to the fairness, accuracy, completeness or " & _
            "correctness of the information, opinions and conclusions contained in or produced by this " & _
            "tool.  To the maximum extent permitted by law, neither Northway Tollroads Pty Ltd, its " & _
            "directors, employees or agents, nor any other person accepts any liability for any loss arising from the " & _
            "use of this tool, its contents, its output or otherwise arising in connection with it, " & _
            "including without limitation, any liability arising from fault or negligence." & vbLf & vbLf & _
            "The information produced by this tool does not take " & _
            "into account the taxation laws or the particular needs of any user."

    Public Const TEXT_CONTACT_INFO As String = "Harbourline Holdings" & vbLf & "1300 555 010" & vbLf & "harbourline.example" & vbLf & "info@harbourline.example"

    Public Const TEXT_APP_SHORT_NAME As String = "Invoice Manager"

    ' Custom RTF file name Constants
    Public Const RTF_FILE_ADVBUSHOURS As String = "AdvBusHours.rtf"
    Public Const RTF_FILE_USERINSTRUCTIONS As String = "UserInstructions.rtf"
    Public Const RTF_FILE_DISCLAIMER As String = "Disclaimer.rtf"
    Public Const RTF_FILE_FAQS As String = "FAQs.rtf"

    ' Max size of string varaiable
    Public Const MAX_STRING_LEN As Integer = 12800000

    ' Display date format
    Public Const DISPLAY_DATE As String = "dd/mm/yyyy"

    ' Common Strings used by Now Reconstructing Program
    Public Const strFF_SECT_HEADER As String = "FFHEADER"
    Public Const strFF_SECT_DTLS As String = "FF001"

    ' MIH common sections
    Public Const strMIH_SECT_HEADER As String = "MIHHEADER"
    Public Const strMIH_SECT_FILEHEADER As String = "MIHFILEHEADER"
    Public Const strMIH_SECT_ACCTDTLS As String = "MIH005"
    Public Const strMIH_SECT_TRIPDTLS As String = "MIH004"
    Public Const strMIH_SECT_FEEDTLS As String = "MIH010"
    Public Const strMIH_SECT_DAYPASSDTLS As String = "MIH009"

    ' GLIDe MIH sections
    Public Const str_GLIDe_MIH_SECT_HEADER As String = "MIH201"
    ''' <summary>
    ''' Header and file header share the code MIH201, so a record with that code matches both.
    ''' </summary>
    Public Const str_GLIDe_MIH_SECT_FILEHEADER As String = "MIH201"
    Public Const str_GLIDe_MIH_SECT_DOCDETAILS As String = "MIH202"
    Public Const str_GLIDe_MIH_SECT_DOCSUMMARY As String = "MIH203"
    Public Const str_GLIDe_MIH_SECT_ACCTDTLS As String = "MIH205"
    Public Const str_GLIDe_MIH_SECT_ACCTCHRCTS As String = "MIH206"
    Public Const str_GLIDe_MIH_SECT_PREMISE As String = "MIH210"
    Public Const str_GLIDe_MIH_SECT_SERVCAGRMT As String = "MIH211"
    Public Const str_GLIDe_MIH_SECT_SERVCAGRMTCHRCTS As String = "MIH212"
    Public Const str_GLIDe_MIH_SECT_EQUPTDETAILS As String = "MIH215"
    Public Const str_GLIDe_MIH_SECT_EQUPTTXNSUMM As String = "MIH216"
    Public Const str_GLIDe_MIH_SECT_RETLFINANCIALTXN As String = "MIH220"
    Public Const str_GLIDe_MIH_SECT_ASSETFILESUMMARY As String = "MIH230"
    Public Const str_GLIDe_MIH_SECT_BILLMESSAGES As String = "MIH290"
    Public Const str_GLIDe_MIH_SECT_DOCUMENTFOOTER As String = "MIH299"
    Public Const str_GLIDe_MIH_SECT_FILEFOOTER As String = "MIH999"

    ' MIH Fee Types
    Public Const strMIH_FEETYPE_VEHICLE As String = "VEHICLE"
    Public Const strMIH_FEETYPE_VEHICLE_NOTICE As String = "VEHICLE NOTICE"
    Public Const strMIH_FEETYPE_ETAGACCT As String = "TAG ACCOUNT"
    ''' <summary>
    ''' "TAG" is the start of "TAG ACCOUNT", as "VEHICLE" is of "VEHICLE NOTICE". Prefix or
    ''' substring tests must check the longer type first.
    ''' </summary>
    Public Const strMIH_FEETYPE_ETAG As String = "TAG"
    Public Const strMIH_FEETYPE_BATCH As String = "BATCH"

    ' GLIDe MIH types
    Public Const str_GLIDe_MIH_FEETYPE_ACCOUNT As String = "ACCOUNT"
    Public Const str_GLIDe_MIH_FEETYPE_VEHICLE As String = "VEHICLE"
    Public Const str_GLIDe_MIH_FEETYPE_TOKEN As String = "TOKEN"
    Public Const str_GLIDe_MIH_FEETYPE_ENFORCEMENT As String = "ENFORCEMENT"
    Public Const str_GLIDe_MIH_TXNCLASS_PAYMENT As String = "PAYMENT"
    Public Const str_GLIDe_MIH_TXNCLASS_FEE As String = "FEE"
    Public Const str_GLIDe_MIH_TXNCLASS_TRIP As String = "TRIP"
    Public Const str_GLIDe_MIH_TXNCLASS_DAYPASS As String = "DAYPASS"
    Public Const str_GLIDe_MIH_TXNCLASS_TRIPSUM As String = "TRIPSUM"

    Public strApplicationVersion As String

    Public Const strMIH_FEEDESC_TCR As String = "Tunnel Closure Rebate"

    Public g_oDB As CDatabase
    Public strSelectedFiles_a As New List(Of String)

    ''' <summary>
    ''' Value returned by ConvertColourToRGB when translation fails.
    ''' </summary>
    Private Const CLR_INVALID    As Short = (-1)
    ''' <summary>
    ''' Set only in Main. It stays Nothing until then, and always in an instance that defers to an
    ''' earlier one.
    ''' </summary>
    Private m_frmMain As FMain

    Private Const e32_IDC_HAND As Integer = 32649
    Private Const e32_SW_RESTORE As Integer = 9


    Public Sub Main()
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim oCursor As CMousePtr

        oCursor = New CMousePtr()

        strApplicationVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        ' The check runs before this instance creates any window, so only an earlier instance's
        ' window can match.
        If DisplayPreviousAppInstance Then
            ' If the app is already running then it will display the other instance to the user ...
        Else
            ' The database is set up and upgraded before FMain exists. A failed upgrade ends
            ' start-up with no form shown.
            g_oDB = New CDatabase

            ' Initialise the database
            g_oDB.Initialise()

            If Not g_oDB.UpgradeDatabase Then
                Exit Sub
            End If

            m_frmMain = New FMain

            With m_frmMain
                ' Show the screen to the user. Its Load sets the defaults first, as the form loaded
                ' before the profile was displayed.
                .Show()

                ' Initialise the screen
                .Initialise(enuImportMode.enuImportFile)
                .Visible = True
            End With

            ' Runs the program until the main window closes
            Application.Run(m_frmMain)
        End If

Cleanup:
        On Error Resume Next

        ' Dispay ONLY File level errors not Sub or Function level errors
        If lErrNumber <> 0 Then
            On Error GoTo 0
            DisplayError(My.Application.Info.Title, lErrNumber, strErrSource, strErrDescription)
        End If

        oCursor = Nothing
        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        ' Main is the top of the chain. Errors that other procedures re-raise arrive with their
        ' source prefixed, e.g. "MGlobal.Main <-- MGlobal.GetAppPath <-- ...", and are shown once.
        strErrSource = "MGlobal.Main <-- " & Err.Source
        strErrDescription = Err.Description

        Resume Cleanup
    End Sub

    ''' <summary>
    ''' m_frmMain is set only when Main creates the form. Reading g_Icon before that, or in an
    ''' instance that handed over to an earlier one, fails on a null reference.
    ''' </summary>
    Public ReadOnly Property g_Icon()
        Get
            Return m_frmMain.Icon
        End Get
    End Property

    Public Sub ShowHandMousepointer()
        '-----------------------------------------------------------------------
        ' PURPOSE: Changes the caller's mouse cursor to the standard Windows
        '          style hand shaped cursor.
        ' NOTES: -Form.MousePointer = 100 didn't seem to work, so I added this.
        '        -Requires API constant IDC_HAND defined in the (API Text Viewer)
        '-----------------------------------------------------------------------
        Dim lngCursor As Integer                                ' Return code
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        On Error GoTo HandleError

        'Attempt to get the handle to the standard Windows hand cursor
        lngCursor = LoadCursor(0, e32_IDC_HAND)
        ' LoadCursor with a null instance loads a system cursor. A zero handle means it failed, so
        ' the cursor changes only on success.
        If lngCursor > 0 Then SetCursor(lngCursor)

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.ShowHandMousepointer <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Sub

    Public Function ConvertColourToRGB(ByVal oClr As System.Drawing.Color, Optional ByRef hPal As Integer = 0) As Integer
        '--------------------------------------------------------------------------------------------
        ' PURPOSE: This procedure will return the RGB value of 
        ' the passed color.
        ' INPUTS:  oClr
        '          hPal - Handle to a color palette.
        ' RETURNS: RGB value of oClr.
        '          On error, ConvertColourToRGB = -1
        '--------------------------------------------------------------------------------------------
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' OleTranslateColor resolves system colour references to actual RGB and writes the result
        ' straight into the return value. A non-zero result means failure, and the return becomes
        ' CLR_INVALID, -1.
        If OleTranslateColor(System.Drawing.ColorTranslator.ToOle(oClr), hPal, ConvertColourToRGB) Then
            ConvertColourToRGB = CLR_INVALID
        End If

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.ConvertColourToRGB <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function GetAppPath() As String
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strNewAppPath As String

        strNewAppPath = My.Application.Info.DirectoryPath
        ' A backslash is added only when the path does not already end in a backslash or forward
        ' slash. For example, "C:\Tools" becomes "C:\Tools\".
        strNewAppPath &= IIf(InStr(1, "\/", Right(strNewAppPath, 1)) > 0, "", "\")

        GetAppPath = strNewAppPath

CleanUp:
        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.GetAppPath <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function TrimNull(ByRef Text) As Object
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim ReplacePos As Short

        ' Text is ByRef, so the caller's variable is also left trimmed of leading and trailing
        ' spaces.
        Text = Trim(Text)

        ' Find first occurrence of Null
        ReplacePos = InStr(Text, vbNullChar)

        If ReplacePos.GetType() Is System.DBNull.Value Then
            TrimNull = System.DBNull.Value

        ElseIf ReplacePos = 0 Then
            ' Case of no Null found
            TrimNull = Text

        Else
            ' Everything from the first null onward is dropped, e.g. "ABC" & Chr(0) & "xyz" gives
            ' "ABC".
            TrimNull = Left(Text, ReplacePos - 1)

        End If

CleanUp:
        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.TrimNull <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function TrimWhite(ByRef Text) As Object
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' RTrim removes spaces that sat before the null, e.g. "AB  " & Chr(0) gives "AB".
        TrimWhite = RTrim(TrimNull(Text))

CleanUp:
        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.TrimWhite <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Sub NotYetImplemented()
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        MsgBox("Not yet implemented", vbOKOnly, My.Application.Info.Title)

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.NotYetImplemented <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Sub

    Public Function CheckTimeFormat(ByRef oTextBox As System.Windows.Forms.TextBox, Optional ByRef strDefaultTime As String = "") As Boolean
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strInput As String

        CheckTimeFormat = False

        With oTextBox
            ' Read-only boxes always pass and are left untouched.
            If .ReadOnly Then
                CheckTimeFormat = True
                Exit Function
            End If

            ' First trim the data down
            strInput = TrimNull(.Text)

            ' Check if blank, if so then user defaul time if it has been set
            If Len(strInput) = 0 Then
                ' Blank input takes the default time when one is given; strDefaultTime itself is
                ' not changed.
                If Len(strDefaultTime) > 0 Then
                    .Text = strDefaultTime
                End If
            End If

            ' The date prefix means IsDate passes the text only if it reads as a time of day
            ' following that date.
            If Not IsDate("1/1/2000 " & .Text) Then
                ' Not a valid time so highlight the error below
            Else
                ' HH:NN gives 24-hour time with two-digit minutes, e.g. "6:5" becomes "06:05".
                .Text = VB6.Format(.Text, "HH:NN")

                ' Resetting the back colour clears any highlight left by an earlier failed check.
                .BackColor = System.Drawing.SystemColors.Window
                CheckTimeFormat = True
                GoTo CleanUp
            End If

            ' Highlight the error
            On Error Resume Next
            .BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
        End With

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.CheckTimeFormat <-- " & Err.Source
        strErrDescription = Err.Description
    End Function

    Public Function CheckNumberFormat(ByRef oTextBox As System.Windows.Forms.TextBox, ByVal lNumDecimalPlaces As Integer) As Boolean
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strInput As String

        CheckNumberFormat = False

        With oTextBox
            If .ReadOnly Then
                CheckNumberFormat = True
                Exit Function
            End If

            ' First trim the data down
            strInput = TrimNull(.Text)

            ' Check if blank, if so then exit
            If Len(strInput) = 0 Then
                ' Unlike the time check, a blank box counts as valid and is left as is, with no
                ' default applied.
                CheckNumberFormat = True
                Exit Function
            End If

            If Not IsNumeric(CStr(.Text)) Then
                ' Not a valid number so highlight the error below
            Else
                ' Formats to a fixed number of decimals, e.g. "3.14159" with 2 places gives
                ' "3.14". With 0 or fewer places, "2.6" becomes "3".
                If lNumDecimalPlaces > 0 Then
                    .Text = VB6.Format(.Text, "0." & New String("0", lNumDecimalPlaces))
                Else
                    .Text = VB6.Format(.Text, "0")
                End If

                .BackColor = System.Drawing.SystemColors.Window
                CheckNumberFormat = True
                GoTo CleanUp
            End If

            ' Highlight the error
            On Error Resume Next
            .BackColor = System.Drawing.ColorTranslator.FromOle(GetHighlightErrorColour)
        End With

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.CheckNumberFormat <-- " & Err.Source
        strErrDescription = Err.Description
    End Function

    Public Function YesNoBox(ByVal strMsg As String, ByVal strCaption As String, Optional ByVal fDefaultYes As Boolean = True) As Boolean
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim nResult As MsgBoxResult

        YesNoBox = False

        ' fDefaultYes chooses the focused button, so Enter answers Yes when True and No when
        ' False. Any answer but Yes returns False.
        nResult = MsgBox(strMsg, MsgBoxStyle.YesNo Or IIf(fDefaultYes, MsgBoxStyle.DefaultButton1, MsgBoxStyle.DefaultButton2) Or _
                         MsgBoxStyle.Question, strCaption)

        If nResult = MsgBoxResult.Yes Then
            YesNoBox = True
        Else
            YesNoBox = False
        End If

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.YesNoBox <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Sub ErrorBox(ByVal strMsg As String, ByVal strCaption As String)
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        MsgBox(strMsg, MsgBoxStyle.Critical, strCaption)

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.ErrorBox <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Sub

    Public Function Seconds2Time(ByVal dblSeconds As Double) As String
        '-----------------------------------------------------------------------
        ' PURPOSE: Converts a value expressed in seconds, as a string formatted
        '          hh:mm:ss
        ' REQUIRES: --
        ' INPUT:    dblSeconds: Any attempt to pass a negative value will
        '                       return 0 (zero).
        ' RETURN:   String representing time: hh:mm:ss
        '-----------------------------------------------------------------------
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim strTime As String
        Dim intSeconds As Integer
        Dim intRemainingSeconds As Integer
        Dim intHours As Integer
        Dim intMinutes As Integer

        strTime = "00:00:00"

        'Get rid of any negatives silently:
        intSeconds = IIf(dblSeconds < 0, 0, dblSeconds)

        ' Example: 3725 seconds is 1 hour, 2 minutes and 5 seconds, "01:02:05".
        intHours = (intSeconds \ 3600)      'Determine total hours.
        intRemainingSeconds = intSeconds Mod 3600          'Get the remaining seconds.
        intMinutes = (intRemainingSeconds \ 60)  'Determine recalulated minutes.
        intRemainingSeconds = intRemainingSeconds Mod 60   'Get the remaining seconds.
        intSeconds = intRemainingSeconds                       'Remainder is remaining seconds.

        ' Hours up to 99 are padded to two digits; larger hours are written in full, e.g. 360000
        ' seconds gives "100:00:00".
        strTime = _
            IIf(intHours > 99, intHours, Right("00" & intHours, 2)) & ":" & _
            Right("00" & intMinutes, 2) & ":" & _
            Right("00" & intSeconds, 2)

        Seconds2Time = strTime

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.Seconds2Time <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function RemoveRepeatsAndEmptyRows(ByVal strData As String, Optional ByRef strDefaultText As String = "") As String
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim lLoop As Integer
        Dim strItem As String
        Dim strReturn As String

        ' First remove any carriage returns or line feeds. A line feed alone ends a row too.
        strData = Replace(Replace(strData, vbCrLf, vbLf), vbLf, vbCrLf)
        strData = Replace(strData, vbCrLf & vbCrLf, vbCrLf)
        Dim strData_a As Object = Split(strData, vbCrLf)

        ' With one row nothing is de-duplicated or sorted. A blank row is replaced by the default
        ' text when one is given.
        If LBound(strData_a) = UBound(strData_a) Then
            ' case with only one item in the list
            strData = TrimNull(strData)
            If Len(strData) = 0 Then
                ' Case with empty string
                strDefaultText = TrimNull(strDefaultText)
                If Len(strDefaultText) > 0 Then
                    strData = strDefaultText
                End If
            End If
            RemoveRepeatsAndEmptyRows = strData
            Exit Function
        End If

        ' Seeding with a CRLF keeps every stored row between two CRLFs, so the InStr test below
        ' matches whole rows only. For example, "AB" is not treated as a repeat of "ABC".
        strReturn = vbCrLf
        ' Rows come back sorted by SortList, not in input order.
        For lLoop = LBound(strData_a) To UBound(strData_a)
            ' TrimNull trims spaces and cuts at the first null, so rows that differ only in
            ' surrounding spaces count as repeats.
            strItem = TrimNull(strData_a(lLoop))
            If Len(strItem) > 0 Then
                ' Only add the item if it is not a repeat
                If InStr(1, strReturn, vbCrLf & strItem & vbCrLf) = 0 Then
                    ' For rows A and B this builds CRLF A CRLF B CRLF, 8 characters. The trimming
                    ' below takes Mid from 3 for 4 characters, giving A CRLF B.
                    strReturn = strReturn & strItem & vbCrLf
                End If
            End If
        Next lLoop

        ' Now we need to clean up the returned data string
        ' First check if the string is empty
        If Len(strReturn) < 4 Then
            ' Below 4 characters no row was kept. The seed alone is 2 characters, and one
            ' one-character row already makes 5.
            strDefaultText = TrimNull(strDefaultText)
            If Len(strDefaultText) > 0 Then
                RemoveRepeatsAndEmptyRows = strDefaultText
            End If
        Else
            ' Finally we need to take out the first cr, lf and the last cr, lf to leave a cr, lf delimiter list
            RemoveRepeatsAndEmptyRows = Mid(strReturn, 3, Len(strReturn) - 4)
        End If

        ' Use the sort function to check the sort order
        RemoveRepeatsAndEmptyRows = SortList(RemoveRepeatsAndEmptyRows, vbCrLf)

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.RemoveRepeatsAndEmptyRows <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function SortList(ByVal strList As String, Optional ByVal strDelim As String = "|") As String
        '-----------------------------------------------------------------------
        ' PURPOSE: Sorts a list
        ' INPUT:    strList    A delimited list of values (eg "A,C,D,B")
        ' RETURN:   A sorted list (eg "A,B,C,D")
        '-----------------------------------------------------------------------
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim str_a() As String

        str_a = Split(strList, strDelim)

        Call QuickSort(str_a, 0, UBound(str_a))

        SortList = Join(str_a, strDelim)

        ' Need to check for the possibility of sort rearranging the leading delimiters to the beginning
        If Len(SortList) > Len(strDelim) Then
            If Left$(SortList, Len(strDelim)) = strDelim Then
                SortList = Mid(SortList, Len(strDelim) + 1)   'Strip out leading delimiter only
            End If
        End If

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.SortList <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Private Sub QuickSort(ByRef strList_a() As String, ByVal lStartPos As Integer, ByVal lEndPos As Integer)
        '-----------------------------------------------------------------------
        ' PURPOSE: Quick sorts an array of data - In ascending order
        ' REQUIRES: --
        ' INPUT:    strList_a(): Array of values to be sorted.
        '           lStartPos, lEndPos: Range of positions to be sorted.
        ' MODIFIES (ByRef):  Returns an array reordered in ascending sequence.
        '-----------------------------------------------------------------------
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim i As Integer
        Dim j As Integer
        Dim strPivot As String
        Dim DoneFlag As Boolean
        Dim lTempPos As Integer

        'Initialize
        On Error GoTo HandleError

        ' A range of one element, or an empty one, is already sorted and ends the recursion.
        If lStartPos < lEndPos Then
            ' randomly pick a pivot point
            lTempPos = Int((lEndPos - lStartPos + 1) * Rnd() + lStartPos)

            strPivot = strList_a(lTempPos)
            ' The pivot is kept in strPivot and its slot takes the start value. Position lStartPos
            ' then becomes the hole that the first smaller value found from the right fills.
            strList_a(lTempPos) = strList_a(lStartPos)

            i = lStartPos               'Start checking values with lowest position.
            j = lEndPos                 'Start checking with high posiion.

            ' Each pass alternates two scans. The scan from the right fills the hole at i with a
            ' smaller value, then the scan from the left fills the hole at j with an equal or
            ' greater one, until i and j meet.
            While 1 = 1

                ' Zorn loop
                DoneFlag = False

                While Not DoneFlag
                    ' test for i >= j is removed here, the results will be if values cross over then the comparrison WILL be false
                    ' If at a pivot point then the position of the new low value will always set it at
                    ' the pivot point of the initial array, set it to the old low point if the two values are
                    ' equal or higher DoneFlag = True
                    ' Need to look at checking first for dates and then everything else
                    If IsDate(strList_a(j)) And IsDate(strPivot) Then
                        ' check if it is a date
                        DoneFlag = CDate(strList_a(j)) < CDate(strPivot)
                    Else
                        ' Only strictly smaller values move left; values equal to the pivot stay
                        ' on the right.
                        DoneFlag = strList_a(j) < strPivot      'Locate lower pivot than current
                    End If
                    If Not DoneFlag Then
                        j = j - 1                           'Not lower, continue checking higher posiions
                    End If
                    ' The scan stops when the pointers meet, even if no smaller value was found.
                    If j <= i Then Exit While
                End While

                ' Check to see if value is i >= j
                If j <= i Then
                    ' Where the pointers meet is the pivot's final place. Everything to its left
                    ' is smaller, everything to its right is equal or greater.
                    strList_a(i) = strPivot                 'Placement of the pivot totally finished for this iteration
                    Exit While
                Else
                    ' j > i
                    ' value in j is lower than pivot point, move to placement in the i position
                    strList_a(i) = strList_a(j)             'Relocate lower value to lower pos
                    i = i + 1                               'Bump the low pointer
                End If

                ' Zorn loop
                While Not DoneFlag
                    ' test for i >= j is removed here, the results will be if values cross over then the comparrison WILL be false
                    ' If at a pivot point then the position of the new low value will always set it at
                    ' the pivot point of the initial array, set it to the old low point if the two values are
                    ' equal or higher DoneFlag = True
                    ' Need to look at checking first for dates and then everything else
                    If IsDate(strList_a(i)) And IsDate(strPivot) Then
                        ' check if it is a date
                        DoneFlag = CDate(strList_a(i)) >= CDate(strPivot)
                    Else
                        DoneFlag = strList_a(i) >= strPivot             'Locate higher posiion than current
                    End If
                    If Not DoneFlag Then
                        i = i + 1                               'Not higher, continue checking higher posiions
                    End If
                    If i >= j Then Exit While
                End While

                ' Check to see if value is i >= j
                If i >= j Then
                    ' i is set to j so the recursive calls below split around the pivot's final
                    ' position.
                    i = j
                    strList_a(j) = strPivot                 'Placement of the pivot totally finished for this iteration
                    Exit While
                Else
                    ' i < j
                    ' value in i is lower than pivot point, move to placement in the j position
                    strList_a(j) = strList_a(i)             'Relocate higher value to higher pos
                End If
            End While

            ' Recursively call the QuickSort routine., sort the subset with smaller values
            QuickSort(strList_a, lStartPos, i - 1)

            ' sort the subset with lager values
            QuickSort(strList_a, i + 1, lEndPos)
        End If

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.QuickSort <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Sub

    ''' <summary>
    ''' Reports the current error under the procedure name given; the caller then carries on.
    ''' </summary>
    Public Sub RaiseError(ByVal strProcName As String)
        Call DisplayError(My.Application.Info.Title, Err.Number, strProcName & " <-- " & Err.Source, Err.Description)
    End Sub

    Public Sub DisplayError(ByVal sTitle As String, ByVal lErrNumber As Integer, ByVal sErrSource As String, ByVal sErrDescription As String, Optional ByVal bShowAbortMsg As Boolean = False)
        '--------------------------------------------------------------------------------------------
        ' Error handler
        On Error Resume Next

        ' The mask is vbObjectError. Numbers raised as vbObjectError + n keep all of these bits,
        ' so such errors show only their description. Any other number is treated as a run-time
        ' fault: a generic notice appears first, then the full source, number and description.
        If (lErrNumber And &H80040000) = &H80040000 Then

            ' Error number is a standard my.Application error
            MsgBox(sErrDescription, MsgBoxStyle.OkOnly, sTitle)
        Else

            ' Error number is a true run-time error number
            MsgBox("A program malfunction has occurred and the action you requested cannot be reliably completed." & vbNewLine & _
                   "Please report this to your support person.", _
                   MsgBoxStyle.Exclamation, My.Application.Info.Title)

            Dim Msg As String = "An unexpected error occurred, please contact your system support help desk." & _
                vbNewLine & vbNewLine & _
                "Error Source: " & sErrSource & vbNewLine & _
                "Error Number: " & CStr(lErrNumber) & vbNewLine & _
                "Error Description: " & sErrDescription

            ' bShowAbortMsg only adds text; the program is not ended here.
            If bShowAbortMsg = True Then _
                Msg = Msg & vbNewLine & vbNewLine & _
                "Due to the previous error this program will now abnormally terminate."

            MsgBox(Msg, _
                   MsgBoxStyle.Critical, _
                   sTitle)
        End If
    End Sub

    Public Sub SelectAll(ByRef oTxtBox As System.Windows.Forms.TextBox)
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' This overrides the handler set above, so errors here are ignored and never re-raised.
        On Error Resume Next
        With oTxtBox
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Sub

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.SelectAll <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Sub


    Private Function DisplayPreviousAppInstance() As Boolean
        '-----------------------------------------------------------------------
        ' PURPOSE:  Check if an instance of the app is already running, If it is
        '           then set the app instance to the foreground
        ' INPUT:
        '-----------------------------------------------------------------------

        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' Are we running from within the VB IDE?
        If RunningInVB() Then GoTo CleanUp

        Dim intWindowHandle As Integer
        Dim strCaption As String
        Dim strClass As String

        DisplayPreviousAppInstance = False

        ' Get the window title of this application
        strCaption = My.Application.Info.Title

        ' Based on caption, acquire Windows handle to first instance
        strClass = vbNullString
        ' A null class matches any window class, but the title must equal
        ' My.Application.Info.Title exactly. A main window captioned differently is not found, and
        ' a second instance starts.
        intWindowHandle = FindWindow(strClass, strCaption)

        ' Is there a handle?  If so, it is already running
        If intWindowHandle = 0 Then GoTo CleanUp    'No

        ' If it is minimised then restore it by simulating using the taskbar
        If IsIconic(intWindowHandle) Then
            ' A minimised window is restored first, since bringing it to the front alone would
            ' leave it minimised.
            ShowWindow(intWindowHandle, e32_SW_RESTORE)
        End If

        ' Put it on top.
        Call SetForegroundWindow(intWindowHandle)

        DisplayPreviousAppInstance = True

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.DisplayPreviousAppInstance <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Private Function RunningInVB() As Boolean
        '-----------------------------------------------------------------------
        ' PURPOSE:  Attempts to determine whether the app is running within the
        '           VB IDE
        ' INPUT: --
        ' RETURNS:  TRUE if definitely running in VB environment
        '           FALSE if running stand-alone
        '-----------------------------------------------------------------------
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' Error handler
        On Error GoTo HandleError

        RunningInVB = False

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        Select Case Err.Number
            Case 11
                RunningInVB = True
            Case Else
                ' Print or log error ...
                lErrNumber = Err.Number
                strErrSource = "MGlobal.RunningInVB <-- " & Err.Source
                strErrDescription = Err.Description
        End Select

        Resume CleanUp
    End Function


    Public Function GetHighlightErrorColour() As Integer
        ' Error handler
        On Error GoTo HandleError

        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        ' Returned as an OLE colour, which the callers turn back with ColorTranslator.FromOle.
        GetHighlightErrorColour = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Yellow)

        ' Real RGB values are compared, so a theme whose window background is already yellow still
        ' gets a visible highlight: ControlLightLight, or ControlLight if that is yellow too.
        If ConvertColourToRGB(System.Drawing.SystemColors.Window) = ConvertColourToRGB(Drawing.Color.Yellow) Then
            GetHighlightErrorColour = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlLightLight)
            If ConvertColourToRGB(System.Drawing.SystemColors.ControlLightLight) = ConvertColourToRGB(Drawing.Color.Yellow) Then
                GetHighlightErrorColour = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlLight)
            End If
        End If

CleanUp:
        On Error Resume Next

        'Raise event back to caller
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If

        Exit Function

HandleError:
        ' Print or log error ...
        lErrNumber = Err.Number
        strErrSource = "MGlobal.GetHighlightErrorColour <-- " & Err.Source
        strErrDescription = Err.Description

        Resume CleanUp
    End Function

    Public Function IsFileOpen(ByRef strFullPathFileName As String) As Boolean
        On Error GoTo NotOpen

        Dim lFileHandle As Int32

        lFileHandle = FreeFile() ' Open file

        ' LockRead makes the open fail when another process already holds the file in a
        ' conflicting way. Any failure lands in NotOpen and reports True, including a missing path
        ' or denied access.
        FileOpen(lFileHandle, strFullPathFileName, OpenMode.Random, OpenAccess.Read, OpenShare.LockRead)

        IsFileOpen = False

        ' The handle is closed before the size check so this process no longer holds the file when
        ' Kill runs.
        FileClose(lFileHandle)

        ' A zero-length file is deleted here and the result stays False, so after a False result
        ' the caller may find the path gone.
        Dim fso As New IWshRuntimeLibrary.FileSystemObject()
        Dim file As IWshRuntimeLibrary.File = fso.GetFile(strFullPathFileName)

        'Remove any zero length files from the input directory
        If file.Size = 0 Then

            Kill(strFullPathFileName)

        End If

        Exit Function

NotOpen:
        IsFileOpen = True
        FileClose(lFileHandle)

    End Function

End Module
