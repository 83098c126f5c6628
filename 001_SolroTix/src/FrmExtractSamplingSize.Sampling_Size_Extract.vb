' Lets the user give each row of DataGridView1 a sampling size, then reads each row's matching
' records from the database and keeps a sample of them. Chk_SamplingSize shows the size box and
' its OK button, and OK fills the grid's last column with the sizes. ExtractButton_Click first
' builds the column list through Get_Selected_Field, then queries and samples row by row, and
' collects every sample in the shared SamplingDataAdapter table. The result goes either to a new
' Excel sheet through Load_to_Excel_Sheet or to a FrmDrillDownResult window. Option Compare Text
' makes the = and Like string tests here case-insensitive, including the GFName checks.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmExtractSamplingSize
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds temp_Sel_Fld, the bracketed, comma-separated column list that ExtractButton_Click
    ''' puts after Select.
    ''' </summary>
    Private Sub Get_Selected_Field()
        Dim Value As String = Nothing

        ' With no fields chosen for display, the column order list is used when it holds as many
        ' names as the full field list, and the full list otherwise.
        If gRESelFld_ToDis.Count = 0 Then
            If gCFAllFields.Count = gCFOrderFields.Count Then

                For k As Integer = 0 To gCFOrderFields.Count - 1
                    Value = Value & "[" & gCFOrderFields(k) & "],"
                Next

            Else
                For g As Integer = 0 To gCFAllFields.Count - 1
                    Value = Value & "[" & gCFAllFields(g) & "],"
                Next
            End If
        Else
            ' Both branches append the same bracketed name, so a field in gCFDate is listed just
            ' like any other.
            For i = 0 To (gRESelFld_ToDis.Count - 1)
                If (gCFDate.Contains(gRESelFld_ToDis(i).ToString)) Then
                    Value = Value & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                Else
                    Value = Value & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                End If
            Next

        End If
        ' For fields A and B the loop yields "[A],[B],", and trimming the trailing comma leaves
        ' "[A],[B]".
        Value = Value.TrimEnd(",")
        temp_Sel_Fld = Value
    End Sub

    ''' <summary>
    ''' Writes a sampling size into the last column of every grid row, after asking whether a size
    ''' above a row's record count should be cut down to that count.
    ''' </summary>
    Private Sub Btn_SamplingSize_Ok_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SamplingSize_Ok.Click

        Dim get_count As Integer = 0

        ' Yes applies the sizes, No turns the sampling option off, and Cancel changes nothing.
        Dim responce As Object = MessageBox.Show("If the input count is higher than the actual count, then do you want it to be as per actual count. " & vbNewLine & " Click ""Yes"" to take the actual count as sampling." & vbNewLine & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)


        If responce = DialogResult.Yes Then
            If RadioSize.Checked = True Then
                Try
                    Dim Col_Cnt As Integer = DataGridView1.Columns.Count
                    For j As Integer = 0 To DataGridView1.Rows.Count - 1
                        ' The row's record count is read from column 1, or from column 3 for the
                        ' Outliers grid.
                        If (GFName = "FieldStatistics") Then
                            get_count = DataGridView1.Rows(j).Cells(1).Value

                            ' The size becomes the smaller of the count and the typed number: with
                            ' 50 typed, a row counting 40 gets 40 and a row counting 80 gets 50;
                            ' text that Val cannot read gives 0.
                            If (get_count < Val(Txt_SamplingSize.Text)) Then
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = get_count
                            Else
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = Val(Txt_SamplingSize.Text)
                            End If

                        ElseIf (GFName = "Outliers") Then
                            get_count = DataGridView1.Rows(j).Cells(3).Value

                            If (get_count < Val(Txt_SamplingSize.Text)) Then
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = get_count
                            Else
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = Val(Txt_SamplingSize.Text)
                            End If
                        Else
                            get_count = DataGridView1.Rows(j).Cells(1).Value

                            If (get_count < Val(Txt_SamplingSize.Text)) Then
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = get_count
                            Else
                                DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = Val(Txt_SamplingSize.Text)
                            End If

                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Sampling size could not be applied to all rows. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf RadioPercentage.Checked = True Then
                Try

                    Dim Col_Cnt As Integer = DataGridView1.Columns.Count
                    For j As Integer = 0 To DataGridView1.Rows.Count - 1
                        ' In percentage mode every row gets the typed number unchanged, and
                        ' ExtractButton_Click later turns it into a record count.
                        DataGridView1.Rows(j).Cells(Col_Cnt - 1).Value = Val(Txt_SamplingSize.Text)
                    Next
                Catch ex As Exception

                End Try
            End If
        ElseIf responce = DialogResult.No Then
            ' Unchecking the box raises CheckedChanged, which hides the size box and this button.
            Chk_SamplingSize.Checked = False
        End If

    End Sub

    Private Sub Chk_SamplingSize_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SamplingSize.CheckedChanged
        If Chk_SamplingSize.Checked = True Then
            Txt_SamplingSize.Visible = True
            Btn_SamplingSize_Ok.Visible = True
        ElseIf Chk_SamplingSize.Checked = False Then
            Txt_SamplingSize.Visible = False
            Btn_SamplingSize_Ok.Visible = False
        End If
    End Sub


