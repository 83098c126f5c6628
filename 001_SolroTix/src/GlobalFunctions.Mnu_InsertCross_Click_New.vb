' Two ribbon handlers for an Excel add-in. The first stamps every cell of the current selection
' with a bold "O" in the Wingdings 2 font, and a progress bar is started and ended through
' GlobalVariable1 around that work. The second reloads the global state and then opens the
' tag-selection dialog only when more than one sheet is available and rows are tagged. Each
' handler records its use through eCAAT_UpdateMostUsedFunctions only when it finishes without an
' exception, because the Catch blocks skip that call.
Imports System.Web
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports eCAAT.System.Windows.Forms
Imports PRISAREX_GRD.GridView
Imports PRISAREX_GRD.CommonTypes
Imports PRISAREX_GRD.Commonroutine
Imports PRISAREX_GRD.FilterType
Imports PRISAREX_GRD.Grid_Messages
Imports PRISAREX_GRD.GroupType
Imports PRISAREX_PF.Popup_Functions

Imports System.Security.AccessControl
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


Partial Public Class GlobalFunctions

#Region "Insert Cross"

    Public Shared Sub Mnu_InsertCross_Click_New()
        ' UndoFileLocation is cleared before any cell is changed, and it stays cleared even if the
        ' loop fails partway through.
        GlobalVariable1.UndoFileLocation = Nothing
        Try

            GlobalVariable1.StartPrB()
            Dim StartInsertRow As Integer
            Dim cnt, cnt2 As Integer

            Dim RowCnt As Integer
            Dim colcnt As Integer
            ' These counts bound the Cells(row, col) loop, which indexes relative to the
            ' selection's top-left cell rather than to the sheet.
            RowCnt = Globals.ThisAddIn.Application.Selection.Rows.Count
            colcnt = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is the worksheet row limit, so a whole-column selection is cut down to the
            ' used range's last row.
            If RowCnt = 1048576 Then
                ' A used range that starts at row 3 and has 10 rows gives 3 + 10 - 1 = 12, so the
                ' sheet row number of the last used row becomes the loop's row count.
                RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            ' Only the active cell's row matters here, and it is compared with 1 to pick the
            ' branch below.
            StartInsertRow = Globals.ThisAddIn.Application.ActiveCell.Row
            For cnt = 1 To RowCnt
                For cnt2 = 1 To colcnt
                    ' When the active cell is on row 1 and more than one row is selected, cnt is
                    ' bumped to 2 inside the loop, so row 1 is never marked. Row 2 is then finished
                    ' at cnt 2 and the loop goes on from row 3.
                    If cnt = 1 And StartInsertRow = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                        cnt = cnt + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2)
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).value = "O"
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.Color = -16776961
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.size = 12
                        End With

                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2)
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).value = "O"
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.Color = -16776961
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(cnt, cnt2).Font.size = 12
                        End With

                    End If

                Next
            Next
            ' The progress bar is closed on both paths: here after success and in the Catch block
            ' after a failure, where the exception is swallowed without a message.
            GlobalVariable1.EndPrb()

            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("By Insert Cross")
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try

    End Sub


#End Region
#Region "Copy Tag"

    Public Shared Sub Mnu_CopyTag_Click_New()
        Try
            ' Reloading refreshes CheckVal, AvailableSheets and TagResultValue before they are
            ' tested below.
            GlobalVariable1.LoadGlobalVariables()
            ' When CheckVal is 1, all checks and the dialog are skipped, but the use is still
            ' recorded. Any other value is reset to 0.
            If GlobalVariable1.CheckVal <> 1 Then
                GlobalVariable1.CheckVal = 0
                ' A count of 0 or 1 shows a message and exits before the use is recorded.
                If GlobalVariable1.AvailableSheets.Count <= 1 Then
                    MessageBox.Show("No sheet available to copy the Tag.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If GlobalVariable1.TagResultValue = 1 Then
                    Dim DlgtagSel As New FrmTagSelectionSheet
                    ' MoveOkay is hidden before the dialog is shown modally, so this method
                    ' returns only after the dialog closes.
                    DlgtagSel.MoveOkay.Visible = False
                    DlgtagSel.ShowDialog()
                Else
                    Dim result As DialogResult
                    result = MessageBox.Show("No Rows are tagged", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Any TagResultValue other than 1 leads here and is then forced back to 0.
                    GlobalVariable1.TagResultValue = 0
                End If
            End If

            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Copy Tag")
        Catch ex As Exception
            ' Unlike Insert Cross, this handler shows the error text to the user.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region
End Class
