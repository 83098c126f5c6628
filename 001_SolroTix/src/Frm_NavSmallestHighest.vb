' A dialog in the Excel add-in that lets the user tick numeric or money columns of the active
' sheet and then shades, in each ticked column, the cells holding that column's highest and
' smallest values. Load fills the checklist from global field lists, and the select-all box and
' the checklist keep each other in step. On OK each ticked name is looked up among the row 1
' headers, the data cells below it are selected, and Max and Min are computed and compared with
' each cell's text. Screen updating and alerts are switched off for the work and switched back on
' at every exit.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Frm_NavSmallestHighest
    Private Sub Frm_NavSmallestHighest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        QuickTip = "To Smallest / Highest"
        Try
            Call Stylize(Me)
            ' With no numeric or money fields the form disposes itself inside Load, so it closes
            ' straight after the message.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Application.DoEvents()
                Me.Dispose()
                Exit Sub
            End If
            Chkl_NumericCols.Items.Clear()
            ' Walking gCFOrderFields keeps the list in that field order; a name found in both
            ' gCFNum and gCFMoney is added twice.
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(i).ToString) = True Then
                    Chkl_NumericCols.Items.Add(gCFOrderFields.Item(i))
                End If
                If gCFMoney.Contains(gCFOrderFields.Item(i).ToString) = True Then
                    Chkl_NumericCols.Items.Add(gCFOrderFields.Item(i))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked = True Then
            SelectAll(Chkl_NumericCols)
        ElseIf Chkl_NumericCols.CheckedItems.Count = Chkl_NumericCols.Items.Count Then
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub
    Private Sub Chkl_NumericCols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chkl_NumericCols.SelectedIndexChanged
        If Chkl_NumericCols.Items.Count = Chkl_NumericCols.CheckedItems.Count Then
            chk_SelectAll.Checked = True
        Else
            chk_SelectAll.Checked = False
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' This early return must restore the two application flags itself, as it leaves before
            ' the cleanup below.
            If Chkl_NumericCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Return
            End If
            Dim listal As New ArrayList
            For i As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) = True Then
                    listal.Add(Chkl_NumericCols.Items.Item(i).ToString)
                End If
            Next
            Dim FieldName As String = Nothing
            Dim WSName As String = Nothing
            Dim FindColNum As Object
            WSName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(WSName).Select()
            ' The data range runs from row 2 to this count, skipping the header; with a used range
            ' of 101 rows that is rows 2 to 101.
            Dim UsedRowCount As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim nh As Object
            Dim nhA As Object
            WINCER_PF.processThread.Show("Loading please wait")
            For i As Integer = 0 To listal.Count - 1
                FieldName = listal.Item(i).ToString
                ' Match with 0 needs an exact header in row 1 and gives its 1-based column number;
                ' if the name is missing it raises an error, which the outer Catch reports.
                FindColNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(FieldName, Globals.ThisAddIn.Application.Sheets(WSName).Rows(1), 0)
                Globals.ThisAddIn.Application.Worksheets(WSName).Select()
                Dim Rng As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, FindColNum), Globals.ThisAddIn.Application.Cells(UsedRowCount, FindColNum))
                Rng.Select()
                Dim LargestValue As String = Nothing
                Dim SmallestValue As String = Nothing
                ' Max and Min are kept as text, so each cell is matched by its text form: for 5,
                ' 12, 3, 12 both 12s get colour 40 and the 3 gets 42. If every value is equal,
                ' only colour 40 is applied.
                LargestValue = Globals.ThisAddIn.Application.WorksheetFunction.Max(Globals.ThisAddIn.Application.Selection).ToString
                SmallestValue = Globals.ThisAddIn.Application.WorksheetFunction.Min(Globals.ThisAddIn.Application.Selection).ToString
                nh = Globals.ThisAddIn.Application.Selection.Rows.Count
                nhA = Globals.ThisAddIn.Application.Selection.Columns.Count
                For k As Object = 1 To nh
                    For k2 As Object = 1 To nhA
                        ' An empty cell has no value, so ToString throws here and the inner Catch
                        ' just skips that cell.
                        Try
                            If Globals.ThisAddIn.Application.Selection.Cells(k, k2).value.ToString() = LargestValue Then
                                Globals.ThisAddIn.Application.Selection.Cells(k, k2).Interior.ColorIndex = 40
                            ElseIf Globals.ThisAddIn.Application.Selection.Cells(k, k2).value.ToString() = SmallestValue Then
                                Globals.ThisAddIn.Application.Selection.Cells(k, k2).Interior.ColorIndex = 42
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Next
            Next
            WINCER_PF.processThread.Close()

            ' Selecting A1 replaces the last column's selection before the form is disposed.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Dispose()
        Catch ex As Exception
            ' Any failure, such as a header not found, closes the progress window and restores the
            ' flags before the message is shown.
            WINCER_PF.processThread.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SmallestToHighest.html")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm = New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class
