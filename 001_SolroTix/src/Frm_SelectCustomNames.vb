' Lets the user pick an entry from lst_CustomName and either delete that defined name from the
' Excel application's Names collection or write it into the active cell as a formula. Both actions
' need a selection first and close the form once done. The help and quick-tip buttons open a help
' topic chosen by the BI/TS state flags or a modal tip dialog. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Security.Permissions
Public Class Frm_SelectCustomNames
    Public storeCustom_Name As String = Nothing
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub btn_Delete_Click(sender As Object, e As EventArgs) Handles btn_Delete.Click
        ' The list item is used as the key into Names, so it must match an existing defined name.
        If (lst_CustomName.SelectedItem = Nothing) Then
            MessageBox.Show("Select a name from list to Delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Globals.ThisAddIn.Application.Names.Item(lst_CustomName.SelectedItem.ToString).Delete()
            MessageBox.Show("Selected Named Range is deleted from list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    Private Sub btn_Add_Click(sender As Object, e As EventArgs) Handles btn_Add.Click
        If (lst_CustomName.SelectedItem = Nothing) Then
            MessageBox.Show("Select a name from list to Insert", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' For an item "Tax" the cell gets "=Tax", so it evaluates the named range.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=" & lst_CustomName.SelectedItem.ToString
            MessageBox.Show("Selected Named Range is inseted to the active cell", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' The BI flag is checked first, so it wins when both flags are set.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CreateCustomFunctions.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CreateCustomFunctions.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CreateCustomFunctions.html")
        End If
    End Sub
    Private Sub Frm_SelectCustomNames_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            ' Every branch assigns the same tip text.
            QuickTip = "Create Custom Functions"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Create Custom Functions"
        Else
            QuickTip = "Create Custom Functions"
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using objTipoftheDay As New Frm_TipOftheDay
            objTipoftheDay.ShowDialog()
        End Using
    End Sub
End Class
