' Stands in for Microsoft.Office.Interop.Excel.Application, Workbooks and Window: an Excel that runs
' inside the program, keeps its workbooks in memory and reads and writes them as XML Spreadsheet
' 2003 files.

''' <summary>The spreadsheet program: its open workbooks, the active sheet and the selection on it.</summary>
Public Class Application
    Private ReadOnly m_oWorkbooks As Workbooks
    Private ReadOnly m_oWindow As New Window
    Private m_bVisible As Boolean

    ''' <summary>The range last cut, which the next Insert moves.</summary>
    Friend CutRange As Range

    Public Sub New()
        m_oWorkbooks = New Workbooks(Me)
    End Sub

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return m_oWorkbooks
        End Get
    End Property

    ''' <summary>The workbook last opened or activated.</summary>
    Friend Property ActiveWorkbook As Workbook

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return ActiveWorkbook.ActiveSheet
        End Get
    End Property

    ''' <summary>The selected range of the active sheet.</summary>
    Public ReadOnly Property Selection As Range
        Get
            Return ActiveSheet.Selection
        End Get
    End Property

    ''' <summary>The top-left cell of the selection.</summary>
    Public ReadOnly Property ActiveCell As Range
        Get
            Dim oSel As Range = ActiveSheet.Selection
            Return New Range(oSel.Sheet, oSel.Row1, oSel.Col1, oSel.Row1, oSel.Col1)
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return ActiveSheet.Cells
        End Get
    End Property

    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            Return ActiveSheet.Range(Cell1, Cell2)
        End Get
    End Property

    Public ReadOnly Property Sheets As Sheets
        Get
            Return ActiveWorkbook.Sheets
        End Get
    End Property

    Public ReadOnly Property ActiveWindow As Window
        Get
            Return m_oWindow
        End Get
    End Property

    ''' <summary>No prompts are ever shown, so the setting is only kept.</summary>
    Public Property DisplayAlerts As Boolean = True

    ''' <summary>Showing the application opens each saved workbook in the desktop's program for it, when there is one.</summary>
    Public Property Visible As Boolean
        Get
            Return m_bVisible
        End Get
        Set(ByVal value As Boolean)
            m_bVisible = value
            If Not value Then Exit Property
            Dim strOpener As String = FindOnPath("xdg-open")
            If strOpener Is Nothing Then Exit Property
            For Each oBook As Workbook In m_oWorkbooks.Items
                If Len(oBook.FullName) > 0 Then
                    Process.Start(New ProcessStartInfo(strOpener, """" & oBook.FullName & """") With {.UseShellExecute = False})
                End If
            Next
        End Set
    End Property

    ''' <summary>Closes every workbook without saving.</summary>
    Public Sub Quit()
        m_oWorkbooks.Items.Clear()
        ActiveWorkbook = Nothing
        CutRange = Nothing
    End Sub

    Private Shared Function FindOnPath(ByVal strName As String) As String
        For Each strDir As String In Split(Environment.GetEnvironmentVariable("PATH") & "", Path.PathSeparator)
            If Len(strDir) > 0 AndAlso IO.File.Exists(Path.Combine(strDir, strName)) Then Return Path.Combine(strDir, strName)
        Next
        Return Nothing
    End Function
End Class

''' <summary>The open workbooks of an Application.</summary>
Public Class Workbooks
    Private ReadOnly m_oApp As Application
    Friend ReadOnly Items As New List(Of Workbook)

    Friend Sub New(ByVal oApp As Application)
        m_oApp = oApp
    End Sub

    ''' <summary>A new workbook holding the sheets of the template file, which becomes the active workbook.</summary>
    Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
        Dim oBook As New Workbook(m_oApp)
        If Template Is Nothing Then
            oBook.Sheets.InsertAt(0, {New Worksheet(oBook, "Sheet1")})
        Else
            oBook.Sheets.InsertAt(0, SpreadsheetXml.ReadSheets(oBook, CStr(Template)))
        End If
        Items.Add(oBook)
        m_oApp.ActiveWorkbook = oBook
        oBook.ActiveSheet = oBook.Sheets(1)
        Return oBook
    End Function
End Class

''' <summary>The window of the active workbook; its view is only kept.</summary>
Public Class Window
    Public Property View As XlWindowView = XlWindowView.xlNormalView
End Class
