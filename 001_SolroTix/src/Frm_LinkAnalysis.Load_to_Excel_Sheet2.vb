' Exports the form's current result table into a new Excel worksheet through the clipboard, using
' a FrmNavigate grid as the text source, and then formats that sheet. The sheet name is looked up
' in GlobalVariable1.ListOfSheetNames using the match category held in gReintFld. The name is
' recorded in temp_sheetnames and later serves as the OLE DB table name. In columnar mode the
' method moves further "s_" blocks below the data and sorts on column B. With a summary chosen, it
' totals and counts over OLE DB, fills cDs with a grouped query and shows the result in the
' FrmNavigate dialog. Option Compare Text makes the = string tests here case-insensitive,
' including the gReintFld and Tag tests.
Option Compare Text

Imports System
Imports System.Linq
Imports WINCER_Tab.CustomTabControl

Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32.TaskScheduler
Imports WINCER_PF
Imports System.Text.RegularExpressions
Imports System.ServiceProcess
Imports WINCER_GRD.StandardFilterControl
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports ExpandableGridView
Imports System.Data
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.IO.File
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Web.Script.Serialization
Imports WINCER_Tab
Imports WINCER_GRD
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports cDs.Tables(0) to a new sheet after the active one, formats it, and in columnar mode
    ''' appends, sorts and can build a per-field summary. Any exception ends the method with a message;
    ''' the form stays open and the cursor is reset.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet2()
        ' fc is created before the Try so that the Finally can dispose it on every exit path,
        ' including the early Exit Sub for an empty result.
        Dim fc As New FrmNavigate
        Try

            Dim dt As FrmNavigate = fc
            Dim objNewSheet

            ' An empty table is never bound, which leaves the grid with no rows so that the check
            ' below stops the export.
            If cDs.Tables(0).Rows.Count <> 0 Then

                fc.DataGridView1.DataSource = cDs.Tables(0)

            End If
            Dim sheetname_2 As String = Nothing

            ' Exit Sub here still runs the Finally, so the cursor is reset and fc is disposed even
            ' though no sheet is added.
            If fc.DataGridView1.RowCount = 0 Then

                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If

            ' Worksheets.Add makes the new sheet active, which is why all later ActiveSheet calls
            ' refer to it rather than to the sheet that was active before.
            objNewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            ' To get the sheet passed input for sheet
            Dim sheetin As String = Nothing

            ' If gReintFld matches none of the four labels, sheetin stays Nothing and the lookup
            ' below fails.
            If gReintFld = "Fully Matched" Then

                sheetin = "Fully_Matched"


            ElseIf gReintFld = "Not Matched" Then

                sheetin = "Not_Matched"


            ElseIf gReintFld = "Partially Matched" Then

                sheetin = "Partially_Matched"


            ElseIf gReintFld = "Consolidated" Then

                sheetin = "Consolidated"

            End If


            ' A missing key or a rename that Excel rejects is swallowed, and the sheet keeps
            ' Excel's default name. sheetname_2 still feeds tabname in the summary branch, so it
            ' is Nothing if the lookup itself failed.
            Try
                sheetname_2 = GlobalVariable1.ListOfSheetNames(sheetin)

                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname_2

            Catch ex As Exception

            End Try

            Dim nCount As Integer
            ' Column names go into row 1 using 1-based cells, so column 0 lands in A1. The HDR=YES
            ' connection later reads this row back as field names.
            For nCount = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, nCount + 1) = GlobalVariable1.cDs.Tables(0).Columns(nCount).ToString
            Next

            Dim innerCol As Integer = 0
            Dim al As New ArrayList()

            Try

                ' Columns tagged "N", "c" or "D" are remembered by their 0-based index for right
                ' alignment; because of text compare, "C" also matches. An exception keeps the
                ' indices gathered so far.
                For Each dataGridViewColumn As DataGridViewColumn In fc.DataGridView1.Columns


                    If dataGridViewColumn.Tag = "N" Or dataGridViewColumn.Tag = "c" Or dataGridViewColumn.Tag = "D" Then
                        al.Add(dataGridViewColumn.Index)


                    End If

                Next dataGridViewColumn

            Catch ex As Exception

            End Try

            Dim xlSheet = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range.
            Dim Opt = Reflection.Missing.Value
            xlSheet.Range("A1", Opt).EntireRow.Font.Bold = True

            ' Header text is excluded because row 1 already holds the names. SelectAll plus
            ' GetClipboardContent yields tab-separated rows that Excel splits into cells when
            ' pasted.
            fc.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            fc.DataGridView1.SelectAll()

            Dim myDataFromDGV As String
            myDataFromDGV = TryCast(fc.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(myDataFromDGV, TextDataFormat.UnicodeText)
            ' The target starts at row 2, so the last row is RowCount + 1; for example, 10 grid
            ' rows fill rows 2 to 11.
            xlSheet.Range("A2:" & ConvertToLetter(fc.DataGridView1.ColumnCount) & fc.DataGridView1.RowCount + 1, Opt).Select()
            xlSheet.Paste()
            ' The clipboard is cleared only after Paste, because Paste reads the text set just
            ' above.
            Clipboard.Clear()
            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' After release the code reaches the sheet only through ActiveSheet, never through
            ' xlSheet.
            releaseObject1(xlSheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' Whole-sheet alignment is set first; the typed columns and the header row are then
            ' overridden further down.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.verticalalignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


            'code for the freeze pane starts

            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).select
            ' Freezing while row 2 is selected keeps row 1 fixed as the visible header.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            Try

                For i As Integer = 0 To al.Count - 1

                    ' al holds 0-based grid indices, so adding 1 gives the Excel column number.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(al(i) + 1).select

                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight


                Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            Catch ex As Exception

            End Try
            ' This runs after the column loop, so the header row stays centred even in
            ' right-aligned columns.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            If Rb_Columnar.Checked Then

                ' The name is captured before the cell selections below, so that the sort can
                ' address the sheet by name.
                Dim activeSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name()

                ' The checked items themselves are never read; each pass moves one "s_" block, so
                ' the number of checks sets the number of moves.
                For i As Integer = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1

                    Dim tempstring As String
                    Dim sorttempmax As String

                    tempstring = Nothing

                    ' The last cell is the bottom-right corner of the used area, and its address
                    ' gives the row after which a block is pasted.
                    Globals.ThisAddIn.Application.ActiveCell.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Select()

                    tempstring = Globals.ThisAddIn.Application.Selection.Address

                    tempstring = REMOVENUMERIC(tempstring)

                    ' The text from REMOVENUMERIC must be numeric, because + 1.0 converts it to
                    ' Double and back to String; "25" becomes "26", the first empty row.
                    tempstring = tempstring + 1.0


                    ' The search starts after the last cell and wraps around the sheet. If no cell
                    ' contains "s_", Find returns Nothing, Activate throws and the outer Catch
                    ' shows the message.
                    Globals.ThisAddIn.Application.Cells.Find(What:="s_", _
                    After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, _
                    LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, _
                    SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False).Activate()

                    ' The block is extended right and then down to the first blank cell, so it
                    ' must be contiguous to be moved whole.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.Cut()

                    ' Cut and paste moves the block to column A of the first free row, below
                    ' everything already on the sheet.
                    Globals.ThisAddIn.Application.Range("A" & tempstring & "").Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Paste()


                Next


                '' now adding for columnar coding

                Globals.ThisAddIn.Application.Range("B2").Select()

                ' UsedRange.Address looks like "$A$1:$F$40". The part after ":" without "$"
                ' ("F40") becomes the sort range end. A single-cell used range has no ":", so
                ' strArray(1) throws.
                Dim first_cell As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                Dim strArray() As String
                strArray = first_cell.Split(":")
                Dim strToSplit As String = strArray(1)
                strArray(1) = strToSplit.Replace("$", "")


                'now sorting the data

                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(activeSheetName).Sort.SortFields.Clear()

                ' The key is column B ascending, and the range starts at A2 with Header set to
                ' xlNo, so row 1 stays in place.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(activeSheetName).Sort.SortFields.Add(key:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2"), sorton:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, dataoption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)

                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(activeSheetName).Sort

                    .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & strArray(1) & ""))

                    .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo

                    .MatchCase = False

                    .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth

                    .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin

                    .Apply()

                End With

                Dim fr As FrmNavigate

                Dim strCmd As String = Nothing


                Try

                    If Rb_Summary.Checked = True Then

                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' tabname is restored from OldSheetName on each way out of this block:
                        ' after the dialog and in both Catch blocks.
                        OldSheetName = tabname

                        ' The ACE provider addresses a worksheet as a table named with a trailing
                        ' "$".
                        tabname = sheetname_2 + "$"

                        'now implementing code for the summary level load onto excel table

                        Dim Sum_txt As String = Nothing
                        Dim fldsum_txt As String = Nothing
                        Sum_txt += "(sum([p_" + Cbo_Summary.SelectedItem.ToString + "])),"
                        fldsum_txt += ",[p_" + Cbo_Summary.SelectedItem.ToString + "]"
                        Sum_txt = Sum_txt.TrimEnd(",")
                        fldsum_txt = fldsum_txt.TrimEnd(",")
                        ' gReSecFld is set to the single prefixed summary field that the split
                        ' below works from.
                        gReSecFld = "p_" + Cbo_Summary.SelectedItem.ToString


                        Dim con1 As New OleDbConnection
                        ' The demo flag reads from a local Access file; otherwise the workbook at
                        ' GlobalVariable1.s is opened as Excel with the first row as column names.
                        If gREeCAATDemo Then
                            con1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + GlobalVariable1.s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        con1.Open()

                        Try

                            Dim cmd As OleDbCommand
                            Dim dr As OleDbDataReader

                            Dim sumstatment_txt As String = ""
                            Dim stralter As ArrayList = New ArrayList
                            Dim SumField_Formatted_frmt As String = ""
                            Dim SumField_NotFormatted_frmt As String = ""
                            Dim SumField_frmt() As String
                            SumField_frmt = GlobalVariable1.gReSecFld.Split(",")
                            Dim fld As Integer

                            Dim Cmd_sum1 As OleDbCommand
                            Dim Strquery_sum1 As String
                            Dim Sum_count1 As Long
                            Dim Drr_Count1 As OleDbDataReader

                            ' For "p_A,p_B" this builds "sum([p_A]),sum([p_B])", and TrimEnd then
                            ' removes the trailing comma.
                            For generatestring As Integer = 0 To SumField_frmt.Count - 1
                                SumField_Formatted_frmt += "sum([" & SumField_frmt(generatestring) & "])" & ","
                                SumField_NotFormatted_frmt += "," & SumField_frmt(generatestring) & ""
                            Next

                            SumField_Formatted_frmt = SumField_Formatted_frmt.TrimEnd(",")
                            SumField_NotFormatted_frmt = SumField_NotFormatted_frmt.TrimEnd(",")


                            Dim strselect As String

                            ' The totals query returns one row with one grand total per field,
                            ' filtered by gReActualcond.
                            strselect = "select " & AddSQLQuotes(SumField_Formatted_frmt) & " from [" & tabname & "] " & gReActualcond
                            cmd = New OleDbCommand(strselect, con1)
                            dr = cmd.ExecuteReader()
                            ' Read positions the reader on that single row, and the column reads
                            ' below depend on it.
                            Dim s As String = dr.Read().ToString()
                            Dim fieldcount_1 As Integer = dr.FieldCount()
                            For fld = 1 To fieldcount_1
                                ' The total keeps its fraction, so 1234.6 stays 1234.6 in the
                                ' denominator.
                                Dim storenumber As Double = CDbl(dr(fld - 1).ToString())
                                ' A zero total becomes 1 to avoid division by zero in SQL. Other
                                ' totals are written in invariant culture so the SQL text uses "."
                                ' whatever the locale. A null total gives empty text, and CDbl
                                ' then throws into the Catch.
                                stralter.Add(IIf(storenumber = 0, 1, storenumber.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                            Next

                            dr.Close()

                            For generatestring As Integer = 0 To SumField_frmt.Count - 1
                                Try

                                    ' With a total of 500, field p_A adds "sum([p_A]) as
                                    ' [SumOfp_A] ,sum([p_A])*100.00000/500 as [PercentageOfp_A]";
                                    ' a group summing 125 then shows 25.
                                    sumstatment_txt += "sum([" & SumField_frmt(generatestring) & "]) as [SumOf" & SumField_frmt(generatestring) & "] " & _
                                        ",sum([" & SumField_frmt(generatestring) & "])*100.00000/" & stralter(generatestring) & _
                                          " as [PercentageOf" & SumField_frmt(generatestring) & "]" & ","

                                Catch ex As Exception
                                    ' A field that fails here is only logged and is left out of
                                    ' the query.
                                    Console.WriteLine(ex.Message)
                                End Try
                            Next

                            sumstatment_txt = sumstatment_txt.TrimEnd(",")

                            Dim strCountquery As String

                            ' The filtered row count is the denominator for the per-group count
                            ' percentage.
                            strCountquery = "select COUNT(*) FROM [" & GlobalVariable1.tabname & "] " & gReActualcond & ""

                            Cmd_sum1 = New OleDbCommand(strCountquery, con1)
                            Drr_Count1 = Cmd_sum1.ExecuteReader
                            Drr_Count1.Read()
                            Sum_count1 = CLng(Drr_Count1(0))

                            Drr_Count1.Close()

                            Dim Sum_count As Long

                            gReFirstFld = "[p_" & Cbo_AnalysisField.SelectedItem.ToString & "]"
                            Dim gReFirstFldalter As String = gReFirstFld
                            ' Brackets, a quote and spaces are stripped so the name can be used in
                            ' aliases; "[p_Sales Zone]" gives "p_SalesZone".
                            gReFirstFldalter = gReFirstFldalter.TrimStart("[")
                            gReFirstFldalter = gReFirstFldalter.TrimEnd("]")
                            gReFirstFldalter = gReFirstFldalter.TrimStart("'")
                            gReFirstFldalter = gReFirstFldalter.Replace(" ", "")

                            If sumstatment_txt = "" Then

                                ' isnull returns True or False and never null, so COUNT counts
                                ' every row of a group. For example, 50 of 200 rows gives
                                ' 50*100.00000/200.00000 = 25.
                                strCmd = "select  " & gReFirstFld & " as ClassifyOn_" & gReFirstFldalter & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFldalter & ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & Sum_count1 & ".00000    as PercentageOf" & gReFirstFldalter & " FROM [" & GlobalVariable1.tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"

                            Else

                                strCmd = "select  " & gReFirstFld & " as ClassifyOn_" & gReFirstFldalter & ",COUNT(isnull(" & gReFirstFld & ")) as CountOf" & gReFirstFldalter & _
                                         ",COUNT(isnull(" & gReFirstFld & "))*100.00000/" & Sum_count1 & ".00000    as PercentageOf" & gReFirstFldalter & "," & sumstatment_txt & " FROM [" & GlobalVariable1.tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " Desc"

                            End If

                            ' The Finally closes the connection again; calling Close on an already
                            ' closed OleDbConnection does nothing.
                            con1.Close()

                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            tabname = OldSheetName
                            ' The rethrow reaches the empty Catch at the end of the summary Try,
                            ' so execution continues with autofit and Me.Close after the message.
                            Throw
                        Finally
                            con1.Close()
                        End Try

                        Try

                            ' cDs is replaced by the grouped summary result from strCmd, which is
                            ' the table shown in the dialog.
                            GlobalVariable1.cDs = GlobalVariable1.FillDataset(strCmd, CommandType.Text, Nothing)

                            ' A failed fill leaves no table, so this throws into the Catch below.
                            If cDs.Tables(0).Rows.Count <> 0 Then

                                ' The grid is rebound to the summary table, so the dialog below
                                ' shows it instead of the exported detail rows.
                                fc.DataGridView1.DataSource = cDs.Tables(0)

                            End If

                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            tabname = OldSheetName
                            Throw
                        End Try

                        ' The dialog is modal, so tabname is restored only after the user closes
                        ' it.
                        fc.ShowDialog()
                        tabname = OldSheetName

                    End If

                Catch ex As Exception

                End Try

            End If

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

            ' The form closes before fc is disposed. The second Dispose in the Finally also covers
            ' paths that never reach this point.
            Me.Close()

            fc.Hide()
            fc.Dispose()
            dt = Nothing

            ' This is set again in the Finally so that an exception caught below also resets the
            ' cursor.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            fc.Dispose()
        End Try
    End Sub
End Class
