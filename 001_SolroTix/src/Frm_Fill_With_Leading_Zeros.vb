' Applies a number format made of a chosen count of zeros, either to the data rows under chosen
' header fields of the active sheet or to the current Excel selection. On load the field list is
' filled and the range boxes are pre-filled from the selection address. On OK the inputs are
' checked, a copy of the active workbook is saved to a per-user undo folder, and then NumberFormat
' is set. Excel alerts and screen updating are off while this runs and are switched back on at
' every exit.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Win32
Imports WINCER_GRD.WINCER_GridControl
Imports WincerTextBox
Imports Wincer_HtmlTextEditor
Imports SQLConnectionFunction
Imports System.IO
Imports WINCER_PF
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Environment

Public Class Frm_Fill_With_Leading_Zeros

    Private Sub Frm_Fill_With_Leading_Zeros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'quick tips
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Fill With Leading Zero(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Fill With Leading Zero(s)"
        Else
            QuickTip = "Fill With Leading Zero(s)"
        End If

        Try
            Stylize(Me)
            ' An empty gCFAllFields disposes the form and leaves Load before the list is filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()

            ' The list is filled from gCFOrderFields, while the emptiness check above uses
            ' gCFAllFields.
            For i = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields.Item(i))
            Next

        Catch ex As Exception
        End Try

        ' With a count of 0 the zero-building loops in Btn_OK_Click never run, so the format
        ' string stays Nothing.
        Txt_ZeroValue.Text = "0"

        Try
            Dim cell_rng As String
            ' An address such as "$B$2:$D$10" becomes "B2:D10" and splits into B2 and D10. A
            ' single cell has no colon, so index 1 throws and only the starting box gets filled.
            cell_rng = Globals.ThisAddIn.Application.Selection.Address
            cell_rng = cell_rng.Replace("$", "")

            Txt_StartingRange.Text = cell_rng.Split(":")(0)

            Txt_EndingRange.Text = cell_rng.Split(":")(1)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' This handler and the next mirror each other, so exactly one of the two groups is visible at
    ''' a time.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Each early Exit Sub below turns these two settings back on itself, because it skips the
        ' restore at the end.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            If Rb_SelectedFields.Checked Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
            If Rb_SelectedRange.Checked Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If

            ' Both are cleared first, so a failed undo copy leaves them Nothing instead of
            ' pointing at an earlier workbook.
            UndoFileLocation = Nothing
            UndoFileName = Nothing

            Try
                Dim folderLocation As String = Nothing
                ' Undo copies are kept per Windows user name.
                folderLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' The name is split at its last dot and "_undo" is added to the first part, e.g.
                ' "Book1.xlsx" becomes "Book1_undo.xlsx".
                Dim UnFileNames_ As String() = {Path.GetFileNameWithoutExtension(UndoFileName), Path.GetExtension(UndoFileName).Substring(1)}
                ' A workbook name with no extension makes Substring(1) throw above, so no undo
                ' copy is made.
                UnFileNames_(0) = UnFileNames_(0) & "_undo"

                ' If an older undo copy exists it is removed first; a missing folder throws
                ' DirectoryNotFoundException and skips the copy.
                File.Delete(folderLocation & "\" & UnFileNames_(0) & "." & UnFileNames_(1))

                UndoFileLocation = folderLocation & "\" & UnFileNames_(0) & "." & UnFileNames_(1) & ""

                ' The copy is saved before any format change, so it holds the workbook as it was.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

            Catch ex As Exception
            End Try

            STartProgressBar()

            If Rb_SelectedFields.Checked Then

                Dim TotalRecords As Integer
                ' This row count is used as the last row number of each formatted column.
                TotalRecords = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                For col = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim Fields_N As String = Nothing
                    Dim Column_Addr As String = Nothing

                    Fields_N = Chk_SelectFlds.CheckedItems(col).ToString

                    ' The search is limited to row 1 and matches the whole cell text, ignoring
                    ' case. A header that is not found makes Find return Nothing, so Select
                    ' throws; fields already done stay formatted.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()

                    Globals.ThisAddIn.Application.Selection.Find(What:=Fields_N & "" & Nothing,
                                                         After:=Globals.ThisAddIn.Application.ActiveCell,
                                                         LookIn:=XlFindLookIn.xlFormulas,
                                                         LookAt:=XlLookAt.xlWhole,
                                                         SearchOrder:=XlSearchOrder.xlByRows,
                                                         SearchDirection:=XlSearchDirection.xlNext,
                                                         MatchCase:=False,
                                                         SearchFormat:=False).Select()

                    Column_Addr = Globals.ThisAddIn.Application.Selection.Address

                    Column_Addr = REMOVEALPHA(Column_Addr)

                    ' The column part comes from REMOVEALPHA. If it yields C and TotalRecords is
                    ' 500, the range is C2:C500, which leaves out the header row.
                    Globals.ThisAddIn.Application.Range(Column_Addr & "2:" & Column_Addr & "" & TotalRecords & "").Select()

                    Dim Format_ As Integer = 0
                    Dim formatcode_ As String = Nothing

                    ' Non-numeric text throws here and ends in the message below. A value of 5
                    ' builds "00000", so 42 shows as 00042.
                    Format_ = Trim(Txt_ZeroValue.Text)

                    For A = 1 To Format_
                        formatcode_ = formatcode_ + "0"
                    Next

                    Globals.ThisAddIn.Application.Selection.NumberFormat = formatcode_
                Next

                Globals.ThisAddIn.Application.Range("A1").Select()

            ElseIf Rb_SelectedRange.Checked Then

                Dim Format_ As Integer = 0
                Dim formatcode_ As String = Nothing

                Format_ = Trim(Txt_ZeroValue.Text)

                For A = 1 To Format_
                    formatcode_ = formatcode_ + "0"
                Next

                ' The format goes on whatever is selected in Excel at click time; the range boxes
                ' are only checked for being non-empty.
                Globals.ThisAddIn.Application.Selection.NumberFormat = formatcode_

            End If
        Catch ex As Exception
            ' After the message, control falls through to the close-and-restore steps below.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' These steps run on success and after a caught error alike.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            ' All three branches open the same topic, each in the help file for the active mode.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ConvertCells.html#IDH_RemoveSAllSpaces")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_RemoveSAllSpaces")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_RemoveSAllSpaces")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim objForm As Frm_TipOftheDay
        ' The tip form is shown modally, so this form waits until it is closed.
        objForm = New Frm_TipOftheDay
        objForm.ShowDialog()
    End Sub

End Class
