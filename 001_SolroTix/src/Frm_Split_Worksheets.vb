Partial Public Class Frm_Split_Worksheets
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Split_Worksheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_TS_SelectState = True Then
            QuickTip = "Split Workbook"
        Else
            QuickTip = "Split Workbook"
        End If


        Try
            AvailableSheets = New ArrayList
            ' Worksheets excludes chart sheets, so they are never listed. Items keep the active
            ' workbook's tab order.
            For Each objWorkSheet In Globals.ThisAddIn.Application.Worksheets
                AvailableSheets.Add(objWorkSheet.Name)
            Next
            For i As Integer = 0 To AvailableSheets.Count - 1
                Dim strExlFile As String
                strExlFile = AvailableSheets(i).ToString
                ' Every apostrophe and any trailing dollar signs are removed, so the listed text
                ' can differ from the real sheet name, e.g. Bob's$ lists as Bobs.
                strExlFile = strExlFile.Replace("'", "")
                strExlFile = strExlFile.TrimEnd("$")
                lstAvlSheets.Items.Add(strExlFile)
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click
        Try
            ' The path box changes only on OK, so cancelling the browser keeps any earlier path.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The flag picks both the help file and the topic anchor.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_Split_Wrkbok")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_SplitWorkbook")
        End If

    End Sub
End Class
