' Checks the active sheet's first row for empty column names or names with spaces or special
' characters, and, depending on the user's choice, cleans them on the same sheet or on a copy of
' it. The actual cleaning is done by RemoveSpecialCharFromColumns, which this method calls on
' whichever sheet is active at that point. CloseForm is a shared string that is set to "True" on
' every early exit, while processThread and EndProgressBar open and close the progress message
' around each stage. Option Compare Text makes the = comparisons of the flag strings
' case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports View = Microsoft.Office.Interop.Word.View
Imports Microsoft.Office.Interop
Imports WINCER_PF
Partial Public Class Ribbon1
    Inherits RibbonBase

    Private Sub RemovingSpecialCharctersFromColumnName_Org()
        ' Reset first, so a "True" left over from an earlier run does not stick when this run
        ' finishes normally.
        CloseForm = "False"
        processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
        Try
            Dim strSpecialCharctersflag As String = "No"
            ' Goes from column 1 up to the UsedRange column count and reads row 1 of each column
            ' as the header.
            For j = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count Step 1
                'Find First column of sheet having no column name
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value Is Nothing Then
                    ' An empty header stops the whole check at once, even when earlier columns
                    ' were already flagged.
                    EndProgressBar()
                    MessageBox.Show("First row should have column names.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CloseForm = "True"
                    Exit Sub
                End If
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value IsNot Nothing Then
                    Dim strText As String
                    ' The cell value is late-bound into a String, so a numeric header such as 2024
                    ' becomes "2024" and passes the character test.
                    strText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                    ' Underscore, letters and digits are not in the list, so "Sales_Total" passes
                    ' while "Sales Total" is flagged by its space.
                    If strText.Contains("~") Or strText.Contains("`") Or strText.Contains("!") Or strText.Contains("@") Or strText.Contains("#") Or strText.Contains("$") Or strText.Contains("%") Or strText.Contains("^") Or strText.Contains("&") Or strText.Contains("*") Or strText.Contains("(") Or strText.Contains(")") Or strText.Contains("-") Or strText.Contains("+") Or strText.Contains("=") Or strText.Contains("{") Or strText.Contains("}") Or strText.Contains("\") Or strText.Contains(";") Or strText.Contains(":") Or strText.Contains("'") Or strText.Contains("<") Or strText.Contains(">") Or strText.Contains("/") Or strText.Contains("?") Or strText.Contains(".") Or strText.Contains(",") Or strText.Contains(" ") Then
                        strSpecialCharctersflag = "Yes"
                        ' The scan goes on past a flagged column, so an empty header further
                        ' right is still reported here.
                    End If
                End If
            Next
            ' The user is only asked once every header has been scanned, and not once per flagged
            ' column.
            If (strSpecialCharctersflag = "Yes") Then
                EndProgressBar()
                ' Yes cleans the active sheet, No cleans a renamed copy, and Cancel or closing the
                ' box leaves everything unchanged.
                Dim DonePopup = MessageBox.Show("Some of the columns has space/special characters. These need to be removed for performing eCAAT functions. " & vbCrLf & " Click Yes (Same Worksheet) to continue " & vbCrLf & " Click No to Create Copy of Worksheet and continue " & vbCrLf & " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If DonePopup = System.Windows.Forms.DialogResult.Yes Then
                    processThread.Show("Removing space/special characters from column names...Please Wait")

                    RemoveSpecialCharFromColumns()

                    EndProgressBar()
                ElseIf DonePopup = System.Windows.Forms.DialogResult.No Then
                    processThread.Show("Removing space/special characters from column names...Please Wait")
                    'Create Copy of sheet and remove space/special characters from there
                    Try
                        ' Turning alerts off keeps Excel from showing its own prompts during the
                        ' copy.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim strSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Globals.ThisAddIn.Application.Sheets(strSheetName).Select()
                        ' The copy is placed right after the original and becomes the active
                        ' sheet, so the rename below applies to the copy.
                        Globals.ThisAddIn.Application.Sheets(strSheetName).Copy(After:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)
                        ' If "Ext_" plus the name already exists or passes Excel's 31-character
                        ' limit, the rename throws and cleaning goes on with the copy; a failed copy
                        ' stops the run without cleaning.
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "Ext_" + strSheetName
                        Catch
                        End Try
                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CloseForm = "True"
                        Exit Sub
                    End Try


                    ' At this point the copy is the active sheet.
                    RemoveSpecialCharFromColumns()

                    EndProgressBar()
                Else
                    CloseForm = "True"
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            ' Any exception from the scan or the cleaning ends with the progress closed, the
            ' message shown and CloseForm set to "True".
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CloseForm = "True"
            Exit Sub
        End Try
        ' Only reached after Yes, No or no flagged columns; Cancel, empty headers and errors
        ' return earlier.
        EndProgressBar()
        ' The validation message is shown again after being closed, so progress stays visible when
        ' this method returns.
        processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")

    End Sub


End Class
