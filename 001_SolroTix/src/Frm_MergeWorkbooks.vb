Option Compare Text

''' <summary>
''' Organise - Merge Workbooks: copies every worksheet of the chosen workbook files into the
''' active workbook or into a new workbook, each sheet named after its source (made unique).
''' </summary>
Public Class Frm_MergeWorkbooks

    Private Sub Frm_MergeWorkbooks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Merge Workbooks"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        Rb_NewWorkbook.Checked = True
    End Sub

    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_Add.Click
        Using dlg As New OpenFileDialog()
            dlg.Filter = "Excel Workbooks|*.xlsx;*.xlsm;*.xls"
            dlg.Multiselect = True
            If dlg.ShowDialog() = DialogResult.OK Then
                For Each f As String In dlg.FileNames
                    If Not lstWorkbooks.Items.Contains(f) Then lstWorkbooks.Items.Add(f)
                Next
            End If
        End Using
    End Sub

    Private Sub Btn_Remove_Click(sender As Object, e As EventArgs) Handles Btn_Remove.Click
        If lstWorkbooks.SelectedIndex >= 0 Then lstWorkbooks.Items.RemoveAt(lstWorkbooks.SelectedIndex)
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If lstWorkbooks.Items.Count = 0 Then
            MessageBox.Show("Please select the workbooks to merge.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim app = Globals.ThisAddIn.Application
        Dim files As New List(Of String)
        For Each f In lstWorkbooks.Items
            files.Add(f.ToString)
        Next
        Close()
        app.ScreenUpdating = False
        app.DisplayAlerts = False
        Dim merged As Integer = 0
        Try
            Dim target As Object = If(Rb_NewWorkbook.Checked, app.Workbooks.Add(), app.ActiveWorkbook)
            Dim firstNewSheet As Object = If(Rb_NewWorkbook.Checked, target.Worksheets(1), Nothing)
            For Each f As String In files
                Dim source As Object = app.Workbooks.Open(f)
                Dim bookName As String = System.IO.Path.GetFileNameWithoutExtension(f)
                For Each ws In source.Worksheets
                    Dim sheetName As String = CStr(ws.Name)
                    ws.Copy(After:=target.Worksheets(target.Worksheets.Count))
                    target.Activate()
                    Try
                        Dim baseName As String = If(bookName.Length > 15, bookName.Substring(0, 15), bookName) & "_" & sheetName
                        target.ActiveSheet.Name = ListOfSheetNames(If(baseName.Length > 28, baseName.Substring(0, 28), baseName))
                    Catch ex As Exception
                    End Try
                    merged += 1
                Next
                source.Close(SaveChanges:=False)
            Next
            ' The empty sheet a new workbook starts with is removed once sheets were merged.
            If firstNewSheet IsNot Nothing And merged > 0 Then firstNewSheet.Delete()
            target.Activate()
            MessageBox.Show(merged & " worksheet(s) merged.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        app.DisplayAlerts = True
        app.ScreenUpdating = True
    End Sub

End Class
