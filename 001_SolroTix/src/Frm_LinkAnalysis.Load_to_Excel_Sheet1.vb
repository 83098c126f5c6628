' Exports the result table in cDs to a new worksheet in the active Excel workbook, then optionally
' rearranges and summarises it. The rows pass through a hidden FrmNavigate grid: it is bound to
' cDs.Tables(0), its cells are copied to the clipboard as text, and that text is pasted under a
' header row written from the DataTable columns. The new sheet stays active, and every later step
' reaches it only through Globals.ThisAddIn.Application.ActiveSheet, so no other sheet may be
' activated in between. In columnar mode the blocks starting at the first headers containing s_
' and t_ are moved beneath the data and the sheet is sorted; in summary mode the sheet is then
' queried through OLE DB for grouped counts, sums and percentages, which are shown modally in the
' navigate form. Shared fields tabname, gReSecFld, gReFirstFld and cDs are changed along the way,
' and Option Compare Text makes all string tests here ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.Sheets
Imports Microsoft.Office.Interop.Excel.Worksheet
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel.Application
Imports Microsoft.Office.Interop.Excel.Workbooks
Imports Microsoft.Office.Interop.Excel.XlWBATemplate
Imports Microsoft.Office.Interop.Excel.XlSheetVisibility
Imports Microsoft.Office.Interop.Excel.Constants
Imports System.Data.OleDb


Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs the target workbook active, since both the insert position and every write use
    ''' ActiveWorkbook and ActiveSheet. The outer Finally disposes mFrmNavigate on every exit path;
    ''' this form itself is closed only when the whole export succeeds.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet1()
        Dim mFrmNavigate As New FrmNavigate
        Try
            Dim k1 As Integer
            Dim cform = mFrmNavigate
            ' If the first table is empty the grid stays unbound, so the RowCount test below
            ' catches both an empty result and an unbound grid.
            If cDs.Tables(0).Rows.Count <> 0 Then
                mFrmNavigate.DataGridView1.DataSource = cDs.Tables(0)
            End If
            Dim temp_sheetname As String = Nothing
            If mFrmNavigate.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT",
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Exit Sub still runs the outer Finally, disposing mFrmNavigate, but this form
                ' stays open and the cursor is not reset.
                Exit Sub
            End If
            ' Before is omitted and After is the current sheet, so the new sheet is inserted
            ' directly to its right and becomes the active sheet that all later ActiveSheet
            ' references write to.
            Dim mySheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim Entrysheet As String = Nothing
            ' These tests ignore case because of Option Compare Text; any other value leaves
            ' Entrysheet as Nothing, and it is passed on to ListOfSheetNames unchanged.
            If gReintFld = "Fully Matched" Then
                Entrysheet = "Fully_Matched"
            ElseIf gReintFld = "Not Matched" Then
                Entrysheet = "Not_Matched"
            ElseIf gReintFld = "Partially Matched" Then
                Entrysheet = "Partially_Matched"
            ElseIf gReintFld = "Consolidated" Then
                Entrysheet = "Consolidated"
            End If
            Try
                ' Any failure in the lookup or the rename is swallowed: the sheet keeps the name
                ' Excel gave it, and temp_sheetname can then be Nothing or differ from the real
                ' sheet name, which matters when it becomes the OLE DB table name in the summary
                ' branch.
                temp_sheetname = ListOfSheetNames(Entrysheet)
                Globals.ThisAddIn.Application.ActiveSheet.Name = temp_sheetname
            Catch ex As Exception

            End Try
            ' Row 1 gets each DataTable column's text, index k1 going to Excel column k1 + 1; data
            ' starts at row 2.
            For k1 = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, k1 + 1) = cDs.Tables(0).Columns(k1).ToString
            Next
            Dim numcolumn As New ArrayList
            Try
                ' Collects the 0-based grid indexes of columns tagged N, c or D in any case; those
                ' columns are right-aligned later. A failure here only leaves the list shorter.
                For Each col As DataGridViewColumn In mFrmNavigate.DataGridView1.Columns
                    If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
                        numcolumn.Add(col.Index)
                    End If
                Next
            Catch ex As Exception
            End Try
            With Globals.ThisAddIn.Application.ActiveSheet
                .Range("A1").EntireRow.Font.Bold = True
            End With
            ' Copying without header text keeps the clipboard to data rows, since row 1 already
            ' holds the headers. The Unicode text separates cells by tabs and rows by line breaks,
            ' and Excel splits it back into cells on paste.
            mFrmNavigate.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            mFrmNavigate.DataGridView1.SelectAll()
            Dim dataObj As String = TryCast(mFrmNavigate.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)
            With Globals.ThisAddIn.Application.ActiveSheet
                ' Target runs from A2 to the last grid column and to one row past the grid's row
                ' count: 3 columns and 10 rows give A2:C11 when ConvertToLetter maps 3 to C.
                .Range("A2:" & ConvertToLetter(mFrmNavigate.DataGridView1.ColumnCount) & mFrmNavigate.DataGridView1.RowCount + 1).Select()
                .Paste()
            End With
            ' Empties the clipboard after the paste, so the copied grid text does not stay on it.
            Clipboard.Clear()
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(Globals.ThisAddIn.Application.ActiveSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            End With
            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes freezes everything above it, keeping
                ' the header row visible while scrolling; A1 is reselected afterwards.
                .Rows(2).Select()
                .Application.ActiveWindow.FreezePanes = True
                .cells(1, 1).select
            End With
            Try
                ' numcolumn holds 0-based grid indexes, so +1 gives the Excel column: grid index 2
                ' becomes column 3, C. Errors are ignored and leave the remaining columns
                ' left-aligned.
                For i999 As Integer = 0 To numcolumn.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(numcolumn.Item(i999) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception
            End Try
            ' Header formatting is applied after the sheet-wide top and left alignment, so row 1
            ' ends up centred both ways and bold.
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
                .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font
                .bold = True
            End With
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' Columnar layout: moves the block from the first header containing s_, then the one
            ' containing t_, below the existing rows, drops the header rows carried with them and
            ' sorts on column B.
            If Rb_Columnar.Checked = True Then
                Dim MasterCodesCount1 As Integer = 0
                Dim NewMaster As Integer = 0
                Dim MasterName As String
                MasterName = Globals.ThisAddIn.Application.ActiveSheet.Name 'worksheet newly added by above code
                Dim d1 As String = Nothing
                ' From A1, the last-cell address, e.g. $H$25, goes through REMOVENUMERIC, and the
                ' result is used as a row number: d1 + 1 converts it numerically, so a last row of
                ' 25 gives a paste row of 26.
                Globals.ThisAddIn.Application.ActiveCell.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Select()
                d1 = Globals.ThisAddIn.Application.Selection.Address
                d1 = REMOVENUMERIC(d1)
                d1 = d1 + 1
                ' LookAt 2 is a partial match, so this finds the first header containing "s_".
                ' SearchOrder 1 and SearchDirection 1 scan by rows, forward, and wrap from the
                ' last cell to row 1. If no header matches, Find returns Nothing, Activate throws,
                ' and the outer handler reports it and ends the method with this form still open.
                Globals.ThisAddIn.Application.Cells.Find(What:="s_", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=2, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=1, SearchDirection:=1, MatchCase:=False, SearchFormat:=False).Activate()
                ' -4161 and -4121 are xlToRight and xlDown: the selection grows from the found
                ' header to the last filled cell on its right, then down to the last filled row,
                ' e.g. D1:F1 and then D1:F25.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4161)).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4121)).Select()
                ' Cut empties the source cells, and the Paste below places the whole block, header
                ' included, from column A at row d1.
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.Range("A" & d1, Type.Missing).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Dim e1 As String = Nothing
                ' Recomputed after the first paste because the sheet's last row has grown; e1 is
                ' the row below it, where the t_ block goes.
                Globals.ThisAddIn.Application.ActiveCell.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Select()
                e1 = Globals.ThisAddIn.Application.Selection.Address
                e1 = REMOVENUMERIC(e1)
                e1 = e1 + 1
                Globals.ThisAddIn.Application.Cells.Find(What:="t_", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=2, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=1, SearchDirection:=1, MatchCase:=False, SearchFormat:=False).Activate()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4161)).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4121)).Select()
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.Range("A" & e1, Type.Missing).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                ' Row d1 holds the header cells carried with the s_ block; the selection from
                ' A{d1} rightwards stays in that one row, so EntireRow.Delete removes only it.
                Globals.ThisAddIn.Application.Range("A" & d1, Type.Missing).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4161)).Select()
                Globals.ThisAddIn.Application.Selection.EntireRow.Delete()
                ' Deleting row d1 moved everything below it up by one, so the header row pasted at
                ' e1 is now at e1 - 1.
                Globals.ThisAddIn.Application.Range("A" & (e1 - 1), Type.Missing).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(-4161)).Select()
                Globals.ThisAddIn.Application.Selection.EntireRow.Delete()
                Globals.ThisAddIn.Application.Range("B2", Type.Missing).Select()

                ' UsedRange.Address looks like $A$1:$H$60; the part after the colon, without $,
                ' gives H60, the corner of sort range A2:H60. A single-cell used range has no
                ' colon, so parts(1) throws and the outer handler reports it.
                Dim addr1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                Dim parts() As String = addr1.Split(":")
                parts(1) = parts(1).Replace("$", "")
                ' Clearing first leaves column B, ascending by value, as the only sort key; Header
                ' is xlNo because the range starts below the header row.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MasterName).Sort.SortFields.Clear()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MasterName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2"), _
                                    SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, _
                                    Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, _
                                    DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MasterName).Sort
                    .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & parts(1)))
                    .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo
                    .MatchCase = False
                    .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                    .Apply()
                End With

                Dim fileName As String = Nothing
                Try
                    ' Summary mode is reached only inside the columnar branch. tabname is pointed
                    ' at the new sheet in OLE DB form, its name plus $, for the queries below.
                    If Rb_Summary.Checked = True Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        OldSheetName = tabname
                        tabname = temp_sheetname & "$"
                        Dim sqlstr1 As String = Nothing
                        Dim sqlstr2 As String = Nothing
                        sqlstr1 += "(sum([p_" & Cbo_Summary.SelectedItem.ToString & "])),"
                        sqlstr2 += ",[p_" & Cbo_Summary.SelectedItem.ToString & "]"
                        sqlstr1 = sqlstr1.TrimEnd(",")
                        sqlstr2 = sqlstr2.TrimEnd(",")
                        ' gReSecFld now names the single column to sum, e.g. p_Amount; the Split
                        ' below therefore yields one element and tempstr becomes sum([p_Amount]).
                        gReSecFld = "p_" & Cbo_Summary.SelectedItem.ToString
                        Dim reclosecon As New OleDbConnection
                        ' In demo mode the queries go to a local Access database; otherwise they
                        ' go to the workbook file at s, read as Excel 12.0 with HDR=YES, so row 1
                        ' supplies column names and the sheet is addressed as [name$].
                        If gREeCAATDemo Then
                            reclosecon = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            reclosecon = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        reclosecon.Open()
                        Try
                            Dim val As String = ""
                            Dim valarry1 As ArrayList = New ArrayList
                            Dim tempstr As String = ""
                            Dim tempstr1 As String = ""
                            Dim reclosecom As OleDbCommand
                            Dim reclosesql As String
                            Dim strcmd2_myrecordclose As OleDbCommand
                            Dim strsql_myrecordclose As String
                            Dim chkreader_myrecordclose As OleDbDataReader
                            Dim TmpSumclose As Long
                            Dim strarr() As String = gReSecFld.Split(",")
                            For I As Integer = 0 To strarr.Count - 1
                                tempstr = tempstr & "sum([" & strarr.ElementAt(I) & "]),"
                                tempstr1 = tempstr1 & "," & strarr.ElementAt(I)
                            Next
                            tempstr = tempstr.TrimEnd(",")
                            tempstr1 = tempstr1.TrimEnd(",")
                            reclosesql = "select " + AddSQLQuotes(tempstr) + " from [" + tabname + "] " + gReActualcond
                            reclosecom = New OleDbCommand(reclosesql, reclosecon)
                            Dim reclosereader1 As OleDbDataReader = reclosecom.ExecuteReader
                            ' Only the first row is read: the grand totals over the rows kept by
                            ' gReActualcond, one per summed field.
                            reclosereader1.Read().ToString()
                            For reclosecon1 As Integer = 1 To reclosereader1.FieldCount
                                Dim TmpSumclose1 As Double = CDbl(reclosereader1.Item(reclosecon1 - 1).ToString)
                                ' A zero total becomes 1 so the percentage never divides by zero.
                                ' The total keeps its fraction. An empty table gives an empty
                                ' string here, the conversion throws, and fileName stays
                                ' Nothing.
                                valarry1.Add(IIf(TmpSumclose1 = 0, 1, TmpSumclose1.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                            Next
                            reclosereader1.Close()
                            ' Each field adds its grouped sum and that sum as a percentage of the
                            ' grand total: a total of 250 gives sum([p_Amount])*100.00000/250 as
                            ' [PercentageOfp_Amount]. InvariantCulture keeps a dot as the decimal
                            ' mark in this SQL text. If a total is missing, the message goes to
                            ' the console and that field's columns are left out.
                            For InCount1 As Integer = 0 To strarr.Count - 1
                                Try
                                    val = val & "sum([" & strarr.ElementAt(InCount1) & "]) as [SumOf" & strarr.ElementAt(InCount1) & "] ,sum([" & strarr.ElementAt(InCount1) & "])*100.00000/" & (valarry1.Item(InCount1)) & " as [PercentageOf" & strarr.ElementAt(InCount1) & "],"
                                Catch ex As Exception
                                    Console.WriteLine(ex.Message)
                                End Try
                            Next
                            val = val.TrimEnd(",")
                            ' Row count under the same filter; it becomes the divisor for each
                            ' group's count percentage.
                            strsql_myrecordclose = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
                            strcmd2_myrecordclose = New OleDbCommand(strsql_myrecordclose, reclosecon)
                            chkreader_myrecordclose = strcmd2_myrecordclose.ExecuteReader
                            chkreader_myrecordclose.Read()
                            TmpSumclose = chkreader_myrecordclose.Item(0)
                            chkreader_myrecordclose.Close()
                            ' a strips the brackets, a leading quote and spaces so it can be
                            ' joined into alias names: [p_Cust Name] gives p_CustName and the
                            ' alias ClassifyOn_p_CustName.
                            gReFirstFld = "[p_" & Cbo_AnalysisField.SelectedItem.ToString & "]"
                            Dim a As String = gReFirstFld
                            a = a.TrimStart("[")
                            a = a.TrimEnd("]")
                            a = a.TrimStart(("'"))
                            a = a.Replace(" ", "")
                            ' Appending .00000 to the row count makes it a decimal literal, 40
                            ' becoming 40.00000, so a group of 10 rows shows 25. ISNULL returns
                            ' true or false, never null, so COUNT counts every row of the group.
                            ' Groups are ordered by the analysis field, descending.
                            If val = "" Then
                                fileName = "select  " & gReFirstFld & " as ClassifyOn_" & a & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & a & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TmpSumclose & ".00000    as PercentageOf" & a & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            Else
                                fileName = "select  " & gReFirstFld & " as ClassifyOn_" & a & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & a & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TmpSumclose & ".00000    as PercentageOf" & a & "," & val & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            End If

                            reclosecon.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Finally
                            reclosecon.Close()
                        End Try
                        ' fileName holds the summary query and stays Nothing if any step above
                        ' threw, in which case no dialog appears.
                        If fileName IsNot Nothing Then
                            Try
                                ' If this fails, an error is shown and the dialog is not opened.
                                cDs = FillDataset(fileName, Data.CommandType.Text, Nothing)
                                ' cDs is replaced by the summary result, and ShowDialog below
                                ' blocks until the user closes that view.
                                If cDs.Tables(0).Rows.Count <> 0 Then
                                    mFrmNavigate.DataGridView1.DataSource = cDs.Tables(0)
                                End If
                                mFrmNavigate.ShowDialog()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End If
                        ' Restores the table name saved before the queries; an exception caught by
                        ' the handler just below skips this line and leaves tabname pointing at
                        ' the new sheet.
                        tabname = OldSheetName
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Runs for both layouts, refitting columns after any rearranging and leaving A1
            ' selected.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            ' Reached only on success; the Finally then disposes mFrmNavigate a second time, which
            ' a form allows.
            Me.Close()
            mFrmNavigate.Hide()
            mFrmNavigate.Dispose()
            cform = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any failure not handled inside lands here: the message is shown, the cursor reset,
            ' and this form left open.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
        Finally
            mFrmNavigate.Dispose()
        End Try
    End Sub

End Class
