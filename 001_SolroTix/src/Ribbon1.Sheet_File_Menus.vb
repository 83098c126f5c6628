Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Management
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports WINCER_GRD
Imports System.Net.Http
Imports WINCER_Tab
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports Newtonsoft.Json
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Text


Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub Mnu_LuhnAlgorithm_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_LuhnAlgorithm.Click
        Try
            'This function is not required in case the file is saved in the onedrive 
            'Getting if the file is saved in the one-drive.

            Verify_WhetherFileSavedInOneDrive()
            ' Option Compare Text makes these comparisons case-insensitive. If the check itself
            ' throws, the catch swallows it and the action goes ahead.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                'File is saved in one drive
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            ' Compared case-insensitively under Option Compare Text.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            'Function for starting the progress bar     
            If GlobalVariable1.CheckVal = 1 Then
                ' When CheckVal is 1, only the progress bar is ended and no form opens. The usage
                ' update below still runs.
                EndProgressBar()
            Else
                GlobalVariable1.CheckVal = 0
                'Function for ending the progress bar
                EndProgressBar()
                Using LuhnAlgorithmForm As New Frm_LuhnAlgorithm
                    LuhnAlgorithmForm.ShowDialog()
                End Using
            End If
            'To update the list of most used used function by the user'
            eCAAT_UpdateMostUsedFunctions("Luhn Algorithm")

        Catch ex As Exception

        End Try

        'Enabling the display and application
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            'adding the record in mix_panel
            Task.Run(Function() Add_MixPanel(Mnu_LuhnAlgorithm.Label, Group_Investigate.Label, Mnu_Templates.Label))


        Catch ex As Exception

        End Try
    End Sub


    Private Sub Mnu_HideUnhideSheets_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_HideUnhideSheets.Click

        Chk_MultipleInstanceStatus = "False"
        Try
            'Verifying if the file is being as saved onedrive
            ' Getting if the file is saved in the one-drive.
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                'File is saved in one drive
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Reset first so a path from an earlier action is not kept when building this one throws.
        UndoFileLocation = Nothing
        Try
            Dim UndoDirectoryPath As String = Nothing
            UndoDirectoryPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            ' The name is split at its last dot, into the name and the extension. A name with no
            ' dot fails on FileNamePart(1), and no undo copy is made.
            Dim FileNamePart As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
            ' Hour, minute and second are not zero-padded. Book1.xlsx saved at 14:05:09 becomes
            ' Book1_undo<yyyyMMdd>_14_5_9.xlsx.
            FileNamePart(0) = FileNamePart(0) & "_undo" & Now.ToString("yyyyMMdd") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
            ' File.Delete does not throw when the file is absent, so this clears only a
            ' same-second copy before SaveCopyAs writes the undo file. A missing UndoFiles folder
            ' throws instead, and the catch below then skips the undo copy.
            System.IO.File.Delete(UndoDirectoryPath & "\" & FileNamePart(0) & "." & FileNamePart(1))
            UndoFileLocation = UndoDirectoryPath & "\" & FileNamePart(0) & "." & FileNamePart(1) & ""
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Excel.Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()

            'Function for starting the progress bar
            If GlobalVariable1.CheckVal = 1 Then
                EndProgressBar()
            Else
                GlobalVariable1.CheckVal = 0
                'Function for ending the progress bar
                EndProgressBar()
                'Check if more than one sheet available to do this function
                If GlobalVariable1.AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Using HideUnhideSheetsForm As New Frm_HideUnhideSheets
                    HideUnhideSheetsForm.ShowDialog()
                End Using

                'To update the list of most used used function by the user'
                eCAAT_UpdateMostUsedFunctions("By Sheet(s)")

            End If
        Catch ex As Exception

        End Try
        Chk_MultipleInstanceStatus = "True"
        'Enabling the display and application
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            'adding the record in mix_panel
            Task.Run(Function() Add_MixPanel(Mnu_HideUnhideSheets.Label, Group_Utilities.Label, Mnu_Sheets.Label))


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_RemoveAllBlankSheets_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveAllBlankSheets.Click
        Try
            'Verifying if the file is being as saved onedrive
            ' Getting if the file is saved in the one-drive.
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                'File is saved in one drive
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoDirectoryPath As String = Nothing
            UndoDirectoryPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim FileNamePart As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
            FileNamePart(0) = FileNamePart(0) & "_undo" & Now.ToString("yyyyMMdd") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
            System.IO.File.Delete(UndoDirectoryPath & "\" & FileNamePart(0) & "." & FileNamePart(1))
            UndoFileLocation = UndoDirectoryPath & "\" & FileNamePart(0) & "." & FileNamePart(1) & ""
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Excel.Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try


        Try


            ' Yes is the only answer that deletes. Display and screen updating are switched off
            ' only for the loop.
            If MessageBox.Show("This function will remove all the blank sheets. " & vbCrLf & " Undo Options is not possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then

                ExcelDisplayAndScreenupdationFalseStatus()
                ' Sheets are deleted while the Worksheets collection is being enumerated. Any
                ' error ends the loop inside the Try, and the remaining sheets are left as they
                ' are.
                For Each WS In Globals.ThisAddIn.Application.Worksheets
                    ' CountA over UsedRange is 0 only when the sheet has no non-empty cell; a sheet
                    ' holding a chart, picture or other shape is kept. WS is late-bound, so
                    ' UsedRange, Shapes and Delete are resolved at run time.
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(WS.UsedRange) = 0 AndAlso WS.Shapes.Count = 0 Then
                        WS.Delete
                    End If
                Next
                ExcelDisplayAndScreenupdationTrueStatus()
            End If
        Catch ex As Exception

        End Try

        'To update the list of most used used function by the user'
        eCAAT_UpdateMostUsedFunctions("All Blank Sheets")

        ' Repeated outside the Try so it still runs when a deletion throws before the call inside
        ' the loop block.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            'adding the record in mix_panel
            Task.Run(Function() Add_MixPanel(Mnu_RemoveAllBlankSheets.Label, Group_Curate.Label, Mnu_Cells.Label))


        Catch ex As Exception

        End Try
    End Sub
    '' The below function is used to export the active sheet to the pdf format
    Private Sub Mnu_FileFormat_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_FileFormat.Click

        Try
            'Verifying if the file is being auto saved or not
            ' Getting if the file is saved in the one-drive.
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                'File is saved in one drive
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If MessageBox.Show("Do you want to convert the workbook to Pdf Format?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                If Globals.ThisAddIn.Application.ActiveWorkbook.Path = "" Then
                    MessageBox.Show("Save the workbook to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                ' Fetching file path
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Alerts are off during the export so Excel does not prompt, for example about
                ' overwriting.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim pathOfFile As String = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"
                Dim FileNamePart As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
                ' Concatenating the date and time serial with file name

                FileNamePart(0) = FileNamePart(0) & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second & ".pdf"

                ' Only the active sheet is exported, even though the prompt mentions the workbook.
                ' Print areas are honoured because IgnorePrintAreas is False.
                Globals.ThisAddIn.Application.ActiveSheet.ExportAsFixedFormat(Type:=Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Filename:=pathOfFile & FileNamePart(0), Quality:=Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard, IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                If MessageBox.Show("File exported successfully. Do you want to open the file now?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                    ' Opens the PDF with the program Windows associates with .pdf.
                    Process.Start(pathOfFile & FileNamePart(0))
                End If
            End If
            'To update the list of most used function by the user'
            eCAAT_UpdateMostUsedFunctions("PDF Format")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Reached even when the export throws, which skips the flag resets just after the export.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            'adding the record in mix_panel
            Task.Run(Function() Add_MixPanel(Mnu_FileFormat.Label, Group_Curate.Label, Mnu_ConvertCells.Label))


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stopped first so each Start gives one Enter keystroke. SendKeys goes to whichever window has
    ''' focus.
    ''' </summary>
    Private Sub tmTick(ByVal sender As Object, ByVal e As EventArgs)
        ' Stopping the timer
        tm.[Stop]()

        ' Sending Enter key to close the [OK] dialog
        SendKeys.Send("{ENTER}")
    End Sub
End Class
