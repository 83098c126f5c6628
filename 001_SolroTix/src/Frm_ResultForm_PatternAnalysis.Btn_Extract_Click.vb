' Hands the result table behind the selected tab to the export form, and provides a helper that
' turns column numbers into spreadsheet letters and one that releases COM objects. Each tab branch
' points the shared Ds_Export at the first table of that tab's dataset, then hides this form and
' shows Frm_ExportResult modally. When that dialog returns, it shows this form again, closes it,
' and updates the menus. Option Compare Text makes the tab-name tests below ignore case.
Option Compare Text
Imports System.Data.LINQ
Imports System.Data.SqlClient
Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

#Region "Button Click Events"
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        Try

            ' Tabs Rule1 to Rule4 read Ds1 to Ds4, and the fifth tab, whose name is spelled
            ' "TabPage1_Rule5", reads Ds. Any other tab name matches no branch, so nothing
            ' happens.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then      '-- First Tabpage--
                Try

                    Ds_Export = New DataTable
                    ' Ds_Export is the table the export form works from, so it must be set before
                    ' that form is created and shown.
                    Ds_Export = Ds1.Tables(0)
                    ' This form stays hidden while the modal export dialog runs, and it comes back
                    ' only after ShowDialog returns.
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult()
                    ' The export form gets this form's current DisplayType so it can present the
                    ' Pareto result the same way.
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    ' If an error happens after Hide, this puts the form back on screen, but only
                    ' when the form still exists and is hidden.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then      '-- Second Tabpage--
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds2.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult()
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then      '-- Third Tabpage--
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds3.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult()
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then      '-- Fourth Tabpage--
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds4.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult()
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then    '-- Fifth Tabpage--
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult()
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "User Define Function"
    ''' <summary>
    ''' Maps a 1-based column number to spreadsheet letters. For example, 28 becomes 27, then 27 \
    ''' 26 = 1 gives "A" and 27 Mod 26 = 1 gives "B", so the result is "AB".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1
        ' The valid input range is 1 to 702, which gives "A" to "ZZ". Zero, negative numbers and
        ' anything above 702 return "-".
        If num < 0 Or num >= 702 Then
            Return "-"
        End If
        If num < 26 Then Return Chr(num + 65)
        ' For two letters, the first letter is Chr(64 + quotient), which starts at "A" when the
        ' quotient is 1. So 702 gives 701, which maps to "Z" and "Z".
        Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' An error from the release is swallowed.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Being in Finally, the forced collection runs whether the release succeeded or threw.
            GC.Collect()
        End Try
    End Sub
#End Region

End Class
