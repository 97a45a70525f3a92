' Stands in for FixedLengthString of Microsoft.VisualBasic.Compatibility.VB6 (VB6's String * n).

Namespace VB6

    ''' <summary>
    ''' A string that always holds the same number of characters: it starts as that many Chr(0),
    ''' and a value set is cut or padded with spaces to the length.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly m_lLength As Integer
        Private m_strValue As String

        Public Sub New(ByVal MaxChars As Integer)
            m_lLength = MaxChars
            m_strValue = New String(Chr(0), MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return m_strValue
            End Get
            Set(ByVal strValue As String)
                If strValue Is Nothing Then strValue = ""
                If strValue.Length > m_lLength Then strValue = strValue.Substring(0, m_lLength)
                m_strValue = strValue.PadRight(m_lLength)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_strValue
        End Function
    End Class

End Namespace
