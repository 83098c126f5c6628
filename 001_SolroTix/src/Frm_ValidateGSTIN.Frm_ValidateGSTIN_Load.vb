' On load, records the active workbook's name, sets a QuickTip caption from whichever selection
' flag is first true, clears three pattern lists, and fills two column combo boxes and a field
' list from shared collections.
Option Compare Text

Partial Public Class Frm_ValidateGSTIN
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ValidateGSTIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then

        End If
        'QuirkTip RELATED
        If GSTCAAT_SelectState = True Then
            ' Flags are tested in this order and the first true one decides the caption, so later
            ' flags are ignored when an earlier one is set.
            QuickTip = "Validate GSTIN"
        ElseIf TCAAT_Pro_SelectState = True Then
            QuickTip = "GSTIN"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Vallidate GSTIN"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "GSTIN"
        ElseIf AutoTCAAT_SelectState = True Then
            QuickTip = "Vallidate GSTIN"
        Else
            QuickTip = "Vallidate GSTIN"
        End If
        'QuirkTip RELATED

        AryVerifyPattern.Clear()
        AryVerifyPattern1.Clear()
        AryVerifyPattern2.Clear()
        ' The placeholder sits at index 0, so each gCFStr item i lands at combo index i + 1.
        Cbo_SelectColumn.Items.Add("--Please Select Column Name--")
        Cbo_GSTINField.Items.Add("--Please Select Column Name--")

        For i As Integer = 0 To gCFStr.Count - 1

            Cbo_SelectColumn.Items.Add(gCFStr.Item(i).ToString)
        Next
        Cbo_SelectColumn.SelectedIndex = 0

        For i As Integer = 0 To gCFStr.Count - 1

            Cbo_GSTINField.Items.Add(gCFStr.Item(i).ToString)
        Next
        Cbo_GSTINField.SelectedIndex = 0


        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(i).ToString)
            Next
            ' Any exception while filling the list is swallowed, which skips this line and leaves
            ' the box unchecked.
            Chk_LstSelFldSelAll.Checked = True
        Catch EX As Exception

        End Try

    End Sub


End Class
