' Pairs a Windows Forms control with indents, size and a CLayout style.
Imports System.Windows.Forms

Friend Class CControl

    Public LeftIndent As Integer
    Public RightIndent As Integer

    Public TopIndent As Integer
    Public BottomIndent As Integer

    Public Width As Integer
    Public Height As Integer

    Public Style As CLayout.enLayoutStyle

    Public Ctrl As Control

End Class
