' Validates the active worksheet's header row before its data is used, working through four checks
' in order: fully empty columns, header names holding any character other than letters, digits or
' underscore, missing header names, and names containing listed punctuation or spaces. When a
' check finds a problem, the progress display is closed and the user is asked what to do; a Yes
' runs a repair routine and sets gCheck, while the other answers either exit or, for missing
' names, delete top rows. Each stage sits in its own Try with an empty Catch, so a failure in one
' stage skips that stage and the later ones still run. Global variables are reloaded at the end
' only when gCheck shows the sheet was changed. Option Compare Text makes string comparisons in
' this file, such as gCheck = "Yes", ignore letter case.
Option Compare Text

Imports Microsoft.Office.Tools.Excel.Extensions
Imports Microsoft.Office.Tools.Ribbon
Imports Office = Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Function For Removing Special Characters From Column Names"

    Private Sub RemovingSpecialCharctersFromColumnName_New()
        ' These Object variables serve as late-bound loop counters for the header scans below.
        Dim pCnt1, pLoop, dkk1, dKloop, pRow, pRLoop As Object
        ' A field list made only of "f1", in any letter case, ends the method before any dialog or
        ' progress display appears.
        If gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString) = "f1" Then
            Exit Sub
        End If
        If gCFTotalRows = 0 Then
            Exit Sub
        End If
        ' gCheck records whether any repair or deletion ran, and is read only at the end to decide
        ' on reloading globals; CloseForm is reset here and set to "True" on the cancel paths.
        Dim gCheck As String = "No"
        CloseForm = "False"
        processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")

        ' The condition is always true, so this block only groups the checks.
        If 1 = 1 Then ' if loop
            Dim hasEmptyColumns As String = "No"
            Dim shrinkCnt As Integer
            Try
                ' If reading the used range fails, hasEmptyColumns stays "No" and the empty-column
                ' prompt is skipped.
                shrinkCnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                ' Scans from the last used column back to the first and stops at the first column
                ' where CountA is zero, meaning no cell in it has content; with five used columns
                ' and column 3 empty, it checks 5, 4 and 3 and stops.
                For i = shrinkCnt To 1 Step -1
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                        hasEmptyColumns = "Yes"
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try

            Try
                ' The progress display is closed before each dialog and reopened with the same
                ' text after a repair, so scanning resumes under it; answering No exits without
                ' reloading globals.
                If hasEmptyColumns = "Yes" Then
                    EndProgressBar()
                    Dim result As DialogResult = MessageBox.Show("Selected worksheet having empty columns. Do you want to remove empty columns?" & vbCrLf &
                                           " Click Yes to remove empty columns " & vbCrLf &
                                           " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        RemoveEmptyColumns()
                        gCheck = "Yes"
                        processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")
                    ElseIf result = DialogResult.No Then
                        Exit Sub
                    End If
                Else
                End If
            Catch ex As Exception

            End Try 'This removes empty columns

            Try

            Catch ex As Exception

            End Try 'Not Required

            Dim hasSpecialCharacters As String = "No"
            Try
                shrinkCnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For i = 0 To shrinkCnt - 1
                    ' Header values are converted to String; an empty header cell gives Nothing,
                    ' which equals vbNullString and is skipped.
                    Dim str1 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).Value
                    If str1 <> vbNullString Then
                        ' The pattern matches any single character outside ASCII letters, digits
                        ' and underscore, so "Net Amount" matches on the space while "Qty_2" does
                        ' not.
                        Dim ir As New Regex("[^A-Za-z0-9_]")
                        Dim B2 As Boolean = ir.IsMatch(str1)
                        If B2 = "True" Then
                            hasSpecialCharacters = "Yes"
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Answering Yes hands the renaming to HarmoniseColumnName; the later checks then
                ' read the names it leaves in row 1.
                If hasSpecialCharacters = "Yes" Then
                    EndProgressBar()
                    Dim result As DialogResult = MessageBox.Show("Selected worksheet columns having some special characters. Do you want to remove the special characters?" & vbCrLf &
                                           " Click Yes to remove empty special characters " & vbCrLf &
                                           " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        HarmoniseColumnName()
                        gCheck = "Yes"
                        processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")
                    ElseIf result = DialogResult.No Then
                        Exit Sub
                    End If
                Else
                End If
            Catch ex As Exception

            End Try
            'Variables to check column names, spaces and characters
            Try
                Dim this_sheetName As String
                Dim type1 As String = Nothing
                Dim hasColNameSpacesCharacters As String = "No"
                Dim gChk_ColumnNames As String = "No"
                ' Despite its name, endRow holds the used range's column count and serves as the
                ' last header column in the loops below.
                Dim endRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


                ' The scan stops at the first header cell that has a name, so after the loop type1
                ' is "FullEmpty" only when every header cell is empty.
                For pLoop = 1 To endRow
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, pLoop).Value Is Nothing Then
                        type1 = "FullEmpty"
                    Else
                        type1 = "SomeEmpty"
                        Exit For
                    End If
                Next
                'MESSAGE 1 FULLY EMPTY COLUMN CHECK
                If type1 = "FullEmpty" Then
                    gChk_ColumnNames = "Yes"
                Else
                    ' Runs only when the first loop found a named header; with headers "A", empty,
                    ' "C" the first loop stops at column 1 and this loop stops at column 2,
                    ' flagging the sheet. With every header filled, gChk_ColumnNames stays "No".
                    For dKloop = 1 To endRow
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dKloop).Value Is Nothing Then
                            gChk_ColumnNames = "Yes"
                            type1 = "SomeEmpty"
                            Exit For
                        End If
                    Next
                End If
                If gChk_ColumnNames = "Yes" Then
                    EndProgressBar()
                    Try
                        Dim resultColname As DialogResult
                        ' Both prompts offer the same three choices and differ only in wording for
                        ' all-empty versus partly empty headers.
                        If type1 = "FullEmpty" Then
                            resultColname = MessageBox.Show("First row doesn't have column name. Do you want to add column names?" & vbCrLf &
                                           " Click Yes to add column names " & vbCrLf &
                                           " Click No to Remove Top 'X' Rows" & vbCrLf &
                                           " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                        Else
                            resultColname = MessageBox.Show("Some of the columns in the first row don't have column name. Do you want to add column names?" & vbCrLf &
                                           " Click Yes to add column names " & vbCrLf &
                                           " Click No to Remove Top 'X' Rows" & vbCrLf &
                                           " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                        End If
                        If resultColname = DialogResult.Yes Then
                            processThread.Show("Adding column names...Please Wait")
                            AddingColumnName()
                            EndProgressBar()
                            ' Alerts and screen updating are turned back on after the repair,
                            ' whatever state AddingColumnName left them in.
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            gCheck = "Yes"
                        ElseIf resultColname = DialogResult.No Then


                            Try
                                ' The default answer is 0. Zero, text that is not a number, or a
                                ' blank answer shows a message and exits.
                                Dim result As String = InputBox("Enter the Top 'X' Rows to Delete.", "Delete Top 'X' Rows", 0)
                                Try
                                    ' CInt converts the typed text, so "3" gives 3, while text
                                    ' such as "abc" throws and is caught below with the same
                                    ' message and exit.
                                    If CInt(result) = 0 Then
                                        MessageBox.Show("Please enter top 'x' rows to delete.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please enter top 'x' rows to delete.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                processThread.Show("Deleting Specified Top 'X' rows...Please Wait")
                                ' Deleting from row X down to row 1 removes exactly the top X
                                ' rows; with X = 3, rows 3, 2 and 1 go in turn, whereas going
                                ' upward would shift later rows into the deleted positions.
                                For i = CInt(result) To 1 Step -1
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete
                                Next
                            Catch ex As Exception

                            End Try

                            ' The special-character scan below reads the new first row but still
                            ' uses the column count taken before the deletion.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            gCheck = "Yes"
                        Else
                            ' Cancel, or any other answer, marks the form for closing, restores
                            ' Excel's settings and exits without reloading globals.
                            CloseForm = "True"
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                Else


                End If
                ' The following code is for checking special characters in column names

                For pRLoop = 1 To endRow
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, pRLoop).Value IsNot Nothing _
                    Then
                        ' A numeric header is converted to its text form here, so it is checked as
                        ' a string.
                        Dim colName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, pRLoop).Value
                        ' The listed characters include space, period and comma but not
                        ' underscore, square brackets, double quote or pipe, so this check is
                        ' narrower than the earlier regular expression.
                        If colName.Contains("~") Or colName.Contains("`") Or colName.Contains("!") Or colName.Contains("@") Or colName.Contains("#") Or colName.Contains("$") Or colName.Contains("%") Or colName.Contains("^") Or colName.Contains("&") Or colName.Contains("*") Or colName.Contains("(") Or colName.Contains(")") Or colName.Contains("-") Or colName.Contains("+") Or colName.Contains("=") Or colName.Contains("{") Or colName.Contains("}") Or colName.Contains("\") Or colName.Contains(";") Or colName.Contains(":") Or colName.Contains("'") Or colName.Contains("<") Or colName.Contains(">") Or colName.Contains("/") Or colName.Contains("?") Or colName.Contains(".") Or colName.Contains(",") Or colName.Contains(" ") Then
                            hasColNameSpacesCharacters = "Yes"
                            Exit For
                        End If
                    End If

                Next
                If hasColNameSpacesCharacters = "Yes" Then
                    EndProgressBar()
                    Dim result As DialogResult = MessageBox.Show("Some of the columns has space/special characters. These need to be removed for performing eCAAT functions. " & vbCrLf &
                                           " Click Yes (Same Worksheet) to continue " & vbCrLf &
                                           " Click No to Create Copy of Worksheet and continue " & vbCrLf &
                                           " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    ' Yes repairs the names on the current sheet, while No first makes a copy and
                    ' repairs that, leaving the original sheet unchanged.
                    If result = DialogResult.Yes Then
                        processThread.Show("Removing space/special characters from column names...Please Wait")
                        RemoveSpecialCharFromColumns()
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        gCheck = "Yes"
                    ElseIf result = DialogResult.No Then
                        processThread.Show("Removing space/special characters from column names...Please Wait")
                        Try
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            ' Copy with After places the new sheet after the active one and makes
                            ' it the active sheet, so the rename applies to the copy. If the copy
                            ' fails, nothing further is done. If only the rename fails, for example
                            ' because the name is already taken or longer than Excel's 31-character
                            ' limit, the next step still runs on the copy.
                            this_sheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                            Globals.ThisAddIn.Application.Sheets(If(this_sheetName, "")).Select()
                            Globals.ThisAddIn.Application.Sheets(If(this_sheetName, "")).Copy(After:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "Ext_" & If(this_sheetName, "")
                        Catch ex As Exception
                            ' A failed copy is detected by the active sheet still carrying the
                            ' saved name, or by the name never having been read; otherwise the
                            ' copy exists and processing continues on it.
                            If this_sheetName Is Nothing OrElse Globals.ThisAddIn.Application.ActiveSheet.Name = this_sheetName Then
                                EndProgressBar()
                                CloseForm = "True"
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Unable to create a copy of the worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End Try
                        ' RemoveSpecialCharFromColumns works on whichever sheet is now active,
                        ' which after a successful copy is the new sheet.
                        RemoveSpecialCharFromColumns()
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        gCheck = "Yes"
                    Else
                        ' Cancel leaves the sheet as it is, marks the form for closing and exits
                        ' before the reload step.
                        CloseForm = "True"
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                Else
                End If
                ' END OF SPECIAL CHARACTER CHECK
            Catch ex As Exception

            End Try


        End If


        Try
            ' Globals are reloaded only after a change to the sheet, so a sheet that passed every
            ' check keeps the values loaded earlier.
            If gCheck = "Yes" Then
                LoadGlobalVariables()
            Else

            End If
        Catch ex As Exception

        End Try

        ' Every path that reaches the end, including one where no check found a problem, closes
        ' the progress display here.
        EndProgressBar()
    End Sub

#End Region

End Class
