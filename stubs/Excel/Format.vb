' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): cell formatting objects - Font and Interior write the
' common settings (bold, italic, size, name, colours, fill) through to ClosedXML's cell style; borders and theme/tint
' settings are kept on the object.
Imports System.Collections.Generic
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Font
        Private ReadOnly _r As Range
        Private _bold, _italic, _size, _name, _color As Object
        ''' <summary>The characters of a cell this font belongs to: its colour goes into the cell's rich text.</summary>
        Friend Chars As Characters
        Friend Sub New(r As Range)
            _r = r
        End Sub
        Private Sub Apply(act As Action(Of IXLStyle))
            If _r IsNot Nothing Then _r.ApplyStyle(act)
        End Sub
        Public Property Bold As Object
            Get
                Return If(_r Is Nothing, If(_bold, False), _r.FirstStyle.Font.Bold)
            End Get
            Set(value As Object)
                _bold = value
                Dim b = CBool(value)
                Apply(Sub(s) s.Font.Bold = b)
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return If(_r Is Nothing, If(_italic, False), _r.FirstStyle.Font.Italic)
            End Get
            Set(value As Object)
                _italic = value
                Dim b = CBool(value)
                Apply(Sub(s) s.Font.Italic = b)
            End Set
        End Property
        Public Property Size As Object
            Get
                Return If(_r Is Nothing, If(_size, 11.0), _r.FirstStyle.Font.FontSize)
            End Get
            Set(value As Object)
                _size = value
                Dim d = CDbl(value)
                Apply(Sub(s) s.Font.FontSize = d)
            End Set
        End Property
        Public Property Name As Object
            Get
                Return If(_r Is Nothing, If(_name, "Calibri"), _r.FirstStyle.Font.FontName)
            End Get
            Set(value As Object)
                _name = value
                Dim n = CStr(value)
                Apply(Sub(s) s.Font.FontName = n)
            End Set
        End Property
        Public Property Color As Object
            Get
                Return If(_r Is Nothing, If(_color, 0), FromXLColor(_r.FirstStyle.Font.FontColor))
            End Get
            Set(value As Object)
                _color = value
                Dim c = ToXLColor(value)
                Apply(Sub(s) s.Font.FontColor = c)
                If Chars IsNot Nothing Then Chars.Rich().SetFontColor(c)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return _colorIndex
            End Get
            Set(value As Object)
                _colorIndex = value
                Dim n = CInt(value)
                If n >= 1 AndAlso n <= 56 Then Apply(Sub(s) s.Font.FontColor = XLColor.FromIndex(n + 7))
            End Set
        End Property
        Private _colorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property FontStyle As Object
            Get
                Return If(CBool(Bold), If(CBool(Italic), "Bold Italic", "Bold"), If(CBool(Italic), "Italic", "Regular"))
            End Get
            Set(value As Object)
                Dim s = CStr(value).ToLowerInvariant()
                Bold = s.Contains("bold")
                Italic = s.Contains("italic")
            End Set
        End Property
        Public Property Underline As Object
            Get
                Return _underline
            End Get
            Set(value As Object)
                _underline = value
                Dim u = If(CInt(value) = XlUnderlineStyle.xlUnderlineStyleNone OrElse CInt(value) = 0, XLFontUnderlineValues.None, XLFontUnderlineValues.Single)
                Apply(Sub(s) s.Font.Underline = u)
            End Set
        End Property
        Private _underline As Object = XlUnderlineStyle.xlUnderlineStyleNone
        Public Property Strikethrough As Object
            Get
                Return _strike
            End Get
            Set(value As Object)
                _strike = value
                Dim b = CBool(value)
                Apply(Sub(s) s.Font.Strikethrough = b)
            End Set
        End Property
        Private _strike As Object = False
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object = 0
    End Class

    ''' <summary>Fill of a range (written to ClosedXML's style), or of a conditional format (colour handed to it).</summary>
    Public Class Interior
        Private ReadOnly _r As Range
        Private ReadOnly _onColor As Action(Of XLColor)
        Private _colorIndex As Object = Constants.xlNone
        Private _color As Object = 16777215
        Friend Sub New(r As Range, Optional onColor As Action(Of XLColor) = Nothing)
            _r = r : _onColor = onColor
        End Sub
        Private Sub Fill(c As XLColor)
            If _r Is Nothing Then
                _onColor(c)
            Else
                _r.ApplyStyle(Sub(s) s.Fill.SetPatternType(XLFillPatternValues.Solid).Fill.SetBackgroundColor(c))
            End If
        End Sub
        Public Property Color As Object
            Get
                Return If(_r Is Nothing, _color, FromXLColor(_r.FirstStyle.Fill.BackgroundColor))
            End Get
            Set(value As Object)
                _color = value
                Fill(ToXLColor(value))
            End Set
        End Property
        ''' <summary>1..56 = Excel's palette (ClosedXML indexed colour n+7); xlNone clears the fill.</summary>
        Public Property ColorIndex As Object
            Get
                ' A range's fill is read back from the cell (a palette colour as its index).
                If _r IsNot Nothing AndAlso _r.FirstStyle.Fill.PatternType = XLFillPatternValues.None Then Return Constants.xlNone
                If _r IsNot Nothing AndAlso _r.FirstStyle.Fill.BackgroundColor.ColorType = XLColorType.Indexed Then Return _r.FirstStyle.Fill.BackgroundColor.Indexed - 7
                Return _colorIndex
            End Get
            Set(value As Object)
                _colorIndex = value
                Dim n = CInt(value)
                If n >= 1 AndAlso n <= 56 Then
                    Fill(XLColor.FromIndex(n + 7))
                ElseIf n = Constants.xlNone AndAlso _r IsNot Nothing Then
                    _r.ApplyStyle(Sub(s) s.Fill.PatternType = XLFillPatternValues.None)
                End If
            End Set
        End Property
        Public Property Pattern As Object
            Get
                If _r Is Nothing Then Return Constants.xlSolid
                Return If(_r.FirstStyle.Fill.PatternType = XLFillPatternValues.None, Constants.xlNone, Constants.xlSolid)
            End Get
            Set(value As Object)
                If CInt(value) = Constants.xlNone AndAlso _r IsNot Nothing Then _r.ApplyStyle(Sub(s) s.Fill.PatternType = XLFillPatternValues.None)
            End Set
        End Property
        Public Property PatternColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object = 0
        Public Property PatternTintAndShade As Object = 0
    End Class

    ''' <summary>Borders of a range (kept on the object): Borders(xlEdgeTop) etc., or all at once.</summary>
    Public Class Borders
        Private ReadOnly _items As New Dictionary(Of Integer, Border)
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Dim b As Border = Nothing
                If Not _items.TryGetValue(Index, b) Then b = New Border() : _items(Index) = b
                Return b
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return 6
            End Get
        End Property
        Public Property LineStyle As Object
            Get
                Return Item(XlBordersIndex.xlEdgeTop).LineStyle
            End Get
            Set(value As Object)
                ForAll(Sub(b) b.LineStyle = value)
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return Item(XlBordersIndex.xlEdgeTop).Weight
            End Get
            Set(value As Object)
                ForAll(Sub(b) b.Weight = value)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return Item(XlBordersIndex.xlEdgeTop).ColorIndex
            End Get
            Set(value As Object)
                ForAll(Sub(b) b.ColorIndex = value)
            End Set
        End Property
        Public Property Color As Object
            Get
                Return Item(XlBordersIndex.xlEdgeTop).Color
            End Get
            Set(value As Object)
                ForAll(Sub(b) b.Color = value)
            End Set
        End Property
        Public Property TintAndShade As Object
            Get
                Return Item(XlBordersIndex.xlEdgeTop).TintAndShade
            End Get
            Set(value As Object)
                ForAll(Sub(b) b.TintAndShade = value)
            End Set
        End Property
        Private Sub ForAll(act As Action(Of Border))
            For Each i In {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight,
                           XlBordersIndex.xlInsideVertical, XlBordersIndex.xlInsideHorizontal}
                act(Item(i))
            Next
        End Sub
    End Class
    Public Class Border
        Public Property LineStyle As Object = XlLineStyle.xlLineStyleNone
        Public Property Weight As Object = XlBorderWeight.xlThin
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property Color As Object = 0
        Public Property TintAndShade As Object = 0
        Public Property ThemeColor As Object
    End Class

    ''' <summary>Part of a cell's text (Characters(start, length)): its text, and a font kept on the object whose colour
    ''' is written into that part of the cell's rich text.</summary>
    Public Class Characters
        Private ReadOnly _r As Range
        Private ReadOnly _start, _len As Integer
        Friend Sub New(r As Range, start As Integer, len As Integer)
            _r = r : _start = start : _len = len
            Font = New Font(Nothing) With {.Chars = Me}
        End Sub
        ''' <summary>The run of the first cell's rich text these characters cover (the cell's text becomes rich text).</summary>
        Friend Function Rich() As IXLFormattedText(Of IXLRichText)
            Dim t = _r.Cell(_r.A.R1, _r.A.C1).GetRichText()
            Dim s = Math.Min(_start - 1, t.Length)
            Return t.Substring(s, If(_len < 0, t.Length - s, Math.Min(_len, t.Length - s)))
        End Function
        Public ReadOnly Property Font As Font
        Public ReadOnly Property Text As String
            Get
                Dim s = _r.Text.ToString()
                If _start > s.Length Then Return ""
                Return If(_len < 0, s.Substring(_start - 1), s.Substring(_start - 1, Math.Min(_len, s.Length - _start + 1)))
            End Get
        End Property
    End Class
End Namespace
