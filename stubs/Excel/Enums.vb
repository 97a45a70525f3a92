' Stands in for the enumerations and the Global object of Microsoft.Office.Interop.Excel, the Excel
' automation interface; only the values the program names.

Public Enum XlPageOrientation
    xlPortrait = 1
    xlLandscape = 2
End Enum

Public Enum XlWindowView
    xlNormalView = 1
    xlPageBreakPreview = 2
End Enum

Public Enum XlDirection
    xlDown = -4121
    xlToRight = -4161
End Enum

Public Enum XlPasteType
    xlPasteFormats = -4122
End Enum

Public Enum Constants
    xlNone = -4142
End Enum

''' <summary>The application-wide object; it has no members the program calls.</summary>
Public Interface [Global]
End Interface

''' <summary>The creatable class behind Global.</summary>
Public Class GlobalClass
    Implements [Global]
End Class
