' Stands in for the Support module of Microsoft.VisualBasic.Compatibility.VB6 (the VB6 upgrade
' helpers): VB6 Format, twips/pixels conversion, ShowForm and the other helpers the program calls.

Imports System.Globalization

Namespace VB6

    ''' <summary>The modal argument of ShowForm.</summary>
    Public Enum FormShowConstants
        Modeless = 0
        Modal = 1
    End Enum

    <HideModuleName()> Public Module Support

        ''' <summary>
        ''' VB6 Format. A String expression is read as a number, else as a date, in the current
        ''' culture (dd/mm/yyyy under en-AU); text that is neither comes back unchanged. Dates take
        ''' the VB6 date codes (d m y h n s w q, AM/PM, "m" after "h" or before "s" is minutes);
        ''' numbers take the digit codes (0 # . , % $ ; E+), which .NET custom formats read alike.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            If TypeOf Expression Is String Then
                If IsNumeric(Expression) Then
                    Expression = CDbl(Expression)
                ElseIf IsDate(Expression) Then
                    Expression = CDate(Expression)
                Else
                    Return CStr(Expression)
                End If
            End If
            If Style = "" Then Return CStr(Expression)
            Dim bDateStyle As Boolean = IsDateStyle(Style)
            If TypeOf Expression Is Date Then
                If bDateStyle Then Return FormatDate(CDate(Expression), Style)
                Return CDate(Expression).ToOADate().ToString(Style)
            End If
            If TypeOf Expression Is Boolean Then Expression = CDbl(Expression)
            If IsNumeric(Expression) Then
                If bDateStyle Then Return FormatDate(Date.FromOADate(CDbl(Expression)), Style)
                Return CType(Expression, IFormattable).ToString(Style, CultureInfo.CurrentCulture)
            End If
            Return CStr(Expression)
        End Function

        ''' <summary>
        ''' True when the style holds date codes and no digit placeholders (outside quotes and
        ''' backslash escapes).
        ''' </summary>
        Private Function IsDateStyle(ByVal Style As String) As Boolean
            Dim bDate As Boolean = False
            Dim i As Integer = 0
            Do While i < Style.Length
                Dim c As Char = Style(i)
                If c = "\"c Then
                    i += 1
                ElseIf c = """"c Then
                    i = Style.IndexOf(""""c, i + 1)
                    If i < 0 Then Exit Do
                ElseIf c = "0"c OrElse c = "#"c Then
                    Return False
                ElseIf "dmyhnswqDMYHNSWQ".IndexOf(c) >= 0 Then
                    bDate = True
                End If
                i += 1
            Loop
            Return bDate
        End Function

        ''' <summary>
        ''' Month and day names as the user's locale gives them, without the trailing full stop
        ''' some locale tables add ("Mar." becomes "Mar").
        ''' </summary>
        Private Function LocaleName(ByVal strName As String) As String
            Return strName.TrimEnd("."c)
        End Function

        ''' <summary>Formats a date with VB6 date codes.</summary>
        Private Function FormatDate(ByVal dtValue As Date, ByVal Style As String) As String
            Dim oFmt As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Dim strUpper As String = Style.ToUpperInvariant()
            Dim b12Hour As Boolean = strUpper.Contains("AM/PM") OrElse strUpper.Contains("A/P") OrElse strUpper.Contains("AMPM")
            Dim sb As New System.Text.StringBuilder
            Dim bAfterHour As Boolean = False
            Dim i As Integer = 0
            Do While i < Style.Length
                Dim c As Char = Style(i)
                Dim strRest As String = strUpper.Substring(i)
                If c = "\"c Then
                    If i + 1 < Style.Length Then sb.Append(Style(i + 1))
                    i += 2
                    Continue Do
                ElseIf c = """"c Then
                    Dim lEnd As Integer = Style.IndexOf(""""c, i + 1)
                    If lEnd < 0 Then lEnd = Style.Length
                    sb.Append(Style, i + 1, lEnd - i - 1)
                    i = lEnd + 1
                    Continue Do
                ElseIf strRest.StartsWith("AM/PM") OrElse strRest.StartsWith("A/P") Then
                    ' The designator keeps the case written in the style: "am/pm" gives "pm".
                    Dim lLen As Integer = If(strRest.StartsWith("AM/PM"), 5, 3)
                    Dim astrParts() As String = Style.Substring(i, lLen).Split("/"c)
                    sb.Append(If(dtValue.Hour < 12, astrParts(0), astrParts(1)))
                    i += lLen
                    Continue Do
                ElseIf strRest.StartsWith("AMPM") Then
                    sb.Append(If(dtValue.Hour < 12, oFmt.AMDesignator, oFmt.PMDesignator))
                    i += 4
                    Continue Do
                ElseIf c = "/"c Then
                    sb.Append(oFmt.DateSeparator)
                    i += 1
                    Continue Do
                ElseIf c = ":"c Then
                    sb.Append(oFmt.TimeSeparator)
                    i += 1
                    Continue Do
                End If

                Dim cCode As Char = Char.ToLowerInvariant(c)
                If "dmyhnswqc".IndexOf(cCode) < 0 AndAlso Not strRest.StartsWith("TTTTT") Then
                    sb.Append(c)
                    i += 1
                    Continue Do
                End If
                Dim lRun As Integer = 1
                Do While i + lRun < Style.Length AndAlso Char.ToLowerInvariant(Style(i + lRun)) = cCode
                    lRun += 1
                Loop
                Select Case cCode
                    Case "d"c
                        Select Case lRun
                            Case 1 : sb.Append(dtValue.Day)
                            Case 2 : sb.Append(dtValue.Day.ToString("00"))
                            Case 3 : sb.Append(LocaleName(oFmt.GetAbbreviatedDayName(dtValue.DayOfWeek)))
                            Case 4 : sb.Append(oFmt.GetDayName(dtValue.DayOfWeek))
                            Case 5 : sb.Append(dtValue.ToString(oFmt.ShortDatePattern))
                            Case Else : sb.Append(dtValue.ToString(oFmt.LongDatePattern))
                        End Select
                    Case "m"c
                        If lRun <= 2 AndAlso (bAfterHour OrElse NextCodeIsSecond(strUpper, i + lRun)) Then
                            sb.Append(If(lRun = 1, dtValue.Minute.ToString(), dtValue.Minute.ToString("00")))
                        Else
                            Select Case lRun
                                Case 1 : sb.Append(dtValue.Month)
                                Case 2 : sb.Append(dtValue.Month.ToString("00"))
                                Case 3 : sb.Append(LocaleName(oFmt.GetAbbreviatedMonthName(dtValue.Month)))
                                Case Else : sb.Append(oFmt.GetMonthName(dtValue.Month))
                            End Select
                        End If
                    Case "y"c
                        If lRun >= 3 Then
                            sb.Append(dtValue.Year.ToString("0000"))
                        ElseIf lRun = 2 Then
                            sb.Append((dtValue.Year Mod 100).ToString("00"))
                        Else
                            sb.Append(dtValue.DayOfYear)
                        End If
                    Case "h"c
                        Dim lHour As Integer = dtValue.Hour
                        If b12Hour Then lHour = If(lHour Mod 12 = 0, 12, lHour Mod 12)
                        sb.Append(If(lRun = 1, lHour.ToString(), lHour.ToString("00")))
                    Case "n"c
                        sb.Append(If(lRun = 1, dtValue.Minute.ToString(), dtValue.Minute.ToString("00")))
                    Case "s"c
                        sb.Append(If(lRun = 1, dtValue.Second.ToString(), dtValue.Second.ToString("00")))
                    Case "w"c
                        If lRun = 1 Then
                            sb.Append(CInt(dtValue.DayOfWeek) + 1)
                        Else
                            sb.Append(oFmt.Calendar.GetWeekOfYear(dtValue, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
                        End If
                    Case "q"c
                        sb.Append((dtValue.Month - 1) \ 3 + 1)
                    Case "c"c
                        sb.Append(CStr(dtValue))
                    Case "t"c
                        sb.Append(dtValue.ToString(oFmt.LongTimePattern))
                End Select
                bAfterHour = (cCode = "h"c)
                i += lRun
            Loop
            Return sb.ToString()
        End Function

        ''' <summary>True when the next date code after position lStart is s (seconds).</summary>
        Private Function NextCodeIsSecond(ByVal strUpper As String, ByVal lStart As Integer) As Boolean
            For i As Integer = lStart To strUpper.Length - 1
                If Char.IsLetter(strUpper(i)) Then Return strUpper(i) = "S"c
            Next
            Return False
        End Function

        ''' <summary>Twips per screen pixel, 1440 / dots per inch (15 at 96 dpi).</summary>
        Private m_dblTwipsPerPixelX As Double = 0
        Private m_dblTwipsPerPixelY As Double = 0

        Private Sub ReadScreenDpi()
            If m_dblTwipsPerPixelX <> 0 Then Exit Sub
            m_dblTwipsPerPixelX = 15
            m_dblTwipsPerPixelY = 15
            Try
                Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                    If g.DpiX > 0 Then m_dblTwipsPerPixelX = 1440 / g.DpiX
                    If g.DpiY > 0 Then m_dblTwipsPerPixelY = 1440 / g.DpiY
                End Using
            Catch
                ' No display: keep 96 dpi.
            End Try
        End Sub

        Public Function TwipsPerPixelX() As Double
            ReadScreenDpi()
            Return m_dblTwipsPerPixelX
        End Function

        Public Function TwipsPerPixelY() As Double
            ReadScreenDpi()
            Return m_dblTwipsPerPixelY
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixelY()
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixelY()
        End Function

        ''' <summary>
        ''' Shows a form: Modal (1) waits until it closes, like VB6's Show vbModal; Modeless (0)
        ''' returns at once.
        ''' </summary>
        Public Sub ShowForm(ByVal Form As System.Windows.Forms.Form, Optional ByVal Modal As Integer = FormShowConstants.Modeless, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing)
            If Modal = FormShowConstants.Modal Then
                Form.ShowDialog(OwnerForm)
            Else
                Form.Show(OwnerForm)
            End If
        End Sub

        ''' <summary>Replaces the text of one item of a combo box.</summary>
        Public Sub SetItemString(ByVal ListControl As System.Windows.Forms.ComboBox, ByVal Index As Integer, ByVal Text As String)
            ListControl.Items(Index) = Text
        End Sub

        ''' <summary>A copy of the font that differs only in being bold or not.</summary>
        Public Function FontChangeBold(ByVal CurrentFont As System.Drawing.Font, ByVal Bold As Boolean) As System.Drawing.Font
            Dim eStyle As System.Drawing.FontStyle = CurrentFont.Style And Not System.Drawing.FontStyle.Bold
            If Bold Then eStyle = eStyle Or System.Drawing.FontStyle.Bold
            Return New System.Drawing.Font(CurrentFont, eStyle)
        End Function

        ''' <summary>The module handle of the calling program.</summary>
        Public Function GetHInstance() As IntPtr
            Return System.Runtime.InteropServices.Marshal.GetHINSTANCE(System.Reflection.Assembly.GetCallingAssembly().ManifestModule)
        End Function

        ''' <summary>A copy of an array (VB6 assigned arrays by value).</summary>
        Public Function CopyArray(ByVal SourceArray As Object) As Object
            If SourceArray Is Nothing Then Return Nothing
            Return CType(SourceArray, Array).Clone()
        End Function

    End Module

End Namespace
