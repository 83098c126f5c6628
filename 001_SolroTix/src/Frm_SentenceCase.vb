' Lets the user choose character fields, listed by the row-1 headers of the active Excel sheet,
' and runs SentenceCase on each matching column. Load fills the checklist from gCFOrderFields,
' keeping only names also in gCFStr, and then ticks Select All. OK copies the ticked names into
' Ary_SelectedFlds, finds the header cell that matches each name, selects that column and calls
' SentenceCase. Screen updating and alerts are off while this runs and are turned back on at the
' end of OK or Cancel.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Frm_SentenceCase
    ''' <summary>
    ''' Holds the ticked field names as strings. It is cleared and rebuilt on every OK click, so
    ''' ticks from an earlier run do not carry over.
    ''' </summary>
    Private Ary_SelectedFlds As New ArrayList

    Private Sub Frm_SentenceCase_Load(sender As System.Object,
                e As System.EventArgs) Handles MyBase.Load
        ' Every branch sets QuickTip to the same text.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Sentence Case"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Sentence Case"
        Else
            QuickTip = "Sentence Case"
        End If


        Try

            Call Stylize(Me)

            ' With no character fields the form is disposed before Select All is ticked, so
            ' nothing is listed.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            Else
                Call EmptyGlobalVariables()

                ' Walking gCFOrderFields keeps its order. For example, an order of A, B, C with
                ' gCFStr holding C and A lists A, then C.
                For i As Integer = 0 To gCFOrderFields.Count - 1

                    If gCFStr.Contains(gCFOrderFields(i).ToString) Then
                        Chk_SelectFlds.Items.Add(gCFOrderFields(i))
                    End If

                Next
            End If

        Catch ex As Exception

        End Try
        ' Changing this from unchecked to checked raises CheckedChanged, which ticks every listed
        ' field.
        Chk_SelectAll.Checked = True
    End Sub
    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click
        ' The outer Catch does not rethrow, so the flags turned off here are always turned back on
        ' below.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            Call STartProgressBar()
            Dim RowCol As Integer = 0

            Ary_SelectedFlds.Clear()
            For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                Ary_SelectedFlds.Add(Chk_SelectFlds.CheckedItems(i).ToString())
            Next

            ' Jumping left from the last column of row 1 gives the last used header column. For
            ' example, headers in A to E give 5. An empty row 1 gives 1.
            RowCol = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Globals.ThisAddIn.Application.ActiveSheet.Columns.Count).End(Excel.XlDirection.xlToLeft).Column

            ' Errors here are reported and then passed over so the cursor reset, Close and
            ' EndProgressBar below still run.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Header cells in row 1 are scanned from the last used header column back to
                ' column 1, and every checked name is tried against each header.
                For col As Integer = RowCol To 1 Step -1
                    For r As Integer = 0 To Ary_SelectedFlds.Count - 1
                        Dim str As String = Ary_SelectedFlds(r).ToString()
                        ' Under Option Compare Text this header match ignores letter case. The
                        ' header is compared as text, so a numeric header does not throw.
                        If (Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value) = str) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(col).Select()
                            ' SentenceCase runs while only this column is selected.
                            Call SentenceCase()
                        End If
                    Next
                Next

            Catch exCase As Exception
                MessageBox.Show(exCase.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Moves the selection to A1 so the whole-sheet or column selection is not left behind.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Me.Close()
            Call EndProgressBar()

        Catch ex As Exception
            ' The outer failure path calls EndPrb rather than EndProgressBar.
            Call EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    Private Sub buttonCancel_Click(sender As System.Object, e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        ' Cancel restores the same two application flags that OK turns off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FormatCells.html#IDH_SentenceCase")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FormatCells.html#IDH_CharacterFormat")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html#IDH_SentenceCase")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html#IDH_SentenceCase")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using dlg As Frm_TipOftheDay = New Frm_TipOftheDay()
            dlg.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Ticking or unticking Select All applies to every item in Chk_SelectFlds.
        If Chk_SelectAll.Checked Then
            SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub
End Class
