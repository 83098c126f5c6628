' Load handler that fills the character stratification dialog from shared field lists. Character
' fields go to the field-to-stratify combo, and numeric then money fields go to the field-to-total
' combo, each list headed by "None". It then seeds the interval grid with letter ranges and lists
' the order fields as input fields. Each Try block swallows its errors, so a failure in the first
' block leaves its later steps undone, but the input-field list is still filled.
Option Compare Text

Imports c1 = SolroTix.GlobalVariable1
Imports c2 = SolroTix.GlobalAPI
Imports c3 = SolroTix.GlobalSubs


Partial Public Class Frm_CharAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CharAnalysis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Records the name of the workbook that is active when the form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Option Compare Text makes this string test case-insensitive, so "true" or "TRUE" also
        ' selects the Excel sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Character Stratum"
        Else
            QuickTip = "Character Stratum"
        End If

        Try
            GlobalVariable1.Stylize(Me)
            cboCharStratFieldToStrat.Items.Clear()
            cboCharStratFieldToTotal.Items.Clear()
            txtResultCharStratMinValue.Clear()
            txtResultCharStratMaxValue.Clear()
            txtResultCharStratIncrementValue.Clear()
            cboCharStratFieldToStrat.Items.Add("None")
            Dim i As Integer
            ' "None" sits at index 0, so field i of gCFStr lands at combo index i + 1.
            For i = 0 To gCFStr.Count - 1
                cboCharStratFieldToStrat.Items.Add(gCFStr(i))
            Next
            Try
                cboCharStratFieldToStrat.SelectedIndex = 0
            Catch ex As Exception
            End Try


            cboCharStratFieldToTotal.Items.Add("None")
            For i = 0 To gCFNum.Count - 1
                cboCharStratFieldToTotal.Items.Add(gCFNum(i))
            Next
            Try
                cboCharStratFieldToTotal.SelectedIndex = 0
            Catch ex As Exception
            End Try


            ' Money fields are appended after the numeric fields in the same combo, and resetting
            ' the index to 0 keeps "None" selected.
            For i = 0 To gCFMoney.Count - 1
                cboCharStratFieldToTotal.Items.Add(gCFMoney(i))
            Next
            Try
                cboCharStratFieldToTotal.SelectedIndex = 0
            Catch ex As Exception
            End Try

            ' Nine rows split A to Z into three-letter ranges, with the last range, Y to Z,
            ' holding only two letters.
            dgIntervals.Rows.Add(New String() {"A", "C"})
            dgIntervals.Rows.Add(New String() {"D", "F"})
            dgIntervals.Rows.Add(New String() {"G", "I"})
            dgIntervals.Rows.Add(New String() {"J", "L"})
            dgIntervals.Rows.Add(New String() {"M", "O"})
            dgIntervals.Rows.Add(New String() {"P", "R"})
            dgIntervals.Rows.Add(New String() {"S", "U"})
            dgIntervals.Rows.Add(New String() {"V", "X"})
            dgIntervals.Rows.Add(New String() {"Y", "Z"})


            OptAll.Checked = True
            c3.AddGroupByFieldsPre(lstGrpSelFlds)

            txtResultCharStratIncrementValue.Enabled = False
            radioAutoFill.Enabled = False
            radioFreeIntervals.Enabled = False
            buttonFill.Enabled = False
            buttonClear.Enabled = False
        Catch ex As Exception
        End Try

        Try


            For z As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(z).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception
        End Try
    End Sub

End Class
