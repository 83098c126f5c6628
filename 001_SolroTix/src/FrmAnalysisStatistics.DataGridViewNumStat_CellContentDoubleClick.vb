' Handles the field statistics form's help button and drill-down from its numeric statistics grid
' into the records behind a chosen statistic. A double-click reads the statistic label from column
' 0 and the field from the column header, and writes them into shared globals. For most statistic
' rows it then opens FrmDrillDownResult modally, and builds DrillQryString through DrillDownStat
' unless Svr_sCAAT_Active is set. The inconsistent-formula row instead works on the active Excel
' sheet: it colours cells whose formulas differ from row 2, filters by that colour, copies the
' visible rows to a temporary sheet, saves the workbook and reads that sheet back through ACE OLE
' DB into FrmNavigate. Option Compare Text makes every string test here, including the Select Case
' labels, case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drops the runtime wrapper's hold on a COM object; any failure is swallowed, and the Finally
    ''' forces a garbage collection whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As System.Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Opens the FieldStatistics.html topic of the help file whose path is held in gReHelpFile,
        ' owned by this form.
        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FieldStatistics.html")
    End Sub

    ''' <summary>
    ''' Wired to CellDoubleClick, so a double-click anywhere in a cell runs it, not only one on the
    ''' cell's content; the position is read from CurrentCell rather than from e.
    ''' </summary>
    Private Sub DataGridViewNumStat_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewNumStat.CellDoubleClick
        Dim selectedRow As Integer = DataGridViewNumStat.CurrentCell.RowIndex
        Dim selectedcol As Integer = DataGridViewNumStat.CurrentCell.ColumnIndex
        ' The clicked value is kept as text and tested as text below, the column 0 text picks the
        ' statistic, and the column's Name is the field to drill into.
        Dim ColValue As String = DataGridViewNumStat.Rows(selectedRow).Cells(selectedcol).Value.ToString()
        Dim Colname As String = DataGridViewNumStat.Rows(selectedRow).Cells(0).Value.ToString()
        Dim FieldName As String = DataGridViewNumStat.Columns(selectedcol).Name.ToString()
        ' The field, table number and label are written after EmptyGlobalVariables, so they hold
        ' this click's values whatever that call resets.
        gDrilledDownVar = Nothing
        EmptyGlobalVariables()
        ' The field is stored wrapped in brackets, e.g. Amount becomes [Amount]; the
        ' inconsistent-formula branch strips them again before matching the sheet header.
        gReFirstFld = "[" & FieldName & "]"
        gReTblNo = gCurrentFileNo
        gDrilledDownVar = Colname
        ' Column 0 holds the labels, so double-clicking a label does nothing more, though the
        ' globals above have already been replaced.
        If selectedcol = 0 Then
            Exit Sub
        End If
        ExtractSampling = "Drill Down Result"

        ' A label not listed in these cases falls through with no action.
        Select Case Colname
            Case "No. of Negative Records ==>>"
                ' A value of "0" means there is nothing to show, so no form opens. The test is on
                ' the text, so a value shown as "0.00" would still open the drill-down.
                If ColValue = "0" Then
                    Exit Sub
                End If
                ' The value and query are set before ShowDialog, which blocks until the drill-down
                ' form closes; Dispose then frees it.
                gDGVcurrentValue = ColValue

                Dim FrmDrillDownResult As New FrmDrillDownResult
                ' When Svr_sCAAT_Active is True, DrillQryString is not rebuilt here and keeps
                ' whatever value it already had.
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "No. of Positive Records ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "No. of Zero Value Records ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()

            Case "Record No. Of. MAX Value ==>>"

                ' This row's value is a record number rather than a field value, so the lookup
                ' field becomes sc_no in place of the bracketed field set above; it is changed
                ' even when the zero test then exits.
                gReFirstFld = "sc_no"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue

                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "Record No. Of. MIN Value ==>>"

                gReFirstFld = "sc_no"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue

                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "Maximum Value ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "Minimum Value ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "No. of Null Value Records ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "No. of Distinct Records ==>>"
                If ColValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = ColValue
                Dim FrmDrillDownResult As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(Colname)
                End If
                FrmDrillDownResult.ShowDialog()
                FrmDrillDownResult.Dispose()
            Case "No. of Cells with Inconsistent Formula ==>>"

                ' Excel prompts and redraws are suspended while the sheet is edited. Me.Close only
                ' starts closing this form, and the rest of the handler still runs against the
                ' active sheet.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Me.Close()

                Dim firstfld As String = Nothing
                Dim NewSheetName As String = Nothing
                Dim firstcol As Integer = Nothing
                NewSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
                ' The used range's row count marks the last row of the column range selected
                ' below.
                Dim TotalRows As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                Try
                    Dim larray As New ArrayList
                    ' The stored field is turned back into its plain header name, e.g. "[Amount]"
                    ' becomes "Amount", as row 1 of the sheet holds it. The list holds that one
                    ' name, so the loop runs once.
                    Dim fldName As String = gReFirstFld
                    fldName = fldName.Replace("[", "")
                    fldName = fldName.Replace("]", "")
                    larray.Add(fldName)
                    For f = 0 To larray.Count - 1
                        firstfld = larray(f).ToString()
                        ' Match type 0 needs an exact header match in row 1 and gives its 1-based
                        ' column number; if no header matches, Match raises an error and the outer
                        ' Catch only restores Excel's settings.
                        Dim matchcol As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(firstfld, Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0)
                        ' The name is compared with itself, so firstcol ends up equal to matchcol.
                        If firstfld = fldName Then
                            firstcol = CInt(Globals.ThisAddIn.Application.WorksheetFunction.Match(firstfld, Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0))
                        End If

                        ' Row 2, the first row under the header, is the reference cell whose
                        ' formula the rest of the column is compared against; without a formula
                        ' there the branch stops with a message.
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(2, matchcol).HasFormula = True Then
                        Else
                            EndPrb()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("The Default cell does not have the formula.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        With Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select
                            ' Selecting from row 2 down to the last used row leaves row 2 as the
                            ' active cell, which ColumnDifferences then uses as the comparison
                            ' cell.
                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, matchcol), Globals.ThisAddIn.Application.Cells(TotalRows, matchcol)).Select()
                        End With
                        ' ColumnDifferences selects the cells in the range whose contents differ
                        ' from the active cell; the solid fill below marks exactly those cells.
                        Globals.ThisAddIn.Application.Selection.ColumnDifferences(Globals.ThisAddIn.Application.ActiveCell).Select()
                        'Call procedure to check formula in the selected cell
                        intResult = "8454016"
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = Excel.XlPattern.xlPatternSolid
                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                            .Color = intResult
                            ' Excel holds a colour as R + G*256 + B*65536, and these lines split
                            ' it back so RGB(R, G, B) rebuilds the same number for the colour
                            ' filter. For example 197121 gives R = 1, G = 2, B = 3.
                            R = intResult Mod 256
                            G = intResult \ 256 Mod 256
                            B = intResult \ 65536 Mod 256
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With

                    Next

                    ' Selection.AutoFilter toggles the header-row filter; the next call filters
                    ' column firstcol by the fill just applied, so only the marked cells and the
                    ' header stay visible. Field counts from column A because the filter range
                    ' starts there.
                    Globals.ThisAddIn.Application.Cells(1, firstcol).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=firstcol, Criteria1:=RGB(R, G, B),
                                                                                    Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)

                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Dim sourceDataset As New DataSet()
                        LoadGlobalVariables()
                        Dim qr1 As String = ""
                        Dim SheetName As String = ""
                        Try
                            ' Only the visible, filtered rows of the used range are copied, header
                            ' included, and the new sheet receives the paste.
                            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                            SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                            qr1 = "eCAAT_ExtractVisibleCells"
                            Try
                                ' The second argument of Sheets.Add is After, so the extract lands
                                ' just after the source sheet and becomes active. A failure here,
                                ' such as a sheet already named eCAAT_ExtractVisibleCells, is
                                ' swallowed and the query below still runs.
                                Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                                Globals.ThisAddIn.Application.ActiveSheet.name = qr1
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Catch ex As System.Exception
                            End Try
                            ' ACE reads the workbook as saved on disk, so it is saved for the query below to
                            ' find the extract sheet.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As System.Exception
                        End Try
                        Try
                            Dim SQuery As String = Nothing

                            ' The trailing $ in [name$] is how the ACE Excel provider addresses a
                            ' whole worksheet as a table.
                            SQuery = "Select * From [" & qr1 & "$]"

                            Dim objConn As OleDb.OleDbConnection
                            Dim objCmd As OleDb.OleDbCommand = Nothing
                            Dim objAdapter1 As OleDb.OleDbDataAdapter = Nothing
                            ' HDR=YES makes row 1 of the extract the column names of the result;
                            ' the file read is the one at s.
                            objConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""" & "Excel 12.0;HDR=YES;" & """")
                            objConn.Open()
                            objCmd = New OleDb.OleDbCommand(SQuery, objConn)
                            ' Allows the read up to 300 seconds before the command times out.
                            objCmd.CommandTimeout = 300
                            objAdapter1 = New OleDb.OleDbDataAdapter(objCmd)
                            objAdapter1.Fill(sourceDataset)
                            ' cDs keeps the same DataSet that the viewer grid is bound to.
                            cDs = sourceDataset
                            objCmd.Cancel()
                            objConn.Close()
                            Dim FrmNavigate As New FrmNavigate
                            With FrmNavigate
                                .DataGridView1.DataSource = sourceDataset.Tables(0).DefaultView
                                ' An empty result deletes the temporary sheet and returns without
                                ' showing FrmNavigate.
                                If sourceDataset.Tables(0).Rows.Count = 0 Then
                                    MessageBox.Show("No record available to drilldown", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Try
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(qr1).Delete()
                                    Catch ex As System.Exception
                                    End Try

                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                                EndProgressBar()
                                SolroTix.ExtensionMethods.ExtensionMethods.DoubleBuffered(.DataGridView1, True)
                                ' The viewer blocks here. Only after it closes is the temporary
                                ' sheet deleted, the source sheet reselected and its AutoFilter
                                ' toggled off from A1, which shows all rows again; the colour fill
                                ' stays on the marked cells.
                                .ShowDialog()
                                .Dispose()
                                Try
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(qr1).Delete()
                                Catch ex As System.Exception
                                End Try
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                            End With
                        Catch ex As Exception
                            ' Each Catch only switches Excel's alerts and screen updating back on,
                            ' so a failure ends silently and leaves the sheet as it stood at that
                            ' point.
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                        End Try
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                Catch ex As Exception
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End Try
        End Select
    End Sub
End Class
