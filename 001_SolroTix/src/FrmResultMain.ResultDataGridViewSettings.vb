' Styles the results grid from the global grid options and builds a drill-down filter from it.
' ResultDataGridViewSettings first styles DataGridView1. It then tags each column by its value
' type and applies alignment and format by that Tag, so it must run after the grid's columns
' exist. AddMyHandlers attaches the grid's paint, double-click and header-click handlers.
' AddGroupByClauseForDrillDown combines the group-by field list in gReGroupBy with the values of
' row selRowNum into a WHERE clause, which it leaves in gDGVcurrentValueGroupBy. Option Compare
' Text makes the string comparisons here, including the Select Case and Tag tests,
' case-insensitive.
Option Compare Text

Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    Public Sub ResultDataGridViewSettings()

        ' Columns are first sized to their content; the loop at the end then widens any column
        ' narrower than 100 pixels, so a content width of 60 ends as 100 while 140 is kept.
        Me.DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToResizeRows = True
        Me.DataGridView1.AllowUserToResizeColumns = True

        Me.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        Me.DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black

        Me.DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
        Me.DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
        ' This second assignment replaces the LightSteelBlue set above, so selected row headers
        ' take the results-grid back color.
        Me.DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
        Me.DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
        Me.DataGridView1.ForeColor = gOptionsMainGrid_ForeColor

        Me.DataGridView1.Font = gOptionsResultsGrid_Font

        ' Codes outside "0" to "10", including an unset option, fall through to Single.
        Select Case gOptionsMainGrid_GridLines
            Case "0"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "1"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Case "2"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "3"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            Case "4"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
            Case "5"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case "6"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            Case "7"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            Case "8"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case "9"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            Case "10"
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Case Else
                Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single

        End Select

        '================================================================
        'Date: 20.05.2010
        'Tag each column according to its value type

        For Each oColumn In DataGridView1.Columns
            ' Every column must have a ValueType set, or FullName throws. Types not listed here
            ' keep their existing Tag and get no type-specific formatting.
            Select Case CType(oColumn, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    oColumn.tag = "S"
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    oColumn.tag = "c"
                Case "D", "System.DateTime", "System.TimeSpan"
                    oColumn.tag = "D"
            End Select
        Next

        For Each oColumn As DataGridViewColumn In DataGridView1.Columns
            ' Every column is made non-sortable, so a header click does not sort by itself and is
            ' left to the header click handler wired in AddMyHandlers.
            oColumn.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Because comparison is case-insensitive, a Tag of "C" or "n" also takes this numeric
            ' branch.
            If oColumn.Tag = "N" Or oColumn.Tag = "c" Then

                ' The option may hold either the enum's numeric value or its name: 16 and 64 are
                ' the values of MiddleLeft and MiddleRight.
                If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If

                'numeric column: assign number formatting
                DataGridView1.Columns(oColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                ' Any other numeric alignment setting, including a centre value, ends
                ' right-aligned here.
                If oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ElseIf oColumn.Tag = "S" Then
                'for string formatting

                If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If

                ' Wrapping lets long text spread over several lines in a cell instead of being cut
                ' off.
                oColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True


                Dim currColIndex As Int32
                currColIndex = oColumn.Index

                If gOptionsMainGrid_Case = "Upper Case" Then
                ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                End If
                ' String columns without a left or right setting default to left.
                If oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ElseIf oColumn.Tag = "D" Then

                ' Unlike numbers and strings, date columns also accept centre (32), and any
                ' unknown setting goes straight to right.
                If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

                'check if regional set is off
                If gOptionsMainGrid_Date = Nothing Then
                    ' An unset or empty date option falls back to a fixed day-month-year pattern
                    ' with literal hyphens, so 5 March 2010 shows as 05-03-2010.
                    DataGridView1.Columns(oColumn.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(oColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                End If
                If oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next

        For Each Col As DataGridViewColumn In DataGridView1.Columns

            If Col.Width > 100 Then
            Else
                Col.Width = 100
            End If

        Next
    End Sub
    '=============================================================================

    Private Sub AddMyHandlers()
        Try
            ' Each call adds another subscription, so calling this twice would run every handler
            ' twice per event; failures are only written to the console.
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.CellDoubleClick, AddressOf DataGridView1_CellDoubleClick

            AddHandler DataGridView1.ColumnHeaderMouseClick, AddressOf DataGridView1_ColumnHeaderMouseClick
            AddHandler DataGridView1.RowPostPaint, AddressOf DataGridView1_RowPostPaint
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub AddGroupByClauseForDrillDown()
        Dim groupByField As String = Nothing
        ' Cleared first so that, when gReGroupBy is Nothing or empty, no clause from an earlier
        ' row survives.
        gDGVcurrentValueGroupBy = Nothing

        Dim xVal As Object = Nothing

        '==============================================================
        'This procedure will build the "Where clause" when user double clicks on a row
        'This is useful only for group by select criteria.

        '=======================================================================
        Try
            ' Trailing commas are removed so Split does not yield an empty last field; the Try
            ' absorbs the exception TrimEnd raises when gReGroupBy is Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception

        End Try
        '=======================================================================
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim sw As Int32
            Dim arrGroupByFields As String()
            ' Two parallel arrays come from the same list: the bracket-free names look up grid
            ' cells by column name, while the bracketed names go into the SQL text, and index sw
            ' lines up in both.
            Dim remRight As String = gReGroupBy.ToString.Replace("[", "")
            remRight = remRight.Replace("]", "")

            arrGroupByFields = remRight.Split(",")
            Dim arrGroupBy As String() = gReGroupBy.Split(",")
            For sw = 0 To arrGroupBy.Count - 1
                groupByField = Nothing
                '======================================================================
                '[F020800-3],[SID],[DTAXISS]
                Try
                    ' The value comes from the row recorded in selRowNum, which must be set before
                    ' this runs.
                    xVal = DataGridView1.Rows(selRowNum).Cells(arrGroupByFields.GetValue(sw).ToString).Value
                Catch ex As Exception

                End Try

                ' Text fields compare lowercased on both sides with single quotes doubled, so a
                ' SID value of Ab'c gives LCase([SID]) ='ab''c'.
                If IsCharacterField(arrGroupBy.GetValue(sw).ToString) Then
                    If IsDBNull(xVal) Then
                        groupByField += "LCase(" & arrGroupBy.GetValue(sw).ToString & ") IS NULL"
                    Else
                        Dim xx As String = groupByField & "LCase(" & arrGroupBy.GetValue(sw).ToString & ") ='"
                        groupByField = xx & LCase(CStr(xVal)).Replace("'", "''") & "',"
                    End If
                ElseIf isDateField(arrGroupBy.GetValue(sw).ToString) Then
                    If IsDBNull(xVal) Then
                        groupByField += LCase(arrGroupBy.GetValue(sw).ToString) & " IS NULL"
                    Else
                        groupByField += arrGroupBy.GetValue(sw).ToString & " = CDATE('" & CStr(xVal).Replace("'", "''") & "'),"
                    End If
                ElseIf isNumericField(arrGroupBy.GetValue(sw).ToString) Then
                    If IsDBNull(xVal) Then
                        groupByField += arrGroupBy.GetValue(sw).ToString & " IS NULL"
                    Else
                        ' Numbers are written with the invariant culture, so the decimal separator
                        ' is a dot, e.g. 3.5 rather than 3,5; non-numeric values are quoted
                        ' instead.
                        groupByField += arrGroupBy.GetValue(sw).ToString & "=" & If(xVal Is Nothing OrElse IsNumeric(xVal), Convert.ToString(xVal, System.Globalization.CultureInfo.InvariantCulture), "'" & CStr(xVal).Replace("'", "''") & "'") & ","
                    End If
                End If

                '=============================================================================
                Try
                    ' If the field matched none of the three types, groupByField is still Nothing,
                    ' TrimEnd throws, and the catch skips that field so neither a condition nor an
                    ' "and" is added.
                    groupByField = groupByField.TrimEnd(",")
                    groupByField += " and "
                    gDGVcurrentValueGroupBy += groupByField
                Catch ex As Exception

                End Try
            Next
            ' These trims strip the trailing " and ": spaces first, then d, n and a in that order.
            ' "WHERE [SID]=5 and " becomes "WHERE [SID]=5 " with one space left, and if no field
            ' produced a condition only "WHERE" remains.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If

    End Sub

End Class
