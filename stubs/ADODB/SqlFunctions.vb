' Stands in for the VBA functions Jet 4.0 SQL offers to the program's queries: Format, WeekDay, Year, Month,
' CCur, CDbl, IsNumeric and Mid, as SQLite functions. Format is the program's own VB6.Format.

Friend Module SqlFunctions
    Private m_bDone As Boolean

    Friend Sub Register()
        If m_bDone Then Exit Sub
        For Each oType As Type In {GetType(SqlFormat), GetType(SqlWeekDay), GetType(SqlYear), GetType(SqlMonth), GetType(SqlCCur), GetType(SqlCDbl), GetType(SqlIsNumeric), GetType(SqlMid)}
            SqliteFunction.RegisterFunction(oType)
        Next
        m_bDone = True
    End Sub

    ''' <summary>A value as VBA functions see it: ISO or local date text as a Date, REAL as Currency
    ''' (4 decimals, as Jet keeps money), other values unchanged.</summary>
    Friend Function VbValue(ByVal oValue As Object) As Object
        Dim dtValue As Date
        If TypeOf oValue Is String Then
            If IsNumeric(oValue) Then Return oValue
            If JetSql.ParseDate(CStr(oValue), dtValue) Then Return dtValue
        ElseIf TypeOf oValue Is Double Then
            Return Math.Round(CDec(oValue), 4)
        End If
        Return oValue
    End Function

    Friend Function AsDate(ByVal oValue As Object, ByRef dtValue As Date) As Boolean
        ' Only text that parses as a date counts, so a number or unparsable text gives Null here,
        ' where VBA's Year, Month and WeekDay read a number as a date serial and fail on other
        ' text.
        Return TypeOf oValue Is String AndAlso JetSql.ParseDate(CStr(oValue), dtValue)
    End Function

    ''' <summary>A number from text such as "-$1.50" or "12.3", or Nothing when it is not one.</summary>
    Friend Function AsNumber(ByVal oValue As Object) As Object
        If IsDBNull(oValue) OrElse oValue Is Nothing Then Return Nothing
        If Not TypeOf oValue Is String Then Return CDbl(oValue)
        Dim strDigits As String = ""
        For Each c As Char In CStr(oValue)
            If Char.IsDigit(c) OrElse "-+.,()".IndexOf(c) >= 0 OrElse CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.IndexOf(c) >= 0 Then strDigits &= c
        Next
        Dim dblValue As Double
        If strDigits <> "" AndAlso Double.TryParse(strDigits, NumberStyles.Any, CultureInfo.CurrentCulture, dblValue) Then Return dblValue
        Return Nothing
    End Function
End Module

<SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class SqlFormat
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If IsDBNull(args(0)) Then Return DBNull.Value
        Return Global.Microsoft.VisualBasic.Compatibility.VB6.Support.Format(VbValue(args(0)), CStr(args(1)))
    End Function
End Class

<SqliteFunction(Name:="WeekDay", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlWeekDay
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Dim dtValue As Date
        If Not AsDate(args(0), dtValue) Then Return DBNull.Value
        Return CLng(Weekday(dtValue))
    End Function
End Class

<SqliteFunction(Name:="Year", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlYear
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Dim dtValue As Date
        If Not AsDate(args(0), dtValue) Then Return DBNull.Value
        Return CLng(dtValue.Year)
    End Function
End Class

<SqliteFunction(Name:="Month", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlMonth
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Dim dtValue As Date
        If Not AsDate(args(0), dtValue) Then Return DBNull.Value
        Return CLng(dtValue.Month)
    End Function
End Class

<SqliteFunction(Name:="CCur", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlCCur
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        ' The text is first cut down to digits, signs, separators and parentheses, so "abc12"
        ' gives 12 here, where VBA's CCur raises an error.
        Dim oValue As Object = AsNumber(args(0))
        If oValue Is Nothing Then Return DBNull.Value
        Return Math.Round(CDbl(oValue), 4, MidpointRounding.AwayFromZero)
    End Function
End Class

<SqliteFunction(Name:="CDbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlCDbl
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If IsDBNull(args(0)) OrElse (TypeOf args(0) Is String AndAlso Not IsNumeric(args(0))) Then Return DBNull.Value
        Return CDbl(args(0))
    End Function
End Class

<SqliteFunction(Name:="IsNumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class SqlIsNumeric
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        ' True is 1 here, while VBA's True is -1.
        Return If(Not IsDBNull(args(0)) AndAlso IsNumeric(args(0)), 1L, 0L)
    End Function
End Class

<SqliteFunction(Name:="Mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Friend Class SqlMid
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        ' A start below 1 gives Null here, where VBA's Mid raises an error.
        If IsDBNull(args(0)) OrElse CLng(args(1)) < 1 Then Return DBNull.Value
        If args.Length > 2 Then Return Mid(CStr(args(0)), CInt(args(1)), CInt(args(2)))
        Return Mid(CStr(args(0)), CInt(args(1)))
    End Function
End Class
