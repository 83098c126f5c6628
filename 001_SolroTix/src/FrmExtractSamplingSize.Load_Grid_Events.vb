' Sets up and runs the result grid of the sampling-size extraction form. On load,
' ResultDataGridViewSettings styles DataGridView1 and tags each column by value type, then an
' editable Sampling Size column is appended, the row headers are numbered and the column picker is
' filled from SamplingLoadFields, depending on GFName. The type tags ("S", "c", "D") drive
' alignment and formats, and a header click copies the tag into ESSTag and the index into
' ColumnIndex before ShowStatistics runs. AddGroupByClauseForDrillDown turns gReGroupBy and one
' grid row into WHERE text in gDGVcurrentValueGroupBy. Option Compare Text makes every string "="
' below, including the GFName checks, case-insensitive.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.ComponentModel
Imports WINCER_GRD
Imports System.Data.SqlClient
Imports WINCER_PF

Partial Public Class FrmExtractSamplingSize
    Inherits System.Windows.Forms.Form
    Private Sub FrmExtractSamplingSize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid styling runs before the Sampling Size column is added, so that column gets no type
        ' tag, alignment or format from ResultDataGridViewSettings.
        Call EndProgressBar()
        Call ResultDataGridViewSettings()
        Try
            DataGridView1.Columns.Add("SamplingSize", "Sampling Size")
            Dim RowCnt As Integer
            RowCnt = DataGridView1.Rows.Count
            ' Row headers are numbered from 1, so a grid with three rows shows "1", "2" and "3".
            For i As Integer = 1 To RowCnt
                DataGridView1.Rows(i - 1).HeaderCell.Value = i.ToString
            Next i
            ' In server mode the caption uses Svr_gReTblNo; otherwise it uses tabname with
            ' trailing "$" characters removed, so "Sheet1$" with GFName "RSF" gives "Sheet1_RSF-
            ' Extraction".
            If Svr_sCAAT_Active = True Then
                Me.Text = Svr_gReTblNo & "_" & GFName & "- Extraction"
            ElseIf Svr_sCAAT_Active = False Then
                Me.Text = tabname.TrimEnd("$"c) & "_" & GFName & "- Extraction"
            End If
            Dim Col_index As Integer = 0
            'The following line will make all columns ReadOnly. i.e. disabled editing the cells of the grid a tthe columns
            'related to the current loaded data.
            For Col_index = 0 To (DataGridView1.Columns.Count - 1)
                DataGridView1.Columns(Col_index).ReadOnly = True
            Next
            Try
                ' After the loop Col_index equals Columns.Count, so Col_index - 1 is the last
                ' column, the Sampling Size column added above, which becomes the only editable
                ' column; CellEndEdit checks what is typed there.
                DataGridView1.Columns(Col_index - 1).ReadOnly = False
            Catch ex As Exception
            End Try
            If Temp_Visible_SamplingButton = 1 Then  'Show the save to template button in place of the extract button when the user selects to save to template.
                ExtractButton.Visible = False
                Btn_Save_To_Template.Visible = True
            Else
                ExtractButton.Visible = True
                Btn_Save_To_Template.Visible = False
            End If
            Try
            Catch ex As Exception
            End Try
            Try
                cbo_ColumnList.Items.Clear()

                ' The analyses listed here get no "All" entry, so their first item is the first
                ' field. Every other GFName gets "All" first, and so does SRSCharacter unless
                ' gReIncrVal is "0".
                If GFName = "SRSCharacter" And gReIncrVal = "0" Then
                ElseIf GFName = "Classify" Then
                ElseIf GFName = "Pareto Analysis" Or GFName = "Pareto Analysis Two" Then
                ElseIf GFName = "ABC Analysis" Or GFName = "ABC Analysis Sum" Then
                ElseIf GFName = "ABCD Analysis Single" Or GFName = "ABCD Analysis Two" Then
                ElseIf GFName = "RSF" Then
                ElseIf GFName = "MVF" Then
                ElseIf GFName = "DupIdentification" Then
                ElseIf GFName = "QuickSummarise" Then
                ElseIf GFName = "Quadrants" Then
                ElseIf GFName = "Data Percentile Analysis Default" Then
                ElseIf GFName = "Cluster" Then
                ElseIf GFName = "Pattern" Then
                ElseIf GFName = "Quadrant Analysis" Then
                ElseIf GFName = "Percentile Analysis Default" Then
                ElseIf GFName = "Cluster Analysis" Then
                ElseIf GFName = "Pattern Analysis" Then
                ElseIf GFName = "Outliers" Then
                Else
                    cbo_ColumnList.Items.Add("All")
                End If

                Try

                    ' If SamplingLoadFields is unusable the error is swallowed, leaving the list
                    ' with at most "All".
                    For z As Integer = 0 To (SamplingLoadFields.Count - 1)
                        cbo_ColumnList.Items.Add(SamplingLoadFields(z).ToString)
                    Next
                Catch ex As Exception

                End Try

                ' An empty list makes this throw; the enclosing Catch absorbs it and loading goes
                ' on to the Top/Random choice.
                cbo_ColumnList.SelectedIndex = 0
            Catch ex As Exception

            End Try

            ' QuickSummarise forces random sampling and locks the Top option; every other analysis
            ' starts with Top checked.
            If GFName = "QuickSummarise" Then
                Chk_Top.Checked = False
                Chk_Random.Checked = True
                Chk_Top.Enabled = False
            Else
                Chk_Top.Enabled = True
                Chk_Top.Checked = True
                Chk_Random.Checked = False

            End If
        Catch ex As Exception
        End Try
        ' These checks sit outside the main Try, so the picker is still hidden when earlier setup
        ' failed.
        If QuickTip = "TotCount" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf QuickTip = "Sampling - Aging" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        End If

        If GFName = "Quadrants" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf GFName = "Cluster" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf GFName = "Pattern" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf GFName = "Quadrant Analysis" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf GFName = "Cluster Analysis" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        ElseIf GFName = "Pattern Analysis" Then
            cbo_ColumnList.Visible = False
            cbo_ColumnList.Enabled = False
        End If
    End Sub
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The help topic is the same whatever GFName is.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRS_Numeric_Stratification.html")
    End Sub
    ''' <summary>
    ''' Builds a WHERE text from the group-by fields and the values in row selRowNum. Example in
    ''' server mode: gReGroupBy "[City],[Amt]," with the row holding O'Hare and 12.5 yields "Where
    ''' lower([City])='O''Hare' and [Amt]=12.5 " once the tail is trimmed.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown(ByVal selRowNum As Integer)
        Dim gDrillDownOptional As String = Nothing

        gDGVcurrentValueGroupBy = Nothing

        Try

            ' If gReGroupBy is Nothing, TrimEnd throws, the Catch ignores it, and the test below
            ' leaves gDGVcurrentValueGroupBy as Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch

        End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "Where "
            Dim FieldValue As Object
            Dim FieldValueArr() As String
            ' Two lists are kept in step: the bracket-free names locate grid cells by column name,
            ' while x keeps the original bracketed text for the SQL.
            Dim str1 As String = gReGroupBy.ToString.Replace("[", "")
            str1 = str1.Replace("]", "")
            FieldValueArr = str1.Split(",")
            Dim x() As String = (gReGroupBy.Split(","))

            For i = 0 To x.Count - 1
                gDrillDownOptional = Nothing


                ' The cell is read by column name with surrounding spaces trimmed, so the field
                ' list must match the grid's column names.
                FieldValue = DataGridView1.Rows(selRowNum).Cells(Trim(FieldValueArr.GetValue(i).ToString)).Value

                ' Character fields are wrapped in lower() for the server and LCASE() otherwise,
                ' and single quotes in the value are doubled for the literal.
                If IsCharacterField(x.GetValue(i).ToString) Then
                    If Svr_sCAAT_Active = True Then
                        If IsDBNull(FieldValue) Then
                            gDrillDownOptional = gDrillDownOptional & "lower(" & x.GetValue(i).ToString & ")" & " IS NULL" 'Using Lower function in D B may twise runtime so applied on Execuatble Layer
                            '                                                                         'Case Sensitive Searching. for Drill down
                        Else
                            gDrillDownOptional = gDrillDownOptional & "lower(" & x.GetValue(i).ToString & ")" & "='" & Replace(CStr(FieldValue), "'", "''") & "',"  'Using Lower function in D B may twise runtime so applied on Execuatble Layer
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If IsDBNull(FieldValue) Then
                            gDrillDownOptional = gDrillDownOptional & "LCASE(" & x.GetValue(i).ToString & ")" & " IS NULL" 'Using lcase function in D B may twise runtime so applied on Execuatble Layer
                            '                                                                         'Case Sensitive Searching. for Drill down
                        Else
                            gDrillDownOptional = gDrillDownOptional & "LCASE(" & x.GetValue(i).ToString & ")" & "='" & Replace(CStr(FieldValue), "'", "''") & "',"  'Using lcase function in D B may twise runtime so applied on Execuatble Layer
                        End If
                    End If
                ElseIf isDateField(x.GetValue(i).ToString) Then
                    ' The IS NULL forms add no trailing comma; the TrimEnd(",") below is then a
                    ' no-op.
                    If IsDBNull(FieldValue) Then
                        gDrillDownOptional = gDrillDownOptional & x.GetValue(i).ToString & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = True Then
                            Dim dt As Date = CDate(FieldValue)
                            ' The date text uses dd MMMM yyyy, with the month name of the
                            ' invariant culture.
                            gDrillDownOptional = gDrillDownOptional & x.GetValue(i).ToString & " = " & "'" & dt.ToString("dd MMMM yyyy", Globalization.CultureInfo.InvariantCulture) & "'" & ","
                        ElseIf Svr_sCAAT_Active = False Then
                            ' Off the server, the raw cell text is wrapped in
                            ' format(...,'mm/dd/yyyy') in the SQL itself.
                            gDrillDownOptional = gDrillDownOptional & x.GetValue(i).ToString & " = " & "format('" & Replace(CStr(FieldValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If

                    End If
                ElseIf isNumericField(x.GetValue(i).ToString) Then
                    If IsDBNull(FieldValue) Then
                        gDrillDownOptional = gDrillDownOptional & x.GetValue(i).ToString & " IS NULL"
                    Else
                        ' ToNumericLiteral keeps a "." decimal separator whatever the current
                        ' culture.
                        gDrillDownOptional = gDrillDownOptional & x.GetValue(i).ToString & "=" & ToNumericLiteral(FieldValue) & ","
                    End If

                End If

                Try
                    ' A field that is neither character, date nor numeric leaves
                    ' gDrillDownOptional as Nothing, so TrimEnd throws here and the Catch skips
                    ' that field entirely, with no " and ".
                    gDrillDownOptional = gDrillDownOptional.TrimEnd(",")
                    gDrillDownOptional = gDrillDownOptional & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & gDrillDownOptional
                Catch

                End Try

            Next

            ' Trims the final " and " one character class at a time. A tail "=12.5 and " loses the
            ' space, then "d", "n" and "a", leaving "=12.5 ".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub
    ''' <summary>
    ''' Strings are parsed with CDbl in the current culture and then printed in the invariant
    ''' culture, so "12,5" under a comma-decimal culture becomes "12.5". Other values go straight
    ''' through Convert.ToString in the invariant culture.
    ''' </summary>
    Private Shared Function ToNumericLiteral(ByVal value As Object) As String
        If TypeOf value Is String Then
            Return CDbl(value).ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        Dim column As DataGridViewColumn
        For Each column In DataGridView1.Columns
            ' Header clicks switch every column to automatic sorting, replacing the NotSortable
            ' mode set in ResultDataGridViewSettings.
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False

        End With

        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' ShowStatistics relies on ESSTag and ColumnIndex being set before it is called.
        ESSTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
    End Sub
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Try

            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then

                ' Columns whose names start with "PercentageOf" get a "%_" header and a gradient
                ' drawn by Bar.PintaDegradado; e.Handled stops the default painting. Names shorter
                ' than 12 characters make Substring throw, and the Catch lets those cells paint
                ' normally.
                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then   'Percentage Of Fonfiguration
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    ' A new random colour is picked on every paint, so these bars change colour
                    ' whenever the grid repaints.
                    Bar.PintaDegradado(RandomRGBColor(), e, e.Value)
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"

                End If
            End If
        Catch

        End Try
        If ESSTag <> Nothing Then

        End If
    End Sub
    ''' <summary>
    ''' Alpha is fixed at 255 (opaque). Random.Next excludes its upper bound, so each colour channel
    ''' lies between 0 and 254.
    ''' </summary>
    Public Function RandomRGBColor() As System.Drawing.Color
        Dim numApha As Int32 = 255
        Return Color.FromArgb(numApha, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Any cell click puts the grid back to cell selection.
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Auto-sizing is turned off and columns are only widened to fit the cells now on screen; a
        ' column never shrinks while scrolling.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each col As DataGridViewColumn In Me.DataGridView1.Columns
            If col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > col.Width Then ',true set True value for selected
                col.Width = col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the user's grid options and tags columns by value type. The tags are read by the
    ''' alignment loop below and, through ESSTag, by the header click.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells) 'autoresize the columns of grid based all cell contents
        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True
        DataGridView1.AllowUserToResizeColumns = True
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black

        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
        DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
        ' This overrides the LightSteelBlue set two lines above, so gOptionsResultsGrid_BackColor
        ' is the row-header selection colour.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
        DataGridView1.ForeColor = gOptionsMainGrid_ForeColor
        DataGridView1.Font = gOptionsResultsGrid_Font
        Dim column As Object
        ' String, Boolean, Byte and Char columns are tagged "S", numeric types "c", and DateTime
        ' and TimeSpan "D"; any other type keeps its existing tag.
        For Each column In DataGridView1.Columns
            Dim tyfn As String
            tyfn = CType(column, DataGridViewColumn).ValueType.FullName
            If tyfn = "S" Or tyfn = "System.String" Or tyfn = "System.Boolean" Or tyfn = "System.Byte" Or tyfn = "System.Char" Then
                column.tag = "S"
            ElseIf tyfn = "N" Or tyfn = "c" Or tyfn = "System.Decimal" Or tyfn = "System.Double" Or tyfn = "System.Int16" Or tyfn = "System.Int32" Or tyfn = "System.Int64" Or tyfn = "System.SByte" Or tyfn = "System.Single" Or tyfn = "System.UInt16" Or tyfn = "System.UInt32" Or tyfn = "System.UInt64" Then
                column.tag = "c"
            ElseIf tyfn = "D" Or tyfn = "System.DateTime" Or tyfn = "System.TimeSpan" Then
                column.tag = "D"
            End If
        Next
        Dim col As DataGridViewColumn
        For Each col In DataGridView1.Columns
            ' Every column starts unsortable; sorting is switched on only by a header click.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            If col.Tag = "N" Or col.Tag = "c" Then
                ' Alignment options may be stored either as a name or as the
                ' DataGridViewContentAlignment number: 16 is MiddleLeft, 32 MiddleCenter and 64
                ' MiddleRight.
                If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                DataGridView1.Columns(col.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                ' Numeric columns with an unrecognised alignment option fall back to right
                ' alignment.
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ElseIf col.Tag = "S" Then
                If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                ' String columns wrap, so long text makes the row taller instead of being cut off.
                col.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Dim gIndex As Integer = col.Index

                If gOptionsMainGrid_Case = "Upper Case" Then

                ElseIf gOptionsMainGrid_Case = "Lower Case" Then

                End If
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf col.Tag = "D" Then
                If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                ' With no date format option set, dates show as e.g. 05-03-2024.
                If gOptionsMainGrid_Date = Nothing Then
                    DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(col.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                End If
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        ' FieldStatistics right-aligns every column except the first, overriding the type-based
        ' alignment above.
        If GFName = "FieldStatistics" Then
            Dim c As DataGridViewColumn
            For Each c In DataGridView1.Columns
                If c.Index <> 0 Then
                    c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

            Next
        End If
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            ' Only the last column, the editable Sampling Size column, is checked. Any non-digit,
            ' including "-", "." or a space, clears the cell, so only whole non-negative numbers
            ' or an empty cell remain.
            If e.ColumnIndex = DataGridView1.ColumnCount - 1 Then
                ' A cell left as Nothing makes ToString throw; the Catch leaves such a cell
                ' unchanged.
                Dim strValue As String = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                For Each x As Char In strValue
                    If Char.IsDigit(x) = False Then
                        DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = String.Empty
                        Exit Sub
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
