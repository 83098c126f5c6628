' Removes selected characters from Excel cells, working either on the user's current range or on
' each chosen field column. For each field, the handler finds the header in row 1 and turns its
' address into a column reference with REMOVEALPHA. It then selects rows 2 to SelectedShtRowCount
' of that column, or of a copy placed beside it or after the last used column.
' RemoveSpecifiedCharacter then walks whatever is selected and calls Remove_SelectedOptions for
' each non-empty cell. The selection is the only thing that tells it which cells to process.
' Option Compare Text makes every string comparison here case-insensitive, so a header "name"
' matches a field "Name".
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables()
        If SelectedCol_Rng = "SelectedFld" Then
            Dim selectedcolcnt, intloopcnt As Integer
            Dim selectedfldnm, selectedfldname As String
            selectedcolcnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For intloopcnt = 0 To Ary_SelectedFields.Count - 1
                Dim seleccolcnt As Integer
                ' This is read again on every field because a "NewColumn" pass inserts or pastes a
                ' column, which widens the used range for later fields.
                seleccolcnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                selectedfldnm = Nothing : selectedfldname = Nothing
                selectedfldnm = Ary_SelectedFields.Item(intloopcnt).ToString
                Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                ' Searches row 1 for an exact, case-insensitive header match and selects it. If
                ' nothing matches, Find returns Nothing and the Select call raises an exception
                ' that this handler does not catch.
                Globals.ThisAddIn.Application.Selection.Find(What:=selectedfldnm, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                ' Address gives an absolute reference such as "$C$1". REMOVEALPHA's result is then
                ' used as the column part of the range addresses below.
                selectedfldname = Globals.ThisAddIn.Application.Selection.Address
                selectedfldname = REMOVEALPHA(selectedfldname)
                ' Row 1 is left out so the header text is never altered. For column C and
                ' SelectedShtRowCount 100 this selects "C2:C100".
                Globals.ThisAddIn.Application.Range(selectedfldname & "2:" & selectedfldname & SelectedShtRowCount).Select()
                If RemoveSpecifiedChar_ExistingNewCol = "ExistingColumn" Then
                    Globals.ThisAddIn.Application.Range(selectedfldname & "2:" & selectedfldname & SelectedShtRowCount).Select()
                ElseIf RemoveSpecifiedChar_ExistingNewCol = "NewColumn" Then
                    If RemoveSpecifiedChar_NextLastCol = "NextColumn" Then
                        Dim headercellvalue As String
                        Dim foundheadercell As Integer
                        Dim newfldname
                        Dim colheadervalue As String
                        ' If several headers match, the last one wins. It points one column to the
                        ' right, where the original sits after the copy is inserted, e.g. header
                        ' in column 3 gives foundheadercell 4.
                        For j = 1 To seleccolcnt
                            colheadervalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            If colheadervalue = selectedfldnm Then
                                foundheadercell = j + 1
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(selectedfldname & ":" & selectedfldname).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        ' Inserting the copied column shifts the original one place right, so two
                        ' identical columns now sit side by side.
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight)
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        headercellvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, foundheadercell).Value
                        ' The suffix makes the copy's header unique, so the Find below lands on it
                        ' and not on the original header.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, foundheadercell).Value = headercellvalue & "_Dup"
                        Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=headercellvalue & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        newfldname = Globals.ThisAddIn.Application.Selection.Address
                        newfldname = REMOVEALPHA(newfldname)
                        'Last Column To Change As Per User Selection
                        Globals.ThisAddIn.Application.Range("" & newfldname & "2:" & newfldname & "" & SelectedShtRowCount & "").Select()

                    ElseIf RemoveSpecifiedChar_NextLastCol = "LastColumn" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(selectedfldname & ":" & selectedfldname).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        ' seleccolcnt + 1 is the first column after the used range, e.g. 5 used
                        ' columns puts the copy in column 6.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, seleccolcnt + 1).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Paste
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Dim cellvalue As String
                        cellvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, seleccolcnt + 1).Value
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, seleccolcnt + 1).Value = cellvalue & "_Dup"
                        Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=cellvalue & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        Dim lastfldname
                        lastfldname = Globals.ThisAddIn.Application.Selection.Address
                        lastfldname = REMOVEALPHA(lastfldname)
                        'Last Column To Change As Per User Selection
                        Globals.ThisAddIn.Application.Range("" & lastfldname & "2:" & lastfldname & "" & SelectedShtRowCount & "").Select()
                    End If
                End If
                ' Works on whatever the branch above left selected: the original column, the
                ' adjacent copy or the last-column copy.
                RemoveSpecifiedCharacter()
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()

        ElseIf SelectedCol_Rng = "SelectedRng" Then
            ' With "SelectedRng" the user's own selection is processed as is, without locating
            ' headers.
            RemoveSpecifiedCharacter()
        End If
        ' Runs for both branches, so columns are resized and the cursor returns to A1 whichever
        ' option was chosen.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

    ''' <summary>
    ''' Cleans each cell of the current selection, row by row and then column by column, using the
    ''' shared intRows, intCols and CellValue variables.
    ''' </summary>
    Private Sub RemoveSpecifiedCharacter()
        intCols = Globals.ThisAddIn.Application.Selection.Columns.Count
        intRows = Globals.ThisAddIn.Application.Selection.Rows.Count
        rowrange = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

        ' 1048576 is the number of rows in an Excel worksheet, so a whole-column selection is cut
        ' down to the used-range height.
        If intRows = 1048576 Then
            intRows = rowrange  'Bcoz Selection of Full Column
        End If
        sel_Rowindex = Globals.ThisAddIn.Application.ActiveCell.Row
        For i = 1 To intRows
            For j = 1 To intCols
                ' Skips the header when the selection starts in row 1. At i=1, j=1 the loop
                ' variable becomes 2, and the remaining columns then go through the Else branch
                ' with i=2. The outer loop continues at 3, so each column's row 1 is never read.
                If sel_Rowindex = 1 And i = 1 Then
                    i = i + 1
                    With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Try
                            ' CellValue is shared state, set here just before
                            ' Remove_SelectedOptions is called.
                            CellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                            ' Cells whose value compares equal to Nothing are skipped, so blank
                            ' cells are not passed on.
                            If CellValue = Nothing Then
                            Else
                                Remove_SelectedOptions()
                            End If
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        ' Any error on a single cell is swallowed so the loop carries on to the
                        ' next cell.
                        Try
                            CellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                            If CellValue = Nothing Then
                            Else
                                Remove_SelectedOptions()
                            End If
                        Catch ex As Exception
                        End Try
                    End With
                End If
            Next
        Next
        ' The form closes at the end of every call, including each field pass made from
        ' Btn_OK_Click.
        Close()
    End Sub

End Class