#Region "EXCEL"
    ''' <summary>
    ''' Writes SamplingDataAdapter to a new worksheet placed after the active one: column names go
    ''' in row 1, the data is pasted from a hidden grid through the clipboard, and the sheet is then
    ''' formatted.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim Frmtest As New FrmDrillDownResult
        Dim Frm As FrmDrillDownResult = Frmtest

        Dim date_fld As New ArrayList
        Dim num_fld As New ArrayList

        If (SamplingDataAdapter.Rows.Count <> 0) Then
            Frmtest.DataGridView1.DataSource = SamplingDataAdapter
        End If
        ' An empty sample only shows a message, and neither a sheet nor the form is touched.
        If Frmtest.DataGridView1.RowCount() = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The first argument (Before) is omitted and After is the active sheet; the new sheet
            ' becomes active, so every later ActiveSheet call works on it.
            Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            'Format Columns
            Dim colType As Type
            Dim GridName As String
            Dim i As Integer
            Dim xlSheet As Object
            Dim misValue As Object

            Try


                ' Text columns are skipped, Decimal columns are listed as numeric, and columns of
                ' any other type go to date_fld, which only right-aligns them.
                For j = 0 To Frmtest.DataGridView1.Columns.Count - 1
                    colType = Frmtest.DataGridView1.Columns(j).ValueType

                    If colType.Name = "String" Or colType.Name = "Char" Then
                        Continue For

                    ElseIf colType.Name = "Decimal" Then
                        num_fld.Add(Frmtest.DataGridView1.Columns(j).Index)
                    Else
                        date_fld.Add(Frmtest.DataGridView1.Columns(j).Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            GridName = GFName
            Try
                ' At most 20 characters of GFName keep the name within Excel's 31-character limit:
                ' 4 for "eCT_", 20, and 3 more for the fallback "_" plus seconds.
                If GFName.Length > 20 Then
                    GridName = GFName.Substring(0, 20)
                End If
            Catch ex As Exception
                GridName = GFName
            End Try

            Try
                If temp_sheetnames.Contains("Temp_Stratified_Numeric") Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "eCT_" & GridName
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "eCT_" & GridName
                End If
            Catch ex As Exception
                ' Renaming fails if the name is already taken, so the current second is appended
                ' to make a different name.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "eCT_" & GridName & "_" & Now.Second
            End Try
            ' Cells are 1-based, so grid column i goes to sheet column i + 1.
            For i = 0 To SamplingDataAdapter.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = SamplingDataAdapter.Columns(i).ToString()
            Next

            xlSheet = Globals.ThisAddIn.Application.ActiveSheet
            misValue = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' The headers are already in row 1, so the grid is copied without them as
                ' tab-separated Unicode text.
                Frmtest.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Frmtest.DataGridView1.SelectAll()

                Dim datagrd As String
                datagrd = TryCast(Frmtest.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                System.Windows.Forms.Clipboard.SetText(datagrd, TextDataFormat.UnicodeText)

                ' The target ends at the column ConvertToLetter gives for the column count and at
                ' row RowCount + 1 because of the header row; 10 data rows end on row 11.
                .Range("A2:" & ConvertToLetter(Frmtest.DataGridView1.ColumnCount) & (Frmtest.DataGridView1.RowCount + 1), misValue).Select()

                .Paste()

                ' The clipboard is emptied once the paste is done, which also drops whatever it
                ' held before the export.
                System.Windows.Forms.Clipboard.Clear()
            End With

            ' The sheet name is recorded in temp_sheetnames, which the renaming step above checks.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' Only the xlSheet reference is released; the lines below reach the sheet again
            ' through Globals.ThisAddIn.Application.ActiveSheet.
            releaseObject1(xlSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            'left align textual data
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes freezes the rows above it, so the header stays in
            ' view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            'date Columns
            Try
                ' date_fld holds zero-based grid column indexes, so 1 is added for Excel's 1-based
                ' columns.
                For i = 0 To date_fld.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(date_fld(i) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try


            'Numeric Columns
            Try

                    For i = 0 To num_fld.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(num_fld(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Numeric columns also get Excel's built-in Comma style on top of right
                        ' alignment.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try


            ' The sampling form closes and the hidden grid form is disposed, because the data now
            ' lives on the sheet.
            Me.Close()

            Frmtest.Hide()
            Frmtest.Dispose()
            Frm = Nothing

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Releases the COM wrapper for obj through Marshal.ReleaseComObject, then forces a garbage
    ''' collection in Finally whether or not the release threw.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Extracts the sample: for every row of DataGridView1 with a sampling size in its last column
    ''' (a number of records, or a percentage with RadioPercentage), reads that row's records (its
    ''' value of gReFirstFld in the first column, within its gReGroupBy group and the record
    ''' condition) and keeps the top ones (in descending order of the column picked in
    ''' cbo_ColumnList, or as they come for "All") or a random choice. The sample goes to a new sheet
    ''' (Rb_ExcelSheet) or to the extraction result window. From the statistics form a row's records are
    ''' those its drill-down (FrmAnalysisStatistics.DrillDownStat) reads for the row's statistic; from the cluster
    ''' result, those of the row's group within its cluster's interval.
    ''' </summary>
    Private Sub ExtractButton_Click(sender As Object, e As EventArgs) Handles ExtractButton.Click
        Get_Selected_Field()
        SamplingDataAdapter = New DataTable
        ExtractSampling = "Extract Sampling"
        STartProgressBar()
        ' Sampling sizes are always read from the grid's last column, where
        ' Btn_SamplingSize_Ok_Click writes them.
        Dim SizeCol As Integer = DataGridView1.Columns.Count - 1
        Dim KeyFld As String = Trim(gReFirstFld & "")
        ' The key field is bracketed once for SQL, so "Amount" becomes "[Amount]", an already
        ' bracketed name is kept, and an empty or Nothing value stays "".
        If KeyFld <> "" AndAlso Not KeyFld.StartsWith("[") Then KeyFld = "[" & KeyFld & "]"
        ' From the statistics form (GFName "FieldStatistics") a row holds a statistic label and its value: its records
        ' are those the statistics form's own drill-down reads for that label.
        Dim StatForm As FrmAnalysisStatistics = If(GFName = "FieldStatistics", New FrmAnalysisStatistics, Nothing)
        For j As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim Size As Double = Val(DataGridView1.Rows(j).Cells(SizeCol).Value & "")
            ' Rows with an empty, zero or negative size yield no records.
            If Size <= 0 Then Continue For
            Try
                Dim SqlString As String
                Dim Params As OleDbParameter() = Nothing
                If StatForm IsNot Nothing Then
                    Dim Label As String = DataGridView1.Rows(j).Cells(0).Value & ""
                    ' The label's first word is looked up among the English month names, so "March
                    ' 2020" gives MonthNo 3 and the drill-down value "3"; other labels use the
                    ' value in column 1.
                    Dim MonthNo As Integer = Array.IndexOf(Globalization.CultureInfo.InvariantCulture.DateTimeFormat.MonthNames, Split(Label)(0)) + 1
                    StatForm.gDGVcurrentValue = If(MonthNo > 0, CStr(MonthNo), DataGridView1.Rows(j).Cells(1).Value & "")
                    ' Like matches any label that starts with "Record No. Of." whatever its case;
                    ' KeyFld was read before the loop, so later rows still use the original field.
                    gReFirstFld = If(Label Like "Record No. Of.*", "sc_no", KeyFld)
                    SqlString = StatForm.DrillDownStat(Label)
                Else
                    AddGroupByClauseForDrillDown(j)
                    ' Only the first "Where" is removed, so the group condition can be joined to
                    ' the key condition with "and".
                    Dim Condition As String = Replace(gDGVcurrentValueGroupBy & "", "Where ", "", 1, 1, CompareMethod.Text)
                    ' A cluster's row (Frm_ClusterResult, column C_Identifier "C n") stands for the values of its interval n, or
                    ' in Details for its own value of the field.
                    Dim Cluster As Integer = If(DataGridView1.Columns.Contains("C_Identifier"), CInt(Val(Mid(DataGridView1.Rows(j).Cells("C_Identifier").Value & "", 3))), 0)
                    Dim FldCol As String = KeyFld.Trim("["c, "]"c)
                    ' "C 4" gives cluster 4 because Mid starts at the third character; in that
                    ' case, when the grid has no column for the field, the row stands for the
                    ' whole interval.
                    If Cluster > 0 AndAlso Not DataGridView1.Columns.Contains(FldCol) Then
                        Condition = If(Trim(Condition) = "", "", Condition & " and ") & KeyFld & " >= ? and " & KeyFld & " <= ?"
                        ' OleDb fills ? placeholders by position, so the lower bound must come
                        ' before the upper bound; cluster n reads entry n - 1 of each bound array.
                        Params = {New OleDbParameter("@Lower", CDbl(Perc_Ary_StartVal(Cluster - 1))), New OleDbParameter("@Upper", CDbl(Perc_Ary_EndVal(Cluster - 1)))}
                    ElseIf KeyFld <> "" Then
                        ' A cluster row in Details takes its key from the field's own column, and
                        ' any other row takes it from column 0.
                        Dim KeyValue As Object = DataGridView1.Rows(j).Cells(If(Cluster > 0, DataGridView1.Columns(FldCol).Index, 0)).Value
                        Dim KeyCond As String
                        If KeyValue Is Nothing OrElse IsDBNull(KeyValue) Then
                            KeyCond = KeyFld & " IS NULL"
                        ElseIf IsNumeric(KeyValue) AndAlso Not TypeOf KeyValue Is String Then
                            ' Numbers that are typed as strings fail this test and are quoted
                            ' below, so a text key such as "00123" keeps its leading zeros.
                            KeyCond = KeyFld & " = " & ToNumericLiteral(KeyValue)
                        ElseIf TypeOf KeyValue Is Date Then
                            ' The #MM/dd/yyyy# form is a Jet/Access date literal, and it drops any
                            ' time of day.
                            KeyCond = KeyFld & " = #" & CDate(KeyValue).ToString("MM/dd/yyyy") & "#"
                        Else
                            ' Single quotes are doubled, so O'Brien becomes 'O''Brien'.
                            KeyCond = KeyFld & " = '" & Replace(KeyValue.ToString, "'", "''") & "'"
                        End If
                        Condition = If(Trim(Condition) = "", KeyCond, KeyCond & " and " & Condition)
                    End If
                    SqlString = "Select " & temp_Sel_Fld & " from [" & tabname & "]"
                    If Trim(Condition) <> "" Then
                        ' The record filter's first WHERE becomes " and ", so "[Region] = 'East'"
                        ' with "WHERE [Amt] > 0" gives "WHERE [Region] = 'East'  and  [Amt] > 0".
                        SqlString = SqlString & " WHERE " & Condition & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1)
                    Else
                        SqlString = SqlString & " " & gReActualcond
                    End If
                End If
                Dim Records As DataTable = FillDataset(SqlString, CommandType.Text, Params).Tables(0)
                ' A percentage is rounded up: 10% of 45 records is 4.5, so 5 records are taken; a
                ' record-count size is rounded by CInt.
                Dim Count As Integer = CInt(If(RadioPercentage.Checked, Math.Ceiling(Records.Rows.Count * Size / 100), Size))
                ' The count never goes above the records found, so a size of 50 on 30 records
                ' takes all 30.
                Count = Math.Min(Count, Records.Rows.Count)
                Dim Sample As DataTable
                If Chk_Random.Checked Then
                    Sample = GetRanDomValues(Records, Count)
                Else
                    Dim Ordered As DataView = Records.DefaultView
                    If cbo_ColumnList.Visible AndAlso cbo_ColumnList.SelectedItem IsNot Nothing AndAlso cbo_ColumnList.SelectedItem.ToString <> "All" _
                       AndAlso Records.Columns.Contains(cbo_ColumnList.SelectedItem.ToString) Then
                        ' The sample takes the highest values of the chosen column; with "All", or
                        ' with a column the query did not return, the records are taken in the
                        ' order the query gives them.
                        Ordered.Sort = "[" & cbo_ColumnList.SelectedItem.ToString & "] DESC"
                    End If
                    ' Clone copies the schema without rows, so the loop fills it with at most
                    ' Count imported rows.
                    Sample = Records.Clone
                    For Each Row As DataRowView In Ordered
                        If Sample.Rows.Count >= Count Then Exit For
                        Sample.ImportRow(Row.Row)
                    Next
                End If
                ' Each row's sample is merged into the shared table, and a row whose query or
                ' sampling throws adds nothing while the loop moves on.
                SamplingDataAdapter.Merge(Sample)
            Catch ex As Exception
            End Try
        Next
        EndProgressBar()
        ' The form closes before the output is shown, and Load_to_Excel_Sheet closes it again in
        ' its own path.
        Me.Close()
        If Rb_ExcelSheet.Checked Then
            Load_to_Excel_Sheet()
        Else
            Dim Result As New FrmDrillDownResult
            Result.DataGridView1.DataSource = SamplingDataAdapter
            Result.ShowDialog()
            Result.Dispose()
        End If
        ' ExtractSampling holds "Extract Sampling" only while the extraction runs.
        ExtractSampling = Nothing
    End Sub

    ''' <summary>
    ''' In template mode (Temp_Visible_SamplingButton = 1) this button takes the place of Extract:
    ''' the sampling is recorded in the template log under the analysis name instead of being
    ''' run, and the form closes.
    ''' </summary>
    Private Sub Btn_Save_To_Template_Click(sender As Object, e As EventArgs) Handles Btn_Save_To_Template.Click
        gReReRunStatus = False
        ' The log entry is named after the grid plus " - Extract Sampling", for example "Outliers
        ' - Extract Sampling".
        temp_GFunName = GFName & " - Extract Sampling"
        AddTo_TemplateLog(DataGridView1.RowCount)
        ' The template flag is cleared before closing, so the next time the form opens it is not
        ' in template mode.
        Temp_Visible_SamplingButton = 0
        Me.Close()
    End Sub
End Class
