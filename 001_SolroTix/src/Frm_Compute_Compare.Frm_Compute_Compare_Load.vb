' Prepares the Compute & Compare form when it loads. It clears the shared compute and classify
' collections and display settings, then fills the field lists from the global collections
' gCFOrderFields, gCFNum, gCFMoney and gCFStr. The form closes itself when there are no character
' fields, and limits itself to character-only work when there are no numeric or money fields. The
' operator combo is filled last and set to its blank entry. Under Option Compare Text, string
' comparisons here ignore case, so an eLambda_Status of "true" also selects the Excel sheet
' option.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports CAAT_Module.GlobalVariable1
Imports CAAT_Module.GlobalSubs
Imports CAAT_Module
Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Compute_Compare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Ary_ComputeAndCompare.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Compute & Compare"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Compute & Compare"
        Else
            QuickTip = "Compute & Compare"

        End If

        Classify_CompareCond = Nothing
        ClassifyDiff = Nothing
        ' Any exception in this block is discarded, so the later blocks still run even if setup
        ' fails partway.
        Try
            Ary_Compute_Result.Clear()
            AryClassifyFld.Clear()
            AryClassifyDel.Clear()
            DisplayFlds = Nothing
            DisplayGrpFlds = Nothing
            Display_Condition = "Default"
            GrpFld = Nothing
            DisplayGroupByFlds = Nothing
            Call Stylize(Me)

            ' Disposing the form and returning here stops the rest of loading, so no list is
            ' filled.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Return
            End If

            ' OnlyCharacter records whether only character fields exist; in that case the numeric
            ' selection controls are disabled.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                OnlyCharacter = "Yes"
                Me.lblAvailablefields.Enabled = False
                Me.lvSelFlds.Enabled = False
                Me.ChkSelectAll.Enabled = False
            Else
                OnlyCharacter = "No"
                Me.lblAvailablefields.Enabled = True
                Me.lvSelFlds.Enabled = True
                Me.ChkSelectAll.Enabled = True
            End If
            OptAll.Checked = True
            Dim i As Integer

            lvSelFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()
            ' Walking gCFOrderFields keeps numeric and money fields in the global field order in
            ' both lists.
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) = True Then
                    lvSelFlds.Items.Add(gCFOrderFields(i))
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) = True Then
                    lvSelFlds.Items.Add(gCFOrderFields(i))
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
                End If
            Next i
            Call AddGroupByFieldsPre(lstGrpSelFlds)

        Catch ex As Exception

        End Try

        Try
            Dim j As Integer

            ' Every field, whatever its type, goes into the input list, and all of them start
            ' selected through Chk_LstSelFldSelAll.
            For j = 0 To gCFOrderFields.Count - 1
                Me.Lst_SelInputFld.Items.Add(gCFOrderFields(j).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        ' Sampling by character selection empties and disables the numeric list filled above.
        If Sampling_BySelection_ByCharacter = True Then
            ChkSelectAll.Enabled = False
            lvSelFlds.Enabled = False
            lvSelFlds.Items.Clear()
        End If

        Try
            Cbo_ComputeCond.Items.Add("")
            Cbo_ComputeCond.Items.Add("+")
            Cbo_ComputeCond.Items.Add("-")
            Cbo_ComputeCond.Items.Add("*")
            Cbo_ComputeCond.Items.Add("/")
        Catch ex As Exception

        End Try
        ' Index 0 is the blank entry, so no operator is chosen at start.
        Cbo_ComputeCond.SelectedIndex = 0

    End Sub

End Class
