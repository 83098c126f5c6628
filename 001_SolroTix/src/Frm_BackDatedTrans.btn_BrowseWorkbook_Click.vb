Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' This runs when the button is checked and again when it is unchecked, so the sheet list is
    ''' cleared in both cases and refilled only for the checked state.
    ''' </summary>
    Private Sub rb_CurrentWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        cb_SelectWorksheet.Items.Clear()
        If rb_CurrentWorkbook.Checked = True Then
            txt_WorkbookPath.Visible = False
            btn_BrowseWorkbook.Visible = False

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            With Globals.ThisAddIn.Application
                ' Worksheets holds only worksheets, so chart sheets never appear in the list.
                For Each WSheet In .ActiveWorkbook.Worksheets
                    cb_SelectWorksheet.Items.Add(WSheet.Name)
                Next
            End With
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Display the default Active Sheet in a combobox

            Me.cb_SelectWorksheet.SelectedItem = Globals.ThisAddIn.Application.ActiveSheet.Name
        End If

    End Sub

    ''' <summary>
    ''' Switching to another workbook leaves the sheet list empty until a file is picked with
    ''' Browse.
    ''' </summary>
    Private Sub rb_SelectWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        cb_SelectWorksheet.Items.Clear()
        If rb_SelectWorkbook.Checked = True Then
            txt_WorkbookPath.Visible = True
            btn_BrowseWorkbook.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' On Cancel the current-workbook button is checked again, which raises its CheckedChanged
    ''' handler and refills the list from the active workbook.
    ''' </summary>
    Private Sub btn_BrowseWorkbook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseWorkbook.Click
        ' Set Filter.
        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"
        Dim PDFPath As String
        ' Display the OpenFileDialog form.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Clear ComboBox from old Workbook.
            cb_SelectWorksheet.Items.Clear()
            ' Define new PDFPath
            PDFPath = OpenFileDialog1.FileName
            ' Clearing the name stops the next Browse from opening with the last file already
            ' filled in.
            OpenFileDialog1.FileName = ""
            ' Define new ExcelPath
            Me.txt_WorkbookPath.Text = PDFPath
            Dim WBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim WasOpen As Boolean = False
            ' If opening or reading fails, the list keeps any names added before the failure, and
            ' no sheet is selected.
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Open Workbook and fill ComboBox.
                For Each OpenBook As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                    If String.Equals(OpenBook.FullName, PDFPath, StringComparison.OrdinalIgnoreCase) Then WBook = OpenBook
                Next
                WasOpen = WBook IsNot Nothing
                If Not WasOpen Then WBook = Globals.ThisAddIn.Application.Workbooks.Open(PDFPath)
                ' The sheet names are read from the browsed file's workbook.
                For Each WSheet In WBook.Worksheets
                    cb_SelectWorksheet.Items.Add(WSheet.Name)
                Next
                ' A workbook opened here only to read its sheet names is closed at once without
                ' saving. A workbook that was already open is left open.
                If Not WasOpen Then WBook.Close(False)
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Display the First Worksheet in ComboBox.
                Me.cb_SelectWorksheet.SelectedIndex = 0

            Catch ex As Exception
                If WBook IsNot Nothing AndAlso Not WasOpen Then WBook.Close(False)
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            ' If Cancel. Reset to use the Current Workbook.
            Me.rb_CurrentWorkbook.Checked = True
        End If

    End Sub


End Class
