Option Compare Text

''' <summary>
''' Save As: asks for the file the result is to be saved to and its type. The callers read the
''' choice from SavaAsFilename and SaveAsFileExt ("txt" = tab separated, "csv" = comma
''' separated); Cancel leaves SavaAsFilename empty.
''' </summary>
Public Class FrmSaveAs

    Private Sub FrmSaveAs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SavaAsFilename = Nothing
        SaveAsFileExt = Nothing
        cboFileType.Items.AddRange(New Object() {"Text (Tab delimited) (*.txt)", "CSV (Comma delimited) (*.csv)"})
        cboFileType.SelectedIndex = 0
    End Sub

    Private Function SelectedExt() As String
        Return If(cboFileType.SelectedIndex = 1, "csv", "txt")
    End Function

    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Using dlg As New SaveFileDialog()
            dlg.Filter = "Text (Tab delimited) (*.txt)|*.txt|CSV (Comma delimited) (*.csv)|*.csv"
            dlg.FilterIndex = cboFileType.SelectedIndex + 1
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                txtFileName.Text = dlg.FileName
                cboFileType.SelectedIndex = dlg.FilterIndex - 1
            End If
        End Using
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Trim(txtFileName.Text) = "" Then
            MessageBox.Show("Please enter the file name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim fileName As String = Trim(txtFileName.Text)
        If System.IO.Path.GetExtension(fileName) = "" Then fileName &= "." & SelectedExt()
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(fileName))) Then
            MessageBox.Show("The folder does not exist", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        SavaAsFilename = fileName
        SaveAsFileExt = SelectedExt()
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavaAsFilename = Nothing
        SaveAsFileExt = Nothing
        Close()
    End Sub

End Class
