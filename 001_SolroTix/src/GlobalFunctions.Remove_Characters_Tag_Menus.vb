' Changes data in the active Excel sheet from menu commands. These commands trim text in the
' active cell's column, apply a currency number format, open a date-column form, and hand tag
' navigation to shared routines. The three trimming commands share one flow: a Yes/No warning, a
' number read from FrmInputBoxForConvertCells.ReturnVal, then a pass over rows 2 through the last
' used row of the active cell's column, writing results back in place. They switch screen updating
' off first and back on after the Try block, so it returns whether the pass finishes or raises an
' error. The tag commands hold no logic of their own.
Option Compare Text
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32.TaskScheduler

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Drops the first N characters of each non-empty cell by keeping the rightmost Length - N. For
    ''' example, "ABC123" with N = 2 becomes "C123", while "AB" with N = 2 is cleared because fewer
    ''' than one character would remain. Unlike the other two trimming commands, it runs no
    ''' StartPrB/EndPrb pair.
    ''' </summary>
    Public Shared Sub Mnu_RemoveLeadingCharacters_Click()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try


            If MessageBox.Show("This Function Removes the Leading Specified Characters." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then


                Dim row As Long
                Dim column As Long

                column = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim maxRowCount As Long
                ' UsedRange need not start at row 1, so a used range covering rows 3 to 10 gives 3
                ' + 8 - 1 = 10.
                maxRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim LeadChar As Integer
                LeadChar = 0
                Dim FL As FrmInputBoxForConvertCells
                FL = New FrmInputBoxForConvertCells
                FL.Text = "Remove Leading X Characters"
                FL.Label1.Text = "Specify the number of characters to be deleted"
                ' ShowDialog blocks until the form closes, so ReturnVal is read only after the
                ' user has entered the count.
                FL.ShowDialog()
                LeadChar = FL.ReturnVal
                Dim value As Object

                ' Row 1 is skipped as the header. The last row number is taken from the used range's
                ' first row and row count.
                For row = 2 To maxRowCount
                    value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).Value
                    If Not value Is Nothing Then
                        ' CStr turns numbers and dates into text so that Length and Right work on
                        ' them too; for example, 12345 with N = 1 gives "2345".
                        value = CStr(value)
                        If value.Length - LeadChar >= 1 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value = Microsoft.VisualBasic.Right(value, value.Length - LeadChar)
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value = Nothing
                        End If
                    End If
                Next


            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Works like the leading version but uses Left, so characters are dropped from the end:
    ''' "ABC123" with N = 2 becomes "ABC1", and values of N characters or fewer are cleared. Errors
    ''' are shown in a message box after EndPrb runs.
    ''' </summary>
    Public Shared Sub Mnu_RemoveEndingCharacters_Click()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try


            If MessageBox.Show("This Function Removes the Ending Specified Characters." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then


                Dim row As Long
                Dim column As Long
                column = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim maxRowCount As Long
                maxRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                Dim LeadChar As Integer
                LeadChar = 0
                Dim FL As FrmInputBoxForConvertCells
                FL = New FrmInputBoxForConvertCells
                FL.Text = "Remove Ending X Characters"
                FL.Label1.Text = "Specify the number of characters to be deleted"
                FL.ShowDialog()
                LeadChar = FL.ReturnVal
                Dim value As Object
                StartPrB()
                For row = 2 To maxRowCount
                    value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).Value
                    If Not value Is Nothing Then
                        value = CStr(value)
                        If value.Length - LeadChar >= 1 Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value = Microsoft.VisualBasic.Left(value, value.Length - LeadChar)
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value = Nothing
                        End If
                    End If
                Next
                EndPrb()
            End If
        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EndPrb()
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Keeps only the first X characters of each cell, with X taken from the input form, so
    ''' "ABC123" with X = 4 becomes "ABC1". Cells shorter than X are left unchanged. An error on one
    ''' row is swallowed by the inner Try and the loop moves on, and errors outside the loop show no
    ''' message.
    ''' </summary>
    Public Shared Sub Mnu_RemoveAllFromXCharacters_Click()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try


            If MessageBox.Show("This Function Removes the all the Characters from the specified Character." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then


                Dim row As Long
                Dim column As Long

                column = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim maxRowCount As Long
                maxRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                ' Held as a String, so the Len comparison and the Left call rely on VB converting
                ' it to a number. Non-numeric input therefore fails inside each row's Try, and
                ' every row is skipped.
                Dim LeadChar As String

                Dim FL As FrmInputBoxForConvertCells
                FL = New FrmInputBoxForConvertCells
                FL.Text = "Remove All From 'X' Characters"
                FL.Label1.Text = "Specify the 'X' Character Position to be Removed from"
                FL.ShowDialog()
                LeadChar = FL.ReturnVal
                Dim strVal As Object
                Dim FinalStr As String
                StartPrB()
                For row = 2 To maxRowCount
                    Try

                        strVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value
                        FinalStr = Nothing
                        If Len(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value) >= LeadChar Then

                            FinalStr = Microsoft.VisualBasic.Left(strVal, LeadChar)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row, column).value = FinalStr

                        End If

                    Catch

                    End Try
                Next
                EndPrb()
            End If
        Catch ex As Exception
            EndPrb()
        End Try
        EndPrb()
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Sets the format "$ #,##0.00" on the current selection, so 1234.5 displays as "$ 1,234.50"
    ''' while the stored value stays the same. Any error is swallowed silently.
    ''' </summary>
    Public Shared Sub Mnu_ConvertToCurrency_Click()
        Try
            If MessageBox.Show("This Function Converts the selected cells of a column to Currency Format." + vbCrLf + " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Dim r As String
                r = Globals.ThisAddIn.Application.Selection.address
                ' In VB string comparison, Nothing equals the empty string, so this branch catches
                ' both a missing and an empty address.
                If r = Nothing Then
                    MessageBox.Show("Select the cells to convert to Currency format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The range is reselected through its address on the active sheet before
                    ' NumberFormat is set on Selection.
                    Globals.ThisAddIn.Application.ActiveSheet.range(r).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "$ #,##0.00"
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Loads the shared globals first, then does nothing when CheckVal is 1. Otherwise it resets
    ''' CheckVal to 0 and opens FrmAddDateColumn modally only when gCFDate holds at least one entry.
    ''' Errors are swallowed.
    ''' </summary>
    Public Shared Sub Mnu_AddDateColumn_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim objForm As FrmAddDateColumn
                    objForm = New FrmAddDateColumn()
                    objForm.ShowDialog()
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Each Tag menu handler forwards straight to its matching eCAAT_TagNavigation or
    ''' eCAAT_TagSimilarFormatRows routine, so any change in behaviour belongs in those routines.
    ''' </summary>
    Public Shared Sub Mnu_TagFirst_Click()
        eCAAT_TagNavigationFirst()

    End Sub

    Public Shared Sub Mnu_TagNext_Click()
        eCAAT_TagNavigationNext()
    End Sub

    Public Shared Sub Mnu_TagPrevious_Click()
        eCAAT_TagNavigationPrevious()
    End Sub

    Public Shared Sub Mnu_TagLast_Click()
        eCAAT_TagNavigationLast()
    End Sub

    Public Shared Sub Mnu_TagSimilarFormatRows_Click()
        eCAAT_TagSimilarFormatRows()
    End Sub
End Class
