''' <summary>
''' Lets the user tick which entries of GlobalVariable1.Cls_Fld_Displays to keep. OK stores the
''' positions of the unticked entries in Fld_Displays, and Cancel closes without changing it.
''' </summary>
Public Class Frm_Classify_DisplayFields

    Private Sub Frm_Classify_DisplayFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Chk_DisplayFlds.Items.Clear()

        Dim i As Integer

        For i = 0 To GlobalVariable1.Cls_Fld_Displays.Count - 1
            Chk_DisplayFlds.Items.Add(GlobalVariable1.Cls_Fld_Displays.Item(i).ToString)
        Next

        ' The CheckedChanged handler runs only if this value actually changes.
        Chk_DisFld_SelectAll.Checked = True

    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Try
            Dim Cnt As Integer = 0

            Fld_Displays.Clear()

            For Cnt = 0 To Chk_DisplayFlds.Items.Count - 1
                If Chk_DisplayFlds.GetItemChecked(Cnt) = True Then
                    'Nothing
                Else

                    ' Unchecked indices are stored, so four items with 1 and 3 unticked give {1,
                    ' 3}, matching Cls_Fld_Displays order.
                    Fld_Displays.Add(Cnt)
                End If
            Next
        Catch ex As Exception

        End Try

        ' Closes even after a swallowed exception, which can leave Fld_Displays partly filled.
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Chk_DisFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DisFld_SelectAll.CheckedChanged
        If Chk_DisFld_SelectAll.Checked = True Then
            SelectAll(Chk_DisplayFlds)
        ElseIf Chk_DisFld_SelectAll.Checked = False Then
            UnSelectAll(Chk_DisplayFlds)
        End If
    End Sub
End Class
