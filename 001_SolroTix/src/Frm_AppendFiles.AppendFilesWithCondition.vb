' Filters the active sheet with a query condition, exports the matching rows, and marks sheet
' names in column A; it also trims the appended sheet's columns. AppendFilesWithCondition builds
' its query from the active sheet's name and gReActualcond, stores it in gREQryStr, and lets
' FrmNavigate load and export when rows come back. If an export happened, the source sheet is
' deleted and the active sheet takes its name. Delete_DisplayFlds works on the sheet named
' AppendFileName, deleting the header columns left unchecked in Chlb_DisplayFlds. Both methods
' rely on shared state set elsewhere, such as AppendFileName, gReActualcond, cDs and AryShtName.
Option Compare Text
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub Delete_DisplayFlds()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Sheets(AppendFileName).Select()
        ' The workbook is saved before any column is deleted.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Try
            For i As Integer = 0 To Chlb_DisplayFlds.Items.Count - 1
                If Not Chlb_DisplayFlds.GetItemChecked(i) Then
                    Dim ColName As String = Chlb_DisplayFlds.Items(i).ToString
                    ' The WorkSheetName column is always kept, even when it is unchecked.
                    If ColName = "WorkSheetName" Then
                    Else
                        Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                        ' Finds a whole-cell header match in row 1. If no header matches, Select
                        ' on the missing result throws, and the Catch ends the whole loop, so any
                        ' later unchecked columns are kept.
                        Globals.ThisAddIn.Application.Selection.Find(What:=ColName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas _
                            , LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select()
                        Dim Rng_Addrs As String = Globals.ThisAddIn.Application.Selection.Address
                        Rng_Addrs = REMOVEALPHA(Rng_Addrs)
                        ' REMOVEALPHA's result is used as both ends of the range, so exactly one
                        ' column is deleted. Later columns shift left, which is harmless because
                        ' each header is found again by name.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(Rng_Addrs + ":" + Rng_Addrs).EntireColumn.Delete()
                        ' Returning to A1 gives the next Find the same starting point.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub AppendFilesWithCondition()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            STartProgressBar()
            GFName = "AppendFiles_Condition"
            Dim TmpSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim Exported As Boolean = False
            Try
                ' For a sheet named Data and a condition of "Where Qty > 5", the query is "Select
                ' * From [Data$] Where Qty > 5".
                Dim qrystr As String = "Select * From [" & TmpSheetName & "$] " & gReActualcond & ""
                gREQryStr = qrystr
                Dim FResults As New FrmNavigate
                STartProgressBar()
                With FResults
                    If FrmResultsEarlyBinding() Then

                        ' With zero rows, Exported stays False, so the original sheet is left in
                        ' place.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                        Else
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            FResults.LoadClassify()
                            FResults.ExportToExcel()
                            ' This flag alone decides whether the source sheet is later deleted
                            ' and replaced.
                            Exported = True
                        End If
                    End If
                End With
            Catch ex As Exception

            End Try
            Try
                For ik As Integer = 0 To AryShtName.Count - 1
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    Dim ST_Nm As String = AryShtName(ik).ToString
                    ' xlPart matches any cell that contains the name, and only the first match
                    ' after the active cell is shaded. Names that are not found are skipped.
                    Dim FoundCell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=ST_Nm, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart _
                        , SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                    If FoundCell Is Nothing Then Continue For
                    FoundCell.Select()
                    Dim Rng_Addrs = Globals.ThisAddIn.Application.Selection.Address
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlSolid
                        .PatternColorIndex = Excel.Constants.xlAutomatic
                        .ThemeColor = XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.399975585192419
                        .PatternTintAndShade = 0
                    End With
                Next
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
            If Exported Then
                ' DisplayAlerts is False here, so the sheet is deleted without a confirmation
                ' prompt. Whichever sheet is active afterwards takes the original name.
                Globals.ThisAddIn.Application.Sheets(TmpSheetName).Delete()
                Globals.ThisAddIn.Application.ActiveSheet.Name = TmpSheetName
            End If
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            ' Only errors that escape the inner Try blocks reach this point and are shown to the
            ' user.
            MsgBox(ex.Message)
        End Try
        ' Reached even after a failure, since the exceptions above are caught.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Chk_IgnoreNoOfRows_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_IgnoreNoOfRows.CheckedChanged
        ' The row-count box is enabled exactly while the box is checked.
        If Chk_IgnoreNoOfRows.Checked = True Then
            Txt_IgnoreNoOfRows.Enabled = True
        ElseIf Chk_IgnoreNoOfRows.Checked = False Then
            Txt_IgnoreNoOfRows.Enabled = False
        End If

    End Sub

End Class
