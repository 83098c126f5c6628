''' <summary>
''' Lets the user choose worksheets of the active workbook and hands the choice to other code
''' through the shared GlobalVariable1.ArrayListWorkSheet. Loading clears that list and fills the
''' check list with each sheet name. OK stores the checked names and closes, while Cancel just
''' closes, leaving the list empty. The select-all box checks or unchecks every entry.
''' </summary>
Public Class Frm_SelectSheet

    Private Sub Frm_SelectSheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalVariable1.ArrayListWorkSheet.Clear()
        Try
            Dim cnt As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            ' Excel's Sheets collection is 1-based, hence 1 To Count; any exception here is
            ' swallowed, leaving the check list partly filled or empty.
            For i As Integer = 1 To cnt
                Dim sheetName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                ' Names are shown and later stored in stripped form, e.g. 'Q1$' becomes Q1.
                sheetName = sheetName.Replace("$", "")
                sheetName = sheetName.Replace("'", "")
                Clb_listofSheets.Items.Add(sheetName)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click

        GlobalVariable1.ArrayListWorkSheet.Clear()
        Try
            ' CheckedListBox indices are 0-based; checked names are added in list order.
            For i As Integer = 0 To Clb_listofSheets.Items.Count - 1
                Dim stateOfCheck As Boolean
                Dim sheet As String = Clb_listofSheets.Items(i).ToString
                stateOfCheck = Clb_listofSheets.GetItemChecked(i)
                If stateOfCheck = True Then
                    GlobalVariable1.ArrayListWorkSheet.Add(Clb_listofSheets.Items(i).ToString())

                End If
            Next
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub Chk_Select_AllSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Select_AllSheets.CheckedChanged
        If Chk_Select_AllSheets.Checked = True Then
            For i As Integer = 0 To Clb_listofSheets.Items.Count - 1
                Clb_listofSheets.SetItemChecked(i, True)
            Next
        Else
            For i As Integer = 0 To Clb_listofSheets.Items.Count - 1
                Clb_listofSheets.SetItemChecked(i, False)
            Next
        End If
    End Sub
End Class
