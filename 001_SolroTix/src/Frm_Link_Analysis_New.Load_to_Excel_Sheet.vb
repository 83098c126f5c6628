' Exports the current link-analysis result table (cDs.Tables(0)) to a new worksheet in the active
' Excel workbook, then formats that sheet. The rows go through a hidden FrmNavigate grid and the
' clipboard. The sheet name comes from gReintFld or ShtName, passed through ListOfSheetNames. In
' columnar mode, the block of columns whose header contains "Sec_" is moved below the primary rows
' and the sheet is sorted on column B. In summary mode, the new sheet is queried back through OLE
' DB to build a grouped count, sum and percentage query, whose result replaces cDs and is shown in
' the navigation form. Option Compare Text makes every string "=" comparison here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports System.Data
Imports System.Linq
Imports System.Drawing.Printing
Imports System.Web
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads cDs, gReintFld, ShtName, LA_TwoFiles_Flds and the radio buttons, and updates
    ''' temp_sheetnames, tabname, gReSecFld, gReFirstFld and, in summary mode, cDs.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Try
            ' One FrmNavigate instance serves as the grid that feeds the clipboard copy, and in
            ' summary mode as the dialog that shows the result; both variables refer to it.
            Dim temp As New FrmNavigate
            Dim Frm_Naivigate As FrmNavigate = temp
            ' An empty table leaves the grid unbound, so the RowCount test below decides whether
            ' anything is exported.
            If cDs.Tables(0).Rows.Count <> 0 Then
                temp.DataGridView1.DataSource = cDs.Tables(0)
            End If
            Dim temp_sheetname As String = Nothing
            Dim Anal_sheetname As String = Nothing
            If temp.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Adds the sheet after the currently active sheet; the new sheet becomes active,
                ' and every later ActiveSheet reference depends on that.
                Dim var As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
                ' Because comparison is case-insensitive, "fully matched" maps like "Fully
                ' Matched"; an unlisted value or the "GrThree" branch leaves temp_sheetname as
                ' Nothing.
                If LA_TwoFiles_Flds = "Two" Then
                    temp_sheetname = Nothing
                    If gReintFld = "Fully Matched" Then
                        temp_sheetname = "Fully_Matched"
                    ElseIf gReintFld = "Only In Primary" Then
                        temp_sheetname = "Only_In_Primary"
                    ElseIf gReintFld = "Only In Secondary" Then
                        temp_sheetname = "Only_In_Secondary"
                    ElseIf gReintFld = "Avl In Primary Not In Secondary" Then
                        temp_sheetname = "Avl_In_Pri_Not_In_Sec"
                    ElseIf gReintFld = "Avl In Secondary Not In Primary" Then
                        temp_sheetname = "Avl_In_Sec_Not_In_Pri"
                    ElseIf gReintFld = "Not Matched" Then
                        temp_sheetname = "Not_Matched"
                    ElseIf gReintFld = "Partially Matched" Then
                        temp_sheetname = "Partially_Matched"
                    ElseIf gReintFld = "Consolidated" Then
                        temp_sheetname = "Consolidated"
                    End If
                ElseIf LA_TwoFiles_Flds = "Three" Then
                    temp_sheetname = ShtName
                ElseIf LA_TwoFiles_Flds = "GrThree" Then
                End If
                ' If naming fails, the error is swallowed and the sheet keeps Excel's default
                ' name, while Anal_sheetname may stay Nothing, which summary mode later uses as
                ' the table name.
                Try
                    Anal_sheetname = ListOfSheetNames(temp_sheetname)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Anal_sheetname
                Catch ex As Exception

                End Try

                ' Headers go into row 1 from the DataTable column names; the grid paste below
                ' starts at row 2, and the OLE DB read in summary mode relies on row 1 holding
                ' headers (HDR=YES).
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                Next
                Dim arr As New ArrayList
                Try
                    ' Collects zero-based indexes of columns tagged "N", "c" or "D" (any case) so
                    ' that they can be right-aligned after the paste.
                    For Each dc As DataGridViewColumn In temp.DataGridView1.Columns
                        If dc.Tag = "N" Or dc.Tag = "c" Or dc.Tag = "D" Then
                            arr.Add(dc.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                With Globals.ThisAddIn.Application.ActiveSheet
                    .Range("A1").EntireRow.Font.Bold = True
                    ' Copying without header text keeps the pasted block to data rows only,
                    ' because row 1 is already written.
                    temp.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    temp.DataGridView1.SelectAll()
                    Dim cdt As String = TryCast(temp.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(cdt, TextDataFormat.UnicodeText)
                    ' The target spans the grid's columns and rows 2 to RowCount+1; for example, 5
                    ' columns and 100 rows fill A2 to the fifth column of row 101.
                    .Range("A2:" & ConvertToLetter(temp.DataGridView1.ColumnCount) & CStr(temp.DataGridView1.RowCount + 1)).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                ' Records the sheet name so that other code in the class can find the sheets this
                ' export created.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

                releaseObject1(var)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Row 2 is selected before freezing panes so the frozen split falls below the
                ' header row.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Try
                    ' Grid indexes are zero-based and Excel columns one-based, hence the +1.
                    For i As Integer = 0 To arr.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(arr(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                ' Runs after the whole used range was set to top/left, so the header row ends up
                ' centered while the data stays left- or right-aligned.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' Columnar mode restacks secondary data under primary data, so each record takes
                ' one row per side in shared columns.
                If Rb_Columnar.Checked = True Then
                    Dim s1 As String
                    s1 = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Dim rng3 As String = Nothing
                    ' From the last used cell's address, REMOVENUMERIC must produce a number;
                    ' adding one gives the first empty row below the data, e.g. 101 becomes 102.
                    Globals.ThisAddIn.Application.ActiveCell.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select()
                    rng3 = Globals.ThisAddIn.Application.Selection.Address
                    rng3 = REMOVENUMERIC(rng3)
                    rng3 = CDbl(rng3) + 1
                    ' The search starts after the last cell, wraps to A1 and goes by rows, so it
                    ' finds the first cell containing "Sec_", normally in the header row. With no
                    ' match, Find returns Nothing and Activate throws into the outer handler.
                    Globals.ThisAddIn.Application.Cells.Find(What:="Sec_", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Activate()
                    ' Extends right and then down from that header to select the contiguous
                    ' secondary block, which is cut and pasted at column A of the empty row.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                    Globals.ThisAddIn.Application.Selection.Cut()
                    Globals.ThisAddIn.Application.Range("A" & rng3).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.Range("A" & rng3).Select()
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                    ' Deletes the first pasted row, the moved "Sec_" header row, so the secondary
                    ' values sit directly under the primary rows.
                    Globals.ThisAddIn.Application.Selection.EntireRow.Delete()
                    Globals.ThisAddIn.Application.Range("B2").Select()

                    Dim mybookmade As String
                    ' UsedRange address such as "$A$1:$H$201" is split so that the bottom-right
                    ' cell "H201" bounds the sort range A2:H201.
                    mybookmade = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address

                    Dim arrAddress() As String = mybookmade.Split(":")
                    arrAddress(1) = arrAddress(1).Replace("$", "")

                    ' The sheet is looked up by the name captured before the cut and paste, so the
                    ' sort targets the exported sheet even though the selection has moved.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(s1).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(s1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2"), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(s1).Sort
                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & arrAddress(1)))
                        .Header = Excel.XlYesNoGuess.xlNo
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Dim SQL As String = Nothing
                Try
                    ' Summary mode reads the just-written sheet as a database table and builds a
                    ' per-value breakdown of the chosen analysis field.
                    If Rb_Summary.Checked = True Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' tabname is swapped to the sheet name plus "$", the form the ACE Excel
                        ' provider uses for a worksheet table; the old value is restored after the
                        ' queries.
                        OldSheetName = tabname
                        tabname = Anal_sheetname & "$"
                        Dim SumField As String = Nothing
                        Dim Summ_MinusField As String = Nothing
                        SumField = SumField & "(sum([Pri_" & Cbo_Summary.SelectedItem.ToString & "])),"
                        Summ_MinusField = Summ_MinusField & ",[Pri_" & Cbo_Summary.SelectedItem.ToString & "]"
                        SumField = SumField.TrimEnd(",")
                        Summ_MinusField = Summ_MinusField.TrimEnd(",")
                        ' gReSecFld holds a single "Pri_" field, so the comma split below yields
                        ' one sum field.
                        gReSecFld = "Pri_" & Cbo_Summary.SelectedItem.ToString
                        Dim cn As New OleDbConnection()
                        ' The demo setting reads a fixed Access database; otherwise the workbook
                        ' at path s is opened with HDR=YES, so row 1 supplies the column names.
                        If gREeCAATDemo = True Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        cn.Open()
                        Try
                            Dim strClassify As String = ""
                            Dim arrField As New ArrayList
                            Dim totSumFld As String = ""
                            Dim minSumFld As String = ""
                            Dim arrySumFld() As String = Split(gReSecFld, ",")
                            For sfld As Integer = 0 To arrySumFld.Count - 1
                                totSumFld = totSumFld & "sum([" & arrySumFld.ElementAt(sfld) & "])" & ","
                                minSumFld = minSumFld & "," & arrySumFld.ElementAt(sfld) & ""
                            Next
                            totSumFld = totSumFld.TrimEnd(",")
                            minSumFld = minSumFld.TrimEnd(",")
                            ' The first query totals each sum field under the same filter
                            ' gReActualcond, so percentages can be computed against the filtered
                            ' total.
                            Dim sql4 As String = "select " & AddSQLQuotes(totSumFld) & " from " & "[" & tabname & "] " & gReActualcond
                            Dim cmd4 As New OleDbCommand(sql4, cn)
                            Dim dr1 As OleDbDataReader = cmd4.ExecuteReader()

                            Dim fld1 As String = dr1.Read().ToString
                            For i As Integer = 1 To dr1.FieldCount
                                ' A null or zero total is stored as "1", so the later "*100/total"
                                ' never divides by zero; invariant culture keeps "." as the
                                ' decimal separator in the SQL text.
                                Dim strAmt As Decimal = If(IsDBNull(dr1.Item(CInt(i) - 1)), 0D, CDec(dr1.Item(CInt(i) - 1)))
                                arrField.Add(IIf(strAmt = 0, "1", strAmt.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                            Next
                            dr1.Close()
                            For i As Integer = 0 To arrySumFld.Count - 1
                                Try
                                    ' For a field Pri_Amount with total 2500, this yields
                                    ' "sum([Pri_Amount]) as [SumOfPri_Amount]
                                    ' ,sum([Pri_Amount])*100.00000/2500 as
                                    ' [PercentageOfPri_Amount],".
                                    strClassify = strClassify & "sum([" & arrySumFld.ElementAt(i) & "]) as [" & "SumOf" & arrySumFld.ElementAt(i) & "] " & ",sum([" & arrySumFld.ElementAt(i) & "])*100.00000/" & arrField.Item(i) & " as [" & "PercentageOf" & arrySumFld.ElementAt(i) & "]" & ","
                                Catch ex As Exception
                                    Console.WriteLine(ex.Message)
                                End Try
                            Next
                            strClassify = strClassify.TrimEnd(",")
                            Dim SQL10 As String
                            ' The filtered row count is the denominator for each group's count
                            ' percentage.
                            SQL10 = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
                            Dim cmd10 As New OleDbCommand(SQL10, cn)
                            Dim dr10 As OleDbDataReader = cmd10.ExecuteReader()
                            dr10.Read()
                            Dim TotRows As Long = CLng(dr10(0))
                            dr10.Close()
                            gReFirstFld = "[" & "Pri_" & Cbo_AnalysisField.SelectedItem.ToString & "]"
                            ' Strips brackets, a leading quote and spaces so that the field name
                            ' can be used inside alias names, e.g. "[Pri_Vendor Name]" becomes
                            ' "Pri_VendorName".
                            Dim strFirst As String = gReFirstFld
                            strFirst = strFirst.TrimStart("[")
                            strFirst = strFirst.TrimEnd("]")
                            strFirst = strFirst.TrimStart("'")
                            strFirst = strFirst.Replace(" ", "")
                            ' Groups on the analysis field and orders the values descending.
                            ' Because isnull never yields null, COUNT counts every row in a group,
                            ' and appending ".00000" to TotRows forces decimal division.
                            If strClassify = "" Then
                                SQL = "select  " & gReFirstFld & " as ClassifyOn_" & strFirst & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & strFirst & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TotRows & ".00000    as PercentageOf" & strFirst & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            Else
                                SQL = "select  " & gReFirstFld & " as ClassifyOn_" & strFirst & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & strFirst & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & TotRows & ".00000    as PercentageOf" & strFirst & "," & strClassify & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"
                            End If
                            cn.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Finally
                            cn.Close()
                        End Try
                        Try
                            If SQL IsNot Nothing Then
                                ' FillDataset runs the summary query and replaces cDs, so the
                                ' shown form, and any later export, works from the summary rather
                                ' than the detail rows.
                                cDs = FillDataset(SQL, System.Data.CommandType.Text, Nothing)
                                If cDs.Tables(0).Rows.Count <> 0 Then
                                    temp.DataGridView1.DataSource = cDs.Tables(0)
                                End If
                                temp.ShowDialog()
                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                        ' Restores tabname even when the queries failed, since their errors are
                        ' caught inside this branch.
                        tabname = OldSheetName
                    End If
                Catch ex As Exception

                End Try
            End If


            ' Also runs after the "no records" message; this form is closed and the navigation
            ' form disposed on every normal path.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Me.Close()
            temp.Hide()
            temp.Dispose()
            Frm_Naivigate = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub

End Class
