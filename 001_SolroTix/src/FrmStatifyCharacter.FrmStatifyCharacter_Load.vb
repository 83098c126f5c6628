' Fills the stratify form's pickers from the shared field lists: string fields to stratify,
' numeric then money fields to total, and date fields, each under a placeholder that starts
' selected. Option Compare Text makes string comparisons such as eLambda_Status = "True" ignore
' case.
Option Compare Text

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    Private Sub FrmStatifyCharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cp keeps the name of the workbook active when the form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Stratify Character"
        Else
            QuickTip = "Stratify Character"
        End If

        Try
            Stylize(Me)


            ' Clearing first stops a reloaded form from listing fields twice.
            cboCharStratFieldToStrat.Items.Clear()
            cboCharStratFieldToTotal.Items.Clear()
            Cbo_DateFld.Items.Clear()

            txtResultCharStratMinValue.Clear()
            txtResultCharStratMaxValue.Clear()
            txtResultCharStratIncrementValue.Clear()


            cboCharStratFieldToStrat.Items.Add("-Select Stratify Field-")
            cboCharStratFieldToTotal.Items.Add("-Select Total Field-")
            Cbo_DateFld.Items.Add("-Select Date Field-")

            Dim j As Integer
            For j = 0 To gCFStr.Count - 1
                cboCharStratFieldToStrat.Items.Add(gCFStr(j))
            Next j
            ' Index 0 is the placeholder, so no real field starts selected.
            cboCharStratFieldToStrat.SelectedIndex = 0

            ' Numeric fields are added before money fields in the one total list.
            For j = 0 To gCFNum.Count - 1
                cboCharStratFieldToTotal.Items.Add(gCFNum(j))
            Next j
            For j = 0 To gCFMoney.Count - 1
                cboCharStratFieldToTotal.Items.Add(gCFMoney(j))
            Next j
            cboCharStratFieldToTotal.SelectedIndex = 0

            For j = 0 To gCFDate.Count - 1
                Cbo_DateFld.Items.Add(gCFDate(j))
            Next j
            Cbo_DateFld.SelectedIndex = 0

            AddGroupByFieldsPre(lstGrpSelFlds)


        Catch ex As Exception
        End Try

        ' This check sits outside the Try, so it still runs if filling failed.
        If gCFMoney.Count = 0 And gCFNum.Count = 0 Then
            cboCharStratFieldToTotal.Enabled = False
        End If

    End Sub


End Class
