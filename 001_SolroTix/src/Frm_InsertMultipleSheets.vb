Option Compare Text

''' <summary>
''' Insert Multiple Copies: inserts the given number of copies of the active worksheet, or of the
''' selected range (each pasted at A1 of a new sheet), after the active sheet.
''' </summary>
Public Class Frm_InsertMultipleSheets

    Private Sub Frm_InsertMultipleSheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Insert Multiple Copies"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        Try
            txtSheetName.Text = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
            txtRange.Text = CStr(Globals.ThisAddIn.Application.Selection.Address).Replace("$", "")
        Catch ex As Exception
        End Try
        rbEntireSheet.Checked = True
    End Sub

    Private Sub rbSelectedRange_CheckedChanged(sender As Object, e As EventArgs) Handles rbSelectedRange.CheckedChanged
        txtRange.Enabled = rbSelectedRange.Checked
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Dim copies As Integer = CInt(nudCopies.Value)
        If Trim(txtSheetName.Text) = "" Then
            MessageBox.Show("Please enter the sheet name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim app = Globals.ThisAddIn.Application
        Dim source As Object = app.ActiveSheet
        Dim sourceRange As Object = Nothing
        If rbSelectedRange.Checked Then
            Try
                sourceRange = source.Range(Trim(txtRange.Text))
            Catch ex As Exception
                MessageBox.Show("Please select a valid range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End If
        Close()
        app.ScreenUpdating = False
        app.DisplayAlerts = False
        Try
            Dim after As Object = source
            For i As Integer = 1 To copies
                Dim newSheet As Object
                If sourceRange Is Nothing Then
                    source.Copy(After:=after)
                    newSheet = app.ActiveSheet
                Else
                    newSheet = app.ActiveWorkbook.Worksheets.Add(After:=after)
                    sourceRange.Copy(Destination:=newSheet.Range("A1"))
                End If
                Try
                    newSheet.Name = ListOfSheetNames(Trim(txtSheetName.Text) & "_" & i)
                Catch ex As Exception
                End Try
                after = newSheet
            Next
            source.Activate()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        app.DisplayAlerts = True
        app.ScreenUpdating = True
    End Sub

End Class
