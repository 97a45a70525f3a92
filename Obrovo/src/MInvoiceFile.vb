' Extracts the first space-separated word that has exactly 12 characters, each of which passes
' IsNumeric, and handles errors with the same capture-and-reraise pattern as the other modules.
Option Strict Off
Option Explicit On
Module MInvoiceFile
    Private Const mMOD_NAME As String = "MInvoiceFile"
    ' PARAMETERS: strData - Data to examine
    ' RETURNS: ETag
    Public Function LocateETagInString(ByVal strData As String) As String

        Dim strElements() As String
        Dim iPos As Integer
        Dim iChar As Integer
        Dim iMax As Integer
        Dim strElement As String
        Dim lErrNumber As Integer
        Dim strErrSource As String
        Dim strErrDescription As String

        Const m_SUBROUTINE_NAME As String = "LocateETagInString"

        On Error GoTo Err_Routine

        ' Splitting on single spaces turns runs of spaces into empty words, which the length test
        ' skips.
        strElements = Split(strData, " ")
        iMax = UBound(strElements) + 1
        For iPos = 0 To iMax - 1
            strElement = strElements(iPos)
            ' Look for a 12-character string made of digits only
            If Len(strElement) = 12 Then
                For iChar = 1 To 12
                    If Not IsNumeric(Mid(strElement, iChar, 1)) Then
                        Exit For
                    End If
                Next iChar

                ' The inner loop ends with iChar at 13 only when all 12 characters passed, so "Ref
                ' 123456789012 due" returns "123456789012"; when no word matches, the result is
                ' never assigned.
                If iChar > 12 Then
                    LocateETagInString = strElement
                    Exit For
                End If
            End If
        Next iPos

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
