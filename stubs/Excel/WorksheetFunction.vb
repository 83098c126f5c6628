' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): WorksheetFunction - the worksheet functions the
' add-in calls, computed over ranges (their filled cells), arrays and single values as Excel computes them.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq

Namespace Microsoft.Office.Interop.Excel
    Public Class WorksheetFunction
        Private Shared Function Fail(name As String) As Exception
            Return New System.Runtime.InteropServices.COMException("Unable to get the " & name & " property of the WorksheetFunction class", -2146827284)
        End Function

        ''' <summary>Every value of the arguments: the cells of ranges (empty ones as Nothing), array items, or the value itself.</summary>
        Private Shared Iterator Function Values(args As IEnumerable(Of Object), Optional withBlanks As Boolean = False) As IEnumerable(Of Object)
            For Each a In args
                If TypeOf a Is Range Then
                    Dim r = DirectCast(a, Range)
                    For Each x In r.AreaList
                        Dim cx = r.Clip(x)
                        If Not cx.HasValue Then Continue For
                        For rr = cx.Value.R1 To cx.Value.R2
                            For cc = cx.Value.C1 To cx.Value.C2
                                Dim v = CellVariant(r.Cell(rr, cc))
                                If v IsNot Nothing OrElse withBlanks Then Yield v
                            Next
                        Next
                    Next
                ElseIf TypeOf a Is Array Then
                    For Each v In DirectCast(a, Array)
                        If v IsNot Nothing OrElse withBlanks Then Yield v
                    Next
                Else
                    Yield a
                End If
            Next
        End Function
        ''' <summary>Numbers among the values (dates count as their serial number); text given directly is read as a number.</summary>
        Private Shared Function Numbers(args As IEnumerable(Of Object)) As List(Of Double)
            Dim list As New List(Of Double)
            For Each a In args
                Dim direct = Not (TypeOf a Is Range OrElse TypeOf a Is Array)
                For Each v In Values({a})
                    If TypeOf v Is Date Then
                        list.Add(CDate(v).ToOADate())
                    ElseIf v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso IsNumeric(v) AndAlso Not IsErrorValue(v) Then
                        list.Add(CDbl(v))
                    ElseIf direct AndAlso TypeOf v Is String AndAlso IsNumeric(v) Then
                        list.Add(CDbl(v))
                    End If
                Next
            Next
            Return list
        End Function
        Private Shared Function IsErrorValue(v As Object) As Boolean
            Return TypeOf v Is Integer AndAlso CInt(v) <= -2146826246 AndAlso CInt(v) >= -2146826288
        End Function

        Public Function CountA(ParamArray Args() As Object) As Double
            Return Values(Args).Count(Function(v) v IsNot Nothing)
        End Function
        Public Function Count(ParamArray Args() As Object) As Double
            Return Numbers(Args).Count
        End Function
        Public Function CountBlank(Arg1 As Range) As Double
            Dim total As Double = 0
            For Each x In Arg1.AreaList
                total += CDbl(x.Rows) * x.Cols
            Next
            Return total - Values({Arg1}).Count(Function(v) Not (TypeOf v Is String AndAlso CStr(v) = ""))
        End Function
        Public Function CountIf(Arg1 As Range, Arg2 As Object) As Double
            Dim test = Criteria(Arg2)
            Return Values({Arg1}, True).Count(test)
        End Function
        ''' <summary>COUNTIF-style criteria: 5, "x", "=x", "&lt;&gt;x", "&gt;=5", wildcards * and ?.</summary>
        Private Shared Function Criteria(crit As Object) As Func(Of Object, Boolean)
            Dim s = If(crit, "").ToString()
            Dim op = "="
            For Each o In {"<>", ">=", "<=", "=", ">", "<"}
                If s.StartsWith(o) Then op = o : s = s.Substring(o.Length) : Exit For
            Next
            Dim num As Double
            Dim isNum = Double.TryParse(s, num)
            Dim rx = WildcardRegex(s, True, False)
            Return Function(v)
                       Dim vn As Double
                       Dim vIsNum = v IsNot Nothing AndAlso Not TypeOf v Is Boolean AndAlso Double.TryParse(If(TypeOf v Is Date, CDate(v).ToOADate().ToString(), v.ToString()), vn)
                       Dim c As Integer
                       If isNum AndAlso vIsNum Then
                           c = vn.CompareTo(num)
                       ElseIf op = "=" OrElse op = "<>" Then
                           Dim eq = If(s = "", v Is Nothing OrElse v.ToString() = "", v IsNot Nothing AndAlso Not isNum AndAlso rx.IsMatch(v.ToString()))
                           Return If(op = "=", eq, Not eq)
                       ElseIf isNum OrElse vIsNum OrElse v Is Nothing Then
                           Return False
                       Else
                           c = String.Compare(v.ToString(), s, StringComparison.OrdinalIgnoreCase)
                       End If
                       Select Case op
                           Case "=" : Return c = 0
                           Case "<>" : Return c <> 0
                           Case ">" : Return c > 0
                           Case "<" : Return c < 0
                           Case ">=" : Return c >= 0
                           Case Else : Return c <= 0
                       End Select
                   End Function
        End Function

        ''' <summary>Position (1-based) of a value in a row/column: 0 = exact (wildcards allowed), 1 = largest not above, -1 = smallest not below.</summary>
        Public Function Match(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = Nothing) As Double
            Dim kind = ArgInt(Arg3, 1)
            Dim list = Values({Arg2}, True).ToList()
            If TypeOf Arg2 Is Range Then
                Dim r = DirectCast(Arg2, Range)
                list = (From rr In Enumerable.Range(r.A.R1, Math.Min(r.A.Rows, Math.Max(r.Sheet.LastRow - r.A.R1 + 1, 1)))
                        From cc In Enumerable.Range(r.A.C1, Math.Min(r.A.Cols, Math.Max(r.Sheet.LastCol - r.A.C1 + 1, 1)))
                        Select CellVariant(r.Cell(rr, cc))).ToList()
            End If
            If TypeOf Arg1 Is Range Then Arg1 = DirectCast(Arg1, Range).Value
            Dim best = -1
            For i = 0 To list.Count - 1
                Dim v = list(i)
                If kind = 0 Then
                    If v Is Nothing Then Continue For
                    If TypeOf Arg1 Is String Then
                        If WildcardRegex(CStr(Arg1), True, False).IsMatch(v.ToString()) Then Return i + 1
                    ElseIf Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(v, Arg1, True) Then
                        Return i + 1
                    End If
                ElseIf v IsNot Nothing Then
                    Dim c = CompareValues(v, Arg1)
                    If kind > 0 AndAlso c <= 0 Then best = i
                    If kind < 0 AndAlso c >= 0 Then best = i
                    If (kind > 0 AndAlso c > 0) OrElse (kind < 0 AndAlso c < 0) Then Exit For
                End If
            Next
            If best < 0 Then Throw Fail("Match")
            Return best + 1
        End Function
        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim x, y As Double
            If Double.TryParse(a.ToString(), x) AndAlso Double.TryParse(b.ToString(), y) Then Return x.CompareTo(y)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function Sum(ParamArray Args() As Object) As Double
            Return Numbers(Args).Sum()
        End Function
        Public Function Max(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Return If(n.Count = 0, 0, n.Max())
        End Function
        Public Function Min(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Return If(n.Count = 0, 0, n.Min())
        End Function
        Public Function Average(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            If n.Count = 0 Then Throw Fail("Average")
            Return n.Average()
        End Function
        ''' <summary>Sample standard deviation.</summary>
        Public Function StDev(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            If n.Count < 2 Then Throw Fail("StDev")
            Dim m = n.Average()
            Return Math.Sqrt(n.Sum(Function(v) (v - m) ^ 2) / (n.Count - 1))
        End Function
        ''' <summary>The most frequent number (the first to reach that count); an error when no number repeats.</summary>
        Public Function Mode(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Dim best = n.GroupBy(Function(v) v).Select(Function(g) New With {.V = g.Key, .C = g.Count(), .First = n.IndexOf(g.Key)}).
                OrderByDescending(Function(g) g.C).ThenBy(Function(g) g.First).FirstOrDefault()
            If best Is Nothing OrElse best.C < 2 Then Throw Fail("Mode")
            Return best.V
        End Function
        Public Function Skew(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Dim c = n.Count
            If c < 3 Then Throw Fail("Skew")
            Dim m = n.Average()
            Dim s = Math.Sqrt(n.Sum(Function(v) (v - m) ^ 2) / (c - 1))
            If s = 0 Then Throw Fail("Skew")
            Return c / ((c - 1.0) * (c - 2.0)) * n.Sum(Function(v) ((v - m) / s) ^ 3)
        End Function
        Public Function Kurt(ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Dim c As Double = n.Count
            If c < 4 Then Throw Fail("Kurt")
            Dim m = n.Average()
            Dim s = Math.Sqrt(n.Sum(Function(v) (v - m) ^ 2) / (c - 1))
            If s = 0 Then Throw Fail("Kurt")
            Return c * (c + 1) / ((c - 1) * (c - 2) * (c - 3)) * n.Sum(Function(v) ((v - m) / s) ^ 4) - 3 * (c - 1) ^ 2 / ((c - 2) * (c - 3))
        End Function
        ''' <summary>k-th percentile with linear interpolation between ranks (PERCENTILE / PERCENTILE.INC).</summary>
        Public Function Percentile(Arg1 As Object, Arg2 As Double) As Double
            Dim n = Numbers({Arg1})
            If n.Count = 0 OrElse Arg2 < 0 OrElse Arg2 > 1 Then Throw Fail("Percentile")
            n.Sort()
            Dim pos = Arg2 * (n.Count - 1)
            Dim lo = CInt(Math.Floor(pos))
            If lo >= n.Count - 1 Then Return n(n.Count - 1)
            Return n(lo) + (pos - lo) * (n(lo + 1) - n(lo))
        End Function

        ''' <summary>Removes leading/trailing spaces and turns runs of inner spaces into one.</summary>
        Public Function Trim(Arg1 As Object) As String
            Dim s = If(TypeOf Arg1 Is Range, DirectCast(Arg1, Range).Text.ToString(), If(Arg1, "").ToString())
            Return System.Text.RegularExpressions.Regex.Replace(s.Trim(" "c), " {2,}", " ")
        End Function
        ''' <summary>Rounds half away from zero; negative digits round left of the point.</summary>
        Public Function Round(Arg1 As Object, Arg2 As Object) As Double
            Dim x = CDbl(If(TypeOf Arg1 Is Range, DirectCast(Arg1, Range).Value, Arg1))
            Dim d = CInt(Arg2)
            If d >= 0 Then Return Math.Round(x, Math.Min(d, 15), MidpointRounding.AwayFromZero)
            Dim f = 10 ^ -d
            Return Math.Round(x / f, MidpointRounding.AwayFromZero) * f
        End Function
        Public Function IsError(Arg1 As Object) As Boolean
            If TypeOf Arg1 Is Range Then Return DirectCast(Arg1, Range).Cell(DirectCast(Arg1, Range).A.R1, DirectCast(Arg1, Range).A.C1).Value.IsError
            Return IsErrorValue(Arg1)
        End Function
        Public Function IsText(Arg1 As Object) As Boolean
            If TypeOf Arg1 Is Range Then Arg1 = DirectCast(Arg1, Range).Value
            Return TypeOf Arg1 Is String
        End Function
        Public Function IsNumber(Arg1 As Object) As Boolean
            If TypeOf Arg1 Is Range Then Arg1 = DirectCast(Arg1, Range).Value
            Return Arg1 IsNot Nothing AndAlso (TypeOf Arg1 Is Date OrElse (Not TypeOf Arg1 Is String AndAlso Not TypeOf Arg1 Is Boolean AndAlso IsNumeric(Arg1) AndAlso Not IsErrorValue(Arg1)))
        End Function
    End Class
End Namespace
