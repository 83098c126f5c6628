' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): shared helpers - addresses (A1 <-> row/column),
' cell value conversion between Excel's Variant values and ClosedXML's XLCellValue, and optional-argument handling.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>A rectangle of cells, 1-based and inclusive.</summary>
    Friend Structure Area
        Public R1, C1, R2, C2 As Integer
        Public Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Max(r1, r2) : Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Max(c1, c2)
        End Sub
        Public ReadOnly Property Rows As Integer
            Get
                Return R2 - R1 + 1
            End Get
        End Property
        Public ReadOnly Property Cols As Integer
            Get
                Return C2 - C1 + 1
            End Get
        End Property
        Public ReadOnly Property FullRows As Boolean
            Get
                Return C1 = 1 AndAlso C2 = Xl.MaxC
            End Get
        End Property
        Public ReadOnly Property FullCols As Boolean
            Get
                Return R1 = 1 AndAlso R2 = Xl.MaxR
            End Get
        End Property
    End Structure

    Friend Module Xl
        Friend Const MaxR As Integer = 1048576
        Friend Const MaxC As Integer = 16384

        Friend Function IsMissing(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is System.Reflection.Missing
        End Function
        Friend Function ArgInt(o As Object, dflt As Integer) As Integer
            If IsMissing(o) Then Return dflt
            Return CInt(o)
        End Function
        Friend Function ArgBool(o As Object, dflt As Boolean) As Boolean
            If IsMissing(o) Then Return dflt
            Return CBool(o)
        End Function
        Friend Function ArgStr(o As Object, dflt As String) As String
            If IsMissing(o) Then Return dflt
            Return CStr(o)
        End Function

        Friend Function ColName(c As Integer) As String
            Dim s = ""
            Do While c > 0
                Dim m = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - 1) \ 26
            Loop
            Return s
        End Function
        Friend Function ColNum(s As String) As Integer
            Dim n = 0
            For Each ch In s.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Private ReadOnly RefPart As New Regex("^\$?([A-Za-z]{1,3})?\$?([0-9]+)?$")

        ''' <summary>Parses "A1", "$A$1:B2", "A:C", "2:5", "A1,C3:D4" into areas (no sheet prefix).</summary>
        Friend Function ParseAreas(address As String) As List(Of Area)
            Dim list As New List(Of Area)
            For Each part In address.Split(","c)
                Dim ends = part.Trim().Split(":"c)
                If ends.Length > 2 Then Throw New ArgumentException("Bad range address: " & address)
                Dim a = ParseEnd(ends(0)), b = ParseEnd(ends(ends.Length - 1))
                Dim r1 = a(0), c1 = a(1), r2 = b(0), c2 = b(1)
                If r1 = 0 AndAlso r2 = 0 Then r1 = 1 : r2 = MaxR
                If c1 = 0 AndAlso c2 = 0 Then c1 = 1 : c2 = MaxC
                If r1 = 0 OrElse r2 = 0 OrElse c1 = 0 OrElse c2 = 0 Then Throw New ArgumentException("Bad range address: " & address)
                list.Add(New Area(r1, c1, r2, c2))
            Next
            Return list
        End Function
        Private Function ParseEnd(s As String) As Integer()
            Dim m = RefPart.Match(s.Trim())
            If Not m.Success OrElse s.Trim() = "" Then Throw New ArgumentException("Bad range address: " & s)
            Dim c = If(m.Groups(1).Success, ColNum(m.Groups(1).Value), 0)
            Dim r = If(m.Groups(2).Success, Integer.Parse(m.Groups(2).Value), 0)
            If r > MaxR OrElse c > MaxC Then Throw New ArgumentException("Bad range address: " & s)
            Return {r, c}
        End Function

        Friend Function AreaAddress(a As Area, rowAbs As Boolean, colAbs As Boolean) As String
            Dim rp = If(rowAbs, "$", ""), cp = If(colAbs, "$", "")
            If a.FullRows Then Return rp & a.R1 & ":" & rp & a.R2
            If a.FullCols Then Return cp & ColName(a.C1) & ":" & cp & ColName(a.C2)
            Dim s = cp & ColName(a.C1) & rp & a.R1
            If a.Rows > 1 OrElse a.Cols > 1 Then s &= ":" & cp & ColName(a.C2) & rp & a.R2
            Return s
        End Function

        ''' <summary>Excel's Variant for a ClosedXML value (Value2 gives dates as serial numbers).</summary>
        Friend Function ToVariant(v As XLCellValue, value2 As Boolean) As Object
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.DateTime
                    If value2 Then Return v.GetDateTime().ToOADate()
                    Return v.GetDateTime()
                Case XLDataType.TimeSpan : Return v.GetTimeSpan().TotalDays
                Case Else : Return ErrorCode(v.GetError())
            End Select
        End Function
        ''' <summary>The Int32 values Excel hands out for error cells (CVErr codes).</summary>
        Friend Function ErrorCode(e As XLError) As Integer
            Select Case e
                Case XLError.NullValue : Return -2146826288
                Case XLError.DivisionByZero : Return -2146826281
                Case XLError.IncompatibleValue : Return -2146826273
                Case XLError.CellReference : Return -2146826265
                Case XLError.NameNotRecognized : Return -2146826259
                Case XLError.NumberInvalid : Return -2146826252
                Case Else : Return -2146826246
            End Select
        End Function

        Friend Function CellVariant(c As IXLCell, Optional value2 As Boolean = False) As Object
            Dim fit As Object = Nothing
            If ArrayFit.TryFit(c, fit) Then Return fit
            Dim v = c.Value
            If value2 OrElse (v.Type <> XLDataType.DateTime AndAlso v.Type <> XLDataType.Number) Then Return ToVariant(v, value2)
            ' Excel keeps a serial number either way; Value gives a Date only while the cell's number format is a date's.
            Dim serial = If(v.Type = XLDataType.DateTime, v.GetDateTime().ToOADate(), v.GetNumber())
            If serial >= 0 AndAlso serial < 2958466 AndAlso IsDateFormat(c.Style.NumberFormat) Then Return Date.FromOADate(serial)
            Return serial
        End Function
        Private ReadOnly DateFormats As New Dictionary(Of String, Boolean)
        ''' <summary>Whether a number format shows a date or time: built-in 14-22 and 45-47, or a custom one with date/time codes.</summary>
        Friend Function IsDateFormat(nf As IXLNumberFormat) As Boolean
            Dim f = nf.Format
            If String.IsNullOrEmpty(f) Then Return (nf.NumberFormatId >= 14 AndAlso nf.NumberFormatId <= 22) OrElse (nf.NumberFormatId >= 45 AndAlso nf.NumberFormatId <= 47)
            SyncLock DateFormats
                If Not DateFormats.ContainsKey(f) Then DateFormats(f) = New ExcelNumberFormat.NumberFormat(f).IsDateTimeFormat
                Return DateFormats(f)
            End SyncLock
        End Function

        ''' <summary>Stores a value as Excel does on assignment: "=..." is a formula, numeric/date text becomes a number.</summary>
        Friend Sub SetCell(c As IXLCell, v As Object)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.Length > 1 AndAlso s(0) = "="c Then c.FormulaA1 = s.Substring(1) : Return
                If s.StartsWith("'") Then c.Value = s.Substring(1) : Return
                If c.Style.NumberFormat.Format = "@" Then c.Value = s : Return
                ' Excel takes typed TRUE/FALSE (any case) as a logical value.
                If s.Equals("TRUE", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then c.Value = (s.Length = 4) : Return
                Dim d As Double
                If s.Trim() <> "" AndAlso Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then c.Value = d : Return
                ' Excel also reads "1,234.50" (the digits in groups of three) as a number.
                Dim nf = CultureInfo.CurrentCulture.NumberFormat
                If Regex.IsMatch(s, "^\s*-?\d{1,3}(" & Regex.Escape(nf.NumberGroupSeparator) & "\d{3})+(" & Regex.Escape(nf.NumberDecimalSeparator) & "\d+)?\s*$") AndAlso
                    Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then c.Value = d : Return
                Dim dt As Date
                If DateLike.IsMatch(s) AndAlso Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then c.Value = dt : Return
                c.Value = s
                Return
            End If
            SetRaw(c, v)
        End Sub
        Private ReadOnly DateLike As New Regex("^\s*\d{1,4}[-/.]\d{1,2}[-/.]\d{1,4}(\s+\d{1,2}:\d{2}(:\d{2})?(\s*[AaPp][Mm])?)?\s*$")

        ''' <summary>Stores a value as it is (text stays text), as CopyFromRecordset and paste-values do.</summary>
        Friend Sub SetRaw(c As IXLCell, v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                If c.HasFormula Then c.FormulaA1 = ""
                c.Value = Blank.Value
                Return
            End If
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.String, TypeCode.Char : c.Value = v.ToString()
                Case TypeCode.Boolean : c.Value = CBool(v)
                Case TypeCode.DateTime : c.Value = CDate(v)
                Case TypeCode.Object
                    If TypeOf v Is TimeSpan Then c.Value = DirectCast(v, TimeSpan) Else c.Value = v.ToString()
                Case Else : c.Value = CDbl(v)
            End Select
        End Sub

        ''' <summary>Excel colour (BGR integer) to ClosedXML colour and back.</summary>
        Friend Function ToXLColor(bgr As Object) As XLColor
            Dim n = CInt(bgr)
            Return XLColor.FromArgb(n And &HFF, (n >> 8) And &HFF, (n >> 16) And &HFF)
        End Function
        Friend Function FromXLColor(c As XLColor) As Integer
            Try
                If c.ColorType <> XLColorType.Color Then Return 16777215
                Dim k = c.Color
                Return k.R + k.G * 256 + k.B * 65536
            Catch
                Return 16777215
            End Try
        End Function

        ''' <summary>Excel wildcard pattern (* ? ~) as a regular expression.</summary>
        Friend Function WildcardRegex(pattern As String, whole As Boolean, matchCase As Boolean) As Regex
            Dim sb As New System.Text.StringBuilder()
            Dim i = 0
            Do While i < pattern.Length
                Dim ch = pattern(i)
                If ch = "~"c AndAlso i + 1 < pattern.Length Then
                    i += 1 : sb.Append(Regex.Escape(pattern(i).ToString()))
                ElseIf ch = "*"c Then
                    sb.Append(".*")
                ElseIf ch = "?"c Then
                    sb.Append(".")
                Else
                    sb.Append(Regex.Escape(ch.ToString()))
                End If
                i += 1
            Loop
            Dim p = If(whole, "^" & sb.ToString() & "$", sb.ToString())
            Return New Regex(p, If(matchCase, RegexOptions.Singleline, RegexOptions.Singleline Or RegexOptions.IgnoreCase))
        End Function

        ''' <summary>Splits one line of delimited text (quotes honoured), as Text to Columns and opening a CSV do.</summary>
        Friend Function SplitLine(line As String, delims As String, quote As Char, consecutive As Boolean) As List(Of String)
            Dim parts As New List(Of String)
            Dim sb As New System.Text.StringBuilder()
            Dim inQ = False, lastWasDelim = False
            For i = 0 To line.Length - 1
                Dim ch = line(i)
                If quote <> ControlChars.NullChar AndAlso ch = quote Then
                    If inQ AndAlso i + 1 < line.Length AndAlso line(i + 1) = quote Then
                        sb.Append(quote) : i += 1
                    Else
                        inQ = Not inQ
                    End If
                    lastWasDelim = False
                ElseIf Not inQ AndAlso delims.IndexOf(ch) >= 0 Then
                    If Not (consecutive AndAlso lastWasDelim) Then parts.Add(sb.ToString())
                    sb.Clear() : lastWasDelim = True
                Else
                    sb.Append(ch) : lastWasDelim = False
                End If
            Next
            parts.Add(sb.ToString())
            Return parts
        End Function
    End Module
End Namespace
