' Sends one of the form's rule result tables to the export window and also provides helpers that
' map column numbers to worksheet letters and release COM objects. The click handler picks a
' DataTable by the selected tab's name and stores it in the shared Ds_Export field. It then sets
' the export form's Pareto_DisplayType from DisplayType and opens that form modally while this
' form is hidden. Option Compare Text makes the tab name comparisons below case-insensitive.
Option Compare Text

Imports WINCER_GRD.Classes
Imports System.Data.OleDb


Imports VB = Microsoft.VisualBasic

Imports System.Object
Imports System.Math


Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

#Region "General Declaration"
#End Region

#Region "Extract"
    ''' <summary>
    ''' Exports the selected rule tab's table through Frm_ExportResult and then closes this window.
    ''' An exception inside a branch is reported and the window is shown again; one from having no
    ''' selected tab is swallowed without a message.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Extract.Click
        Try

            ' All five branches run the same steps and differ only in which data set's first table
            ' is exported; a tab whose name matches none of them leaves the click with no effect.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                Try

                    Ds_Export = New DataTable
                    ' The fresh DataTable is replaced at once by a reference to Ds1's first table,
                    ' which is what Ds_Export holds when the export window opens.
                    Ds_Export = Ds1.Tables(0)
                    ' ShowDialog blocks, so the refresh, Show, Close and menu update below run
                    ' only after the export window is closed; this form stays hidden meanwhile so
                    ' only the dialog is on screen.
                    Me.Hide()
                    Dim fm As Frm_ExportResult = New Frm_ExportResult()
                    fm.Pareto_DisplayType = DisplayType
                    fm.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here.
                    fm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    ' This menu update runs after Close, once this window has already been closed.
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    ' The IsDisposed check keeps a failure raised after Close from showing a
                    ' disposed form, while a failure during the hidden phase brings the window
                    ' back before the message appears.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds2.Tables(0)
                    Me.Hide()
                    Dim fm As Frm_ExportResult = New Frm_ExportResult()
                    fm.Pareto_DisplayType = DisplayType
                    fm.ShowDialog()
                    fm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds3.Tables(0)
                    Me.Hide()
                    Dim fm As Frm_ExportResult = New Frm_ExportResult()
                    fm.Pareto_DisplayType = DisplayType
                    fm.ShowDialog()
                    fm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds4.Tables(0)
                    Me.Hide()
                    Dim fm As Frm_ExportResult = New Frm_ExportResult()
                    fm.Pareto_DisplayType = DisplayType
                    fm.ShowDialog()
                    fm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds.Tables(0)
                    Me.Hide()
                    Dim fm As Frm_ExportResult = New Frm_ExportResult()
                    fm.Pareto_DisplayType = DisplayType
                    fm.ShowDialog()
                    fm.Dispose()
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

#Region "Common function"
    Private Function ConvertToLetter(ByVal num As Integer) As String

        ' returns the string that represents num in the column header indexing
        ' system for the worksheet: 1 = A, 26 = Z, 27 = AA, etc.

        num -= 1

        ' Only 1 to 702 give letters: 28 becomes 27, and 27 \ 26 = 1 gives A while 27 Mod 26 = 1
        ' gives B, so AB. 702 gives ZZ, and 703, zero or negatives give "-".
        If Not (num < 0 Or num >= 702) Then
            If num < 26 Then
                Return Chr(num + 65)
            Else
                Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
            End If
        Else
            Return "-"
        End If

    End Function
    ''' <summary>
    ''' Releases the COM reference and ignores any failure; the Finally block forces a garbage
    ''' collection whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
#End Region

End Class
