' Part of the Microsoft.Office.Interop.Excel stand-in: reads and writes workbooks as XML
' Spreadsheet 2003 files (plain XML that spreadsheet programs open), the form of the templates
' and of the saved reports.

''' <summary>Reads template sheets and writes workbooks in the XML Spreadsheet 2003 format.</summary>
Friend Module SpreadsheetXml
    Private ReadOnly ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"

    ''' <summary>Paths from the program use "\"; on other systems they become "/".</summary>
    Private Function LocalPath(ByVal strPath As String) As String
        If Path.DirectorySeparatorChar = "/"c Then Return strPath.Replace("\", "/")
        Return strPath
    End Function

    ''' <summary>The sheets of a workbook file, with their cell values and formulas, for oBook.</summary>
    Friend Function ReadSheets(ByVal oBook As Workbook, ByVal strFile As String) As IList(Of Worksheet)
        Dim aSheets As New List(Of Worksheet)
        ' Only cell values and formulas are read from the template. Its styles, column widths,
        ' merges and print settings are dropped, whereas Excel's Sheets.Add with a template file
        ' keeps them. A MergeAcross attribute only moves the column count past the merged cells.
        For Each xSheet As XElement In XDocument.Load(LocalPath(strFile)).Root.Elements(ss + "Worksheet")
            Dim oSheet As New Worksheet(oBook, CStr(xSheet.Attribute(ss + "Name")))
            Dim lRow As Integer = 0
            For Each xRow As XElement In xSheet.Elements(ss + "Table").Elements(ss + "Row")
                lRow = If(xRow.Attribute(ss + "Index") Is Nothing, lRow + 1, CInt(xRow.Attribute(ss + "Index")))
                Dim lCol As Integer = 0
                For Each xCell As XElement In xRow.Elements(ss + "Cell")
                    lCol = If(xCell.Attribute(ss + "Index") Is Nothing, lCol + 1, CInt(xCell.Attribute(ss + "Index")))
                    Dim xData As XElement = xCell.Element(ss + "Data")
                    If xCell.Attribute(ss + "Formula") IsNot Nothing Then
                        oSheet.Contents(Worksheet.Key(lRow, lCol)) = CStr(xCell.Attribute(ss + "Formula"))
                    ElseIf xData IsNot Nothing Then
                        Select Case CStr(xData.Attribute(ss + "Type"))
                            Case "Number" : oSheet.Contents(Worksheet.Key(lRow, lCol)) = Double.Parse(xData.Value, CultureInfo.InvariantCulture)
                            Case "Boolean" : oSheet.Contents(Worksheet.Key(lRow, lCol)) = (xData.Value = "1")
                            Case "DateTime" : oSheet.Contents(Worksheet.Key(lRow, lCol)) = Date.Parse(xData.Value, CultureInfo.InvariantCulture)
                            Case Else : If xData.Value <> "" Then oSheet.Contents(Worksheet.Key(lRow, lCol)) = xData.Value
                        End Select
                    End If
                    If xCell.Attribute(ss + "MergeAcross") IsNot Nothing Then lCol += CInt(xCell.Attribute(ss + "MergeAcross"))
                Next
            Next
            aSheets.Add(oSheet)
        Next
        Return aSheets
    End Function

    ''' <summary>Writes every sheet of oBook to strFile, each formula with its worked-out value.</summary>
    Friend Sub Write(ByVal oBook As Workbook, ByVal strFile As String)
        Dim xBook As New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName), New XAttribute("xmlns", ss.NamespaceName))
        For Each oSheet As Worksheet In oBook.Sheets.Items
            Dim xTable As New XElement(ss + "Table")
            For Each oRow In oSheet.Contents.Keys.GroupBy(Function(k) k \ 1024).OrderBy(Function(g) g.Key)
                Dim xRow As New XElement(ss + "Row", New XAttribute(ss + "Index", oRow.Key))
                For Each lKey As Long In oRow.OrderBy(Function(k) k)
                    Dim lCol As Integer = CInt(lKey Mod 1024)
                    Dim oContent As Object = oSheet.Contents(lKey)
                    Dim xCell As New XElement(ss + "Cell", New XAttribute(ss + "Index", lCol))
                    If TypeOf oContent Is String AndAlso CStr(oContent).StartsWith("=") Then
                        xCell.Add(New XAttribute(ss + "Formula", oContent))
                    End If
                    xCell.Add(DataElement(oSheet.CellValue(CInt(oRow.Key), lCol)))
                    xRow.Add(xCell)
                Next
                xTable.Add(xRow)
            Next
            ' The sheets are written without styles, column widths or merges, since none are kept,
            ' whereas Excel saves them with the workbook.
            xBook.Add(New XElement(ss + "Worksheet", New XAttribute(ss + "Name", oSheet.Name), xTable))
        Next
        Dim xDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing), New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""), xBook)
        xDoc.Save(LocalPath(strFile))
    End Sub

    Private Function DataElement(ByVal oValue As Object) As XElement
        If TypeOf oValue Is Double Then
            If Double.IsNaN(CDbl(oValue)) Then Return New XElement(ss + "Data", New XAttribute(ss + "Type", "Error"), "#VALUE!")
            Return New XElement(ss + "Data", New XAttribute(ss + "Type", "Number"), CDbl(oValue).ToString("R", CultureInfo.InvariantCulture))
        ElseIf TypeOf oValue Is Boolean Then
            Return New XElement(ss + "Data", New XAttribute(ss + "Type", "Boolean"), If(CBool(oValue), "1", "0"))
        ElseIf TypeOf oValue Is Date Then
            Return New XElement(ss + "Data", New XAttribute(ss + "Type", "DateTime"), CDate(oValue).ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture))
        End If
        Return New XElement(ss + "Data", New XAttribute(ss + "Type", "String"), CStr(oValue))
    End Function
End Module
