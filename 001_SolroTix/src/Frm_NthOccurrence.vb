' Collects a find value, a positive occurrence count and a field chosen from gCFOrderFields. On OK
' it validates the input, writes the results to the shared globals Occurrence_FindVal,
' Occurrence_PositionNum and gReFirstFld, and closes. Cancel clears only the two occurrence
' values. The help topic depends on which select-state flag is set.
Option Compare Text

Public Class Frm_NthOccurrence

    Private SelectFld As String = Nothing

    Private Sub Frm_NthOccurrence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Nth Occurrence"
        ElseIf (eCAAT_TS_SelectState = True) Then
            QuickTip = "Nth Occurrence"
        Else
            QuickTip = "Nth Occurrence"
        End If

        Try
            Stylize(Me)

            cboSelectField.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                cboSelectField.Items.Add(gCFOrderFields(i))
            Next

            cboSelectField.Focus()
            ' If gCFOrderFields is empty, this line throws and the empty Catch swallows it, so
            ' ResumeLayout is skipped.
            cboSelectField.SelectedIndex = 0

            Me.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel leaves gReFirstFld as it was.
        Occurrence_FindVal = Nothing
        Occurrence_PositionNum = Nothing
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FindNthOccurence.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "NthOccurence.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FindNthOccurence.html")
        End If

    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' This runs before validation, so it runs even when the form stays open on an input error.
        Call EmptyGlobalVariables()
        Me.ErrorProvider1.Clear()
        Try
            ' In VB, an empty string equals Nothing, and the Trim check also rejects input that is
            ' only spaces.
            If (Txt_FindValue.Text = Nothing) Or (Len(Txt_FindValue.Text.Trim) = 0) Then
                ErrorProvider1.SetError(Txt_FindValue, "Specify the Find Value")
                Exit Sub
            End If

            ' A count of zero keeps the form open with the error icon shown beside the box.
            If (Txt_NoOfOccurence.Value = 0) Then
                ErrorProvider1.SetError(Txt_NoOfOccurence, "Specify No Of Occurence greater than 0.")
                Exit Sub
            End If

            Occurrence_FindVal = Txt_FindValue.Text
            Occurrence_PositionNum = CInt(Txt_NoOfOccurence.Value)

            ' The If operator substitutes an empty string when the combo text is Nothing.
            Me.SelectFld = If(Me.cboSelectField.Text, "")
            gReFirstFld = SelectFld
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once ShowDialog returns.
        Using Quick As New Frm_TipOftheDay
            Quick.ShowDialog()
        End Using
    End Sub
End Class
