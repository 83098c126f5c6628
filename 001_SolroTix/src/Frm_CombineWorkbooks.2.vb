Option Compare Text

Imports System.Timers
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lists the active workbook's own worksheets at start, so sheets can be picked before any
    ''' folder is chosen.
    ''' </summary>
    Private Sub Frm_CombineWorkbooks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Combine Multiple Workbooks"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Combine Multiple Workbooks"
        Else
            QuickTip = "Combine Multiple Workbooks"
        End If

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

        ' Cp holds the active workbook's name so the folder listing can leave it out.
        Org_ActiveWorkBook = w_bk
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        Ary_SelectedWorkSheetName.Clear()
    End Sub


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

    Private Sub Rb_MultipleWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged

        If Rb_MultipleWorkbook.Checked = True Then

            Label4.Visible = True
            Btn_Add.Visible = True
            Label5.Text = "STEP 5:"
            Chk_SelectWorkbook.Enabled = True

            Try
                Dim FD As New System.Windows.Forms.FolderBrowserDialog
                ' Cancel ends the progress bar and leaves the folder list and path box as they
                ' were.
                Dim ISNewFolder As Boolean = Not FD.ShowNewFolderButton
                Dim result As DialogResult = FD.ShowDialog
                If result = System.Windows.Forms.DialogResult.OK Then
                    Dim FolderPath As String = FD.SelectedPath

                    If FD.SelectedPath.Count <> 0 Then

                        ' The trailing backslash is needed because Dir and Workbooks.Open later
                        ' join this folder directly to a bare file name.
                        xDirect = FolderPath & "\"
                        ' Dir with a path returns the first file name in the folder; each Dir()
                        ' call without arguments returns the next one, and "" once none are left.
                        xFname = Dir(xDirect)

                        ' Under Option Compare Text this "=" ignores case, so the active workbook
                        ' is skipped even if its name differs only in case.
                        If Cp = xFname Then
                        Else
                            ' String.Contains is case-sensitive, and ".xls" also matches ".xlsx"
                            ' and ".xlsm", so the first two tests add nothing.
                            If CStr(xFname).Contains(".xlsx") Or CStr(xFname).Contains(".xlsm") Or CStr(xFname).Contains(".xls") Then
                                Chk_SelectWorkbook.Items.Add(xFname)
                            End If
                        End If

                        ' The final Dir() returns "", which has no ".xls", so no blank entry is
                        ' added before the loop ends.
                        While xFname <> "" 'blank string
                            xFname = Dir() 'get all the files in the folder!
                            Dim str As String = ""
                            Try
                                str = xFname
                            Catch ex As Exception
                                str = xFname.ToString
                            End Try
                            If (str.Contains(".xlsx") Or str.Contains(".xlsm") Or str.Contains(".xls")) Then
                                If Cp = xFname Then
                                Else
                                    Chk_SelectWorkbook.Items.Add(xFname)
                                End If
                            End If

                        End While

                    End If
                Else
                    GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Txt_SelectedPath.Text = xDirect
        End If
    End Sub

    Private Sub Chk_SelectWorkbook_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectWorkbook.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            Dim chBox As String = Chk_SelectWorkbook.SelectedItem.ToString()


            For i As Integer = 0 To Chk_SelectWorkbook.Items.Count - 1

                ' Only ticking an item goes on to load sheets; unticking it exits here and keeps
                ' its sheets in the list.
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
            Exit Sub
        Else

        End If


        GlobalVariable1.STartProgressBar()

        Try

            Dim CurrentWorkBookName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ActiveSheetName = Chk_SelectWorkbook.SelectedItem.ToString

            ' Skips a workbook that is already active, so the user's own workbook is never
            ' reopened or closed here.
            If CurrentWorkBookName = ActiveSheetName Then
                Exit Sub
            End If

            ' Opening makes this workbook the active one, which is why the sheet loop below reads
            ' ActiveWorkbook.
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim sh As Integer = 0
            sh = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count


            ' Sheets is 1-based and also counts chart sheets, unlike the Worksheets collection
            ' used for the active workbook.
            For i = 1 To sh

                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                If SheetName = AVSheet Then

                    ' Sheet names are appended without clearing, so ticking several workbooks
                    ' builds one combined list and the same name can appear more than once.
                    Chk_SelectWorksheets.Items.Add(SheetName)
                Else
                    Chk_SelectWorksheets.Items.Add(SheetName)
                End If

            Next

            ' With alerts off, Close does not prompt to save, so the workbook opened above is
            ' closed without asking.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
        Catch ex As Exception

            GlobalVariable1.EndProgressBar()
        End Try


        GlobalVariable1.EndProgressBar()
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Ticks or unticks every worksheet, including those added from earlier workbooks.
        If Chk_SelectAll.Checked = True Then

            GlobalVariable1.SelectAll(Chk_SelectWorksheets)
        Else
            GlobalVariable1.UnSelectAll(Chk_SelectWorksheets)
        End If
    End Sub


    Private Sub Btn_Selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

End Class
