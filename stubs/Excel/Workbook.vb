' Stands in for Microsoft.Office.Interop.Excel.Workbook and Sheets: a workbook in memory, its
' ordered sheets, and SaveAs to an XML Spreadsheet 2003 file.

''' <summary>An open workbook.</summary>
Public Class Workbook
    Friend ReadOnly Application As Application
    Private ReadOnly m_oSheets As Sheets

    ''' <summary>The file the workbook was last saved to, or "".</summary>
    Friend FullName As String = ""

    Friend Sub New(ByVal oApp As Application)
        Application = oApp
        m_oSheets = New Sheets(Me)
    End Sub

    Friend Property ActiveSheet As Worksheet

    Public ReadOnly Property Sheets As Sheets
        Get
            Return m_oSheets
        End Get
    End Property

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return m_oSheets
        End Get
    End Property

    ''' <summary>Writes the workbook to Filename; a file that cannot be written raises error 1004.</summary>
    Public Sub SaveAs(ByVal Filename As Object)
        Dim strFile As String = CStr(Filename)
        Try
            SpreadsheetXml.Write(Me, strFile)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
            Err.Raise(1004, "Microsoft Excel", "Cannot access '" & strFile & "'.")
        End Try
        FullName = strFile
    End Sub

    ''' <summary>Closes the workbook; what it holds has been saved by SaveAs or is dropped.</summary>
    Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        Application.Workbooks.Items.Remove(Me)
        If Application.ActiveWorkbook Is Me Then Application.ActiveWorkbook = Application.Workbooks.Items.LastOrDefault()
    End Sub
End Class

''' <summary>The sheets of a workbook, numbered from 1 in tab order.</summary>
Public Class Sheets
    Private ReadOnly m_oBook As Workbook
    Friend ReadOnly Items As New List(Of Worksheet)

    Friend Sub New(ByVal oBook As Workbook)
        m_oBook = oBook
    End Sub

    ''' <summary>The sheet at a 1-based position, or of a name.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then
                Dim oSheet As Worksheet = Items.Find(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If oSheet Is Nothing Then Err.Raise(9, "Microsoft Excel", "Subscript out of range")
                Return oSheet
            End If
            If CInt(Index) < 1 OrElse CInt(Index) > Items.Count Then Err.Raise(9, "Microsoft Excel", "Subscript out of range")
            Return Items(CInt(Index) - 1)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Adds the sheets of the template file Type (or one empty sheet) before Before or after After
    ''' (before the active sheet when neither is given); the first added sheet becomes active.
    ''' </summary>
    Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
        Dim iPos As Integer
        Dim aNew As IList(Of Worksheet)
        If Before IsNot Nothing Then
            iPos = Items.IndexOf(CType(Before, Worksheet))
        ElseIf After IsNot Nothing Then
            iPos = Items.IndexOf(CType(After, Worksheet)) + 1
        Else
            iPos = Math.Max(0, Items.IndexOf(m_oBook.ActiveSheet))
        End If
        If Type Is Nothing Then
            aNew = {New Worksheet(m_oBook, "Sheet" & (Items.Count + 1))}
        Else
            aNew = SpreadsheetXml.ReadSheets(m_oBook, CStr(Type))
        End If
        InsertAt(iPos, aNew)
        aNew(0).Activate()
        Return aNew(0)
    End Function

    ''' <summary>Inserts sheets at a 0-based position, giving a name already in use a " (n)" suffix.</summary>
    Friend Sub InsertAt(ByVal iPos As Integer, ByVal aNew As IList(Of Worksheet))
        For Each oSheet As Worksheet In aNew
            Dim strBase As String = oSheet.Name
            Dim n As Integer = 1
            While Items.Exists(Function(s) String.Equals(s.Name, oSheet.Name, StringComparison.OrdinalIgnoreCase))
                n += 1
                oSheet.Name = strBase & " (" & n & ")"
            End While
            Items.Insert(iPos, oSheet)
            iPos += 1
        Next
    End Sub
End Class
