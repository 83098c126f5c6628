' Fills the trend-line drop-down according to which view radio button is checked and selects its
' first entry, and opens modal dialogs for the Excel-sheet option and the quick-tip button. In
' detail view the list starts with Patterns-1 to Patterns-9 and is trimmed to the count typed in
' the increment text box. In summary view it holds only Patterns-All. Text comparisons in this
' file ignore case.
Option Compare Text

Imports WINCER_GRD.GridColumn
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the list from scratch on each call, so earlier entries never linger between views.
    ''' </summary>
    Private Sub Load_DropDownValue_For_TrendLine()
        Try
            ' Clearing first matters because the trimming below removes items by text and assumes
            ' exactly the nine freshly added ones.
            cbo_TrendLineValue.Items.Clear()
            If Rb_Details.Checked = True Then
                cbo_TrendLineValue.Items.Add("Patterns-1")
                cbo_TrendLineValue.Items.Add("Patterns-2")
                cbo_TrendLineValue.Items.Add("Patterns-3")
                cbo_TrendLineValue.Items.Add("Patterns-4")
                cbo_TrendLineValue.Items.Add("Patterns-5")
                cbo_TrendLineValue.Items.Add("Patterns-6")
                cbo_TrendLineValue.Items.Add("Patterns-7")
                cbo_TrendLineValue.Items.Add("Patterns-8")
                cbo_TrendLineValue.Items.Add("Patterns-9")

                ' Each branch removes entries from the top down, leaving Patterns-1 up to the
                ' typed number. For example, "4" removes 9 through 5 and leaves four entries. "9",
                ' empty text or anything outside "1" to "9" (such as "10" or " 3") matches no
                ' branch, so all nine entries stay.
                Try
                    If txtResultIncrementValue.Text = "9" Then
                    ElseIf txtResultIncrementValue.Text = "8" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                    ElseIf txtResultIncrementValue.Text = "7" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                    ElseIf txtResultIncrementValue.Text = "6" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                    ElseIf txtResultIncrementValue.Text = "5" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                    ElseIf txtResultIncrementValue.Text = "4" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                    ElseIf txtResultIncrementValue.Text = "3" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                    ElseIf txtResultIncrementValue.Text = "2" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                        cbo_TrendLineValue.Items.Remove("Patterns-3")
                    ElseIf txtResultIncrementValue.Text = "1" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                        cbo_TrendLineValue.Items.Remove("Patterns-3")
                        cbo_TrendLineValue.Items.Remove("Patterns-2")
                    End If
                Catch ex As Exception

                End Try

            ElseIf Rb_Summary.Checked = True Then
                ' Summary view offers a single aggregate entry, so no trimming applies.
                cbo_TrendLineValue.Items.Add("Patterns-All")
            End If
            ' The first entry is always present after either branch. If neither radio button is
            ' checked, the list is empty and setting index 0 throws, which the outer Catch
            ' absorbs, leaving nothing selected.
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button becomes checked and when it becomes unchecked, so
    ''' the test limits the location dialog to the moment it becomes checked.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim ObjExcelLocation As New Frm_ExcelSheet_Location
            ' ShowDialog blocks until the user closes the location form. A form shown modally is
            ' not disposed on close, hence the explicit Dispose.
            ObjExcelLocation.ShowDialog()
            ObjExcelLocation.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub
    ''' <summary>
    ''' Uses the same pattern: a fresh tip form for each click, shown modally and then disposed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim ObjQuick As New Frm_TipOftheDay
        ObjQuick.ShowDialog()
        ObjQuick.Dispose()
    End Sub
End Class
