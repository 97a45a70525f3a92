''' <summary>
''' Hides the text caret in chosen text boxes by replacing each window's procedure with
''' NewWindowProc, which calls HideCaret for each message and then forwards the message to the
''' procedure it replaced. HideTextBoxCaret installs the replacement and records the handle and the
''' old procedure in m_strHWnds. NewWindowProc looks up the old procedure there on each message, and
''' when the window is destroyed it puts that procedure back and removes the entry. The shared
''' delegate field must stay alive for as long as any window uses it.
''' </summary>
Module MHideCaret

    Private Const mMOD_NAME As String = "MHideCaret"

    ''' <summary>
    ''' Registry of subclassed windows stored as "|handle|previous procedure" pairs, such as
    ''' "|1234|5678|4321|8765" after two calls; NewWindowProc relies on each handle being followed
    ''' by its procedure.
    ''' </summary>
    Private m_strHWnds As String

    Private Delegate Function WndProcDelegate(ByVal hWnd As Integer, ByVal lWinMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ' Held for the life of the module so the procedure passed to Windows is not collected.
    Private m_dlgWndProc As WndProcDelegate = AddressOf NewWindowProc

    Private Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As Integer, ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function HideCaret Lib "user32" (ByVal hWnd As Integer) As Integer

    ' PARAMETERS: hWndTextBox - Handle of text box
    ' RETURNS: None
    Public Sub HideTextBoxCaret(ByVal hWndTextBox As Integer)

        Dim lPrevWndProc As Integer
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        Const m_SUBROUTINE_NAME As String = "HideTextBoxCaret"

        On Error GoTo Err_Routine

        ' A handle that is already listed is not subclassed again, so the stored previous
        ' procedure stays the window's original one rather than NewWindowProc itself.
        If Not InStr(1, m_strHWnds, "|" & CStr(hWndTextBox) & "|") > 0 Then
            ' GWL_WNDPROC
            lPrevWndProc = SetWindowLong(hWndTextBox, -4, System.Runtime.InteropServices.Marshal.GetFunctionPointerForDelegate(m_dlgWndProc).ToInt32())
            m_strHWnds = m_strHWnds & "|" & CStr(hWndTextBox) & "|" & CStr(lPrevWndProc)
        End If

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Sub

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Sub

    ' PARAMETERS: hWnd - Window handle
    '             lWinMsg - Window message
    '             wParam, lParam - Message parameters
    ' RETURNS: Result of the previous window procedure
    Private Function NewWindowProc(ByVal hWnd As Integer, ByVal lWinMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

        Dim strHWnds() As String
        Dim lPrevWndProc As Integer
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String
        Dim i As Integer

        Const m_SUBROUTINE_NAME As String = "NewWindowProc"

        On Error GoTo Err_Routine

        strHWnds = Split(m_strHWnds, "|")
        If UBound(strHWnds) > 0 Then
            For i = 1 To UBound(strHWnds)
                ' Handles are compared as numbers through Val, and element 0 is skipped because
                ' the string begins with "|".
                If Val(strHWnds(i)) = Val(CStr(hWnd)) Then
                    lPrevWndProc = CInt(strHWnds(i + 1))
                    Exit For
                End If
            Next i

            ' WM_NCDESTROY
            If lWinMsg = 130 Then
                ' GWL_WNDPROC
                SetWindowLong(hWnd, -4, lPrevWndProc)
                ' Blanking both entries and collapsing the doubled separators removes the pair:
                ' "|1|2|3|4" without handle 1 joins as "|||3|4" and becomes "|3|4".
                strHWnds(i) = ""
                strHWnds(i + 1) = ""
                m_strHWnds = Join(strHWnds, "|")
                Do While InStr(1, m_strHWnds, "||") > 0
                    m_strHWnds = Replace(m_strHWnds, "||", "|")
                Loop
                If Right(m_strHWnds, 1) = "|" Then
                    m_strHWnds = Left(m_strHWnds, Len(m_strHWnds) - 1)
                End If
            Else
                HideCaret(hWnd)
            End If

            ' Each message is still passed to the original procedure, the destroy message
            ' included, so the text box keeps its normal behaviour.
            NewWindowProc = CallWindowProc(lPrevWndProc, hWnd, lWinMsg, wParam, lParam)
        End If

Exit_Routine:

        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNumber, strErrSource, strErrDescription)
        End If
        Exit Function

Err_Routine:

        lErrNumber = Err.Number
        strErrSource = mMOD_NAME & "." & m_SUBROUTINE_NAME & " <-- " & Err.Source
        strErrDescription = Err.Description
        Resume Exit_Routine

    End Function

End Module
