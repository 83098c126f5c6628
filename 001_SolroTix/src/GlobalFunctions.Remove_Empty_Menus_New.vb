' Menu handlers that change the active Excel workbook: one deletes the top X rows of the active
' sheet, one deletes blank worksheets, and the others open modal forms for empty rows, empty
' columns, links and hidden rows or columns. Each handler first clears
' GlobalVariable1.UndoFileName and UndoFileLocation. It then tries to save a copy of the active
' workbook into a per-user UndoFiles folder and records the name and path there; any failure in
' that step is swallowed and the handler carries on. Most paths end by passing a label to
' eCAAT_UpdateMostUsedFunctions. Option Compare Text makes this file's string comparisons ignore
' case.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports System.Web
Imports System.Windows.Forms
Imports Microsoft.Win32.TaskScheduler
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient


Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Asks for a Yes/No confirmation and then a number X, deletes rows 1 to X of the active sheet,
    ''' and saves the workbook in place.
    ''' </summary>
    Public Shared Sub Mnu_TopXRows_Click_new()
        ' Both fields are cleared first, so if the undo copy fails they hold Nothing rather than
        ' the undo path from an earlier function.
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim varPath As String = Nothing

            ' The folder is not created here; if it does not exist, File.Delete throws before
            ' UndoFileLocation is set, and the empty Catch skips the undo copy.
            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is split at its last dot, so "Ledger.xlsx" becomes "Ledger_undo.xlsx". A name
            ' without a dot has no strArry(1), and the empty Catch leaves UndoFileLocation as
            ' Nothing.
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArry(0) = strArry(0) & "_undo"
            ' File.Delete does not throw for a missing file, so the first run works, and later
            ' runs replace the earlier copy, keeping one undo file per workbook name.
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            ' SaveCopyAs writes the current state to disk without changing the active workbook's
            ' own name or path.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            Dim MsgResults As New DialogResult

            MsgResults = MessageBox.Show("Deletes the specified Top Number of rows in the current sheet." & vbNewLine & " Undo Operations is not Possible. Do you want to continue.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If MsgResults.Equals(DialogResult.Yes) Then

                Dim aSheet As String = Nothing

                ' The loop repeats only through Continue Do; any input that passes the checks
                ' reaches Exit Do after one pass.
                Do

                    aSheet = Nothing
                    ' Cancel makes InputBox return an empty string, which IsNumeric rejects, so
                    ' Cancel leads to the "specify the numeric value" prompt rather than closing
                    ' at once.
                    aSheet = InputBox("Enter the Top 'X' Rows to delete.", "Delete Top 'X' Rows", 0)
                    If IsNumeric(aSheet) = False Then
                        Dim MsgResult = MessageBox.Show("Specify the numeric value to continue." & vbNewLine & " Click cancel to close this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                        If MsgResult = DialogResult.OK Then
                            Continue Do
                        Else

                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Else
                        ' Alerts and screen updating are off during deletion; the exit paths below
                        ' and the Catch switch them back on.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        If aSheet = Nothing And Len(aSheet) = 0 Then
                            EndPrb()
                            Dim MsgResult = MessageBox.Show("Specify Top Number of rows to Remove. " & vbNewLine & " Click cancel to close this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                            If MsgResult = DialogResult.OK Then
                                Continue Do
                            Else

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                        Else

                        End If

                    End If
                    Exit Do
                Loop


                ' The string converts implicitly to Integer, so "2.6" becomes 3, and a value
                ' beyond Integer range throws into the Catch below.
                Dim rownum As Integer = aSheet

                ' Counting down keeps the row numbers still to be deleted from shifting: X = 3
                ' deletes row 3, then 2, then 1. Counting up would remove original rows 1, 3 and
                ' 5. X of zero or less runs no iterations.
                For i As Integer = rownum To 1 Step -1
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                Next

                ' The change is saved straight to the workbook's file, so only the undo copy keeps
                ' the earlier contents.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else

            End If

            ' Reached whether the user answered Yes or No, but not after an Exit Sub or an
            ' exception.
            eCAAT_UpdateMostUsedFunctions("Top 'X' Rows")
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The empty-row removal happens inside the modal form; this handler only prepares the undo
    ''' copy and records usage.
    ''' </summary>
    Public Shared Sub Mnu_Remove_Empty_Row_Click_new()
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim varPath As String = Nothing

            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArry(0) = strArry(0) & "_undo"
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try


        Try
            Dim Frm_RemoveEmptyRows As New Frm_RemoveEmptyRows
            Frm_RemoveEmptyRows.ShowDialog()
        Catch ex As Exception
        End Try
        ' Placed outside the Try, so usage is recorded even when the form throws.
        eCAAT_UpdateMostUsedFunctions("Empty Row(s)")
    End Sub

    Public Shared Sub Mnu_Remove_Empty_Column_Click_new()
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim varPath As String = Nothing

            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArry(0) = strArry(0) & "_undo"
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            Dim Frm_RemoveEmptyColumn As New Frm_RemoveEmptyColumn
            Frm_RemoveEmptyColumn.ShowDialog()
            ' Inside the Try and after ShowDialog returns, so an exception from the form skips the
            ' usage record here.
            eCAAT_UpdateMostUsedFunctions("Empty Column(s)")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes every worksheet that has no values and no shapes, after a Yes/No confirmation.
    ''' </summary>
    Public Shared Sub Mnu_RemoveAllBlankSheets_Click_new()
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing

        Try
            Dim varPath As String = Nothing

            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' Unlike the other handlers, this undo name carries a date and time stamp. Hour,
            ' minute and second are not zero-padded, so 9:05:07 gives
            ' "Ledger_undo<yyyyMMdd>_9_5_7.xlsx". Each run writes a new file, and the Delete below
            ' usually finds nothing.
            strArry(0) = strArry(0) & "_undo" & DateTime.Now.Date.ToString("yyyyMMdd") & "_" & DateTime.Now.Hour & "_" & DateTime.Now.Minute & "_" & DateTime.Now.Second
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try
        Dim MsgResults As New DialogResult
        Try

            MsgResults = MessageBox.Show("This function will remove all the blank sheets. " & vbNewLine & " Undo Options is not possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            If MsgResults = DialogResult.Yes Then

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                For Each wsl In Globals.ThisAddIn.Application.Worksheets
                    ' A sheet holding only formatting has no values for CountA, so it counts as
                    ' blank and is deleted. A sheet holding a chart, picture or other shape is kept.
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(wsl.UsedRange) = 0 AndAlso wsl.Shapes.Count = 0 Then
                        ' With DisplayAlerts off, Excel deletes the sheet without asking the user
                        ' to confirm.
                        wsl.Delete
                    End If
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Else

            End If
        Catch ex As Exception
        End Try
        ' Restored again after the Try, so both settings come back even if the loop throws partway
        ' through.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        eCAAT_UpdateMostUsedFunctions("All Blank Sheets")
    End Sub

    Public Shared Sub Mnu_FindRemoveExternalLinks_Click_new()
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim varPath As String = Nothing

            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArry(0) = strArry(0) & "_undo"
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            Dim Frm_FindRemoveExternalLinks As New Frm_FindRemoveExternalLinks

            ' Set before ShowDialog, because the modal call does not return until the form closes.
            Frm_FindRemoveExternalLinks.SelOptions = 1
            Frm_FindRemoveExternalLinks.ShowDialog()

        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Internal / External Links")
    End Sub

    ''' <summary>
    ''' Opens the hidden rows and columns form modally; as in the empty-row handler, usage is
    ''' recorded outside the Try even if the form throws.
    ''' </summary>
    Public Shared Sub Mnu_DeleteHiddenRowsCols_Click_new()
        GlobalVariable1.UndoFileLocation = Nothing
        GlobalVariable1.UndoFileName = Nothing
        Try
            Dim varPath As String = Nothing

            varPath = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            GlobalVariable1.UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArry() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArry(0) = strArry(0) & "_undo"
            System.IO.File.Delete(varPath & "\" & strArry(0) & "." & strArry(1))
            GlobalVariable1.UndoFileLocation = varPath & "\" & strArry(0) & "." & strArry(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(GlobalVariable1.UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            Dim Frm_DeleteHiddenRowCols As New Frm_DeleteHiddenRowCols
            Frm_DeleteHiddenRowCols.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Hidden Rows / Columns")
    End Sub


End Class
