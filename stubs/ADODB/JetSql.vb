' Stands in for the Jet 4.0 SQL dialect: rewrites the statements the program sends into statements SQLite
' reads the same way (#date# literals, "text", [ SELECT ... ]. derived tables, TOP n, select items that use
' another item's alias, DELETE FROM t e, multi-column ADD COLUMN, ALTER COLUMN, text dates stored into
' Date/Time columns).

Friend Module JetSql
    ''' <summary>How Date/Time values are stored: ISO text, which sorts and compares as dates.</summary>
    Friend Const IsoFormat As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>The SQLite statements for one Jet statement (none when SQLite needs none).</summary>
    Friend Function Translate(ByVal strSql As String, ByVal oConn As Connection) As List(Of String)
        Dim aTok As List(Of String) = Tokenize(strSql)
        Dim aWord As List(Of Integer) = WordIndexes(aTok)
        Dim aOut As New List(Of String)
        ' Every ALTER TABLE ... ALTER COLUMN is dropped, whatever it changes, including a change
        ' of a column's type, which Jet would carry out.
        If aWord.Count > 3 AndAlso Upper(aTok, aWord, 0) = "ALTER" AndAlso Upper(aTok, aWord, 1) = "TABLE" Then
            ' SQLite keeps no text sizes, so ALTER COLUMN ... Text(n) has nothing to change.
            If Upper(aTok, aWord, 3) = "ALTER" Then Return aOut
            If Upper(aTok, aWord, 3) = "ADD" Then
                Dim lStart As Integer = aWord(If(Upper(aTok, aWord, 4) = "COLUMN", 5, 4))
                For Each aCol As List(Of String) In SplitTop(aTok.GetRange(lStart, aTok.Count - lStart))
                    aOut.Add("ALTER TABLE " & aTok(aWord(2)) & " ADD COLUMN " & String.Concat(aCol).Trim().TrimEnd(";"c))
                Next
                Return aOut
            End If
        End If
        If aWord.Count > 4 AndAlso Upper(aTok, aWord, 0) = "DELETE" AndAlso Upper(aTok, aWord, 1) = "FROM" AndAlso Upper(aTok, aWord, 4) = "WHERE" AndAlso IsWord(aTok(aWord(3))) Then
            aTok.Insert(aWord(3), "AS ")
        End If
        If aWord.Count > 2 AndAlso Upper(aTok, aWord, 0) = "INSERT" Then StoreDates(aTok, aTok(aWord(2)), oConn)
        ' TOP n of the outer query becomes LIMIT n.
        If aWord.Count > 2 AndAlso Upper(aTok, aWord, 0) = "SELECT" AndAlso Upper(aTok, aWord, 1) = "TOP" Then
            Dim strLimit As String = aTok(aWord(2))
            aTok.RemoveRange(aWord(1), aWord(2) - aWord(1) + 1)
            Dim strStatement As String = String.Concat(ExpandAliases(aTok)).Trim().TrimEnd(";"c)
            ' LIMIT n stops at exactly n rows. With ORDER BY, Jet's TOP n also returns every row
            ' tied with the last one, so the stub can return fewer rows than Jet when values tie
            ' at the cutoff.
            aOut.Add(strStatement & " LIMIT " & strLimit)
            Return aOut
        End If
        aOut.Add(String.Concat(ExpandAliases(aTok)))
        Return aOut
    End Function

    Friend Function IsQuery(ByVal strSql As String) As Boolean
        Dim strStart As String = strSql.TrimStart(" "c, "("c, vbTab, vbCr, vbLf)
        Return strStart.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) OrElse strStart.StartsWith("PRAGMA", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>Splits Jet SQL into tokens, already in SQLite form: "text" and #date# become 'text',
    ''' and a [ SELECT ... ]. derived table becomes ( SELECT ... ).</summary>
    Private Function Tokenize(ByVal s As String) As List(Of String)
        Dim aTok As New List(Of String)
        Dim i As Integer = 0
        Dim bSkipDot As Boolean = False
        Do While i < s.Length
            Dim c As Char = s(i)
            Dim j As Integer = i + 1
            Dim strTok As String
            If Char.IsWhiteSpace(c) Then
                Do While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : Loop
                strTok = s.Substring(i, j - i)
            ElseIf c = "'"c OrElse c = """"c Then
                Do While j < s.Length
                    If s(j) = c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = c Then j += 1 Else Exit Do
                    End If
                    j += 1
                Loop
                j = Math.Min(j + 1, s.Length)
                strTok = s.Substring(i, j - i)
                If c = """"c Then strTok = "'" & Replace(Replace(strTok.Substring(1, strTok.Length - 2), """""", """"), "'", "''") & "'"
            ElseIf c = "#"c AndAlso s.IndexOf("#"c, j) > 0 Then
                j = s.IndexOf("#"c, j) + 1
                ' The literal is read in the current culture after the ISO form, so under a
                ' day-first culture #03/04/2020# becomes 2020-04-03. Jet always reads # # literals
                ' month first, giving 2020-03-04.
                strTok = "'" & IsoDate(s.Substring(i + 1, j - i - 2)) & "'"
            ElseIf c = "["c Then
                Dim lDepth As Integer = 1
                Do While j < s.Length AndAlso lDepth > 0
                    If s(j) = "["c Then lDepth += 1
                    If s(j) = "]"c Then lDepth -= 1
                    j += 1
                Loop
                Dim strInner As String = s.Substring(i + 1, j - i - 2)
                If strInner.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
                    strTok = "(" & String.Concat(ExpandAliases(Tokenize(strInner))) & ")"
                    bSkipDot = True
                Else
                    strTok = s.Substring(i, j - i)
                End If
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : Loop
                strTok = s.Substring(i, j - i)
            ElseIf Char.IsDigit(c) Then
                Do While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : Loop
                strTok = s.Substring(i, j - i)
            ElseIf (c = "<"c OrElse c = ">"c) AndAlso j < s.Length AndAlso (s(j) = "="c OrElse s(j) = ">"c) Then
                j += 1
                strTok = s.Substring(i, 2)
            Else
                strTok = c
            End If
            If bSkipDot AndAlso strTok = "." Then
                bSkipDot = False
            Else
                If Not Char.IsWhiteSpace(strTok(0)) AndAlso Not strTok.StartsWith("(") Then bSkipDot = False
                aTok.Add(strTok)
            End If
            i = j
        Loop
        Return aTok
    End Function

    ''' <summary>Jet lets a select item use another item's alias; SQLite does not, so each such use is
    ''' replaced by the aliased expression (recursively), in every SELECT of the statement.</summary>
    Private Function ExpandAliases(ByVal aTok As List(Of String)) As List(Of String)
        For k As Integer = aTok.Count - 1 To 0 Step -1
            If String.Equals(aTok(k), "SELECT", StringComparison.OrdinalIgnoreCase) Then ExpandSelect(aTok, k)
        Next
        Return aTok
    End Function

    Private Sub ExpandSelect(ByVal aTok As List(Of String), ByVal lSelect As Integer)
        ' The select list runs from after SELECT [DISTINCT] to FROM, UNION or a closing bracket.
        Dim lStart As Integer = lSelect + 1
        Dim lNext As Integer = NextWord(aTok, lStart)
        If lNext < aTok.Count AndAlso String.Equals(aTok(lNext), "DISTINCT", StringComparison.OrdinalIgnoreCase) Then lStart = lNext + 1
        Dim lEnd As Integer = lStart
        Dim lDepth As Integer = 0
        Do While lEnd < aTok.Count
            Dim strUp As String = aTok(lEnd).ToUpperInvariant()
            If strUp = "(" Then lDepth += 1
            If strUp = ")" Then lDepth -= 1
            If lDepth < 0 OrElse (lDepth = 0 AndAlso (strUp = "FROM" OrElse strUp = "UNION" OrElse strUp = ";")) Then Exit Do
            lEnd += 1
        Loop
        Dim aItems As List(Of List(Of String)) = SplitTop(aTok.GetRange(lStart, lEnd - lStart))
        Dim oAlias As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Dim aExpr As New List(Of List(Of String))
        Dim aName As New List(Of String)
        For Each aItem As List(Of String) In aItems
            Dim aW As List(Of Integer) = WordIndexes(aItem)
            Dim strName As String = ""
            Dim lCut As Integer = aItem.Count
            If aW.Count >= 3 AndAlso String.Equals(aItem(aW(aW.Count - 2)), "AS", StringComparison.OrdinalIgnoreCase) Then
                strName = aItem(aW(aW.Count - 1)).Trim("["c, "]"c)
                lCut = aW(aW.Count - 2)
                oAlias(strName) = aItem.GetRange(0, lCut)
            End If
            aExpr.Add(aItem.GetRange(0, lCut))
            aName.Add(strName)
        Next
        If oAlias.Count = 0 Then Exit Sub
        Dim aNew As New List(Of String)
        For i As Integer = 0 To aItems.Count - 1
            If i > 0 Then aNew.Add(",")
            Dim oSeen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {aName(i)}
            aNew.AddRange(Expand(aExpr(i), oAlias, oSeen))
            aNew.AddRange(aItems(i).GetRange(aExpr(i).Count, aItems(i).Count - aExpr(i).Count))
        Next
        aTok.RemoveRange(lStart, lEnd - lStart)
        aTok.InsertRange(lStart, aNew)
    End Sub

    Private Function Expand(ByVal aExpr As List(Of String), ByVal oAlias As Dictionary(Of String, List(Of String)), ByVal oSeen As HashSet(Of String)) As List(Of String)
        Dim aOut As New List(Of String)
        For i As Integer = 0 To aExpr.Count - 1
            Dim strTok As String = aExpr(i)
            Dim lPrev As Integer = i - 1
            Do While lPrev >= 0 AndAlso aExpr(lPrev).Trim() = "" : lPrev -= 1 : Loop
            Dim lNext As Integer = NextWord(aExpr, i + 1)
            If IsWord(strTok) AndAlso oAlias.ContainsKey(strTok) AndAlso Not oSeen.Contains(strTok) _
                AndAlso Not (lPrev >= 0 AndAlso aExpr(lPrev) = ".") AndAlso Not (lNext < aExpr.Count AndAlso (aExpr(lNext) = "(" OrElse aExpr(lNext) = ".")) Then
                oSeen.Add(strTok)
                aOut.Add("(")
                aOut.AddRange(Expand(oAlias(strTok), oAlias, oSeen))
                aOut.Add(")")
                oSeen.Remove(strTok)
            Else
                aOut.Add(strTok)
            End If
        Next
        Return aOut
    End Function

    ''' <summary>Text written into a Date/Time column is stored as ISO text, as Jet stores it as a date.</summary>
    Private Sub StoreDates(ByVal aTok As List(Of String), ByVal strTable As String, ByVal oConn As Connection)
        Dim lOpen As Integer = aTok.IndexOf("(")
        Dim lValues As Integer = aTok.FindIndex(Function(t) String.Equals(t, "VALUES", StringComparison.OrdinalIgnoreCase))
        If lOpen < 0 OrElse lValues < lOpen Then Exit Sub
        Dim aCols As New List(Of String)
        For Each aCol As List(Of String) In SplitTop(aTok.GetRange(lOpen + 1, aTok.LastIndexOf(")", lValues) - lOpen - 1))
            aCols.Add(String.Concat(aCol).Trim().Trim("["c, "]"c))
        Next
        Dim lPos As Integer = aTok.IndexOf("(", lValues) + 1
        Dim lCol As Integer = 0
        Dim lDepth As Integer = 0
        Do While lPos < aTok.Count AndAlso lCol < aCols.Count
            Dim strTok As String = aTok(lPos)
            If strTok = "(" Then lDepth += 1
            If strTok = ")" Then lDepth -= 1
            If lDepth < 0 Then Exit Do
            If lDepth = 0 AndAlso strTok = "," Then lCol += 1
            ' Only quoted literals in the VALUES list of an INSERT are rewritten. A text date
            ' bound as a parameter, or written by INSERT ... SELECT or UPDATE, is stored as given,
            ' where Jet converts text for any Date/Time column.
            If strTok.StartsWith("'") AndAlso InStr(oConn.ColumnType(strTable, aCols(lCol)), "DATE", CompareMethod.Text) > 0 Then
                Dim strText As String = Replace(strTok.Substring(1, strTok.Length - 2), "''", "'")
                If strText <> "" Then aTok(lPos) = "'" & IsoDate(strText) & "'"
            End If
            lPos += 1
        Loop
    End Sub

    ''' <summary>A date given as text (current culture first, then English month names) in ISO form.</summary>
    Friend Function IsoDate(ByVal strText As String) As String
        Dim dtValue As Date
        If Not ParseDate(strText, dtValue) Then Throw New COMException("Syntax error in date: " & strText, &H80040E07)
        Return dtValue.ToString(IsoFormat, CultureInfo.InvariantCulture)
    End Function

    Friend Function ParseDate(ByVal strText As String, ByRef dtValue As Date) As Boolean
        Return Date.TryParseExact(strText, IsoFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtValue) _
            OrElse Date.TryParse(strText, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dtValue) _
            OrElse Date.TryParse(strText, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dtValue)
    End Function

    ''' <summary>Splits tokens at the commas outside brackets.</summary>
    Private Function SplitTop(ByVal aTok As List(Of String)) As List(Of List(Of String))
        Dim aParts As New List(Of List(Of String)) From {New List(Of String)}
        Dim lDepth As Integer = 0
        For Each strTok As String In aTok
            If strTok = "(" Then lDepth += 1
            If strTok = ")" Then lDepth -= 1
            If lDepth = 0 AndAlso strTok = "," Then
                aParts.Add(New List(Of String))
            Else
                aParts(aParts.Count - 1).Add(strTok)
            End If
        Next
        Return aParts
    End Function

    Private Function WordIndexes(ByVal aTok As List(Of String)) As List(Of Integer)
        Dim aIdx As New List(Of Integer)
        For i As Integer = 0 To aTok.Count - 1
            If aTok(i).Trim() <> "" Then aIdx.Add(i)
        Next
        Return aIdx
    End Function

    Private Function NextWord(ByVal aTok As List(Of String), ByVal i As Integer) As Integer
        Do While i < aTok.Count AndAlso aTok(i).Trim() = "" : i += 1 : Loop
        Return i
    End Function

    Private Function Upper(ByVal aTok As List(Of String), ByVal aWord As List(Of Integer), ByVal n As Integer) As String
        Return If(n < aWord.Count, aTok(aWord(n)).ToUpperInvariant(), "")
    End Function

    Private Function IsWord(ByVal strTok As String) As Boolean
        Return strTok.Length > 0 AndAlso (Char.IsLetter(strTok(0)) OrElse strTok(0) = "_"c OrElse strTok(0) = "["c)
    End Function
End Module
