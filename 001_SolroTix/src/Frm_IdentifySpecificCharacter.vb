' Checks the chosen columns of the active Excel sheet for cells with trailing spaces and filters
' the sheet down to those rows. The load handler fills a checklist with field names from shared
' lists. For each checked field, the OK handler finds the field's heading in row 1 and copies that
' column past the used range. It trims the copy with Remove_TrailingSpaces, adds a "Compare"
' column of fixed TRUE/FALSE values and filters on FALSE. Alerts and screen updating are off
' during the work and are turned back on when OK or Cancel finishes.
Option Compare Text

Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Public Class Frm_IdentifySpecificCharacter
    ''' <summary>
    ''' If there are no fields, the form disposes itself before it is shown. Otherwise the checklist
    ''' lists gCFOrderFields in order. Any error while loading is swallowed and leaves the list
    ''' partly filled.
    ''' </summary>
    Private Sub Frm_IdentifySpecificCharacter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalVariable1.QuickTip = "TrailingSpacesNRows"
        Try
            GlobalVariable1.Stylize(Me)
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            Me.Chlb_SelectFlds.Items.Clear()
            For I As Integer = 0 To gCFOrderFields.Count - 1
                Me.Chlb_SelectFlds.Items.Add(gCFOrderFields.Item(I))
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Alerts and screen updating are already off here, so they must be turned back on before
        ' leaving early.
        If Me.Chlb_SelectFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select at least one column to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If

        GlobalVariable1.STartProgressBar()
        Try
            Dim ActiveSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' This row count is read once, so every copied, trimmed and compare column spans the
            ' same rows. Later columns do not change it.
            Dim RowLastCell As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim CompareFields As New System.Collections.Generic.List(Of Integer)
            For iC As Integer = 0 To Me.Chlb_SelectFlds.CheckedItems.Count - 1

                ' Remove any filter so that every row is copied and compared.
                If Globals.ThisAddIn.Application.ActiveSheet.AutoFilterMode Then
                    Globals.ThisAddIn.Application.ActiveSheet.AutoFilterMode = False
                End If

                ' This is read again on each pass because the previous field added two columns.
                Dim ColLastCell As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim FieldHeading As String = Me.Chlb_SelectFlds.CheckedItems(iC).ToString

                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()

                ' The heading is matched as a whole cell and without case, searching only row 1.
                ' If no cell matches, Find returns Nothing, the Select call fails and the Catch
                ' ends the run.
                Globals.ThisAddIn.Application.Selection.Find(What:="" & FieldHeading & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
                    Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, _
                    SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                    :=False, SearchFormat:=False).Select()

                Dim ColHead As String = Globals.ThisAddIn.Application.Selection.Address
                ColHead = GlobalVariable1.REMOVEALPHA(ColHead)

                Globals.ThisAddIn.Application.Range(ColHead & "1:" & ColHead & "" & RowLastCell & "").Select()


                ' The copy goes into the first empty column. For example, with 5 used columns it
                ' lands in column 6 and its header becomes "Dup_" plus the field name.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Cells(1, ColLastCell + 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.CutCopyMode = False

                Globals.ThisAddIn.Application.Cells(1, ColLastCell + 1).Value = "Dup_" & FieldHeading
                Globals.ThisAddIn.Application.Cells(1, ColLastCell + 1).Select()

                Dim ColHead1 As String = Globals.ThisAddIn.Application.Selection.Address
                ColHead1 = GlobalVariable1.REMOVEALPHA(ColHead1)

                Globals.ThisAddIn.Application.Range(ColHead1 & "1:" & ColHead1 & "" & RowLastCell & "").Select()


                ' Only the copy is trimmed, and the original stays as it was for the comparison.
                Remove_TrailingSpaces()

                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                ' The count now includes the copy, so "Compare" sits directly to its right and
                ' RC[-1] in the formula points at the copy. With the field in column 3 and the
                ' copy in column 6, the formula in column 7 is =RC3=RC[-1].
                Dim ColCount As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                Globals.ThisAddIn.Application.Cells(1, ColCount + 1).Value = "Compare"
                Globals.ThisAddIn.Application.Cells(2, ColCount + 1).Select()

                ' TRUE when the field's own cell equals its trimmed copy directly to the left.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC" & Globals.ThisAddIn.Application.Range(ColHead & "1").Column & "=RC[-1]"

                Globals.ThisAddIn.Application.Cells(2, ColCount + 1).Select()

                Dim CellAdd As String = Globals.ThisAddIn.Application.Selection.Address
                CellAdd = GlobalVariable1.REMOVEALPHA(CellAdd)


                ' The formula is filled down to the saved row count. It is then pasted over itself
                ' as values, so the results stay fixed when the copy or the original changes.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(CellAdd & "2:" & CellAdd & "" & RowLastCell & ""))
                Globals.ThisAddIn.Application.ActiveSheet.Range(CellAdd & "2:" & CellAdd & "" & RowLastCell & "").Select()
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.ActiveSheet.Range(CellAdd & "2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False


                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                Globals.ThisAddIn.Application.Cells(1, ColCount + 1).Select()
                ' The Compare column is the last used column, so this count is its column number.
                ' Because the filter range starts at column A, that number is also its AutoFilter
                ' field index.
                Dim ColCount1 As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Globals.ThisAddIn.Application.Cells(1, ColCount + 1).Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()

                CompareFields.Add(CInt(ColCount1))
                ' Every Compare column collected so far gets the FALSE criterion again. AutoFilter
                ' criteria on several fields combine, so a visible row must be FALSE in each of
                ' them.
                For Each PrevField As Integer In CompareFields
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & CellAdd & "$" & RowLastCell & "").AutoFilter(Field:=PrevField, Criteria1:="FALSE")
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Next


        Catch ex As Exception
            ' An error stops all remaining fields. The progress bar is ended here and again below,
            ' and the form still closes and restores Excel settings.
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GlobalVariable1.EndProgressBar()
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()

        ' This undoes any settings left off; on Cancel they are normally already on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrailingSpacesNRows.html")
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is disposed as soon as its dialog closes.
        Using Obj_Frm As New Frm_TipOftheDay
            Obj_Frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Trims every cell of the current selection in place, working row by row and cell by cell
    ''' through Selection.Cells(i, x).
    ''' </summary>
    Private Sub Remove_TrailingSpaces()
        Dim j As Integer
        Try
            Dim i As Integer
            Dim MyStr As String
            Dim x As Integer

            Dim Row, col As Integer
            Dim Cell As Object

            ' Any error inside the loops is swallowed by the Catch below, which stops trimming
            ' silently and leaves the rest of the selection as it was.
            Row = Globals.ThisAddIn.Application.Selection.Rows.Count
            col = Globals.ThisAddIn.Application.Selection.Columns.Count

            ' 1048576 is the sheet's row limit, so a whole-column selection is cut down to the
            ' used range's row count. Otherwise the loop would visit every empty row.
            If Row = 1048576 Then
                Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            End If

            For i = 1 To Row
                For x = 1 To col
                    If i = 1 And j = 1 Then
                        i += 1
                        Cell = Globals.ThisAddIn.Application.Selection.Cells(i, x)
                        MyStr = Globals.ThisAddIn.Application.Selection.Cells(i, x).Value
                        If MyStr = Nothing Then
                        Else
                            MyStr = MyStr.TrimEnd(" "c)
                            MyStr = MyStr.TrimEnd()
                            Globals.ThisAddIn.Application.Selection.Cells(i, x).Value = MyStr
                        End If
                        Cell = Nothing
                    Else
                        ' The Option Compare Text test against Nothing is true for both empty and
                        ' missing values, and those cells are left untouched.
                        Cell = Globals.ThisAddIn.Application.Selection.Cells(i, x)
                        MyStr = Globals.ThisAddIn.Application.Selection.Cells(i, x).Value
                        If MyStr = Nothing Then
                        Else
                            ' Plain spaces are removed first, then any other trailing whitespace.
                            ' The trimmed text is written back to the cell.
                            MyStr = MyStr.TrimEnd(" "c)
                            MyStr = MyStr.TrimEnd()
                            Globals.ThisAddIn.Application.Selection.Cells(i, x).Value = MyStr
                        End If
                        Cell = Nothing
                    End If
                Next
            Next
        Catch
        End Try

    End Sub
    Private Sub ExtractVisibleCells()
    End Sub
End Class
