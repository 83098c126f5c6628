' Lower-cases the text in chosen columns of the active Excel sheet. On load, the form lists the
' character fields in the order of gCFOrderFields, keeping only those also in gCFStr, and ticks
' them all. On OK, it looks for each ticked name among the row-1 headers and rewrites every cell
' below a matching header with LCase. Ary_SelectedFlds carries the ticked names from the list to
' the header scan. Screen updating and alerts are switched off during the run and switched back on
' by OK or Cancel.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Public Class Frm_LowerCase

    ''' <summary>
    ''' Names of the ticked fields, refilled from the checked list on every OK click; the header
    ''' scan reads only this copy.
    ''' </summary>
    Dim Ary_SelectedFlds As New ArrayList
    Private Sub Frm_LowerCase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three branches set the same tip text.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Lower Case"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Lower Case"
        Else
            QuickTip = "Lower Case"
        End If
        Try
            Stylize(Me)
            ' With no character fields the form closes at once, and Exit Sub also skips ticking
            ' Select All below.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If
            EmptyGlobalVariables()

            ' List order follows gCFOrderFields; a name that is not also in gCFStr is left out.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(i).ToString()) Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields(i))

                End If
            Next


        Catch Ex As Exception

        End Try
        ' When this changes the box to ticked, CheckedChanged runs and ticks every listed field as
        ' the default selection.
        Chk_SelectAll.Checked = True
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' Screen updating and alerts stay off for the whole loop; errors are caught inside, so
        ' the restore at the end always runs.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        Try
            STartProgressBar()
            Dim ItmCnt As Integer = 0
            Ary_SelectedFlds.Clear()

            For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                Ary_SelectedFlds.Add(Chk_SelectFlds.CheckedItems(i).ToString()) 'Selected Collection
            Next

            ItmCnt = Chk_SelectFlds.Items.Count
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Headers are checked in every column from 1 to the last used column.
                For rcnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                    ' A field name that matches several headers is lower-cased in each of those
                    ' columns, because the column scan never stops at the first match.
                    For chk As Integer = 0 To Ary_SelectedFlds.Count - 1
                        Dim sTrimStr As String = Ary_SelectedFlds(chk).ToString()
                        ' Option Compare Text makes this header match case-insensitive, so "Name"
                        ' also matches "NAME". It compares text, so a numeric header does not throw.
                        If Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rcnt).Value) = sTrimStr Then
                            ' Selecting the whole column makes Selection and ActiveCell refer to
                            ' that column, with ActiveCell in row 1; the loops below work only
                            ' through Selection.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(rcnt).Select()
                            'Read Parameters

                            Dim rowCount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
                            Dim columnCount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
                            Dim colIndex As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                            ' A whole-column selection reports all 1048576 sheet rows; the used
                            ' range's last row stops the loop walking empty rows to the bottom of
                            ' the sheet.
                            If rowCount = 1048576 Then rowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count() - 1

                            ' After a whole-column select rowindex is 1, which the branch below
                            ' uses to skip the header.
                            Dim rowindex As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
                            For i As Integer = 1 To rowCount
                                For j As Integer = 1 To columnCount
                                    ' In row 1 the index is bumped to 2 before the cell is read,
                                    ' so the header itself stays unchanged and the loop then goes
                                    ' on with row 3; for rows 1 to 5 this lower-cases rows 2, 3, 4
                                    ' and 5.
                                    If i = 1 And rowindex = 1 Then
                                        i = i + 1
                                        Dim oRangeTemp = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                        Try
                                            ' A blank cell's value is Nothing, so the ToString
                                            ' call throws and the empty Catch leaves that cell as
                                            ' it is.
                                            If (Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString IsNot DBNull.Value) Or Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString <> Nothing Then
                                                Globals.ThisAddIn.Application.Selection.Cells(i, j).value = LCase(Globals.ThisAddIn.Application.Selection.Cells(i, j).value)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        oRangeTemp = Nothing
                                    Else
                                        '---For Parameter in FUnction
                                        Dim oRangeTemp = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                        ' Same read-and-rewrite as the header branch, applied to
                                        ' every row after the first.
                                        Try
                                            If (Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString IsNot DBNull.Value) Or Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString <> Nothing Then
                                                Globals.ThisAddIn.Application.Selection.Cells(i, j).value = LCase(Globals.ThisAddIn.Application.Selection.Cells(i, j).value)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        oRangeTemp = Nothing
                                    End If

                                Next
                            Next
                        End If
                    Next
                Next
            Catch ex As Exception
                ' On a failure the progress bar is closed and the message shown, then Throw hands
                ' the error to the outer Catch, which skips the Close below, so the form stays
                ' open.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Throw
            End Try


            ' Selecting A1 replaces the last whole-column selection before the form closes.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Me.Close()

            EndProgressBar()
        Catch ex As Exception
            EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        ' Restores the Excel settings that OK switches off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub




    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The edition flags choose which help file opens; every file is opened at the same topic
        ' anchor.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FormatCells.html#IDH_LowerCase")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FormatCells.html#IDH_LowerCase")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html#IDH_LowerCase")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html#IDH_LowerCase")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim FrmTip As New Frm_TipOftheDay
        ' The tip form is shown modally and disposed once it closes.
        FrmTip.ShowDialog()
        FrmTip.Dispose()
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' SelectAll and UnSelectAll act on the whole field list, so ticking or clearing this box
        ' overrides any single choices.
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_SelectFlds)
        End If

    End Sub
End Class
