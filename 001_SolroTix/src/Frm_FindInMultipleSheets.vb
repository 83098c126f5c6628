' Searches cells of chosen worksheets in the active Excel workbook for a text, lists each hit in a
' grid, and can overwrite whole-cell matches with a replacement value. The scope radio buttons
' fill the checked sheet list with either the active sheet or every sheet of the workbook.
' Btn_Find_Click then selects each checked sheet in turn and scans its used range through
' ActiveSheet. Each grid row keeps the sheet name and cell address, which the click and key
' handlers read back to jump to that cell. Option Compare Text makes the = string comparisons in
' this file case-insensitive.
Option Compare Text

Public Class Frm_FindInMultipleSheets
    Dim ActiveSheetName As String = ""
  
    Private Sub Frm_FindInMultipleSheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If obriVo_BI_SelectState = True Then
            QuickTip = "Find && Navigate"
        ElseIf obriVo_TS_SelectState = True Then
            QuickTip = "Find && Navigate"
        Else
            QuickTip = "Find && Navigate"
        End If


        ' Setting this raises Rb_ActiveWorksheet_CheckedChanged, so the sheet list already holds
        ' the active sheet when the form opens.
        Rb_ActiveWorksheet.Checked = True
        ' The navigation handlers read column 0 for the sheet name and column 2 for the address,
        ' so this column order must be kept.
        dgv_Find.ColumnCount = 4
        dgv_Find.Columns(0).Name = "Worksheet Name"
        dgv_Find.Columns(1).Name = "Column"
        dgv_Find.Columns(2).Name = "Cell Address"
        dgv_Find.Columns(3).Name = "Cell Value"
    End Sub

    Private Sub Rb_ActiveWorksheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorksheet.CheckedChanged
        If Rb_ActiveWorksheet.Checked = True Then
            Chlb_SelectSheets.Items.Clear()
            Try
                ' If there is no active sheet, the list stays empty and Btn_Find_Click later
                ' refuses to run because nothing is checked.
                ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Chlb_SelectSheets.Items.Add(ActiveSheetName)
            Catch ex As Exception

            End Try
            ' When the box changes state, Chk_SelectAll_CheckedChanged ticks the listed item.
            Chk_SelectAll.Checked = True
        End If
    End Sub

    Private Sub Rb_MultipleSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleSheets.CheckedChanged
        If Rb_MultipleSheets.Checked = True Then
            Chlb_SelectSheets.Items.Clear()
            ' Sheets is 1-based, so K runs from 1 to the count.
            Dim sheetCOunt As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            Dim workSheetList As String = Nothing
            Dim K As Integer
            For K = 1 To sheetCOunt
                workSheetList = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(K).Name.ToString()
                ' The list shows names with "$" and "'" removed, and that edited text is what
                ' Btn_Find_Click later uses to look up the sheet.
                workSheetList = workSheetList.Replace("$", "")
                workSheetList = workSheetList.Replace("'", "")
                Chlb_SelectSheets.Items.Add(workSheetList)

            Next
            Chk_SelectAll.Checked = False
        End If

    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            GlobalVariable1.SelectAll(Chlb_SelectSheets)
        Else
            GlobalVariable1.UnSelectAll(Chlb_SelectSheets)
        End If
    End Sub

    Private Sub Btn_Find_Click(sender As Object, e As EventArgs) Handles Btn_Find.Click
        ' Validation runs before the grid is cleared, so a refused search leaves the previous
        ' results visible.
        If Chlb_SelectSheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select at least one sheet to perform this function", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Txt_FindValue.Text = "" Then
            MessageBox.Show("Please enter value to find", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Rb_Replace.Checked Then
            If Txt_ReplaceValue.Text = "" Then
                MessageBox.Show("Please enter value to replace", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        STartProgressBar()

        dgv_Find.Rows.Clear()

        ' This is the last index into CheckedItems, not a count. Nothing runs if no items are
        ' checked.
        Dim SelSheetCnt As Integer = Me.Chlb_SelectSheets.CheckedItems.Count - 1
        For k As Integer = 0 To SelSheetCnt

            Dim SheetName As String = ""
            SheetName = Me.Chlb_SelectSheets.CheckedItems(k).ToString()

            Dim CellVal As Object
            Dim ReplaceVal As Object
            CellVal = Me.Txt_FindValue.Text()
            ReplaceVal = Me.Txt_ReplaceValue.Text

            Try
                ' Later reads and writes all go through ActiveSheet, so the sheet must be selected
                ' before the scan, and each pass moves the user's view to that sheet. A hidden sheet
                ' cannot be selected, so it is skipped.
                Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                ' UsedRange sizes bound the scan, while Cells(i, y) counts from A1 of the sheet.
                Dim c = CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count)
                Dim r = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)

                ' Rows start at 2 because row 1 supplies the header shown in the grid's Column
                ' field.
                For i = 2 To r
                    For y As Long = 1 To c
                        Dim a As String = Nothing
                        Try
                            Try
                                ' Exit For here and in the inner Catch leaves only the column
                                ' loop, so the scan resumes at the next row.
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y) Is DBNull.Value Then Exit For


                                If Me.Rb_MatchEntireCell.Checked = True Then
                                    ' Text is the cell's displayed text, so matching follows the
                                    ' number format. For example, 1000 shown as "1,000" matches
                                    ' "1,000" but not "1000".
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).text.ToString) = LCase(CellVal) Then
                                        a = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).address
                                        ' The address is absolute, so "$C$5" splits into "", "C"
                                        ' and "5". Index 1 is the column letters and index 2 is
                                        ' the row.
                                        Dim arrdata() As String = a.Split("$")
                                        Dim B As String = arrdata(2)

                                        '''''column Name
                                        Dim ColName As String = Nothing
                                        ' Application.Cells works on the active sheet, which is
                                        ' the sheet just selected, and it accepts a column letter
                                        ' such as "C".
                                        ColName = Globals.ThisAddIn.Application.Cells(1, arrdata(1)).text
                                        ' Every path through this body ends in Exit For, so it
                                        ' runs at most once per matching cell.
                                        For x As Long = 1 To c
                                            If B = 1 Then Exit For
                                            If Me.Rb_Find.Checked = True Then
                                                dgv_Find.Rows.Add(New String() {SheetName, ColName, a, Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).text})
                                            ElseIf Me.Rb_Replace.Checked = True Then
                                                Try
                                                    ' If the write through Cells fails, it is retried
                                                    ' through the address string.
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).Value() = ReplaceVal
                                                Catch ex As Exception
                                                    Globals.ThisAddIn.Application.ActiveSheet.Range(a).Value() = ReplaceVal
                                                End Try
                                                ' The grid records the cell's text after the write,
                                                ' so it shows the replacement value as Excel formats
                                                ' it.
                                                dgv_Find.Rows.Add(New String() {SheetName, ColName, a, Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).text})
                                            End If
                                            Exit For
                                        Next
                                    End If
                                ElseIf Me.Rb_MatchContains.Checked = True Then
                                    ' Contains is a .NET method that Option Compare does not
                                    ' affect, so both sides are lowered with LCase to keep this
                                    ' match case-insensitive.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).text.ToString).Contains(LCase(CellVal)) Then
                                        a = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).address
                                        Dim arrdata() As String = a.Split("$")
                                        Dim B As String = arrdata(2)

                                        '''''column Name
                                        Dim ColName As String = Nothing
                                        ColName = Globals.ThisAddIn.Application.Cells(1, arrdata(1)).text
                                        For x As Long = 1 To c
                                            If B = 1 Then Exit For

                                            ' Contains mode only lists cells, and
                                            ' Rb_Replace_CheckedChanged disables it whenever
                                            ' Replace is chosen.
                                            dgv_Find.Rows.Add(New String() {SheetName, ColName, a, Globals.ThisAddIn.Application.ActiveSheet.Cells(i, y).text})
                                            Exit For
                                        Next
                                    End If


                                End If


                            Catch ex As Exception
                                Exit For
                            End Try
                        Catch ex As Exception
                            ' A failure escaping the inner handler ends the whole search here,
                            ' leaving later sheets unscanned.
                            EndPrb()
                            MessageBox.Show("Could not complete Find", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Next
                Next



            Catch ex As Exception
            End Try

        Next
        ' This is reached after every checked sheet has been tried. A sheet whose selection or
        ' scan throws is skipped silently by the outer Catch.
        EndProgressBar()

    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The help file and topic depend on the same mode flags used in Load.
        If obriVo_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ByColumn(s).html")
        ElseIf obriVo_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FindAndNavigate.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FindAndNavigate.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using OBJFRM As New Frm_TipOftheDay
            OBJFRM.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The row's sheet is activated before the stored address is selected. If activation fails, the
    ''' address is still selected on whichever sheet is active.
    ''' </summary>
    Private Sub dgv_Find_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_Find.CellClick

        Try
            Dim rowIdx As Integer = dgv_Find.CurrentCell.RowIndex
            Dim add1 As String = dgv_Find.Rows(rowIdx).Cells(2).Value.ToString()
            Try
                Dim SheetName As String = ""
                SheetName = dgv_Find.Rows(rowIdx).Cells(0).Value.ToString()
                Globals.ThisAddIn.Application.Sheets(SheetName).Activate()
            Catch ex As Exception

            End Try
            ' Application.Range resolves the address against the active sheet, so the Activate
            ' call above decides which sheet's cell is selected.
            Globals.ThisAddIn.Application.Range(add1).Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This repeats the click navigation, so keyboard movement through the grid also moves Excel's
    ''' selection.
    ''' </summary>
    Private Sub dgv_Find_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Find.KeyDown
        Try
            Dim rowIdx As Integer = dgv_Find.CurrentCell.RowIndex
            Dim add1 As String = dgv_Find.Rows(rowIdx).Cells(2).Value.ToString()
            Try
                Dim SheetName As String = ""
                SheetName = dgv_Find.Rows(rowIdx).Cells(0).Value.ToString()
                Globals.ThisAddIn.Application.Sheets(SheetName).Activate()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Range(add1).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This repeats the same navigation when a key is released, using the row that is current at
    ''' that moment.
    ''' </summary>
    Private Sub dgv_Find_KeyUp(sender As Object, e As KeyEventArgs) Handles dgv_Find.KeyUp
        Try
            Dim rowIdx As Integer = dgv_Find.CurrentCell.RowIndex
            Dim add1 As String = dgv_Find.Rows(rowIdx).Cells(2).Value.ToString()
            Try
                Dim SheetName As String = ""
                SheetName = dgv_Find.Rows(rowIdx).Cells(0).Value.ToString()
                Globals.ThisAddIn.Application.Sheets(SheetName).Activate()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Range(add1).Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_Find_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Find.CheckedChanged
        If Rb_Find.Checked = True Then
            Label2.Visible = False
            Txt_ReplaceValue.Visible = False
            Btn_Find.Text = "Find"

            Rb_MatchEntireCell.Enabled = True
            Rb_MatchContains.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' In Replace mode only whole-cell matching is allowed, so Btn_Find_Click's replace branch is
    ''' the only one that writes to cells.
    ''' </summary>
    Private Sub Rb_Replace_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Replace.CheckedChanged
        If Rb_Replace.Checked = True Then
            Label2.Visible = True
            Txt_ReplaceValue.Visible = True
            Btn_Find.Text = "Replace"

            Rb_MatchEntireCell.Checked = True
            Rb_MatchEntireCell.Enabled = True
            Rb_MatchContains.Enabled = False
        End If

    End Sub
End Class
