' Styles the results grid on the navigation form. It sets fixed selection colours, then applies
' the global option values for colours, font and border style. It then tags each column as string,
' numeric or date from its value type, and uses that tag to set alignment, format, wrapping and
' sort mode. Option Compare Text makes every string test here ignore case, so "left" matches
' "Left" and a tag of "C" matches "c".
Option Compare Text

Imports SolroTix.MyDataGridViewResults
Imports SolroTix.MyDataGridViewResults.MyDataGridViewResults

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception in the main block is swallowed, so a failure partway keeps the settings
    ''' already applied and skips the rest, including column sizing.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        ' These are set before the Try, so a selection colour exists even if the option values
        ' below fail to load.
        DataGridView1.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DataGridView1.DefaultCellStyle.SelectionForeColor = Color.Black

        Try

            DataGridView1.AllowUserToOrderColumns = True
            DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView1.AllowUserToAddRows = False
            DataGridView1.AllowUserToResizeRows = True
            DataGridView1.AllowUserToResizeColumns = True
            DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Black
            DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            DataGridView1.RowHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

            'j94N
            DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView1.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView1.Font = gOptionsResultsGrid_Font

            ' The Select compares this Single with string labels, so the value 3 matches "3".
            ' Values 0 and 2 give Raised, 1 Single. Any value outside 0 to 10, or with a fraction, gives
            ' Single.
            Dim LGridLine As Single = gOptionsMainGrid_GridLines

            Select Case LGridLine
                Case "0"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "1"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case "2"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "3"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                Case "4"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case "5"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case "6"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
                Case "7"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
                Case "8"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case "9"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
                Case "10"
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
                Case Else
                    DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End Select

            ' The loop variable is Object, so the Tag assignment below is resolved at run time.
            For Each Column As Object In DataGridView1.Columns

                ' Every column type, check box columns included, has a ValueType. A column whose
                ' ValueType is Nothing throws here and ends the whole styling block.
                Dim lTypeName As String = CType(Column, DataGridViewColumn).ValueType.FullName

                ' A type not listed, such as Guid or Object, gets no new tag and keeps whatever
                ' Tag the column already had. The second loop then changes only its sort mode.
                Select Case lTypeName
                    ' Byte and Char fall in this group, so those columns get string alignment and
                    ' wrapping, not the numeric format.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        Column.tag = "S"

                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        Column.tag = "c"

                    Case "D", "System.DateTime", "System.TimeSpan"
                        Column.tag = "D"
                End Select
            Next

            ' This loop depends on the tags written by the previous loop, so the two loops must
            ' run in this order.
            For Each Column As DataGridViewColumn In DataGridView1.Columns

                'Inibir ao clicar sorting 
                Column.SortMode = DataGridViewColumnSortMode.NotSortable

                ' "N" is never written by the tagging loop, so numeric columns reach this branch
                ' through "c".
                If Column.Tag = "N" Or Column.Tag = "c" Then
                    ' The option may hold either the text of the enum value or its name: 16 is
                    ' MiddleLeft and 64 is MiddleRight. A "Center" or "32" option matches neither
                    ' and becomes NotSet, which the line after the format then turns into
                    ' MiddleRight.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    'j94
                    DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    ' Numeric columns are right-aligned only when the option left NotSet.
                    If Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf Column.Tag = "S" Then
                    ' String columns read their own option. It is mapped the same way as the
                    ' numeric one, so centring is again not possible.
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Wrapping lets long text break across lines inside the cell and not be cut
                    ' off at the column edge.
                    Column.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                    'j94N
                    Dim lIndex As Integer = Column.Index
                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    ' String columns are left-aligned only when the option left NotSet.
                    If Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ElseIf Column.Tag = "D" Then

                    ' ToString lets the date option hold an enum or a string. This is the only
                    ' branch that supports centring. Any unmatched value goes straight to
                    ' MiddleRight, not NotSet.
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' A String compared with Nothing is also true for an empty string, so both
                    ' fall back to day-month-year. The quoted hyphens are literal, whatever the
                    ' culture's date separator is.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    ' Date columns are right-aligned only when the option left NotSet.
                    If Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                End If

            Next

            ' Widths are measured last, with the font and formats set above.
            DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Catch
        End Try

        Try
            DataGridView1.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
            DataGridView1.DefaultCellStyle.SelectionForeColor = Color.Black
        Catch ex As Exception

        End Try

    End Sub

End Class
