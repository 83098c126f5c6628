''' <summary>
''' Lets the user pick one or more assessee types from ten check boxes and records the matching
''' fixed labels in AryVerifyPattern2. Loading the form empties that collection, so each opening
''' starts with no selection. OK refuses to go on while every box is clear; otherwise it adds one
''' label per ticked box and closes the form. Cancel closes without adding anything, leaving the
''' collection as empty as Load left it. The select-all box only pushes its own state down to the
''' ten boxes.
''' </summary>
Public Class Frm_AssesseeType
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Try
            ' All ten boxes are read because plain And does not short-circuit. If none is ticked,
            ' the message is shown and Exit Sub leaves the handler with the form still open,
            ' skipping both the additions and the Close below.
            If Chk_C.Checked = False And Chk_F.Checked = False And Chk_T.Checked = False And Chk_G.Checked = False And Chk_P.Checked = False And _
               Chk_H.Checked = False And Chk_A.Checked = False And Chk_B.Checked = False And Chk_L.Checked = False And Chk_J.Checked = False Then
                MessageBox.Show("Please select at least one from ""Assessee Type"" to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
        Catch ex As Exception

        End Try





        ' Labels are added in this block's order, not in the order of the check above. For
        ' example, ticking C and G yields "Company" followed by "Govt".
        Try

            If Me.Chk_C.Checked = True Then
                AryVerifyPattern2.Add("Company")

            ElseIf Me.Chk_C.Checked = False Then
                ' Each Else branch removes the label for an unticked box. Because Load cleared the
                ' collection and this handler closes the form after a single pass, that label has
                ' not been added during this opening.
                AryVerifyPattern2.Remove("Company")

            End If
            If Me.Chk_P.Checked = True Then
                AryVerifyPattern2.Add("Individual")

            ElseIf Me.Chk_P.Checked = False Then
                AryVerifyPattern2.Remove("Individual")
            End If

            If Me.Chk_H.Checked = True Then
                AryVerifyPattern2.Add("HUF(Hindu Undivided Family)")

            ElseIf Me.Chk_H.Checked = False Then
                AryVerifyPattern2.Remove("HUF(Hindu Undivided Family)")
            End If

            If Me.Chk_F.Checked = True Then
                AryVerifyPattern2.Add("Firm")

            ElseIf Me.Chk_F.Checked = False Then
                AryVerifyPattern2.Remove("Firm")
            End If

            If Me.Chk_A.Checked = True Then
                AryVerifyPattern2.Add("Association of Persons(AOP)")

            ElseIf Me.Chk_A.Checked = False Then
                AryVerifyPattern2.Remove("Association of Persons(AOP)")
            End If

            If Me.Chk_T.Checked = True Then
                AryVerifyPattern2.Add("AOP(Trust)")

            ElseIf Me.Chk_T.Checked = False Then
                AryVerifyPattern2.Remove("AOP(Trust)")
            End If

            If Me.Chk_B.Checked = True Then
                AryVerifyPattern2.Add("Body of Individuals(BOI)")

            ElseIf Me.Chk_B.Checked = False Then
                AryVerifyPattern2.Remove("Body of Individuals(BOI)")
            End If

            If Me.Chk_L.Checked = True Then
                AryVerifyPattern2.Add("Local Authority")

            ElseIf Me.Chk_L.Checked = False Then
                AryVerifyPattern2.Remove("Local Authority")
            End If

            If Me.Chk_J.Checked = True Then
                AryVerifyPattern2.Add("Artificial Juridical Person")

            ElseIf Me.Chk_J.Checked = False Then
                AryVerifyPattern2.Remove("Artificial Juridical Person")
            End If

            If Me.Chk_G.Checked = True Then
                AryVerifyPattern2.Add("Govt")

            ElseIf Me.Chk_G.Checked = False Then
                AryVerifyPattern2.Remove("Govt")
            End If

        Catch ex As Exception

        End Try
        ' Any exception in the block above is swallowed, so the form still closes even if only
        ' some labels were added.
        Me.Close()

    End Sub

    Private Sub Frm_AssesseeType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing here discards labels left from an earlier opening, so the collection holds only
        ' this session's choices.
        AryVerifyPattern2.Clear()
    End Sub

    ''' <summary>
    ''' This handles Click, not CheckedChanged, so it runs only when the user clicks this box.
    ''' Ticking or clearing individual boxes never updates the select-all box's own state.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Try

            If Chk_SelectAll.Checked = True Then
                Chk_C.Checked = True
                Chk_F.Checked = True
                Chk_T.Checked = True
                Chk_G.Checked = True
                Chk_P.Checked = True
                Chk_H.Checked = True
                Chk_A.Checked = True
                Chk_B.Checked = True
                Chk_L.Checked = True
                Chk_J.Checked = True

            Else
                Chk_C.Checked = False
                Chk_F.Checked = False
                Chk_T.Checked = False
                Chk_G.Checked = False
                Chk_P.Checked = False
                Chk_H.Checked = False
                Chk_A.Checked = False
                Chk_B.Checked = False
                Chk_L.Checked = False
                Chk_J.Checked = False

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
