Partial Public Class Frm_Split_Worksheets
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Split_Worksheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both branches give the same caption, which titles the error box below.
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Split Workbook"
        Else
            QuickTip = "Split Workbook"
        End If


        Try
            AvailableSheets = New ArrayList
            ' Application.Worksheets lists only the sheets of the active workbook, so chart sheets
            ' and other open workbooks are not offered.
            For Each objWorkSheet In Globals.ThisAddIn.Application.Worksheets
                AvailableSheets.Add(objWorkSheet.Name)
            Next
            For i As Integer = 0 To AvailableSheets.Count - 1
                Dim strExlFile As String
                strExlFile = AvailableSheets(i).ToString
                ' Apostrophes and any trailing "$" are stripped from the shown name, and that
                ' shown text is later used to look the sheet up.
                strExlFile = strExlFile.Replace("'", "")
                strExlFile = strExlFile.TrimEnd("$")
                lstAvlSheets.Items.Add(strExlFile)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, QuickTip, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click
        Try
            ' Cancelling the dialog leaves the existing path unchanged.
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
        ' The mode flag picks both the help file and the topic anchor.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_Split_Wrkbok")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_SplitWorkbook")
        End If

    End Sub

    ''' <summary>
    ''' Saves each sheet ticked in lstAvlSheets as a workbook of its own in the folder chosen in
    ''' Txt_ExistingLocation, named after the sheet (after Txt_TempName and "_" when a name is
    ''' entered), copying the sheet's cells the way Merge Worksheets does.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Items are collected in list order, so files are written in that order.
        Dim SelectedSheets As New ArrayList
        For i As Integer = 0 To lstAvlSheets.Items.Count - 1
            If lstAvlSheets.GetItemChecked(i) Then SelectedSheets.Add(lstAvlSheets.Items(i).ToString)
        Next
        ' These checks exit before any Excel setting is changed, so nothing needs restoring.
        If SelectedSheets.Count = 0 Then
            MessageBox.Show("Please select at least one worksheet to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Trim(Txt_ExistingLocation.Text) = "" OrElse Not System.IO.Directory.Exists(Txt_ExistingLocation.Text) Then
            ErrorProvider1.SetError(Txt_ExistingLocation, "Please select the folder to save the workbooks in")
            Exit Sub
        End If
        ErrorProvider1.Clear()
        ' With alerts off, SaveAs replaces an existing file of the same name without asking.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        GlobalVariable1.STartProgressBar()
        ' Workbooks.Add makes the new book active, so the source is remembered by name and
        ' reactivated at the start of each pass.
        Dim SourceBook As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try
            For Each SheetName As String In SelectedSheets
                ' For example, prefix "Q1" and sheet "Sales" give "Q1_Sales.xlsx"; a blank prefix
                ' gives "Sales.xlsx".
                Dim NewFilename As String = If(Trim(Txt_TempName.Text) = "", "", Trim(Txt_TempName.Text) & "_") & SheetName & ".xlsx"
                Globals.ThisAddIn.Application.Workbooks.Item(SourceBook).Activate()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetName).Select()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetName).Cells.Select()
                Globals.ThisAddIn.Application.Selection.copy()
                Globals.ThisAddIn.Application.Workbooks.Add()
                ' If the rename fails, the error is ignored and the new sheet keeps Excel's
                ' default name.
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(System.IO.Path.Combine(Txt_ExistingLocation.Text, NewFilename))
                ' Closing the copy makes the next reactivation and Add start from the source
                ' again.
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
            Next
            Globals.ThisAddIn.Application.Workbooks.Item(SourceBook).Activate()
            GlobalVariable1.EndProgressBar()
            MessageBox.Show("Successfully saved the selected sheets as workbooks in " & Txt_ExistingLocation.Text & ".", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' This is reached after success and after a caught error alike, so the Excel settings are
        ' always restored before the form closes.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Close()
    End Sub
End Class
