' Fills the debit/credit column form from the active Excel workbook and keeps its three modes
' exclusive. On load, the amount, debit and credit combo boxes are filled from gCFNum and then
' gCFMoney, and the used-range size of the active sheet is stored in row and column. The split
' radio button, the combine radio button and the multiple-column check box each uncheck the other
' two. Each then enables only its own group box, so one group is usable at a time. Text comparison
' makes string tests case-insensitive, so "true" matches "True".
Option Compare Text

Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Deployment
Imports System.Management
Imports WINCER_Tab.CustomTabControl
Imports WINCER_PF
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports WINCER_TaskScheduler

Partial Public Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form

#Region "Radio Button Option Checked"

    Private Sub Frm_DebitCreditColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cp holds the name of the workbook that is active when the form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Debit and Credit Column"
        Else
            QuickTip = "Debit and Credit Column"
        End If

        ' Clearing first keeps a repeated load from duplicating entries, because the lists are
        ' refilled below.
        cmb_AmountColumn.Items.Clear()
        cmb_CreditColumn.Items.Clear()
        cmb_DebitColumn.Items.Clear()

        EmpCol()
        ' In split mode only the amount column and the sign option apply, so the debit and credit
        ' combos are disabled here and the combine handler turns them back on.
        If rad_OptionSplit.Checked = True Then
            cmb_AmountColumn.Enabled = True
            chk_RetainNeagtiveSign.Enabled = True
            cmb_CreditColumn.Enabled = False
            cmb_DebitColumn.Enabled = False
        End If
        rad_OptionCombine.Checked = False
        Try
            Dim i As Integer
            ' Numeric columns come first and money columns follow, in the same order in all three
            ' combos, so one index refers to the same column in each.
            For i = 0 To gCFNum.Count - 1
                cmb_AmountColumn.Items.Add(gCFNum(i))
                cmb_CreditColumn.Items.Add(gCFNum(i))
                cmb_DebitColumn.Items.Add(gCFNum(i))
            Next
            For k As Integer = 0 To gCFMoney.Count - 1
                cmb_AmountColumn.Items.Add(gCFMoney(k))
                cmb_CreditColumn.Items.Add(gCFMoney(k))
                cmb_DebitColumn.Items.Add(gCFMoney(k))
            Next
            ' If both lists are empty, setting SelectedIndex to 0 throws, the Catch absorbs it,
            ' and the combos stay without a selection while loading continues.
            cmb_AmountColumn.SelectedIndex = 0
            cmb_CreditColumn.SelectedIndex = 0
            cmb_DebitColumn.SelectedIndex = 0
        Catch ex As Exception

        End Try

        ' UsedRange counts from the first used cell, not from A1, so a used block of B2:D10 gives
        ' row 9 and column 3.
        row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
    End Sub

    ''' <summary>
    ''' Unchecking another control inside these handlers raises that control's CheckedChanged. That
    ''' handler finds the same checked option and reapplies the same enabled state, so the nested
    ''' calls settle without changing the result.
    ''' </summary>
    Private Sub rad_OptionSplit_CheckedChanged(sender As Object, e As EventArgs) Handles rad_OptionSplit.CheckedChanged
        If rad_OptionSplit.Checked = True Then
            rad_OptionCombine.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Split_Column.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        ElseIf rad_OptionCombine.Checked = True Then
            rad_OptionSplit.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Combine_Column.Enabled = True
            Grp_Split_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        ElseIf Chk_CombineMultipleDrCr.Checked = True Then
            rad_OptionCombine.Checked = False
            rad_OptionSplit.Checked = False
            Grp_Combine_MultipleCol.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Split_Column.Enabled = False
        End If
    End Sub

    Private Sub rad_OptionCombine_CheckedChanged(sender As Object, e As EventArgs) Handles rad_OptionCombine.CheckedChanged
        If rad_OptionCombine.Checked = True Then
            rad_OptionSplit.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Combine_Column.Enabled = True
            ' Re-enables the two combos that the load step disables in split mode.
            cmb_DebitColumn.Enabled = True
            cmb_CreditColumn.Enabled = True
            Grp_Split_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        ElseIf rad_OptionSplit.Checked = True Then
            rad_OptionCombine.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Split_Column.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        ElseIf Chk_CombineMultipleDrCr.Checked = True Then
            rad_OptionCombine.Checked = False
            rad_OptionSplit.Checked = False
            Grp_Combine_MultipleCol.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Split_Column.Enabled = False
        End If
    End Sub

    Private Sub Chk_CombineMultipleDrCr_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_CombineMultipleDrCr.CheckedChanged
        If Chk_CombineMultipleDrCr.Checked = True Then
            rad_OptionCombine.Checked = False
            rad_OptionSplit.Checked = False
            Grp_Combine_MultipleCol.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Split_Column.Enabled = False
            ' Excel alerts and screen updating are turned on before StartingRangeData runs, so the
            ' workbook is shown and prompts can appear during that call.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            StartingRangeData()
            Globals.ThisAddIn.Application.ScreenUpdating = True
        ElseIf rad_OptionSplit.Checked = True Then
            rad_OptionCombine.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Split_Column.Enabled = True
            Grp_Combine_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        ElseIf rad_OptionCombine.Checked = True Then
            rad_OptionSplit.Checked = False
            Chk_CombineMultipleDrCr.Checked = False
            Grp_Combine_Column.Enabled = True
            Grp_Split_Column.Enabled = False
            Grp_Combine_MultipleCol.Enabled = False
        End If
    End Sub

#End Region
End Class
