' Converts the cells of chosen text columns in the active worksheet to proper case. On load the
' checklist is filled from gCFOrderFields, keeping only names that gCFStr contains, and every
' entry is then ticked through the select-all box. OK copies the ticked names into
' Ary_SelectedFlds and walks header row 1 from the last used column back to column 1. Each column
' whose header equals a ticked name is selected and its cells below the header are rewritten with
' StrConv. Screen updating and alerts stay off while this runs, and both are turned back on at the
' end of the OK and Cancel handlers.
Option Compare Text
Imports System.Collections
Imports System.Data
Public Class Frm_TitleCase
    ''' <summary>
    ''' Names ticked at the moment OK is pressed; cleared and refilled on every click.
    ''' </summary>
    Dim Ary_SelectedFlds As New ArrayList
    Private Sub Frm_TitleCase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Title Case"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Title Case"
        Else
            QuickTip = "Title Case"
        End If
        Try
            Stylize(Me)
            ' With no character fields the form shows a notice and disposes itself before the
            ' checklist is built.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If
            Call EmptyGlobalVariables()
            ' Checklist order follows gCFOrderFields, not gCFStr.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(i).ToString) Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields(i))
                End If
            Next
        Catch ex As Exception

        End Try
        ' When this changes the box's state, CheckedChanged fires and SelectAll ticks every listed
        ' field.
        Chk_SelectAll.Checked = True
    End Sub

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            Call STartProgressBar()
            Dim reccount As Integer = 0
            Dim k, rowcount, colcount As Integer
            Ary_SelectedFlds.Clear()
            For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                Ary_SelectedFlds.Add(Chk_SelectFlds.CheckedItems(i).ToString)
            Next
            ' Last used column number, e.g. a used range starting at column 3 and spanning 4
            ' columns gives 3 + 4 - 1 = 6.
            reccount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Every column up to the last used column is checked, where reccount is that
                ' column's number, so a ticked field is found wherever it lies.
                For iColumnHOrd As Integer = reccount To 1 Step -1
                    For iFldloop As Integer = 0 To Ary_SelectedFlds.Count - 1
                        Dim FNm As String = Ary_SelectedFlds(iFldloop).ToString
                        ' This string comparison follows Option Compare Text, so header case
                        ' is ignored.
                        If Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColumnHOrd).Value) = FNm Then
                            ' Selecting a whole column makes the selection's row count the sheet's
                            ' full row count, which the check below catches.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(iColumnHOrd).Select()
                            rowcount = Globals.ThisAddIn.Application.Selection.Rows.Count
                            colcount = Globals.ThisAddIn.Application.Selection.Columns.Count
                            Dim rowno As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                            ' A full-column selection is cut down to the last used row, e.g. a
                            ' used range from row 1 spanning 200 rows gives 200.
                            If rowcount = 1048576 Then
                                rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                            End If
                            ' After a whole column is selected, the active cell is that column's
                            ' top cell, so k is 1 and the first pass takes the header-skipping
                            ' branch.
                            k = Globals.ThisAddIn.Application.ActiveCell.Row
                            For rowloop As Integer = 1 To rowcount
                                For ColLoop As Integer = 1 To colcount
                                    ' On the first pass rowloop is moved to 2, so the header cell
                                    ' in row 1 is never converted; the For loop then continues
                                    ' from 3 and later passes take the Else branch.
                                    If rowloop = 1 And k = 1 Then
                                        rowloop = rowloop + 1
                                        With Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop)
                                            Try
                                                ' Any non-COM exception raised while reading or
                                                ' converting a cell is swallowed and that cell is
                                                ' left unchanged; COM errors are rethrown to the
                                                ' outer handler.
                                                If Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value.ToString IsNot DBNull.Value Or Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value.ToString <> Nothing Then
                                                    ' ProperCase upper-cases the first letter of each
                                                    ' word and lower-cases the rest, e.g. "NEW york"
                                                    ' becomes "New York".
                                                    Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value = StrConv(Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value, VbStrConv.ProperCase)
                                                End If
                                            Catch ex As System.Runtime.InteropServices.COMException
                                                Throw
                                            Catch ex As Exception
                                            End Try
                                        End With
                                    Else
                                        With Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop)
                                            Try
                                                If Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value.ToString IsNot DBNull.Value Or Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value.ToString <> Nothing Then
                                                    Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value = StrConv(Globals.ThisAddIn.Application.Selection.Cells(rowloop, ColLoop).value, VbStrConv.ProperCase)
                                                End If
                                            Catch ex As System.Runtime.InteropServices.COMException
                                                Throw
                                            Catch ex As Exception
                                            End Try
                                        End With
                                    End If
                                Next
                            Next
                        End If
                    Next
                Next
            Catch ex As Exception

                ' A rethrown COM error ends here, so the columns not yet reached keep their text;
                ' the form still closes below.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' A1 is selected again so the whole-sheet and column selections made above do not
            ' remain.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Me.Close()
            Call EndProgressBar()
        Catch ex As Exception
            ' Failures outside the column scan end the progress display through EndPrb rather than
            ' EndProgressBar.
            Call EndPrb()
        End Try
        ' Restored on both the success and the failure path.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        ' The help anchor depends on the active product state: the BI state opens IDH_ProperCase,
        ' every other state opens IDH_TitleCase.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FormatCells.html" & "#" & "IDH_TitleCase")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FormatCells.html" & "#" & "IDH_ProperCase")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html" & "#" & "IDH_TitleCase")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html" & "#" & "IDH_TitleCase")
        End If

    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tips form once its modal dialog returns.
        Using objTips As New Frm_TipOftheDay
            objTips.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Ticking and unticking are left to SelectAll and UnSelectAll, which act on the whole
        ' checklist.
        If Chk_SelectAll.Checked = True Then
            Call SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            Call UnSelectAll(Chk_SelectFlds)
        End If
    End Sub
End Class
