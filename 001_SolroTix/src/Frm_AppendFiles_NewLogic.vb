' Dialog that picks which worksheets to append to the active sheet and prepares them in Excel.
' Loading it offers the active sheet as the primary sheet and lists every other sheet as a
' checkable option. OK runs up to three steps in order: delete one row from the primary and
' checked sheets, compare heading rows against the active sheet, and strip special characters from
' sheet names. Its results go into shared variables (AppendFiles_MatchedShtName,
' AppendFiles_MatchedColumnName, AppendFiles_NewLogicStatus, AppendFiles_IgnoreNoOfRows) for later
' code, and the form then closes. Option Compare Text makes the heading comparison with =
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Frm_AppendFiles_NewLogic

    ''' <summary>
    ''' Name of the sheet that was active when the form loaded; OK compares headings against this
    ''' sheet.
    ''' </summary>
    Dim ActShtName As String = Nothing
    ''' <summary>
    ''' Active sheet name with every character outside A-Z, a-z, 0-9 and underscore removed. It
    ''' matches the name the sheet gets after special-character removal, so OK can reselect it by
    ''' this name.
    ''' </summary>
    Dim Dup_ShtName As String = Nothing


    Private Sub Frm_AppendFiles_NewLogic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AppendFile_ShtNames.Clear()
        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' Example: "Sales-Q1 (East)" becomes "SalesQ1East".
        Dup_ShtName = System.Text.RegularExpressions.Regex.Replace(ActShtName, "[^A-Za-z0-9_]", "")
        cboAppendPrimaryFile.Items.Add(ActShtName)
        Try
            Dim wrksheetcount As Integer
            wrksheetcount = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            Dim i As Integer
            For i = 1 To wrksheetcount
                Dim shtname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(i).Name.ToString()
                ' Sheets are listed without "$". OK later looks them up by this listed text.
                shtname = shtname.Replace("$", "")
                Chlb_SelectWorkSheets.Items.Add(shtname)
            Next
        Catch ex As Exception

        End Try
        ' The active sheet is already the primary choice, so it is taken out of the list of sheets
        ' to append.
        Chlb_SelectWorkSheets.Items.Remove(ActShtName)

        cboAppendPrimaryFile.SelectedIndex = 0

    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectWorkSheets)
        Else
            UnSelectAll(Chlb_SelectWorkSheets)
        End If
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Screen updating and Excel alerts stay off while OK selects, deletes and renames across
        ' sheets; they are turned back on at the end.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If Rb_RemoveTopXRows.Checked = True Or Rb_SelectCellRngToReadColumn.Checked = True Then
            If Txt_EnterValue.Text = "" Then
                MessageBox.Show("Please enter value to continue the process", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        '' for removing ignoring no of rows 
        STartProgressBar()
        Try


            If Rb_RemoveTopXRows.Checked = True Then
                Dim ignoreRows As Integer
                Dim shetName As String

                ' The trimmed text converts implicitly to Integer, which is the row number to
                ' delete.
                ignoreRows = Trim(Txt_EnterValue.Text)
                Try
                    shetName = cboAppendPrimaryFile.SelectedItem.ToString()
                    Globals.ThisAddIn.Application.Sheets(shetName).Select()
                    ' The range "n:n" is a single row, so entering 3 deletes only row 3 and shifts
                    ' the rows below it up.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(ignoreRows & ":" & ignoreRows & "").Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                Catch ex As Exception

                End Try


                Try
                    Dim SelItmCnt As Integer
                    For SelItmCnt = 0 To Chlb_SelectWorkSheets.CheckedItems.Count - 1
                        ' Each checked sheet is selected and then acted on through ActiveSheet and
                        ' Selection, the same pattern used for the primary sheet above.
                        shetName = Chlb_SelectWorkSheets.CheckedItems(SelItmCnt).ToString() 'Sheets Name is dublicated. I used Select because Active cell is not working
                        Globals.ThisAddIn.Application.Sheets(shetName).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(ignoreRows & ":" & ignoreRows & "").Select()
                        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                    Next
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.Sheets(ActShtName).Select()
            End If
        Catch ex As Exception
            EndProgressBar()
        End Try
        Try
            AppendFiles_MatchedShtName.Clear()
            AppendFiles_MatchedColumnName.Clear()
            Dim c As New ArrayList()
            If Rb_SelectCellRngToReadColumn.Checked = True Then 'Option For Verify Column Headings That Are Equal Besides Ignoring The 'X' Rows
                Dim ver_hdng As Integer
                ' The headings sit on the row after the entered count. Entering 2 reads row 3 on
                ' every sheet.
                ver_hdng = Txt_EnterValue.Text + 1

                Globals.ThisAddIn.Application.Sheets(ActShtName).Select()
                Dim Total_Coln As Integer
                ' The reference headings come from the active sheet, one cell per used column, and
                ' are also published as AppendFiles_MatchedColumnName.
                Total_Coln = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim ActVerifyShtCol As New ArrayList() 'Actual File Coulmn Arraylist Verify 
                For VC = 1 To Total_Coln
                    Dim VerifyCell As String = Nothing
                    VerifyCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(ver_hdng, VC).Value
                    ActVerifyShtCol.Add(VerifyCell)
                    AppendFiles_MatchedColumnName.Add(VerifyCell)
                Next


                For SelItmCnt = 0 To Chlb_SelectWorkSheets.CheckedItems.Count - 1
                    c.Clear()
                    Dim ShortListShtName As String = Chlb_SelectWorkSheets.CheckedItems(SelItmCnt).ToString()
                    Globals.ThisAddIn.Application.Sheets(ShortListShtName).Select()
                    Dim Total_Col As Integer
                    Total_Col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    ' A checked sheet matches only if its used column count is equal and every
                    ' heading equals the reference heading in the same position. The first
                    ' mismatch adds "False" and ends the check, so that sheet is skipped.
                    If ActVerifyShtCol.Count = Total_Col Then
                        For VC = 1 To Total_Col
                            Dim VerifyCell As String = Nothing
                            VerifyCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(ver_hdng, VC).Value
                            If ActVerifyShtCol(VC - 1).ToString() = VerifyCell Then
                                c.Add("True")
                            Else
                                c.Add("False")
                                Exit For
                            End If
                        Next
                    Else
                        c.Add("False")
                    End If
                    If c.Contains("False") Then
                        Continue For
                    Else
                        ' Matched names are stored in the same stripped form used for renaming, so
                        ' they agree with the sheet names after special-character removal.
                        ShortListShtName = System.Text.RegularExpressions.Regex.Replace(ShortListShtName, "[^A-Za-z0-9_]", "")
                        AppendFiles_MatchedShtName.Add(ShortListShtName)
                    End If
                Next
                ' Set only when the heading option is chosen and the loop finishes without an
                ' exception.
                AppendFiles_NewLogicStatus = "True"
            End If
        Catch ex As Exception
            EndProgressBar()
        End Try
        Try
            If Chk_RemoveSpecialCharacters.Checked = True Then
                ' For Selected Primary Sheet
                Try
                    WINCER_PF.processThread.Show("Removing Special Character from selected worksheets...Please Wait")
                    Dim ShortListShtName As String = cboAppendPrimaryFile.SelectedItem.ToString()
                    Globals.ThisAddIn.Application.Sheets(ShortListShtName).Select()
                    ' The primary sheet is renamed first. Its stripped name equals Dup_ShtName
                    ' when it is also the active sheet.
                    Dim aft_wrksheet_updtname As String = System.Text.RegularExpressions.Regex.Replace(ShortListShtName, "[^A-Za-z0-9_]", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Name = aft_wrksheet_updtname
                Catch ex As Exception
                    EndProgressBar()
                End Try
                Try
                    Dim i As Integer
                    ' Every item is walked by index and GetItemChecked picks the ones to rename.
                    ' Each checked sheet is found by its current name, renamed to the stripped
                    ' form, and has its columns auto-fitted.
                    For i = 0 To Chlb_SelectWorkSheets.Items.Count - 1
                        Dim woksheetname As String = Chlb_SelectWorkSheets.Items.Item(i).ToString()
                        Dim chk_status As Boolean = Chlb_SelectWorkSheets.GetItemChecked(i)
                        If chk_status = True Then
                            Dim before_wrksheet_updtname As String = System.Text.RegularExpressions.Regex.Replace(woksheetname, "[^A-Za-z0-9_]", "")
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(woksheetname).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(woksheetname).Name = before_wrksheet_updtname
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        End If
                    Next
                Catch ex As Exception
                    EndProgressBar()
                End Try
                EndProgressBar()
                ' Reselecting by Dup_ShtName needs the active sheet to have been renamed to that
                ' form, or to have had none of the removed characters in its name.
                Globals.ThisAddIn.Application.Sheets(Dup_ShtName).Select()
            End If
        Catch ex As Exception
            EndProgressBar()
        End Try
        Globals.ThisAddIn.Application.Sheets(Dup_ShtName).Select()
        Try
            ' The entered value is kept for later append code, and any error from this assignment
            ' is ignored.
            AppendFiles_IgnoreNoOfRows = Txt_EnterValue.Text
        Catch ex As Exception

        End Try
        EndProgressBar()
        ' The form closes before screen updating and alerts are turned back on.
        Close()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub
End Class
