' Stands in for the built-in functions of the Access database engine (ACE OLEDB 12.0 SQL): IIF/Switch are
' rewritten to CASE by AceSql; the others (Format, CDate, CInt, CDbl, CStr, Val, IsNull, IsNumeric, Mid, Left,
' Right, Len, Trim, UCase, LCase, InStr, Year, Month, Day, Weekday, WeekdayName, DatePart, DateDiff, DateAdd,
' DateValue, Int, Fix, Round, Rnd, Now, Date, Time, ..., the aggregates First, Last, StDev, StDevP, Var, VarP and
' Access' LIKE) are SQLite functions registered with Mono.Data.Sqlite. Dates travel as 'yyyy-MM-dd HH:mm:ss' text.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports Microsoft.VisualBasic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ' Value conversions shared by the engine (a class, not a Module, so that its members do not reach files that import System.Data.OleDb).
    Friend NotInheritable Class AceValue
        Friend Const DateFmt As String = "yyyy-MM-dd HH:mm:ss"
        Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", RegexOptions.Compiled)

        Friend Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Friend Shared Function IsIsoDate(v As Object) As Boolean
            Return TypeOf v Is String AndAlso IsoDate.IsMatch(CStr(v))
        End Function

        Friend Shared Function DateOut(d As Date) As String
            Return d.ToString(DateFmt, CultureInfo.InvariantCulture)
        End Function

        ' A value as a date, the way Access converts: date text, any date text of the machine's locale, a number = days since 1899-12-30.
        Friend Shared Function ToDate(v As Object) As Date?
            If IsNull(v) Then Return Nothing
            If TypeOf v Is Date Then Return CDate(v)
            If TypeOf v Is Double OrElse TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Date.FromOADate(CDbl(v))
            Dim s = CStr(v).Trim()
            Dim d As Date
            If Date.TryParseExact(s, DateFmt, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            If Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            Dim x As Double
            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, x) Then Return Date.FromOADate(x)
            Return Nothing
        End Function

        Friend Shared Function ToDbl(v As Object) As Double?
            If IsNull(v) Then Return Nothing
            If TypeOf v Is Boolean Then Return If(CBool(v), -1.0, 0.0)
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            If Not TypeOf v Is String Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            If IsIsoDate(v) Then Return ToDate(v).Value.ToOADate()
            Dim x As Double
            If Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, x) Then Return x
            If Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.InvariantCulture, x) Then Return x
            Return Nothing
        End Function

        Friend Shared Function ToStr(v As Object) As String
            If IsNull(v) Then Return Nothing
            If TypeOf v Is Double Then Return CDbl(v).ToString(CultureInfo.CurrentCulture)
            Return CStr(v)
        End Function

        ' CStr of Access: a date shows as the locale's short date (and time when it has one).
        Friend Shared Function AccessCStr(v As Object) As String
            If IsIsoDate(v) Then
                Dim d = ToDate(v).Value
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            End If
            Return ToStr(v)
        End Function

        ' Access' Format(value, format): named and custom date formats (d m y h n s q w ww AM/PM ...) and number formats.
        Friend Shared Function Format(v As Object, fmt As String) As Object
            If IsNull(v) Then Return DBNull.Value
            Dim s = If(fmt, "")
            If s.Trim() = "" Then Return AccessCStr(v)
            If s = ">" Then Return ToStr(v).ToUpper()
            If s = "<" Then Return ToStr(v).ToLower()
            Dim isDateFmt = Regex.IsMatch(s, "^(general date|long date|medium date|short date|long time|medium time|short time)$", RegexOptions.IgnoreCase) OrElse
                            (Regex.IsMatch(s, "[dmyhnswq]", RegexOptions.IgnoreCase) AndAlso Not Regex.IsMatch(s, "[0#]") AndAlso
                             Not Regex.IsMatch(s, "^(general number|currency|euro|fixed|standard|percent|scientific|yes/no|true/false|on/off)$", RegexOptions.IgnoreCase))
            If isDateFmt OrElse IsIsoDate(v) Then
                Dim d = ToDate(v)
                If d.HasValue AndAlso isDateFmt Then Return FormatDate(d.Value, s)
                If d.HasValue Then Return AccessCStr(v)
            End If
            Dim x = ToDbl(v)
            If Not x.HasValue Then Return ToStr(v)
            Return Microsoft.VisualBasic.Strings.Format(x.Value, s)
        End Function

        Friend Shared Function FormatDate(d As Date, fmt As String) As String
            Dim ci = CultureInfo.CurrentCulture
            Select Case fmt.ToLowerInvariant()
                Case "general date" : Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString(ci))
                Case "long date" : Return d.ToLongDateString()
                Case "medium date" : Return d.ToString("dd-MMM-yy", ci)
                Case "short date" : Return d.ToShortDateString()
                Case "long time" : Return d.ToLongTimeString()
                Case "medium time" : Return d.ToString("hh:mm tt", ci)
                Case "short time" : Return d.ToString("HH:mm", ci)
            End Select
            Dim ampm = Regex.IsMatch(fmt, "am/pm|a/p|ampm", RegexOptions.IgnoreCase)
            Dim sb As New StringBuilder()
            Dim lastWasHour = False
            Dim i = 0
            While i < fmt.Length
                Dim c = fmt(i)
                Dim lc = Char.ToLowerInvariant(c)
                Dim n = 1
                While i + n < fmt.Length AndAlso Char.ToLowerInvariant(fmt(i + n)) = lc AndAlso "dmyhnswq".IndexOf(lc) >= 0
                    n += 1
                End While
                If c = """"c Then
                    Dim j = fmt.IndexOf(""""c, i + 1)
                    If j < 0 Then j = fmt.Length
                    sb.Append(fmt.Substring(i + 1, j - i - 1)) : i = j + 1 : Continue While
                ElseIf c = "\"c AndAlso i + 1 < fmt.Length Then
                    sb.Append(fmt(i + 1)) : i += 2 : Continue While
                ElseIf String.Compare(fmt, i, "am/pm", 0, 5, True) = 0 Then
                    Dim t = If(d.Hour < 12, "AM", "PM")
                    sb.Append(If(Char.IsLower(c), t.ToLower(), t)) : i += 5 : Continue While
                ElseIf String.Compare(fmt, i, "a/p", 0, 3, True) = 0 Then
                    Dim t = If(d.Hour < 12, "A", "P")
                    sb.Append(If(Char.IsLower(c), t.ToLower(), t)) : i += 3 : Continue While
                ElseIf String.Compare(fmt, i, "ampm", 0, 4, True) = 0 Then
                    sb.Append(If(d.Hour < 12, ci.DateTimeFormat.AMDesignator, ci.DateTimeFormat.PMDesignator)) : i += 4 : Continue While
                End If
                Select Case lc
                    Case "d"c
                        Select Case n
                            Case 1 : sb.Append(d.Day)
                            Case 2 : sb.Append(d.Day.ToString("00"))
                            Case 3 : sb.Append(ci.DateTimeFormat.GetAbbreviatedDayName(d.DayOfWeek))
                            Case 4 : sb.Append(ci.DateTimeFormat.GetDayName(d.DayOfWeek))
                            Case 5 : sb.Append(d.ToShortDateString())
                            Case Else : sb.Append(d.ToLongDateString())
                        End Select
                    Case "m"c
                        ' m after an hour or before seconds means minutes, otherwise the month.
                        Dim rest = fmt.Substring(i + n).TrimStart(" "c, ":"c)
                        If lastWasHour OrElse (rest.Length > 0 AndAlso Char.ToLowerInvariant(rest(0)) = "s"c) Then
                            sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        Else
                            Select Case n
                                Case 1 : sb.Append(d.Month)
                                Case 2 : sb.Append(d.Month.ToString("00"))
                                Case 3 : sb.Append(ci.DateTimeFormat.GetAbbreviatedMonthName(d.Month))
                                Case Else : sb.Append(ci.DateTimeFormat.GetMonthName(d.Month))
                            End Select
                        End If
                    Case "y"c
                        Select Case n
                            Case 1 : sb.Append(d.DayOfYear)
                            Case 2 : sb.Append((d.Year Mod 100).ToString("00"))
                            Case Else : sb.Append(d.Year.ToString("0000"))
                        End Select
                    Case "h"c
                        Dim h = If(ampm, If(d.Hour Mod 12 = 0, 12, d.Hour Mod 12), d.Hour)
                        sb.Append(If(n = 1, h.ToString(), h.ToString("00")))
                    Case "n"c : sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                    Case "s"c : sb.Append(If(n = 1, d.Second.ToString(), d.Second.ToString("00")))
                    Case "q"c : sb.Append((d.Month - 1) \ 3 + 1)
                    Case "w"c
                        If n = 1 Then sb.Append(CInt(d.DayOfWeek) + 1) Else sb.Append(DatePart("ww", d, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                    Case Else : sb.Append(c)
                End Select
                If "dmyhnswq".IndexOf(lc) >= 0 Then lastWasHour = (lc = "h"c)
                i += n
            End While
            Return sb.ToString()
        End Function

        Friend Shared Function AddSub(x As Object, y As Object, sign As Integer) As Object
            If IsNull(x) OrElse IsNull(y) Then Return Nothing
            Dim dx = IsIsoDate(x), dy = IsIsoDate(y)
            If dx OrElse dy Then
                Dim r = ToDbl(x).Value + sign * ToDbl(y).Value
                If sign < 0 AndAlso dx AndAlso dy Then Return r
                Return Date.FromOADate(r)
            End If
            If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + sign * CLng(y)
            Dim nx = ToDbl(x), ny = ToDbl(y)
            If sign > 0 AndAlso TypeOf x Is String AndAlso TypeOf y Is String AndAlso Not (nx.HasValue AndAlso ny.HasValue) Then Return CStr(x) & CStr(y)
            If sign > 0 AndAlso TypeOf x Is String AndAlso TypeOf y Is String Then Return CStr(x) & CStr(y)
            If Not nx.HasValue OrElse Not ny.HasValue Then Return Nothing
            Return nx.Value + sign * ny.Value
        End Function

        ' VB's CInt/CLng round half to even.
        Friend Shared Function RoundEven(x As Double) As Double
            Return Math.Round(x, MidpointRounding.ToEven)
        End Function
    End Class

    ' A scalar Access function. Name and arity of each come from the table in Register.
    Friend MustInherit Class AceScalar
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Try
                Dim r = Calc(args)
                If r Is Nothing Then Return DBNull.Value
                If TypeOf r Is Date Then Return AceValue.DateOut(CDate(r))
                If TypeOf r Is Boolean Then Return If(CBool(r), 1L, 0L)
                If TypeOf r Is Integer Then Return CLng(r)
                If TypeOf r Is Decimal Then Return CDbl(r)
                Return r
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Function
        Protected MustOverride Function Calc(a As Object()) As Object
    End Class

    <SqliteFunction(Name:="acc_format", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccFormat : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.Format(a(0), If(a.Length > 1 AndAlso Not AceValue.IsNull(a(1)), CStr(a(1)), ""))
        End Function
    End Class

    <SqliteFunction(Name:="acc_cdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccCDate : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.ToDate(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_datevalue", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccDateValue : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(0))
            Return If(d.HasValue, CObj(d.Value.Date), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_timevalue", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccTimeValue : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(0))
            Return If(d.HasValue, CObj(New Date(1899, 12, 30) + d.Value.TimeOfDay), Nothing)
        End Function
    End Class

    ' CInt, CLng, CByte: whole number, half to even; CDbl, CSng, CCur: number; CStr: text; CBool.
    <SqliteFunction(Name:="acc_cint", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccCInt : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim x = AceValue.ToDbl(a(0))
            Return If(x.HasValue, CObj(CLng(AceValue.RoundEven(x.Value))), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_cdbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccCDbl : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim x = AceValue.ToDbl(a(0))
            Return If(x.HasValue, CObj(x.Value), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_cstr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccCStr : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.AccessCStr(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_cbool", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccCBool : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim x = AceValue.ToDbl(a(0))
            Return If(x.HasValue, CObj(x.Value <> 0), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccVal : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            If AceValue.IsNull(a(0)) Then Return Nothing
            If TypeOf a(0) Is String Then Return Microsoft.VisualBasic.Conversion.Val(CStr(a(0)))
            Return AceValue.ToDbl(a(0)).Value
        End Function
    End Class

    <SqliteFunction(Name:="acc_isnull", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccIsNull : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.IsNull(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_isnumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccIsNumeric : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            If AceValue.IsNull(a(0)) Then Return False
            Return Microsoft.VisualBasic.Information.IsNumeric(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_isdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccIsDate : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return TypeOf a(0) Is String AndAlso AceValue.ToDate(a(0)).HasValue
        End Function
    End Class

    ' Text functions: Mid, Left, Right, Len, Trim, LTrim, RTrim, UCase, LCase, InStr, Space, Chr, Asc.
    <SqliteFunction(Name:="acc_mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccMid : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            If s Is Nothing Then Return Nothing
            Dim st = CInt(AceValue.ToDbl(a(1)).Value)
            If a.Length > 2 AndAlso Not AceValue.IsNull(a(2)) Then Return Mid(s, st, CInt(AceValue.ToDbl(a(2)).Value))
            Return Mid(s, st)
        End Function
    End Class

    <SqliteFunction(Name:="acc_left", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccLeft : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, Strings.Left(s, CInt(AceValue.ToDbl(a(1)).Value)))
        End Function
    End Class

    <SqliteFunction(Name:="acc_right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccRight : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, Strings.Right(s, CInt(AceValue.ToDbl(a(1)).Value)))
        End Function
    End Class

    <SqliteFunction(Name:="acc_len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccLen : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, CObj(s.Length))
        End Function
    End Class

    <SqliteFunction(Name:="acc_trim", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccTrim : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, s.Trim(" "c))
        End Function
    End Class

    <SqliteFunction(Name:="acc_ltrim", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccLTrim : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, s.TrimStart(" "c))
        End Function
    End Class

    <SqliteFunction(Name:="acc_rtrim", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccRTrim : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, s.TrimEnd(" "c))
        End Function
    End Class

    <SqliteFunction(Name:="acc_ucase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccUCase : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, s.ToUpper())
        End Function
    End Class

    <SqliteFunction(Name:="acc_lcase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccLCase : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim s = AceValue.AccessCStr(a(0))
            Return If(s Is Nothing, Nothing, s.ToLower())
        End Function
    End Class

    ' InStr([start,] text, find [, compare]): text compare unless compare = 0.
    <SqliteFunction(Name:="acc_instr", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccInStr : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim st = 1, k = 0
            If a.Length >= 3 Then st = CInt(AceValue.ToDbl(a(0)).Value) : k = 1
            Dim s = AceValue.AccessCStr(a(k)), f = AceValue.AccessCStr(a(k + 1))
            If s Is Nothing OrElse f Is Nothing Then Return Nothing
            Dim binary = a.Length = 4 AndAlso AceValue.ToDbl(a(3)).GetValueOrDefault(1) = 0
            Return InStr(st, s, f, If(binary, CompareMethod.Binary, CompareMethod.Text))
        End Function
    End Class

    <SqliteFunction(Name:="acc_space", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccSpace : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return New String(" "c, CInt(AceValue.ToDbl(a(0)).Value))
        End Function
    End Class

    <SqliteFunction(Name:="acc_chr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccChr : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return ChrW(CInt(AceValue.ToDbl(a(0)).Value)).ToString()
        End Function
    End Class

    <SqliteFunction(Name:="acc_asc", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccAsc : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AscW(AceValue.AccessCStr(a(0)))
        End Function
    End Class

    ' Numbers: Int, Fix (a date stays a date), Round (half to even), Rnd, Sgn, Sqr, Log, Exp.
    <SqliteFunction(Name:="acc_int", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccInt : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            If AceValue.IsIsoDate(a(0)) Then Return AceValue.ToDate(a(0)).Value.Date
            Dim x = AceValue.ToDbl(a(0))
            Return If(x.HasValue, CObj(Math.Floor(x.Value)), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_fix", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccFix : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            If AceValue.IsIsoDate(a(0)) Then Return AceValue.ToDate(a(0)).Value.Date
            Dim x = AceValue.ToDbl(a(0))
            Return If(x.HasValue, CObj(Math.Truncate(x.Value)), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="acc_round", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccRound : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim x = AceValue.ToDbl(a(0))
            If Not x.HasValue Then Return Nothing
            Dim n = If(a.Length > 1, CInt(AceValue.ToDbl(a(1)).GetValueOrDefault()), 0)
            Return Math.Round(x.Value, n, MidpointRounding.ToEven)
        End Function
    End Class

    <SqliteFunction(Name:="acc_rnd", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccRnd : Inherits AceScalar
        Private Shared ReadOnly R As New Random()
        Protected Overrides Function Calc(a() As Object) As Object
            SyncLock R
                Return R.NextDouble()
            End SyncLock
        End Function
    End Class

    <SqliteFunction(Name:="acc_math", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccMath : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim x = AceValue.ToDbl(a(1))
            If Not x.HasValue Then Return Nothing
            Select Case CStr(a(0))
                Case "sgn" : Return Math.Sign(x.Value)
                Case "sqr" : Return Math.Sqrt(x.Value)
                Case "log" : Return Math.Log(x.Value)
                Case Else : Return Math.Exp(x.Value)
            End Select
        End Function
    End Class

    ' Dates: Year, Month, Day, Hour, Minute, Second, Weekday([d][, firstday]), WeekdayName, MonthName,
    ' DatePart, DateDiff, DateAdd, DateSerial, Now, Date, Time. Interval letters as in Access.
    <SqliteFunction(Name:="acc_datepart", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccDatePart : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(1))
            If Not d.HasValue Then Return Nothing
            Dim fd = If(a.Length > 2 AndAlso Not AceValue.IsNull(a(2)), CType(CInt(AceValue.ToDbl(a(2)).Value), FirstDayOfWeek), FirstDayOfWeek.Sunday)
            Dim fw = If(a.Length > 3 AndAlso Not AceValue.IsNull(a(3)), CType(CInt(AceValue.ToDbl(a(3)).Value), FirstWeekOfYear), FirstWeekOfYear.Jan1)
            Return DatePart(CStr(a(0)), d.Value, fd, fw)
        End Function
    End Class

    <SqliteFunction(Name:="acc_weekday", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccWeekday : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(0))
            If Not d.HasValue Then Return Nothing
            Dim fd = If(a.Length > 1 AndAlso Not AceValue.IsNull(a(1)), CType(CInt(AceValue.ToDbl(a(1)).Value), FirstDayOfWeek), FirstDayOfWeek.Sunday)
            Return Weekday(d.Value, fd)
        End Function
    End Class

    <SqliteFunction(Name:="acc_weekdayname", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccWeekdayName : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim n = AceValue.ToDbl(a(0))
            If Not n.HasValue Then Return Nothing
            Dim abbr = a.Length > 1 AndAlso AceValue.ToDbl(a(1)).GetValueOrDefault() <> 0
            Dim fd = If(a.Length > 2 AndAlso Not AceValue.IsNull(a(2)), CType(CInt(AceValue.ToDbl(a(2)).Value), FirstDayOfWeek), FirstDayOfWeek.Sunday)
            Return WeekdayName(CInt(n.Value), abbr, fd)
        End Function
    End Class

    <SqliteFunction(Name:="acc_monthname", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccMonthName : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim n = AceValue.ToDbl(a(0))
            If Not n.HasValue Then Return Nothing
            Return MonthName(CInt(n.Value), a.Length > 1 AndAlso AceValue.ToDbl(a(1)).GetValueOrDefault() <> 0)
        End Function
    End Class

    ' year/month/day/hour/minute/second share one function; the first argument names the part.
    <SqliteFunction(Name:="acc_part", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccPart : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(1))
            If Not d.HasValue Then Return Nothing
            Select Case CStr(a(0))
                Case "year" : Return d.Value.Year
                Case "month" : Return d.Value.Month
                Case "day" : Return d.Value.Day
                Case "hour" : Return d.Value.Hour
                Case "minute" : Return d.Value.Minute
                Case Else : Return d.Value.Second
            End Select
        End Function
    End Class

    <SqliteFunction(Name:="acc_datediff", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccDateDiff : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d1 = AceValue.ToDate(a(1)), d2 = AceValue.ToDate(a(2))
            If Not d1.HasValue OrElse Not d2.HasValue Then Return Nothing
            Dim fd = If(a.Length > 3 AndAlso Not AceValue.IsNull(a(3)), CType(CInt(AceValue.ToDbl(a(3)).Value), FirstDayOfWeek), FirstDayOfWeek.Sunday)
            Return DateDiff(CStr(a(0)), d1.Value, d2.Value, fd)
        End Function
    End Class

    <SqliteFunction(Name:="acc_dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class AccDateAdd : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim d = AceValue.ToDate(a(2)), n = AceValue.ToDbl(a(1))
            If Not d.HasValue OrElse Not n.HasValue Then Return Nothing
            Return DateAdd(CStr(a(0)), n.Value, d.Value)
        End Function
    End Class

    <SqliteFunction(Name:="acc_dateserial", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class AccDateSerial : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return DateSerial(CInt(AceValue.ToDbl(a(0)).Value), CInt(AceValue.ToDbl(a(1)).Value), CInt(AceValue.ToDbl(a(2)).Value))
        End Function
    End Class

    <SqliteFunction(Name:="acc_now", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccNow : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Dim n = Date.Now
            Select Case If(a.Length > 0, CStr(a(0)), "")
                Case "date" : Return n.Date
                Case "time" : Return New Date(1899, 12, 30) + n.TimeOfDay
                Case Else : Return New Date(n.Year, n.Month, n.Day, n.Hour, n.Minute, n.Second)
            End Select
        End Function
    End Class

    ' + and - of Access: a date and a number of days give a date, two dates differ by days, texts are joined by +.
    <SqliteFunction(Name:="acc_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccAdd : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.AddSub(a(0), a(1), 1)
        End Function
    End Class

    <SqliteFunction(Name:="acc_sub", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccSub : Inherits AceScalar
        Protected Overrides Function Calc(a() As Object) As Object
            Return AceValue.AddSub(a(0), a(1), -1)
        End Function
    End Class

    ' Access' LIKE (x LIKE p calls like(p, x)): % or * any text, _ or ? one character, # a digit, [a-z] [!a-z] lists;
    ' letters compare without case.
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccLike : Inherits AceScalar
        Private Shared ReadOnly Cache As New Dictionary(Of String, Regex)
        Protected Overrides Function Calc(a() As Object) As Object
            If AceValue.IsNull(a(0)) OrElse AceValue.IsNull(a(1)) Then Return Nothing
            Dim p = AceValue.ToStr(a(0))
            Dim rx As Regex = Nothing
            SyncLock Cache
                If Not Cache.TryGetValue(p, rx) Then
                    Dim sb As New StringBuilder("^")
                    Dim i = 0
                    While i < p.Length
                        Dim c = p(i)
                        Select Case c
                            Case "%"c, "*"c : sb.Append(".*")
                            Case "_"c, "?"c : sb.Append(".")
                            Case "#"c : sb.Append("[0-9]")
                            Case "["c
                                Dim j = p.IndexOf("]"c, i + 1)
                                If j < 0 Then
                                    sb.Append("\[")
                                Else
                                    Dim body = p.Substring(i + 1, j - i - 1)
                                    If body.StartsWith("!") Then body = "^" & body.Substring(1)
                                    sb.Append("[" & body.Replace("\", "\\") & "]")
                                    i = j
                                End If
                            Case Else : sb.Append(Regex.Escape(c.ToString()))
                        End Select
                        i += 1
                    End While
                    rx = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    Cache(p) = rx
                End If
            End SyncLock
            Return rx.IsMatch(AceValue.AccessCStr(a(1)))
        End Function
    End Class

    ' Aggregates First, Last, StDev, StDevP, Var, VarP (the first argument names which).
    <SqliteFunction(Name:="acc_first", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class AccFirst : Inherits SqliteFunction
        Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
            If stepNumber = 1 Then contextData = New Object() {args(0)}
        End Sub
        Public Overrides Function Final(contextData As Object) As Object
            Return If(contextData Is Nothing, DBNull.Value, CType(contextData, Object())(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_last", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class AccLast : Inherits SqliteFunction
        Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
            contextData = New Object() {args(0)}
        End Sub
        Public Overrides Function Final(contextData As Object) As Object
            Return If(contextData Is Nothing, DBNull.Value, CType(contextData, Object())(0))
        End Function
    End Class

    <SqliteFunction(Name:="acc_stat", Arguments:=2, FuncType:=FunctionType.Aggregate)>
    Friend Class AccStat : Inherits SqliteFunction
        Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New Object() {CStr(args(0)), New List(Of Double)}
            Dim x = AceValue.ToDbl(args(1))
            If x.HasValue Then CType(CType(contextData, Object())(1), List(Of Double)).Add(x.Value)
        End Sub
        Public Overrides Function Final(contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Dim kind = CStr(CType(contextData, Object())(0))
            Dim xs = CType(CType(contextData, Object())(1), List(Of Double))
            Dim pop = kind.EndsWith("p")
            If xs.Count = 0 OrElse (Not pop AndAlso xs.Count < 2) Then Return DBNull.Value
            Dim m = xs.Average()
            Dim v = xs.Sum(Function(x) (x - m) * (x - m)) / If(pop, xs.Count, xs.Count - 1)
            Return If(kind.StartsWith("stdev"), Math.Sqrt(v), v)
        End Function
    End Class

    ' The collation of date columns: Access compares a date with a date text (e.g. Format(x,'dd-MMM-yyyy')) as dates.
    <SqliteFunction(Name:="ACEDATE", FuncType:=FunctionType.Collation)>
    Friend Class AccDateCollation : Inherits SqliteFunction
        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            If Not (AceValue.IsIsoDate(param1) AndAlso AceValue.IsIsoDate(param2)) Then
                Dim d1 = AceValue.ToDate(param1), d2 = AceValue.ToDate(param2)
                If d1.HasValue AndAlso d2.HasValue Then Return d1.Value.CompareTo(d2.Value)
            End If
            Return String.CompareOrdinal(param1, param2)
        End Function
    End Class

End Namespace
