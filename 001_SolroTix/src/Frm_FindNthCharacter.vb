' Dialog that collects a search value and an occurrence number, checks them, and returns them
' through the shared variables FindNthValue, FindNthOccurrence and FindNthOccurrenceFlag. The flag
' is cleared when the form loads and on Cancel, and it is set only after OK passes every check. A
' True flag after the form closes therefore means both values were stored.
Option Compare Text
Imports System.Windows.Forms

Public Class Frm_FindNthCharacter

    Private Sub Txt_FindOccurrence_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_FindOccurrence.KeyPress
        ' Only digit keys and backspace are let through.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel leaves the flag False, so any stored search values are not marked as valid.
        FindNthOccurrenceFlag = False
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            ' Any exception from opening the help file is caught and ignored, so the dialog stays
            ' open.
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FindNthOccurence.html")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables()
        ' Marks from the previous attempt are removed before the fields are checked again.
        ErrorProvider1.Clear()
        ' Trim makes a whitespace-only entry count as empty.
        If (Txt_FindOccurrence.Text = vbNullString Or Len(Txt_FindOccurrence.Text.Trim) = 0) Then
            ErrorProvider1.SetError(Txt_FindOccurrence, "Please Specify the Nth Occurrence to Find")
            Exit Sub
        End If
        If (Txt_FindValue.Text = vbNullString Or Len(Txt_FindValue.Text.Trim) = 0) Then
            ErrorProvider1.SetError(Txt_FindValue, "Please enter the find value")
            Exit Sub
        End If
        Dim occurrence As Integer
        ' TryParse rejects text that overflows Int32, such as "99999999999". Entries like "0" or
        ' "00" parse to zero and are also refused.
        If Not Integer.TryParse(Txt_FindOccurrence.Text, occurrence) OrElse occurrence = 0 Then
            ErrorProvider1.SetError(Txt_FindOccurrence, "Could not find the specified Occurrence")
            Exit Sub
        End If
        FindNthValue = Txt_FindValue.Text
        FindNthOccurrence = CInt(Txt_FindOccurrence.Text)
        ' The flag is set only after both values are stored.
        FindNthOccurrenceFlag = True
        Me.Close()
        Exit Sub
    End Sub

    Private Sub Frm_FindNthCharacter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clearing the flag here keeps an earlier OK from carrying over into this showing.
        FindNthOccurrenceFlag = False
    End Sub
End Class
