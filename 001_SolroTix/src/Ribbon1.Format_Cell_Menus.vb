' Ribbon click handlers for the cell text-cleaning, format-identification and design commands. The
' text commands share one pattern: a OneDrive/multiple-instance gate, an optional Yes/No
' confirmation, then shared state (GFName, CheckVal) and LoadGlobalVariables. They then open a
' modal form only when CheckVal is not 1, and afterwards record usage, restore Excel display and
' log a Mixpanel event. The design commands work directly on the Excel selection through interop,
' and the merge command first saves an undo copy whose path is kept in the shared
' UndoFileLocation. Option Compare Text makes the "Yes" and "True" comparisons here
' case-insensitive.
Option Compare Text

Imports System.IO
Imports Application = Microsoft.Office.Interop.Excel.Application
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Environment
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports System.Deployment.Application
Imports System.Data.OleDb
Imports Microsoft.Office
Imports SolroTix.GlobalFunctions
Imports System.Windows.Forms
Imports System.Threading.Tasks
Imports Microsoft.VisualBasic.ApplicationServices
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Text Format"

    Private Sub Mnu_RemoveLeadingSpaces_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RemoveLeadingSpaces.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Any exception from the OneDrive check is swallowed, so a failing check lets the
            ' command carry on rather than stop it.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        ' Only Yes continues; No or closing the box leaves before GFName or any other shared state
        ' is touched.
        If MessageBox.Show("This Function remove's Leading spaces in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        ' The operation name is put into shared state before the validation step and the form run.
        GFName = "Remove Leading Spaces"
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' A CheckVal of 1 skips the form entirely; any other value is reset to 0 before the
            ' dialog opens.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The progress display is ended before ShowDialog, which blocks this handler until
                ' the form closes.
                EndProgressBar()
                Dim Obj = New Frm_RemoveLeadingSpaces
                Obj.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        ' Reached whether the form ran, was skipped or threw, so usage is counted for every
        ' confirmed click.
        eCAAT_UpdateMostUsedFunctions("Leading Spaces")
        ExcelDisplayAndScreenupdationTrueStatus()

        '--- MIXPANEL Record ---
        Try
            ' The task is not awaited, so this Try only catches failures in starting it; errors
            ' inside Add_MixPanel are not seen here.
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_RemoveLeadingSpaces.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_LeadingTrailingSpaces_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_LeadingTrailingSpaces.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        If MessageBox.Show("This Function remove's Leading & Trailing spaces in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If
        GFName = "Remove Leading & Trailing Spaces"
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")

            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                EndProgressBar()
                Dim Obj = New Frm_RemoveLeadingTrailingSpaces
                Obj.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Leading & Trailing Spaces")
        ExcelDisplayAndScreenupdationTrueStatus()

        '--- MIXPANEL Record ---
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_LeadingTrailingSpaces.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the two space commands, this one asks for no confirmation before validating.
    ''' </summary>
    Private Sub Mnu_AdvancedCharacterRemoval_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_AdvancedCharacterRemoval.Click
        '' Don't set Filter Empty Records to Zero >> Because RemoveSpecifiedCharacters() Function Remove's the Empty Field, 
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        GFName = "Remove Specified Characters"
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                EndProgressBar()
                Dim Obj = New Frm_SpecifiedChatacters
                Obj.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Special Character(s)")
        ExcelDisplayAndScreenupdationTrueStatus()

        '--- MIXPANEL Record ---
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_AdvancedCharacterRemoval.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Mnu_FormattingCharacter_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_IdentifyFormat.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        ' Cleared so an undo path left by an earlier command is not reused for this one.
        UndoFileLocation = Nothing

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            ' A "True" CloseForm leaves here, before the progress bar is ended and before usage
            ' and Mixpanel recording.
            If CloseForm = "True" Then Exit Sub

            ' Unlike the space commands, a CheckVal of 1 here still ends the progress display.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                ' With no fields, the form is never opened and the handler returns without
                ' recording usage.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Obj = New Frm_FormattingCharacters
                Obj.ShowDialog()
            End If
        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Format")
        ExcelDisplayAndScreenupdationTrueStatus()

        '--- MIXPANEL Record ---
        Try
            ' Logged under the Analyse group and Identify menu, not Curate/Cells like the other
            ' text commands.
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_IdentifyFormat.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Design"
    Private Sub Mnu_WrapText_Click(sender As Object, e As RibbonControlEventArgs)
        UndoFileLocation = Nothing

        Try
            If MessageBox.Show("This Function Wrap the text in the selected/active Column." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim SelectedClmn, ClmnTilesCount As Long
                Dim i As Long

                ' The loop covers rows 2 up to the used-range row count in the active cell's
                ' column; for a used range of A1:F50, rows 2 to 50 are set and row 1 is left
                ' alone.
                SelectedClmn = Globals.ThisAddIn.Application.ActiveCell.Column
                ClmnTilesCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For i = 2 To ClmnTilesCount
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, SelectedClmn).WrapText = True
                Next i
            End If

        Catch ex As Exception
        End Try


    End Sub


    Private Sub Mnu_AutoFit_Click(sender As Object, e As RibbonControlEventArgs)
        ' Auto-fits every column of the active sheet; there is no Try, so an interop error
        ' propagates to the caller.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
    End Sub

    Private Sub Mnu_MergeSelectedCells_Click(sender As Object, e As RibbonControlEventArgs)

        '--- For UNDO, Taking a snippet of the Excel 
        UndoFileLocation = Nothing
        Try
            Dim path_for_default_folder As String, backup_final_undo_file_name() As String


            ' One undo folder per Windows user name.
            path_for_default_folder = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"

            ' Splitting at the last "." turns "Ledger.xlsx" into "Ledger_undo.xlsx". A name with no dot, such as an unsaved "Book1", fails at index 1
            ' and no undo copy is taken.
            backup_final_undo_file_name = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            backup_final_undo_file_name(0) = backup_final_undo_file_name(0) + "_undo"

            ' File.Delete does not fail when the file is absent, but a missing folder throws, and
            ' the Catch then skips the snapshot with UndoFileLocation still Nothing.
            File.Delete(path_for_default_folder & "\" & backup_final_undo_file_name(0) & "." & backup_final_undo_file_name(1))
            ' The path is assigned before SaveCopyAs runs, so it is set even if the copy itself
            ' then fails.
            UndoFileLocation = path_for_default_folder & "\" & backup_final_undo_file_name(0) & "." & backup_final_undo_file_name(1) & ""

            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        Try


            ' Alerts are off so Excel's prompt about keeping only the upper-left value does not
            ' interrupt the merge.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If MessageBox.Show("This Function Merged the Selected Cells.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                ' Offset(0, 0) returns the selection itself, so the range spans exactly the
                ' selected cells.
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 0)).Merge()
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = True

        Catch ex As Exception

        End Try
        ' Set again after the Try so an exception during the merge still restores alerts.
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Joins the non-blank values of the selection, merges the cells and writes the joined text
    ''' into the merged cell. Blank or space-only cells are skipped; with cells "A", "", "B" the
    ''' result is "A " &amp; vbNewLine &amp; "B".
    ''' </summary>
    Sub MergeCells()
        Try
            Dim c As Range

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim finalString As String = Nothing

            For Each c In Globals.ThisAddIn.Application.Selection
                If Len(Trim(c.Value)) <> 0 Then
                    ' finalString starts as Nothing, whose trimmed length is 0, so the first
                    ' non-blank value is added without a separator.
                    If Len(Trim(finalString)) = 0 Then
                        finalString &= c.Value
                    Else
                        finalString &= " " & vbNewLine & c.Value
                    End If
                End If

            Next
            ' VB Trim removes only spaces, so a trailing newline inside a value stays.
            finalString = Trim(finalString)
            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = XlHAlign.xlHAlignCenter
                .VerticalAlignment = XlVAlign.xlVAlignCenter
                ' Existing merges in the selection are undone first, so Merge works on the
                ' selection's own cells.
                .MergeCells = False
            End With
            Globals.ThisAddIn.Application.Selection.Merge()
            ' Written after Merge because merging keeps only the first cell's value; this puts the
            ' full joined text back.
            Globals.ThisAddIn.Application.Selection.Value = finalString

            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Despite the name, this centres the selection, turns wrapping off and merges it through
    ''' MergeCells = True. Unlike the other helpers it has no Try, so an error leaves ScreenUpdating
    ''' and DisplayAlerts off.
    ''' </summary>
    Protected Sub WrapText()


        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False


        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Constants.xlCenter
            .VerticalAlignment = Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Constants.xlContext
            .MergeCells = True
        End With

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    Private Sub Mnu_ApplyBorder_Click(sender As Object, e As RibbonControlEventArgs)

        Try


            ' Both diagonal lines are removed before the edge and inside borders are drawn.
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp)
                .LineStyle = XlLineStyle.xlLineStyleNone
            End With

            ' Each outer edge and both inside directions get the same thin continuous line, giving
            ' a full grid over the selection.
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
        Catch ex As Exception

        End Try


    End Sub

#End Region

End Class
