' Styles the form's numeric and date statistics grids from the global grid option values:
' selection and header colors, font, column widths, cell border style, and per-column sort,
' alignment, wrapping and display format. Each method first tags every column with a letter taken
' from its value type ("S" for text, "c" for numbers, "D" for dates and time spans). A second pass
' then reads those tags to choose the alignment and format options. The per-column work only
' covers columns that exist when the method runs, so it must run after the grid has its columns;
' columns added later get none of it. Option Compare Text makes every string comparison in this
' file case-insensitive, including the tag tests, the type-name match and the option words.
Option Compare Text

Imports SolroTix.MyDataGridViewResults

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the shared grid options to DataGridViewNumStat. Any exception inside the main Try
    ''' ends the remaining steps silently, and the grid keeps whatever was applied before the
    ''' failure. The closing Try still runs either way.
    ''' </summary>
    Sub NumericDataGridViewSettings()
        ' These colors are in place even if the Try fails on its first step. On a normal run they
        ' are overwritten inside the Try and then set again at the end of the method.
        DataGridViewNumStat.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DataGridViewNumStat.DefaultCellStyle.SelectionForeColor = Color.Black
        Try
            DataGridViewNumStat.AllowUserToOrderColumns = True
            DataGridViewNumStat.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridViewNumStat.AllowUserToAddRows = False
            DataGridViewNumStat.AllowUserToResizeRows = True
            DataGridViewNumStat.AllowUserToResizeColumns = True
            DataGridViewNumStat.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridViewNumStat.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridViewNumStat.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            ' This LightSteelBlue is replaced two statements later by the results grid back color,
            ' so on row headers the option value is the one that takes effect.
            DataGridViewNumStat.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            ' The main grid's selection color option is applied here, but the closing Try sets
            ' SkyBlue again, so this option does not remain once the method ends.
            DataGridViewNumStat.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridViewNumStat.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridViewNumStat.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            ' The results grid option color and font replace the designer values for every cell of
            ' this grid.
            DataGridViewNumStat.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridViewNumStat.Font = gOptionsResultsGrid_Font
            ' Widths are measured here, after the option font above is applied, so they are
            ' computed with the font the cells are drawn in.
            DataGridViewNumStat.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            ' The grid-lines option is held as a Single and compared with CSng literals. For
            ' example, a stored 5 selects SingleVertical, which draws only lines between columns,
            ' and 3 selects Sunken.
            Dim sValue As Single

            sValue = gOptionsMainGrid_GridLines
            ' Values 0 and 2 give Raised borders, 1 Single. Any value outside 0 to 10, including a
            ' fractional one, falls through to Single.
            If sValue = CSng("0") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf sValue = CSng("1") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf sValue = CSng("2") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf sValue = CSng("3") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf sValue = CSng("4") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf sValue = CSng("5") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf sValue = CSng("6") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf sValue = CSng("7") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf sValue = CSng("8") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf sValue = CSng("9") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf sValue = CSng("10") Then
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                DataGridViewNumStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If
            'Creamos propiedades TAG en las columnas >>para poder saber con que alineacion trabaja.
            For Each dgvColumns In DataGridViewNumStat.Columns
                ' Each column is cast to DataGridViewTextBoxColumn to read its ValueType. A column
                ' of another type, or one with no ValueType, throws here, and the Catch then skips
                ' every remaining step, including all alignment and format settings. For example,
                ' a System.Double column is tagged "c" and a System.DateTime column is tagged "D".
                ' A type in none of the lists, such as System.Guid, keeps whatever Tag it already
                ' had and matches no branch in the next loop.
                Select Case DirectCast(dgvColumns, System.Windows.Forms.DataGridViewTextBoxColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dgvColumns.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dgvColumns.tag = "c"

                    Case "D", "System.DateTime", "System.TimeSpan"
                        dgvColumns.tag = "D"
                End Select
            Next

            ' The second pass reads the tags set above. Every column, tagged or not, is made
            ' NotSortable, so clicking a header does not reorder rows, while users can still drag
            ' columns into a new order.
            For Each dc As DataGridViewColumn In DataGridViewNumStat.Columns
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
                ' Numeric alignment accepts only Left or Right, given either as the word or as the
                ' value of DataGridViewContentAlignment.MiddleLeft (16) or MiddleRight (64);
                ' "left" also matches here. Any other value, such as "Center" or "32", leaves
                ' NotSet and so ends up right-aligned by the check below.
                If dc.Tag = "N" Or dc.Tag = "c" Then

                    'Alineacion
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The numeric option is used as a .NET format string for display only, and the
                    ' cell values stay numeric. For example, "N2" shows 1234.5 as 1,234.50 in a
                    ' culture that uses comma group separators.
                    DataGridViewNumStat.Columns(dc.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    ' Numeric columns default to right-aligned only when the alignment option left
                    ' NotSet.
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf dc.Tag = "S" Then
                    'Alineacion
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If

                    ' Text columns wrap long values onto several lines. Users can resize rows to
                    ' show the wrapped text. String alignment follows the same Left/Right rule as
                    ' numbers, but anything else falls back to left.
                    dc.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim col2Int As Integer = dc.Index
                    'Mayusculas y Minusculas
                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    Else
                    End If
                    ' Text columns default to left-aligned only when the string alignment option
                    ' left NotSet.
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf dc.Tag = "D" Then

                    'Alineacion

                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Else
                        ' Dates, unlike numbers and text, also accept Center (32 or "Center"). Any
                        ' other value goes straight to right alignment instead of passing through
                        ' NotSet.
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    'Modo
                    If gOptionsMainGrid_Date = Nothing Then
                        ' With no date format option, dates show as a two-digit day, a two-digit
                        ' month and a four-digit year. The quoted hyphens are literal, so they
                        ' stay hyphens whatever the culture's date separator is.
                        DataGridViewNumStat.Columns(dc.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        ' The option string is passed as given as the column's format, so it must
                        ' be a pattern that DateTime formatting accepts.
                        DataGridViewNumStat.Columns(dc.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    ' Date columns default to right-aligned only when the date alignment option
                    ' left NotSet.
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch
        End Try

        ' This runs whether or not the block above failed, so the cell selection colors end as
        ' SkyBlue on black, replacing the option color applied earlier.
        Try
            DataGridViewNumStat.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
            DataGridViewNumStat.DefaultCellStyle.SelectionForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as NumericDataGridViewSettings, applied to DataGridViewDateStat.
    ''' The two methods share no code, so a change to the option handling must be made in both for
    ''' the grids to stay alike.
    ''' </summary>
    Sub DateDataGridViewSettings()
        DataGridViewDateStat.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DataGridViewDateStat.DefaultCellStyle.SelectionForeColor = Color.Black
        Try
            DataGridViewDateStat.AllowUserToOrderColumns = True
            DataGridViewDateStat.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridViewDateStat.AllowUserToAddRows = False
            DataGridViewDateStat.AllowUserToResizeRows = True
            DataGridViewDateStat.AllowUserToResizeColumns = True
            DataGridViewDateStat.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridViewDateStat.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridViewDateStat.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridViewDateStat.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            ' As in the numeric grid, this option color is replaced by SkyBlue when the method
            ' ends.
            DataGridViewDateStat.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridViewDateStat.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridViewDateStat.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridViewDateStat.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridViewDateStat.Font = gOptionsResultsGrid_Font
            DataGridViewDateStat.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            Dim sValue As Single

            ' The same grid-lines option drives both grids, so they always get the same border
            ' style from one stored value.
            sValue = gOptionsMainGrid_GridLines
            ' Values 0 and 2 give Raised borders, 1 Single. Any value outside 0 to 10 falls through
            ' to Single.
            If sValue = CSng("0") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf sValue = CSng("1") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf sValue = CSng("2") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf sValue = CSng("3") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf sValue = CSng("4") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf sValue = CSng("5") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf sValue = CSng("6") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf sValue = CSng("7") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf sValue = CSng("8") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf sValue = CSng("9") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf sValue = CSng("10") Then
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                DataGridViewDateStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If
            'Creamos propiedades TAG en las columnas >>para poder saber con que alineacion trabaja.
            For Each dgvColumns In DataGridViewDateStat.Columns
                ' A column that is not a text box column, or that has no ValueType, throws here.
                ' The bare Catch then leaves this grid without any of the per-column settings
                ' below.
                Select Case DirectCast(dgvColumns, System.Windows.Forms.DataGridViewTextBoxColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dgvColumns.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dgvColumns.tag = "c"

                    Case "D", "System.DateTime", "System.TimeSpan"
                        dgvColumns.tag = "D"
                End Select
            Next

            For Each dc As DataGridViewColumn In DataGridViewDateStat.Columns
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
                ' All three tag branches are handled here too, so any numeric or text columns in
                ' the date grid follow the numeric and string options.
                If dc.Tag = "N" Or dc.Tag = "c" Then

                    'Alineacion
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    DataGridViewDateStat.Columns(dc.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf dc.Tag = "S" Then
                    'Alineacion
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If

                    dc.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim col2Int As Integer = dc.Index
                    'Mayusculas y Minusculas
                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    Else
                    End If
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf dc.Tag = "D" Then

                    'Alineacion

                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Else
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    'Modo
                    If gOptionsMainGrid_Date = Nothing Then
                        ' This is the same fallback pattern as in the numeric grid, so dates with
                        ' no format option set look the same in both grids.
                        DataGridViewDateStat.Columns(dc.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridViewDateStat.Columns(dc.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    If dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch
        End Try

        ' As in the numeric grid, this restores SkyBlue on black whether or not the main block
        ' completed.
        Try
            DataGridViewDateStat.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
            DataGridViewDateStat.DefaultCellStyle.SelectionForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub
End Class
