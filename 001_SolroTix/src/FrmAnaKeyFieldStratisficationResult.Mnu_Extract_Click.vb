' Extracts the source rows behind each stratification band shown in the result grid and writes
' them to a new Excel worksheet. For every row of DataGridView1 the click handler turns the band
' label into a condition on gReFirstFld. It joins that with the stored condition gReActualcond, an
' optional group-by condition and a key-field filter, and runs the query through ACE OLEDB against
' the workbook at s. Each band's rows are merged into DrillDataSet, which is bound to
' DataGridView2 and pasted under a header row on a sheet added after AVSheet. The handler reads
' form state set elsewhere, such as tabname, gmin, gmax, gReGroupBy and the chosen key-field
' value.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With Option Compare Text, the string "=" tests in this handler ignore case, so a label typed
    ''' as "upper bound" still matches "Upper Bound".
    ''' </summary>
    Private Sub Mnu_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Extract.Click
        Dim strodbcSQL As String
        Dim Cntrec As Integer = 0
        ' DrillDataSet must already exist on entry, because Clear runs before the Try. The fresh
        ' DataSet then makes sure that rows from an earlier extract are not merged into this one.
        DrillDataSet.Clear()
        DrillDataSet = New DataSet()
        Dim MSQL As String = Nothing
        Dim AdoCmd As OleDbCommand = Nothing
        Dim AdoCMDDap As OleDbDataAdapter = Nothing
        Dim AdoCMDDst As DataSet = New DataSet()
        ' HDR=YES makes the sheet's first row supply the column names used in the bracketed SQL.
        ' The connection is never opened here, because each Fill opens it and closes it again.
        Dim objConnXLS As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        GFName = "SKeyfield"
        Try
            ' When Svr_sCAAT_Active is set, no band query runs, and DrillDataSet stays empty.
            If Not Svr_sCAAT_Active Then
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    CelValue = DataGridView1.Rows(i).Cells(0).Value
                    CelValue = CelValue.trim
                    Dim KeyFilter As String = Nothing
                    ' The key filter narrows every band to the chosen key-field value. No
                    ' selection gives a bare "Is Null" test, and "None" gives "1=1", which matches
                    ' every row.
                    If CBOKeyField.SelectedItem = Nothing Then
                        KeyFilter = LabelIndex.Text & " Is Null"
                    ElseIf CBOKeyField.SelectedItem.ToString = "None" Then
                        KeyFilter = "1=1"
                    Else
                        ' Numeric fields take the value unquoted, for example "[Amount] = 500".
                        ' Date fields wrap it in CDATE('...'). Text fields quote it, with each
                        ' apostrophe doubled, so A'B becomes 'A''B'.
                        If gCFNum.Contains(LabelIndex.Text) Then
                            KeyFilter = "[" & LabelIndex.Text & "] = " & CBOKeyField.SelectedItem.ToString
                        ElseIf gCFDate.Contains(LabelIndex.Text) Then
                            KeyFilter = "[" & LabelIndex.Text & "] = CDATE('" & CBOKeyField.SelectedItem.ToString.Replace("'", "''") & "')"
                        Else
                            KeyFilter = "[" & LabelIndex.Text & "] = '" & CBOKeyField.SelectedItem.ToString.Replace("'", "''") & "'"
                        End If
                    End If
                    If LCase(CelValue) = LCase("Blanks") Then
                        If gReGroupBy = Nothing Then
                            ' The stored condition begins with WHERE. Replacing it with "and" lets
                            ' it follow this WHERE clause. Only that first "WHERE" is replaced,
                            ' so a WHERE in a text value stays.
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " and " & KeyFilter
                        Else
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1) & " and " & KeyFilter
                        End If
                    ElseIf LCase(CelValue) = LCase("Lower Bound") Then
                        If gReGroupBy = Nothing Then
                            ' gmin is inserted unquoted, so the bound is compared as a number.
                            ' With gReFirstFld Amount and gmin 100, this reads "WHERE Amount <
                            ' 100", followed by the other conditions.
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " < " & gmin & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  and " & KeyFilter
                        Else
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " < " & gmin & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1) & " and " & KeyFilter
                        End If
                    ElseIf CelValue = "Upper Bound" Then
                        Dim Cntt As Integer = gUpperBound.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Upper Bound mirrors Lower Bound, using gmax and ">" so that values
                            ' above the top band are selected.
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  and " & KeyFilter
                        Else
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1) & " and " & KeyFilter
                        End If
                    Else
                        ' Band labels are parsed by their characters. ">= 100 to <= 200" loses its
                        ' "=" signs, the text after ">" splits at the first "t" into " 100 " and
                        ' "o < 200", and the text after "<" gives " 200". The lower bound must
                        ' contain no "t". A label without ">", "t" or "<" throws here, and the
                        ' outer Catch ends the extract and shows the error.
                        CelValue = CelValue.Replace("=", Nothing)
                        Dim Spstr = CelValue.Split(">")
                        CelValue = Spstr(1)
                        Spstr = CelValue.Split("t")
                        Dim afin = Spstr(0)
                        CelValue = Spstr(1)
                        Dim Spstr1 = CelValue.Split("<")
                        Dim bfin = Spstr1(1)
                        If gReGroupBy = Nothing Then
                            ' Both ends of the range are inclusive. ">= 100 to <= 200" gives
                            ' "Amount >= 100 and Amount <= 200", and the spaces left by the parse
                            ' do no harm in SQL.
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= " & afin & " and " & gReFirstFld & " <=" & bfin & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  and " & KeyFilter & ""
                        Else
                            strodbcSQL = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= " & afin & " and " & gReFirstFld & " <=" & bfin & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "" & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1) & " and " & KeyFilter & ""
                        End If
                    End If
                    ' A band whose query fails is reported and skipped, and the remaining bands are
                    ' still read and merged.
                    Try
                        AdoCMDDst = New DataSet()
                        AdoCmd = New OleDbCommand(strodbcSQL, objConnXLS)
                        AdoCmd.CommandType = CommandType.Text
                        AdoCmd.CommandTimeout = 300
                        AssignParameters(AdoCmd, Nothing)
                        AdoCMDDap = New OleDbDataAdapter(AdoCmd)
                        ' Fill puts each band's result in a table named "Table".
                        AdoCMDDap.Fill(AdoCMDDst)
                        AdoCmd.Cancel()
                        If IsNothing(DrillDataSet) Then
                            DrillDataSet = AdoCMDDst
                        Else
                            ' Each band's table has the same name and columns, so Merge adds its
                            ' rows to the one table in DrillDataSet, and Tables(0) ends up holding
                            ' the rows of every band.
                            DrillDataSet.Merge(AdoCMDDst)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                Next
            End If
            ' Tables(0) exists only after at least one band query succeeded. Otherwise this throws
            ' and the outer Catch ends the method and shows the error.
            Cntrec = DrillDataSet.Tables(0).Rows.Count
            If Not TotalRec >= 1 Then Exit Sub
            ' Screen updating stays off while the sheet is built and is turned back on only at the
            ' end of the successful path.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            StartPrB()
            Try
                DataGridView2.DataSource = CType(DrillDataSet.Tables(0).DefaultView, DataView)
                Try
                    ' Each column is tagged by its data type: "S" for text-like, "c" for numeric
                    ' and "D" for date or time. Other types get no tag, and an error in this loop
                    ' is ignored so the export continues.
                    For Each GRDC As Object In DataGridView2.Columns
                        Select Case CType(GRDC, DataGridViewColumn).ValueType.FullName
                            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                                GRDC.tag = "S"
                            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                                GRDC.tag = "c"
                            Case "D", "System.DateTime", "System.TimeSpan"
                                GRDC.tag = "D"
                        End Select
                    Next
                    DateSettings("dd' 'MMM' 'yyyy")
                Catch ex As Exception
                End Try
                ' For Viewing the Excel Report
                Dim currentSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                ' Excel rejects names that are invalid or already used. The empty Catch then keeps
                ' Excel's default name, and the export goes on.
                Try : Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(GFName) : Catch : End Try

                ' Headers go into row 1, one column per grid column. For columns whose name
                ' contains "PercentageOf", any "%" in the header is replaced, so "% Amount"
                ' becomes "PerCentageOf Amount".
                For i1 = 0 To DataGridView2.Columns.Count - 1
                    If DataGridView2.Columns(i1).Name.Contains("PercentageOf") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i1 + 1) = DataGridView2.Columns(i1).HeaderText.ToString.Replace("%", "PerCentageOf")
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i1 + 1) = DataGridView2.Columns(i1).HeaderText.ToString
                    End If
                Next
                Dim xlapp As Object
                xlapp = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                With xlapp
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    ' The headers are copied without header text because row 1 already holds them.
                    ' The grid's cells go out as Unicode text through the clipboard and are pasted
                    ' at the selected range.
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    Dim name As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(name, TextDataFormat.UnicodeText)
                    ' Data starts in row 2, so the last row is RowCount + 1. Ten grid rows fill
                    ' rows 2 to 11.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & CInt(DataGridView2.RowCount + 1), missing).Select()
                    .Paste()
                    ' Clearing the clipboard after the paste keeps the copied grid from staying
                    ' there.
                    System.Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlapp)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Row 2 is selected before freezing, so the panes split above it and the header
                ' row stays in view while the data scrolls.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndPrb()
                MessageBox.Show("Successfully Extracted the selected records.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' A failure while building the sheet ends the progress display and shows the
                ' message. The outer Try then ends without running the success message.
                EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Catch ex As Exception
            ' Errors outside the export, such as a bad connection path or an empty DrillDataSet,
            ' are shown here and end the extract.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
