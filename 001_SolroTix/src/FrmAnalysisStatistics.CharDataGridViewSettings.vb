' Configures the character-statistics grid's look from global grid options, and passes a chosen
' statistics column to the sampling dialog. CharDataGridViewSettings applies colors, font and
' border style, then tags each column as text, number or date by its value type, and uses that tag
' to pick alignment and display format. The sampling button copies the STATISTICS column and the
' selected column out of the numeric, date or character statistics table into a new table, and
' shows it in FrmExtractSamplingSize. Choosing a column in the combo box is what enables that
' button. Option Compare Text makes every string comparison here case-insensitive, so "left" or
' "RIGHT" also match the alignment options.
Option Compare Text

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run after the grid has its columns, because tagging and formatting walk the existing
    ''' Columns collection; columns added later get none of these settings.
    ''' </summary>
    Public Sub CharDataGridViewSettings()
        Me.DataGridViewCharStat.DefaultCellStyle.SelectionBackColor = Drawing.Color.SkyBlue
        Me.DataGridViewCharStat.DefaultCellStyle.SelectionForeColor = Drawing.Color.Black
        ' Any exception inside this block ends it silently and skips every later setting in it,
        ' for all columns. Examples are a grid-lines option that won't convert to a number, or a
        ' column that isn't a text box column.
        Try

            Me.DataGridViewCharStat.AllowUserToOrderColumns = True
            Me.DataGridViewCharStat.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.DataGridViewCharStat.AllowUserToAddRows = False
            Me.DataGridViewCharStat.AllowUserToResizeRows = True
            Me.DataGridViewCharStat.AllowUserToResizeColumns = True
            Me.DataGridViewCharStat.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            Me.DataGridViewCharStat.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            Me.DataGridViewCharStat.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            Me.DataGridViewCharStat.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            ' The second Try at the end overwrites this, so the final selection back color is
            ' SkyBlue whatever this option holds.
            Me.DataGridViewCharStat.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            ' Replaces the LightSteelBlue set just above, so selected row headers take the results
            ' grid colors.
            Me.DataGridViewCharStat.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            Me.DataGridViewCharStat.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor

            Me.DataGridViewCharStat.ForeColor = gOptionsResultsGrid_ForeColor
            Me.DataGridViewCharStat.Font = gOptionsResultsGrid_Font
            ' Sizes columns to the current cells before any formats are set below, so widths are
            ' measured on unformatted content.
            Me.DataGridViewCharStat.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            Dim Line As Single
            ' Assigning the option to a Single converts it; a non-numeric value throws here, and
            ' the catch skips the rest of the block.
            Line = gOptionsMainGrid_GridLines
            ' Line is a Single, so each string here is compared as a number; 0 and 2 give
            ' Raised, and 1 or any value outside 0 to 10 gives Single.
            If Line = "0" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf Line = "1" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf Line = "2" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf Line = "3" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf Line = "4" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf Line = "5" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf Line = "6" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf Line = "7" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf Line = "8" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf Line = "9" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf Line = "10" Then
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                Me.DataGridViewCharStat.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If

            ' Columns whose value type is in none of these lists keep their existing Tag, so the
            ' next loop gives them no alignment or format.
            For Each DataGridViewTextBoxColumn1 As Object In DataGridViewCharStat.Columns
                ' Casting each column to DataGridViewTextBoxColumn means one column of another
                ' kind, or one with no ValueType, throws and stops the whole block. The Tag
                ' assignment is late bound through Object.
                Select Case CType(DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        DataGridViewTextBoxColumn1.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        DataGridViewTextBoxColumn1.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        DataGridViewTextBoxColumn1.tag = "D"
                End Select
            Next
            ' Every column is made unsortable, whether it got a tag or not.
            For Each DataGridViewColumn1 As DataGridViewColumn In DataGridViewCharStat.Columns
                DataGridViewColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
                If DataGridViewColumn1.Tag = "N" Or DataGridViewColumn1.Tag = "c" Then

                    ' "16" and "64" are the values of MiddleLeft and MiddleRight in
                    ' DataGridViewContentAlignment, so the option may hold either the number or
                    ' the name; anything else falls to General.
                    If gOptionsMainGrid_Alignment = "16" = True Or gOptionsMainGrid_Alignment = "Left" = True Then
                        'Left
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" = True Or gOptionsMainGrid_Alignment = "Right" = True Then
                        'Right
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        'General
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The global numeric format string, such as "N2", is applied unchanged to each
                    ' numeric column.
                    Me.DataGridViewCharStat.Columns(DataGridViewColumn1.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric

                    ' This runs after the option-based choice: numeric columns default to
                    ' right-aligned only when it left NotSet.
                    If DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DataGridViewColumn1.Tag = "S" Then
                    If gOptionsMainGrid_StringAlignment = "16" = True Or gOptionsMainGrid_StringAlignment = "Left" = True Then
                        'Left
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" = True Or gOptionsMainGrid_StringAlignment = "Right" = True Then
                        'Right
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        'General
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Text columns wrap, so long values can span several lines instead of being
                    ' cut off at the column edge.
                    DataGridViewColumn1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim intColumnIndex As Integer
                    intColumnIndex = DataGridViewColumn1.Index
                    If gOptionsMainGrid_Case = "Upper Case" = True Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" = True Then
                    End If
                    ' This runs after the option-based choice: text columns default to
                    ' left-aligned only when it left NotSet.
                    If DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf DataGridViewColumn1.Tag = "D" Then
                    ' Date alignment also accepts "32" or "Center". Unlike the other two kinds,
                    ' its fallback is MiddleRight rather than NotSet.
                    If gOptionsMainGrid_DateAlignment.ToString = "16" = True Or gOptionsMainGrid_DateAlignment.ToString = "Left" = True Then
                        'Left
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" = True Or gOptionsMainGrid_DateAlignment.ToString = "Right" = True Then
                        'Right
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" = True Or gOptionsMainGrid_DateAlignment.ToString = "Center" = True Then
                        'Center
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        'General
                        DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' An empty option equals vbNullString under VB string comparison, so both
                    ' empty and unset options give the default pattern. With it, the fifth of
                    ' March shows as 05-03 followed by the four-digit year, and the quoted hyphens
                    ' are literal.
                    If gOptionsMainGrid_Date = vbNullString Then
                        Me.DataGridViewCharStat.Columns(DataGridViewColumn1.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        Me.DataGridViewCharStat.Columns(DataGridViewColumn1.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If

                    ' This runs after the option-based choice: date columns default to
                    ' right-aligned only when it left NotSet.
                    If DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DataGridViewColumn1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch
        End Try

        ' Runs even when the block above failed, so the selection colors always end as SkyBlue on
        ' Black.
        Try
            Me.DataGridViewCharStat.DefaultCellStyle.SelectionBackColor = Drawing.Color.SkyBlue
            Me.DataGridViewCharStat.DefaultCellStyle.SelectionForeColor = Drawing.Color.Black
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Needs a selected item in cb_SelectSamplingCol; otherwise SelectedItem is Nothing and the
    ''' ToTable calls throw outside any Try. The button is enabled only from the combo box's
    ''' selection handler.
    ''' </summary>
    Private Sub btn_Sampling_Click(sender As Object, e As EventArgs) Handles btn_Sampling.Click
        Me.TopMost = False
        ' Close does not end this handler; the code below still runs and builds the dialog.
        Me.Close()
        Dim StatisticsDataTable As New DataTable
        Dim FrmExtractSamplingSize1 As New FrmExtractSamplingSize
        ' Each matching status replaces the table and the data source. If the status names several
        ' kinds, the character table, checked last, wins; if it names none, the dialog opens with
        ' an empty grid.
        If ColStatistics_Status.Contains("Numeric") Then
            Dim dv = NumDataTable.DefaultView
            ' ToTable with False keeps every row, duplicates included, and copies only the
            ' STATISTICS column and the selected column. Both columns must exist in the source
            ' table, or ToTable throws.
            StatisticsDataTable = dv.ToTable(False, "STATISTICS", cb_SelectSamplingCol.SelectedItem.ToString)
            FrmExtractSamplingSize1.DataGridView1.DataSource = StatisticsDataTable
        End If
        If ColStatistics_Status.Contains("Date") Then
            Dim dv = DateDataTable.DefaultView
            StatisticsDataTable = dv.ToTable(False, "STATISTICS", cb_SelectSamplingCol.SelectedItem.ToString)
            FrmExtractSamplingSize1.DataGridView1.DataSource = StatisticsDataTable
        End If
        If ColStatistics_Status.Contains("Character") Then
            Dim dv = CharDatatable.DefaultView
            StatisticsDataTable = dv.ToTable(False, "STATISTICS", cb_SelectSamplingCol.SelectedItem.ToString)
            FrmExtractSamplingSize1.DataGridView1.DataSource = StatisticsDataTable
        End If

        Try
            ' Stores the chosen column name in a global before the dialog opens; any failure here
            ' is ignored.
            gReFirstFld = cb_SelectSamplingCol.SelectedItem.ToString
        Catch ex As System.Exception

        End Try


        ' ShowDialog blocks until the dialog closes. A form shown modally is not disposed when it
        ' closes, which is why Dispose is called explicitly.
        FrmExtractSamplingSize1.ShowDialog()
        FrmExtractSamplingSize1.Dispose()

    End Sub

    Private Sub cb_SelectSamplingCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SelectSamplingCol.SelectedIndexChanged
        ' Enabling here ties the sampling button to a selection having been made, which
        ' btn_Sampling_Click depends on.
        btn_Sampling.Enabled = True
    End Sub

End Class
