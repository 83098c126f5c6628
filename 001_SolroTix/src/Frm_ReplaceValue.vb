' Collects find/replace string pairs in a two-column grid and applies them to the active Excel
' worksheet: across the whole sheet, within the active cell's column, or within the current
' selection. The Add, Edit and Delete handlers reject duplicate find values and enable or disable
' the action buttons according to the row count. Three checkboxes act as one exclusive scope
' choice, and two radio buttons choose whole-cell or partial matching. The Replace handler walks
' the grid in row order. For each pair it gets a match count, either from FindAllValues through
' the shared Getcount field or from COUNTIF, then calls Excel's Range.Replace and adds a line to a
' summary message. Option Compare Text makes every string = comparison in this file
' case-insensitive.
Option Compare Text
Imports WINCERDLL
Public Class Frm_ReplaceValue
    Dim intRows As Integer
    Dim CellValue As String = Nothing
    Dim R_Char As String = ""
    Dim R_Symbol As Char = Nothing
    Dim R_Number As Integer = 0
    Dim rowrange As Integer = 0
    Dim sel_Rowindex As Integer = 0
    Dim sel_Colindex As Integer = 0
    ''' <summary>
    ''' Written only by FindAllValues, which resets it to zero on each call, and read by
    ''' btn_Replace_Click straight after that call, so it holds the count for the latest find value
    ''' only.
    ''' </summary>
    Dim Getcount As Integer = 0
    'Loading Replcae multiple Searchmoduele
    Private Sub Frm_ReplaceValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every branch sets the same quick-tip text, so the selected module does not change it
        ' here.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Replace (Multiple Values)"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Replace (Multiple Values)"
        Else
            GlobalVariable1.QuickTip = "Replace (Multiple Values)"
        End If
        Try
            ' Column 0 holds the find value and column 1 the replacement; every other handler
            ' reads cells by these two indexes.
            dgv_replace.ColumnCount = 2
            dgv_replace.Columns(0).Name = "Original Value"
            dgv_replace.Columns(0).Width = 190
            dgv_replace.Columns(1).Name = "Replacing Value"
            dgv_replace.Columns(1).Width = 200
            ' A new grid has no rows, so Edit, Delete and Replace stay disabled until Add inserts
            ' the first pair.
            If dgv_replace.Rows.Count = 0 Then
                btn_Edit.Enabled = False
                btn_Delete.Enabled = False
                btn_Replace.Enabled = False

            End If
            ' Entire sheet is the default scope when the dialog opens.
            chk_EntireSheet.Checked = True
            chk_CurrentColumn.Checked = False
            chk_SelectedCells.Checked = False
        Catch ex As Exception

        End Try


    End Sub

    Private Sub btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Add.Click
        ErrorProvider1.Clear()
        Try
            ' Only the find text must be non-empty; an empty replacement is accepted.
            If tb_Find.Text = Nothing Or Len(tb_Find.Text) = 0 Then
                ErrorProvider1.SetError(tb_Find, "Cannot find Null Values")
                Exit Sub
            ElseIf tb_Find.Text.Length = 1 AndAlso tb_Replace.Text.Length = 1 Then
                If tb_Find.Text.ToString = tb_Replace.Text.ToString Then
                    ErrorProvider1.SetError(tb_Find, "Both Find Value and Replace value are same")
                    Exit Sub
                End If
            End If
            ' Under Option Compare Text this duplicate test ignores case, so "TAX" is refused when
            ' "tax" is already listed, and each find value appears in the grid only once.
            For i As Integer = 0 To dgv_replace.Rows.Count - 1
                If tb_Find.Text.ToString = dgv_replace.Rows(i).Cells.Item(0).Value.ToString Then
                    ErrorProvider1.SetError(tb_Find, "Find value is already existing")
                    Exit Sub
                End If
            Next
            Dim rowText(1) As String
            rowText(0) = tb_Find.Text
            rowText(1) = tb_Replace.Text
            dgv_replace.Rows.Add(rowText)
            tb_Find.Text = ""
            tb_Replace.Text = ""
            ' After a successful Add the grid holds at least one row, so the Else branch runs and
            ' the action buttons are enabled.
            If dgv_replace.Rows.Count = 0 Then
                btn_Edit.Enabled = False
                btn_Delete.Enabled = False
                btn_Replace.Enabled = False
            Else
                btn_Edit.Enabled = True
                btn_Delete.Enabled = True
                btn_Replace.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moving to another row abandons any pending edit: the textboxes are cleared, the button
    ''' caption returns to Edit and Add/Delete are re-enabled.
    ''' </summary>
    Private Sub dgv_replace_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_replace.SelectionChanged
        tb_Find.Text = ""
        tb_Replace.Text = ""
        btn_Edit.Text = "Edit"
        btn_Add.Enabled = True
        btn_Delete.Enabled = True
    End Sub

    ''' <summary>
    ''' Works as a two-state button keyed on its caption. The first click loads the current row into
    ''' the textboxes, switches to "Update" and locks Add/Delete. The second click validates the
    ''' textboxes and writes them back.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        ErrorProvider1.Clear()
        Try
            ' The row is re-read on every click. Any selection change in between resets the
            ' caption to Edit, so an Update click writes to the same row that was loaded. If there
            ' is no current cell, the exception is swallowed and nothing changes.
            Dim row As Integer = dgv_replace.CurrentCell.RowIndex
            Dim findstring As String = dgv_replace.Rows(row).Cells.Item(0).Value.ToString
            Dim replacestring As String = dgv_replace.Rows(row).Cells.Item(1).Value.ToString
            If btn_Edit.Text.Contains("Edit") Then
                tb_Find.Text = findstring
                tb_Replace.Text = replacestring
                btn_Edit.Text = "Update"
                btn_Add.Enabled = False
                btn_Delete.Enabled = False
            ElseIf btn_Edit.Text.Contains("Update") Then
                Try
                    If Len(tb_Find.Text) = 0 Then
                        ErrorProvider1.SetError(tb_Find, "Cannot find Null Values")
                        Exit Sub
                    ElseIf tb_Find.Text.Length = 1 AndAlso tb_Replace.Text.Length = 1 Then
                        If tb_Find.Text.ToString = tb_Replace.Text.ToString Then
                            ErrorProvider1.SetError(tb_Find, "Both Find Value and Replace value are same")
                            Exit Sub

                        End If
                    End If
                    ' The edited row is skipped so that an update keeping the same find value is
                    ' not reported as a duplicate.
                    For i As Integer = 0 To dgv_replace.Rows.Count - 1
                        If row = i Then
                            Continue For

                        End If
                        If tb_Find.Text.ToString = dgv_replace.Rows(i).Cells.Item(0).Value.ToString Then
                            ErrorProvider1.SetError(tb_Find, "Find value is already existing")
                            Exit Sub
                        End If
                    Next
                    dgv_replace.Rows(row).Cells.Item(0).Value = tb_Find.Text
                    dgv_replace.Rows(row).Cells.Item(1).Value = tb_Replace.Text
                    btn_Add.Enabled = True
                    btn_Delete.Enabled = True
                    btn_Edit.Text = "Edit"
                    tb_Find.Text = ""
                    tb_Replace.Text = ""
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Delete.Click
        Try
            ' Removes the row holding the current cell. Deleting the last remaining row disables
            ' Edit, Delete and Replace again.
            Dim rowtodel As Integer = dgv_replace.CurrentCell.RowIndex
            dgv_replace.Rows.RemoveAt(rowtodel)
            If dgv_replace.Rows.Count = 0 Then
                btn_Edit.Enabled = False
                btn_Delete.Enabled = False
                btn_Replace.Enabled = False
            Else
                btn_Edit.Enabled = True
                btn_Delete.Enabled = True
                btn_Replace.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The three scope checkboxes behave like radio buttons. Click fires after the box has toggled,
    ''' and these handlers force the clicked one back to checked, so exactly one scope stays
    ''' selected even when the checked box is clicked again.
    ''' </summary>
    Private Sub chk_CurrentColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_CurrentColumn.Click
        chk_CurrentColumn.Checked = True
        chk_EntireSheet.Checked = False
        chk_SelectedCells.Checked = False
    End Sub

    Private Sub chk_EntireSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_EntireSheet.Click
        chk_CurrentColumn.Checked = False
        chk_EntireSheet.Checked = True
        chk_SelectedCells.Checked = False
    End Sub

    Private Sub chk_SelectedCells_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_SelectedCells.Click
        chk_CurrentColumn.Checked = False
        chk_EntireSheet.Checked = False
        chk_SelectedCells.Checked = True
    End Sub

    Private Sub btn_Replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Replace.Click
        GlobalVariable1.STartProgressBar()
        Dim sfind As String = Nothing
        Dim srepl As String = Nothing
        Try
            ' Excel prompts are suppressed while replacing; both the normal path and the error
            ' path set DisplayAlerts back to True.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Dim sMsg As String = Nothing
            If chk_CurrentColumn.Checked = True Then
                Try
                    Dim sSplit() As String
                    ' ActiveCell.Address is absolute, for example "$C$7"; splitting on "$" yields
                    ' "", "C", "7", so sSplit(1) is the column letter "C".
                    sSplit = Split(Globals.ThisAddIn.Application.ActiveCell.Address, "$")
                    Dim firstcell As String = Nothing
                    ' The full address is kept so the original cell can be reselected after the
                    ' column has been selected for replacing.
                    firstcell = Globals.ThisAddIn.Application.ActiveCell.Address
                    Dim secondcell As String = Nothing
                    secondcell = sSplit(1)
                    For j As Integer = 0 To dgv_replace.Rows.Count - 1
                        sfind = dgv_replace.Rows(j).Cells.Item(0).Value.ToString
                        srepl = dgv_replace.Rows(j).Cells.Item(1).Value.ToString
                        ' Selecting the whole column makes Selection that column, so the
                        ' Selection.Replace below touches only this column.
                        Dim xrg As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Columns(secondcell)
                        xrg.Select()
                        Dim Ranges As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
                        ' The COUNTIF value is replaced two lines later by Getcount, so the
                        ' reported number is FindAllValues' case-insensitive scan of displayed
                        ' cell text.
                        Dim count As Integer = Globals.ThisAddIn.Application.WorksheetFunction.CountIf(Ranges, sfind)
                        FindAllValues(sfind)
                        count = Getcount
                        If Rb_EntireContents.Checked = True Then
                            ' Arguments after LookAt turn MatchCase off. Here the find text is
                            ' passed unescaped, so * and ? in it act as Excel wildcards.
                            Globals.ThisAddIn.Application.Selection.Replace(sfind, srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, False, False)
                        ElseIf Rb_Contains.Checked = True Then
                            Globals.ThisAddIn.Application.Selection.Replace(sfind, srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlPart, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, False, False)
                        End If

                        ' Each pair adds one summary line, for example "abc-->xyz : 3 Value(s)
                        ' replaced", with the count taken before the replacement.
                        sMsg = sMsg & sfind & "-->" & srepl & " : " & count & " Value(s) replaced" & vbNewLine
                    Next
                    Globals.ThisAddIn.Application.Range(firstcell).Select()
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show(sMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    ' Rethrown to the outer handler, which closes the form, restores alerts and
                    ' shows the generic error message.
                    Throw
                End Try

            ElseIf chk_EntireSheet.Checked = True Then
                ' Pairs are applied in grid order, so later pairs see earlier results: A→B
                ' followed by B→C turns an original A into C. Each pair has its own Try, and a
                ' pair that fails gets no summary line while the loop continues.
                For i As Integer = 0 To dgv_replace.Rows.Count - 1
                    sfind = dgv_replace.Rows(i).Cells.Item(0).Value.ToString
                    srepl = dgv_replace.Rows(i).Cells.Item(1).Value.ToString
                    Try
                        Dim Xrg As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                        Dim count As Integer = Globals.ThisAddIn.Application.WorksheetFunction.CountIf(Xrg, sfind)
                        FindAllValues(sfind)
                        count = Getcount
                        If Rb_EntireContents.Checked = True Then
                            ' Application.Cells covers the active sheet. The find text is escaped
                            ' so that ~, ? and * are matched literally.
                            Globals.ThisAddIn.Application.Cells.Replace(EscapeWildcards(sfind), srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, System.Reflection.Missing.Value, False, False)
                        ElseIf Rb_Contains.Checked = True Then
                            Globals.ThisAddIn.Application.Cells.Replace(EscapeWildcards(sfind), srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlPart, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, System.Reflection.Missing.Value, False, False)
                        End If
                        sMsg = sMsg & sfind & "-->" & srepl & " : " & count & " Value(s) replaced" & vbNewLine
                    Catch ex As Exception

                    End Try
                Next
                GlobalVariable1.EndProgressBar()
                MessageBox.Show(sMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf chk_SelectedCells.Checked = True Then
                Try
                    ' In this scope FindAllValues only reads sheet sizes and leaves Getcount at
                    ' zero, so the count comes from COUNTIF over the selection instead.
                    For i As Integer = 0 To dgv_replace.Rows.Count - 1
                        sfind = dgv_replace.Rows(i).Cells.Item(0).Value.ToString
                        srepl = dgv_replace.Rows(i).Cells.Item(1).Value.ToString
                        Dim Ranges As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
                        FindAllValues(sfind)
                        ' For Contains mode the pattern is wrapped in wildcards, so "ab" becomes
                        ' "*ab*". COUNTIF counts matching cells, not occurrences within a cell,
                        ' and runs before Replace.
                        Dim Count As Integer = Globals.ThisAddIn.Application.WorksheetFunction.CountIf(Ranges, If(Rb_Contains.Checked, "*" & sfind & "*", sfind))
                        If Rb_EntireContents.Checked = True Then
                            Globals.ThisAddIn.Application.Selection.Replace(sfind, srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, False, False)
                        ElseIf Rb_Contains.Checked = True Then
                            Globals.ThisAddIn.Application.Selection.Replace(sfind, srepl, Microsoft.Office.Interop.Excel.XlLookAt.xlPart, Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, False, False, False)
                        End If

                        sMsg = sMsg & sfind & "-->" & srepl & " : " & Count & " Value(s) replaced" & vbNewLine
                    Next
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show(sMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    Throw
                End Try
            End If
            ' Runs after whichever scope branch finished. The form closes before DisplayAlerts is
            ' restored.
            GlobalVariable1.EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True


        Catch ex As Exception
            Me.Close()
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' The user sees GlobalVariable1.WINCER_Err_Msg, not the exception's own text.
            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Reached on both the success path and the error path.
        GlobalVariable1.EndPrb()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

    Private Function EscapeWildcards(ByVal value As String) As String
        ' Tildes are doubled first so that the tildes added for ? and * are not doubled again:
        ' "a*b?" becomes "a~*b~?", and "~" becomes "~~".
        Return value.Replace("~", "~~").Replace("?", "~?").Replace("*", "~*")
    End Function

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' Local help opens only when Svr_sCAAT_Active is False. The default branch uses the topic
        ' "ReplaceValues.html", the other two "ReplaceValue.html".
        If Server_Connection.Svr_sCAAT_Active = False Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "ReplaceValue.html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "ReplaceValue.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ReplaceValues.html")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts cells whose displayed text equals, or contains, findval, ignoring case via LCase, and
    ''' leaves the total in Getcount for the caller. Only the sheet and column scopes count
    ''' anything.
    ''' </summary>
    Public Sub FindAllValues(ByVal findval As String)
        Dim noOfColumns As Long = 0
        Dim noOfRows As Integer = 0
        Try
            Getcount = 0

            Dim val As Object = findval
            If chk_EntireSheet.Checked = True Then
                ' The last used column is the first used column plus the width minus one. For
                ' UsedRange C3:E10 that is 3+3-1=5, and rows 3+8-1=10, so the scan from row 1 and
                ' column 1 covers A1:E10.
                noOfColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                noOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim row As Integer
                Dim column As Long
                ' Scanning starts at row 1.
                For row = 1 To noOfRows
                    For column = 1 To noOfColumns
                        Try
                            Try

                                Dim Grab As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column)
                                If Grab Is System.DBNull.Value Then
                                    Exit For
                                End If
                                If Rb_EntireContents.Checked = True Then
                                    Grab = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column)
                                    ' Range.Text is the cell's displayed, formatted text, so a
                                    ' cell showing "1,000" matches "1,000" but not "1000".
                                    If LCase(Grab.text.ToString) = LCase(val) Then
                                        Getcount = Getcount + 1
                                    End If
                                ElseIf Rb_Contains.Checked = True Then
                                    Grab = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column)
                                    ' String.Contains is case-sensitive and is not affected by
                                    ' Option Compare Text, so both sides are lowered first.
                                    If LCase(Grab.text.ToString).Contains(LCase(val)) Then
                                        Getcount = Getcount + 1
                                    End If
                                End If
                            Catch ex As Exception
                                ' This Exit For leaves only the column loop, so a failing cell
                                ' skips the rest of its row and the scan goes on with the next
                                ' row.
                                Exit For
                            End Try
                        Catch ex As Exception
                            GlobalVariable1.EndPrb()
                            Exit Sub
                        End Try
                    Next
                Next
            ElseIf chk_CurrentColumn.Checked = True Then
                noOfColumns = Globals.ThisAddIn.Application.ActiveCell.Column
                ' Rows run from 1 to the UsedRange row count with no offset, so for UsedRange
                ' C3:E10 this scans rows 1 to 8 of the active cell's column.
                noOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim row As Integer
                For row = 1 To noOfRows
                    Try
                        Try
                            Dim Grab As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, noOfColumns)
                            If Grab Is System.DBNull.Value Then
                                Exit For
                            End If
                            If Rb_EntireContents.Checked = True Then
                                Grab = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, noOfColumns)
                                If LCase(Grab.text.ToString) = LCase(val) Then
                                    Getcount = Getcount + 1
                                End If
                            ElseIf Rb_Contains.Checked = True Then
                                Grab = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, noOfColumns)
                                If LCase(Grab.text.ToString).Contains(LCase(val)) Then
                                    Getcount = Getcount + 1
                                End If
                            End If
                        Catch ex As Exception
                            ' Here Exit For leaves the only loop, so one failing cell ends the
                            ' count for the whole column.
                            Exit For
                        End Try
                    Catch ex As Exception
                        GlobalVariable1.EndPrb()
                        Exit Sub
                    End Try
                Next
            ElseIf chk_SelectedCells.Checked = True Then
                ' Only the sizes are read in this scope; Getcount stays at the zero set above.
                noOfColumns = Globals.ThisAddIn.Application.ActiveCell.Column
                noOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is shown modally and disposed when the Using block ends.
        Using QT As New Frm_TipOftheDay
            QT.ShowDialog()
        End Using
    End Sub
End Class
