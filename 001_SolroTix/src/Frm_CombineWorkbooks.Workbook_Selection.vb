' Lets the user choose workbooks (only the active one, or every Excel file in a folder), lists
' their worksheets, and copies the chosen worksheets into one new workbook. The form load and the
' two radio handlers fill the workbook and worksheet lists. Ticking a workbook in folder mode
' opens it briefly to add its sheet names. Btn_OK_Click then does the combining. The handlers
' share xDirect (the chosen folder with a trailing backslash, used to open every listed file), Cp
' (the active workbook's name, kept out of the folder list) and Ary_SelectedWorkSheetName. Option
' Compare Text makes every = and <> string test here case-insensitive.
Option Compare Text

Imports System.Timers
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form


    Private Sub Frm_CombineWorkbooks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every branch sets the same text, so the tip does not depend on the select states.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Combine Multiple Workbooks"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Combine Multiple Workbooks"
        Else
            QuickTip = "Combine Multiple Workbooks"
        End If

        ' In active-workbook mode only the active workbook is listed, so its list is locked.
        Chk_SelectWorkbook.Enabled = False

        Dim w_bk As String = Nothing
        w_bk = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        Chk_SelectWorkbook.Items.Clear()
        Chk_SelectWorkbook.Items.Add(w_bk)

        Chk_SelectWorksheets.Items.Clear()
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            Chk_SelectWorksheets.Items.Add(ws.Name)
        Next

        ' The one workbook entry is ticked here, which lets Btn_OK's check of CheckedItems pass
        ' without user action.
        GlobalVariable1.SelectAll(Chk_SelectWorkbook)

        Org_ActiveWorkBook = w_bk
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' Clears sheet names gathered by an earlier use of the form, so Btn_OK only sees this
        ' session's choices.
        Ary_SelectedWorkSheetName.Clear()
    End Sub


    ''' <summary>
    ''' Rebuilds the same lists as the form load. The step label drops to 4 because the Btn_Add step
    ''' is hidden.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged

        If Rb_ActiveWorkbook.Checked = True Then
            Label4.Visible = False
            Btn_Add.Visible = False
            Label5.Text = "STEP 4:"
            Chk_SelectWorkbook.Enabled = False

            Dim w_bk As String = Nothing
            w_bk = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            Chk_SelectWorkbook.Items.Clear()
            Chk_SelectWorkbook.Items.Add(w_bk)

            Chk_SelectWorksheets.Items.Clear()
            For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                Chk_SelectWorksheets.Items.Add(ws.Name)
            Next

            GlobalVariable1.SelectAll(Chk_SelectWorkbook)
        End If
    End Sub

    ''' <summary>
    ''' The workbook list is not cleared here, so the active workbook entry added at load stays
    ''' first and the folder's files follow it.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged

        If Rb_MultipleWorkbook.Checked = True Then

            Label4.Visible = True
            Btn_Add.Visible = True
            Label5.Text = "STEP 5:"
            Chk_SelectWorkbook.Enabled = True

            Try
                Dim FD As New System.Windows.Forms.FolderBrowserDialog
                Dim ISNewFolder As Boolean = Not FD.ShowNewFolderButton
                Dim result As DialogResult = FD.ShowDialog
                If result = System.Windows.Forms.DialogResult.OK Then
                    Dim FolderPath As String = FD.SelectedPath

                    ' Count is the number of characters in the path, so an empty path skips the
                    ' scan.
                    If FD.SelectedPath.Count <> 0 Then

                        ' The trailing backslash is needed because workbooks are later opened with
                        ' xDirect & name.
                        xDirect = FolderPath & "\"
                        ' Dir with a path returns the first file name in it, or "" if there is
                        ' none. Each later Dir() call continues the same listing.
                        xFname = Dir(xDirect)

                        ' The active workbook is already listed, so a file with its name is
                        ' skipped.
                        If Cp = xFname Then
                        Else
                            ' The name is lowered for String.Contains, and ".xls" also matches ".xlsx"
                            ' and ".xlsm", so the first two tests add nothing.
                            If CStr(xFname).Contains(".xlsx") Or CStr(xFname).Contains(".xlsm") Or CStr(xFname).ToLower().Contains(".xls") Then
                                Chk_SelectWorkbook.Items.Add(xFname)
                            End If
                        End If

                        ' Each pass fetches the next name before testing it. For a.xlsx, b.txt,
                        ' c.xlsm returned in that order: a.xlsx is added above, then b.txt is
                        ' skipped and c.xlsm added. The final "" fails the extension test and ends
                        ' the loop.
                        While xFname <> "" 'blank string
                            xFname = Dir() 'get all the files in the folder!
                            Dim str As String = ""
                            Try
                                str = xFname
                            Catch ex As Exception
                                str = xFname.ToString
                            End Try
                            If (str.Contains(".xlsx") Or str.Contains(".xlsm") Or str.ToLower().Contains(".xls")) Then
                                If Cp = xFname Then
                                Else
                                    Chk_SelectWorkbook.Items.Add(xFname)
                                End If
                            End If

                        End While

                    End If
                Else
                    ' On cancel the sub leaves before Txt_SelectedPath is updated.
                    GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            ' If an error came before xDirect was set, this shows the folder from an earlier pick.
            Txt_SelectedPath.Text = xDirect
        End If
    End Sub

    Private Sub Chk_SelectWorkbook_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectWorkbook.SelectedIndexChanged
        ' Alerts and screen updating are off while workbooks open and close. Every Exit Sub below
        ' still passes through the outer Finally, which turns them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        Try

            ' A null SelectedItem throws here; the empty Catch lets the code carry on, and the
            ' same error at ActiveSheetName is then reported.
            Dim chBox As String = Chk_SelectWorkbook.SelectedItem.ToString()


            For i As Integer = 0 To Chk_SelectWorkbook.Items.Count - 1

                ' The first entry matching the selected text decides; an unticked workbook exits
                ' without listing anything.
                If chBox = Chk_SelectWorkbook.Items(i).ToString() Then
                    If Chk_SelectWorkbook.GetItemChecked(i) = True Then


                    Else
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


        '' when click active workbook disable the checked box.
        If Rb_ActiveWorkbook.Checked = True Then
            ' In active-workbook mode the sheets were already listed at load.
            Exit Sub
        Else

        End If


        GlobalVariable1.STartProgressBar()

        Try

            Dim CurrentWorkBookName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ActiveSheetName = Chk_SelectWorkbook.SelectedItem.ToString

            ' The active workbook's sheets were listed at load, so selecting it would add them
            ' twice.
            If CurrentWorkBookName = ActiveSheetName Then
                GlobalVariable1.EndProgressBar()
                Exit Sub
            End If

            ' A workbook that is already open is read as it is and left open, so its unsaved
            ' changes stay.
            Dim WasOpen As Boolean = False
            For Each wb As Object In Globals.ThisAddIn.Application.Workbooks
                If wb.Name = ActiveSheetName Then WasOpen = True
            Next
            ' Only a workbook that is not already open is opened, from the chosen folder.
            If Not WasOpen Then Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim sh As Integer = 0
            ' Sheets also counts chart sheets, while Btn_OK copies only Worksheets.
            sh = Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Sheets.Count


            For i = 1 To sh

                SheetName = Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Sheets(i).Name
                ' Both branches add the name, so every sheet is listed. A name shared by two
                ' workbooks appears twice.
                If SheetName = AVSheet Then

                    Chk_SelectWorksheets.Items.Add(SheetName)
                Else
                    Chk_SelectWorksheets.Items.Add(SheetName)
                End If

            Next

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Only a workbook opened above is closed, and with alerts off no save prompt appears.
            If Not WasOpen Then Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


        GlobalVariable1.EndProgressBar()
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then

            GlobalVariable1.SelectAll(Chk_SelectWorksheets)
        Else
            GlobalVariable1.UnSelectAll(Chk_SelectWorksheets)
        End If
    End Sub


    ''' <summary>
    ''' The chosen folder is where Btn_OK saves the new workbook; if left empty, the active
    ''' workbook's folder is used.
    ''' </summary>
    Private Sub Btn_Selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Combines the chosen worksheets (all sheets with Rb_AllWorkSheets, else those ticked now and
    ''' those added with Btn_Add) of the workbooks ticked in Chk_SelectWorkbook into one new workbook
    ''' saved as Txt_FileName in Txt_ExistingLocation: each sheet's cells are copied to a sheet of
    ''' the same name (special characters removed with Chk_HarmoniseWorkSheetName, the row given in
    ''' Txt_IgnoreNoOfRows removed with Chk_IgnoreNoOfRows). Then the index sheet (Chk_IndexSheet)
    ''' is added and, with Chk_AppendFiles, the matching sheets are appended to the first one.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Names ticked now join those gathered earlier, without duplicates. A name matches that
        ' sheet in every chosen workbook.
        For Each Item As Object In Chk_SelectWorksheets.CheckedItems
            If Not Ary_SelectedWorkSheetName.Contains(Item.ToString) Then Ary_SelectedWorkSheetName.Add(Item.ToString)
        Next
        If Chk_SelectWorkbook.CheckedItems.Count = 0 OrElse (Rb_SelectedWorkSheets.Checked AndAlso Ary_SelectedWorkSheetName.Count = 0) Then
            MessageBox.Show("Please select atleast one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Trim(Txt_FileName.Text) = "" Then
            MessageBox.Show("Please enter the name of the workbook to create.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A blank location falls back to the active workbook's folder.
        Dim Folder As String = If(Trim(Txt_ExistingLocation.Text) = "", Globals.ThisAddIn.Application.ActiveWorkbook.Path, Trim(Txt_ExistingLocation.Text))
        Dim App As Object = Globals.ThisAddIn.Application
        ' With alerts off, SaveAs below replaces an existing file of that name without asking.
        App.DisplayAlerts = False
        App.ScreenUpdating = False
        GlobalVariable1.STartProgressBar()
        Try
            ' The ticked names are copied first, because opening and closing books below changes
            ' the active workbook.
            Dim Books As New ArrayList(Chk_SelectWorkbook.CheckedItems)
            App.Workbooks.Add()
            App.ActiveWorkbook.SaveAs(System.IO.Path.Combine(Folder, Trim(Txt_FileName.Text) & ".xlsx"))
            ' NewBook is reactivated before each paste, since opening a source book makes that
            ' book active.
            Dim NewBook As String = App.ActiveWorkbook.Name
            Dim Copied As New ArrayList
            For Each Book As Object In Books
                Dim Opened As Boolean = False
                Dim WasOpen As Boolean = False
                For Each wb As Object In App.Workbooks
                    If wb.Name = Book.ToString Then WasOpen = True
                Next
                If Not WasOpen Then
                    App.Workbooks.Open(xDirect & Book.ToString)
                    Opened = True
                End If
                For Each Sheet As Object In App.Workbooks(Book.ToString).Worksheets
                    ' With all worksheets chosen, every sheet of each book is copied.
                    If Rb_SelectedWorkSheets.Checked AndAlso Not Ary_SelectedWorkSheetName.Contains(Sheet.Name) Then Continue For
                    Sheet.Cells.Copy()
                    App.Workbooks(NewBook).Activate()
                    ' Each sheet goes after the last one, so the order follows the order of the
                    ' books and their sheets.
                    App.ActiveWorkbook.Sheets.Add(After:=App.ActiveWorkbook.Sheets(App.ActiveWorkbook.Sheets.Count))
                    Dim NewName As String = Sheet.Name
                    ' For example "Q1 Sales-East" becomes "Q1SalesEast".
                    If Chk_HarmoniseWorkSheetName.Checked Then NewName = System.Text.RegularExpressions.Regex.Replace(NewName, "[^A-Za-z0-9_]", "")
                    Try
                        ' A rename that throws, such as a clashing name, is ignored, and the sheet
                        ' keeps the name Excel gave it.
                        App.ActiveSheet.Name = GlobalVariable1.ListOfSheetNames(NewName)
                    Catch ex As Exception
                    End Try
                    App.ActiveSheet.Paste()
                    ' Val reads the leading number, and only that single row is deleted. "2"
                    ' removes row 2 and shifts the rows below up, while text such as "abc" gives 0
                    ' and deletes nothing.
                    If Chk_IgnoreNoOfRows.Checked AndAlso Val(Txt_IgnoreNoOfRows.Text) > 0 Then
                        App.ActiveSheet.Rows(CInt(Val(Txt_IgnoreNoOfRows.Text))).Delete(Shift:=Excel.XlDirection.xlUp)
                    End If
                    App.ActiveSheet.Range("A1").Select()
                    ' Copied keeps the final names; they protect these sheets from the cleanup
                    ' below and feed the append step.
                    Copied.Add(App.ActiveSheet.Name)
                Next
                ' Books that were open beforehand stay open.
                If Opened Then App.Workbooks(Book.ToString).Close()
            Next
            App.Workbooks(NewBook).Activate()
            For Each Sheet As Object In App.ActiveWorkbook.Worksheets
                ' This removes the blank starting sheets of the new workbook; a copied sheet is
                ' kept even if it is empty.
                If Not Copied.Contains(Sheet.Name) AndAlso App.WorksheetFunction.CountA(Sheet.UsedRange) = 0 Then Sheet.Delete()
            Next
            If Chk_IndexSheet.Checked Then IndexSheet()
            App.ActiveWorkbook.Save()
            ' Appending needs at least two combined sheets.
            If Chk_AppendFiles.Checked AndAlso Copied.Count > 1 Then
                ' The first combined sheet is the primary sheet; the others that share its columns
                ' are appended to it.
                App.Workbooks(NewBook).Sheets(Copied(0)).Select()
                ' These shared values are set before Fetch_ValidSheets and
                ' AppendFiles_ActiveWorkbook run.
                GlobalVariable1.s = App.ActiveWorkbook.FullName
                Cp = NewBook
                ActiveWorkSheetName = Copied(0).ToString
                AvailableSheets.Clear()
                For Each Name As Object In Copied
                    AvailableSheets.Add(Name)
                Next
                Fetch_ValidSheets()
                AppendFiles_ActiveWorkbook()
            End If
            GlobalVariable1.EndProgressBar()
            MessageBox.Show("Successfully combined the selected worksheets to " & NewBook & ".", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' The Catch does not rethrow, so these settings are restored and the form closes after an
        ' error as well.
        App.ScreenUpdating = True
        App.DisplayAlerts = True
        Me.Close()
    End Sub
End Class
