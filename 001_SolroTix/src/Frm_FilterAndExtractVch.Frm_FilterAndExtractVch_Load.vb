' Sets up the Filter And Extract form. On load it fills a field dropdown and a checklist from the
' global field lists, and stores the active workbook's name in Cp. When the user picks a field, it
' clears the value list and shows the input group that matches that field's type.
Option Strict Off
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    Private Sub Frm_FilterAndExtractVch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'This form is used by all 4 versions, Thus QucikTip should be displayed in Individual version respectively
        If TCAAT_SelectState Then
            QuickTip = "Filter And Extract"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "Filter And Extract"
        ElseIf AutoTCAAT_SelectState Then
            QuickTip = "Filter And Extract"
        Else       'Commercial TCAAT
            QuickTip = "Filter And Extract"
        End If

        ' Any exception raised while filling the lists is swallowed, so the form keeps whatever
        ' items were added before the failure.
        Try
            Cbo_SelectFldToFilter.Items.Clear()

            Chlb_SelectCommonFlds.Items.Clear()

            ' The placeholder sits at index 0. Setting SelectedIndex to 0 below raises
            ' SelectedIndexChanged for it, and that matches no type list.
            Cbo_SelectFldToFilter.Items.Add("--Please select field--")

            For i As Integer = 0 To gCFOrderFields.Count - 1
                Cbo_SelectFldToFilter.Items.Add(gCFOrderFields(i).ToString())

                'Here condition is applied so that teh user cannot select anything except string and number.
                If gCFDate.Contains(gCFOrderFields(i).ToString()) Then
                Else
                    ' Only fields found in gCFDate are left out of the checklist. Any other field
                    ' is added, even one that is in neither gCFNum nor gCFStr.
                    Chlb_SelectCommonFlds.Items.Add(gCFOrderFields(i).ToString())
                End If
            Next

            Cbo_SelectFldToFilter.SelectedIndex = 0

        Catch ex As Exception

        End Try

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

    End Sub

    Private Sub Cbo_SelectFldToFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SelectFldToFilter.SelectedIndexChanged
        ' The list is cleared on every selection change, so values entered for the previous field
        ' do not carry over.
        Lst_SelectEnterValue.Items.Clear()

        Try
            Dim SelectedFieldName As String = Cbo_SelectFldToFilter.SelectedItem.ToString()

            ' The lists are checked in order: date, then numeric, then character. A name found in
            ' none of them, such as the placeholder, leaves all three groups as they were. A
            ' Nothing SelectedItem throws, and the Catch swallows it.
            If gCFDate.Contains(SelectedFieldName) Then
                Grp_Date_RadioUserInput.Visible = True
                Grp_Numeric_RadioUserInput.Visible = False
                Grp_Character_RadioUserInput.Visible = False

            ElseIf gCFNum.Contains(SelectedFieldName) Then
                Grp_Date_RadioUserInput.Visible = False
                Grp_Numeric_RadioUserInput.Visible = True
                Grp_Character_RadioUserInput.Visible = False

            ElseIf gCFStr.Contains(SelectedFieldName) Then
                Grp_Date_RadioUserInput.Visible = False
                Grp_Numeric_RadioUserInput.Visible = False
                Grp_Character_RadioUserInput.Visible = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        Lst_SelectEnterValue.Items.Clear()
    End Sub

End Class
