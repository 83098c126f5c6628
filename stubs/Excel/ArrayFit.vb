' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): the worksheet functions TREND and GROWTH, which
' ClosedXML's engine lacks, for an array formula over one range of known_y's (known_x's 1, 2, 3...). A cell of such an
' array formula reads the fitted value for its place in the array.
Imports System.Linq
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Friend Module ArrayFit
        Private ReadOnly Form As New Regex("^\s*(TREND|GROWTH)\(\s*(\$?[A-Z]{1,3}\$?\d+:\$?[A-Z]{1,3}\$?\d+)\s*\)\s*$", RegexOptions.IgnoreCase)

        ''' <summary>The value of a cell of a TREND/GROWTH array formula (Excel's Variant); False for any other cell.</summary>
        Friend Function TryFit(c As IXLCell, ByRef result As Object) As Boolean
            If Not c.HasFormula OrElse c.FormulaReference Is Nothing Then Return False
            Dim m = Form.Match(c.FormulaA1)
            If Not m.Success Then Return False
            Dim ra = c.Worksheet.Range(m.Groups(2).Value).RangeAddress, ws = c.Worksheet
            Dim ys = (From r In Enumerable.Range(ra.FirstAddress.RowNumber, ra.RowSpan)
                      From cc In Enumerable.Range(ra.FirstAddress.ColumnNumber, ra.ColumnSpan) Select ws.Cell(r, cc)).ToList()
            Dim growth = m.Groups(1).Value.ToUpperInvariant() = "GROWTH"
            ' The place of the cell in the array, down a column or along a row of known_y's (a column repeats across columns).
            Dim k = If(ra.ColumnSpan = 1, c.Address.RowNumber - c.FormulaReference.FirstAddress.RowNumber, c.Address.ColumnNumber - c.FormulaReference.FirstAddress.ColumnNumber)
            If k >= ys.Count Then result = ErrorCode(XLError.NoValueAvailable) : Return True
            If ys.Any(Function(x) Not x.Value.IsNumber) Then result = ErrorCode(XLError.IncompatibleValue) : Return True
            Dim y = ys.Select(Function(x) x.Value.GetNumber()).ToArray()
            If growth Then
                If y.Any(Function(v) v <= 0) Then result = ErrorCode(XLError.NumberInvalid) : Return True
                y = y.Select(Function(v) Math.Log(v)).ToArray()
            End If
            ' Least squares over x = 1..n: slope = S(x-mx)(y-my) / S(x-mx)^2, fitted = my + slope * (x - mx).
            Dim n = y.Length, mx = (n + 1) / 2.0, my = y.Average()
            Dim sxy = 0.0, sxx = 0.0
            For i = 0 To n - 1
                sxy += (i + 1 - mx) * (y(i) - my)
                sxx += (i + 1 - mx) ^ 2
            Next
            Dim fit = my + If(sxx = 0, 0, sxy / sxx) * (k + 1 - mx)
            result = If(growth, Math.Exp(fit), fit)
            Return True
        End Function
    End Module
End Namespace
