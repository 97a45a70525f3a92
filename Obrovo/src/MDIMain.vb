Option Strict Off
Option Explicit On

''' <summary>
''' Settings of the main window that the report SQL reads.
''' </summary>
Friend Module MDIMain
    ''' <summary>
    ''' Currency symbol of the report masks, as CDatabase.CreateReport writes them.
    ''' </summary>
    Public Const CurrencySymbol As String = "$"
End Module
