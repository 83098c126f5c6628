Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging
Imports SolroTix.words
Imports Wincer_HtmlTextEditor.Wincer_HTMLTextEditor
Imports System.Net.Mail
Imports ExpandableGridView
Imports WINCER_GRD
Imports WINCER_PF.WINCER_PF
Imports Microsoft.Win32
Imports SolroTix.SolroTix
Imports Newtonsoft.Json

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_UpperCase_Click()
        ' Screen updating is off during the per-cell writes. It is turned back on after the outer
        ' Try, so it is restored even when an exception ends the loop.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Cell values are overwritten in place, so this prompt comes first. Answering No
            ' leaves the sheet untouched and never starts the progress indicator.
            Dim res As DialogResult = MessageBox.Show("Upper case function allows user to convert the selected Cells/Column to Upper Case." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            If (res.Equals(DialogResult.Yes)) Then
                GlobalVariable1.StartPrB()

                Dim columnCount, rowCount As Integer

                Dim i, j As Integer
                Dim c_Cell As Long, r_Cell As Integer
                c_Cell = Globals.ThisAddIn.Application.ActiveCell.Column

                rowCount = Globals.ThisAddIn.Application.Selection.Rows.Count
                columnCount = Globals.ThisAddIn.Application.Selection.Columns.Count
                ' 1048576 is the full row count of a worksheet, meaning a whole column was
                ' selected. The loop is then limited to the used range's last row.
                If rowCount = 1048576 Then
                    rowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                End If

                ' The active cell's row, not the selection's first row, decides whether row 1 is
                ' treated as a header.
                r_Cell = Globals.ThisAddIn.Application.ActiveCell.Row
                For j = 1 To rowCount
                    For i = 1 To columnCount
                        ' On the first pass with row 1 in play, j moves to 2 and stays there for
                        ' the remaining columns. Row 1 is not converted unless it is the only selected
                        ' row, and the next outer pass continues from row 3.
                        If (j = 1 And r_Cell = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1) Then
                            j = j + 1
                            With Globals.ThisAddIn.Application.Selection.Cells(j, i)

                                Try

                                    ' An empty cell's value is Nothing, so ToString throws here.
                                    ' The empty Catch skips that cell and the loop goes on.
                                    Dim r_bool As Boolean = Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString IsNot DBNull.Value
                                    If r_bool Or Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString <> Nothing Then
                                        Globals.ThisAddIn.Application.Selection.Cells(j, i).value = UCase(Globals.ThisAddIn.Application.Selection.Cells(j, i).value)
                                    End If
                                Catch ex As Exception

                                End Try
                            End With
                        Else
                            With Globals.ThisAddIn.Application.Selection.Cells(j, i)
                                Try
                                    Dim r_bool As Boolean = Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString IsNot DBNull.Value
                                    If r_bool Or Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString <> Nothing Then
                                        Globals.ThisAddIn.Application.Selection.Cells(j, i).value = UCase(Globals.ThisAddIn.Application.Selection.Cells(j, i).value)
                                    End If
                                Catch ex As Exception

                                End Try
                            End With

                        End If

                    Next
                Next
                ' EndPrb runs on both the normal path and the exception path, pairing with the
                ' StartPrB above.
                GlobalVariable1.EndPrb()
            End If
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Public Shared Sub Mnu_ProperCase_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            Dim res As DialogResult = MessageBox.Show("This Function Converts the selected Cells/Column into Title Case." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If (res.Equals(DialogResult.Yes)) Then
                GlobalVariable1.StartPrB()
                Dim columnCount, rowCount As Integer

                Dim i, j As Integer
                Dim c_Cell As Long, r_Cell As Integer
                c_Cell = Globals.ThisAddIn.Application.ActiveCell.Column

                rowCount = Globals.ThisAddIn.Application.Selection.Rows.Count
                columnCount = Globals.ThisAddIn.Application.Selection.Columns.Count
                ' Same whole-column limit as the upper-case command.
                If rowCount = 1048576 Then
                    rowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                End If

                r_Cell = Globals.ThisAddIn.Application.ActiveCell.Row
                For j = 1 To rowCount
                    For i = 1 To columnCount
                        ' Same header-row skip as the upper-case command.
                        If (j = 1 And r_Cell = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1) Then
                            j = j + 1
                            With Globals.ThisAddIn.Application.Selection.Cells(j, i)

                                Try
                                    ' Empty cells throw on ToString here and are skipped by the
                                    ' empty Catch, as in the upper-case command.
                                    Dim r_bool As Boolean = Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString IsNot DBNull.Value
                                    If r_bool Or Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString <> Nothing Then
                                        ' ProperCase capitalises the first letter of each word and
                                        ' lowers the rest, e.g. "hELLO wORLD" becomes "Hello
                                        ' World".
                                        Globals.ThisAddIn.Application.Selection.Cells(j, i).value = StrConv(Globals.ThisAddIn.Application.Selection.Cells(j, i).value, VbStrConv.ProperCase)
                                    End If
                                Catch ex As Exception

                                End Try
                            End With
                        Else
                            With Globals.ThisAddIn.Application.Selection.Cells(j, i)
                                Try

                                    Dim r_bool As Boolean = Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString IsNot DBNull.Value
                                    If r_bool Or Globals.ThisAddIn.Application.Selection.Cells(j, i).value.ToString <> Nothing Then
                                        Globals.ThisAddIn.Application.Selection.Cells(j, i).value = StrConv(Globals.ThisAddIn.Application.Selection.Cells(j, i).value, VbStrConv.ProperCase)
                                    End If
                                Catch ex As Exception

                                End Try
                            End With
                        End If

                    Next
                Next
                GlobalVariable1.EndPrb()
            End If
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
