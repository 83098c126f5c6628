' Removes links to other workbooks from the active Excel workbook through a dialog. On load the
' checklist shows the workbook's link sources, checked and locked; if there are none, it shows the
' worksheets for the user to pick. OK breaks every link source in the workbook whatever is
' checked. It then selects each checked entry as a sheet, turns formulas that point at other
' workbooks into their current values, deletes that sheet's hyperlinks, and returns to the sheet
' that was active. Excel alerts and screen updating are off during this work and switched back on
' when OK finishes or Cancel is pressed.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Public Class Frm_RemovePhantomLink

    Private Sub Frm_RemovePhantomLink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Broken Links"
        Else
            QuickTip = "Remove Broken Links"
        End If
        Try
            Chlb_SelectWorksheet.Items.Clear()
            Dim x As Object, A As Integer
            ' LinkSources gives Nothing when the workbook has no Excel links, so the worksheet
            ' list below is used instead.
            x = Globals.ThisAddIn.Application.ActiveWorkbook.LinkSources(Excel.XlLink.xlExcelLinks)
            If IsNothing(x) = False Then
                A = UBound(x, 1)
                ' Reads indices 1 through the upper bound, so with three sources it adds x(1),
                ' x(2) and x(3).
                For i = 1 To A
                    Chlb_SelectWorksheet.Items.Add("" & x(i) & "")
                Next i
                ' Setting this raises CheckedChanged, which calls SelectAll while the list can
                ' still be changed.
                Chk_SelectAll.Checked = True
                Chlb_SelectWorksheet.Enabled = False
                Chk_SelectAll.Enabled = False
                ' Leaving here keeps the second block from replacing the link sources with sheet
                ' names.
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            Chk_SelectAll.Checked = False
            Chlb_SelectWorksheet.Enabled = True
            Chk_SelectAll.Enabled = True
            Chlb_SelectWorksheet.Items.Clear()
            For Each ws In Globals.ThisAddIn.Application.Worksheets

                Chlb_SelectWorksheet.Items.Add(ws.Name)
            Next

        Catch ex As Exception

        End Try

    End Sub


    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectWorksheet)
        Else
            UnSelectAll(Chlb_SelectWorksheet)
        End If
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' An empty selection stops here, before Excel settings are changed, so nothing needs
        ' restoring.
        If Chlb_SelectWorksheet.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            Dim x As Object, A As Integer
            x = Globals.ThisAddIn.Application.ActiveWorkbook.LinkSources(Excel.XlLink.xlExcelLinks)
            If IsNothing(x) = False Then
                A = UBound(x, 1)
                For i = 1 To A
                    Try
                        Globals.ThisAddIn.Application.ActiveWorkbook.BreakLink("" & x(i) & "", Excel.XlLinkType.xlLinkTypeExcelLinks)
                    Catch ex As Exception
                        ' Each failed link gets its own message, and the loop goes on with the
                        ' next source.
                        MessageBox.Show("Unable to break the link to " & x(i) & "." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                Next i
            End If
        Catch ex As Exception

        End Try
        Try
            Dim Activesheet_Name As String = ""
            Dim Failed_Sheets As String = ""
            ' Selecting each processed sheet changes ActiveSheet, so the starting sheet's name is
            ' kept for the return.
            Activesheet_Name = Globals.ThisAddIn.Application.ActiveSheet.Name
            With Chlb_SelectWorksheet
                For i = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
                    Dim ws_Name As String = ""
                    ws_Name = Chlb_SelectWorksheet.CheckedItems(i).ToString
                    Try
                        ' A name that is not a sheet makes Select throw, so neither the formula
                        ' conversion nor the hyperlink removal runs for it.
                        Globals.ThisAddIn.Application.Sheets(ws_Name).Select()
                        Try
                            ExternalLinkDelete()
                        Catch ex As Exception

                        End Try
                        ' This runs even when the conversion above threw, because that error is
                        ' ignored.
                        Globals.ThisAddIn.Application.ActiveSheet.Hyperlinks.Delete()
                    Catch ex As Exception
                        ' Items listed while the list is locked are link sources, not sheets.
                        If Chlb_SelectWorksheet.Enabled Then Failed_Sheets = Failed_Sheets & vbCrLf & ws_Name
                    End Try
                Next
            End With
            Globals.ThisAddIn.Application.Sheets(Activesheet_Name).Select()
            If Failed_Sheets <> "" Then
                MessageBox.Show("The following worksheets could not be processed:" & Failed_Sheets, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try
        Me.Close()
        ' Every block above catches its own errors, so control always reaches these restore lines.
        Call EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_TS_SelectState = True Then
            ' The help file depends on the same flag the form reads on load; the topic is the same
            ' in both branches.
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveBrokenLinks")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveBrokenLinks")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using ObjTip As New Frm_TipOftheDay
            ObjTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Breaks every Excel link source in one pass, with no message for a link that fails.
    ''' </summary>
    Private Sub Delete_PhantomLink()
        Try
            Dim x As Object, A As Integer
            x = Globals.ThisAddIn.Application.ActiveWorkbook.LinkSources(Excel.XlLink.xlExcelLinks)
            If IsNothing(x) = False Then
                A = UBound(x, 1)
                For i = 1 To A

                    Globals.ThisAddIn.Application.ActiveWorkbook.BreakLink("" & x(i) & "", Excel.XlLinkType.xlLinkTypeExcelLinks)
                Next i
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub ExternalLinkDelete()
        Dim objCell As Excel.Range
        ' UsedRange limits the scan to cells Excel counts as used, not the whole sheet.
        For Each objCell In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            ' A formula starting with "=" that has "]" followed by a sheet name and "!" refers to
            ' another workbook, as in "=[Book1.xlsx]Sheet1!A1".
            If (Strings.Left(objCell.Formula, 1) = "=") And Regex.IsMatch(CStr(objCell.Formula), "\][\w.]*!|\][^\[\]']+'!") Then
                ' Writing the value back over the cell replaces the formula with the result it
                ' last showed, so the cross-workbook reference is gone.
                objCell.Value = objCell.Value
            End If
        Next
    End Sub
    Private Sub RemoveAllHyperLinks()
        ' Unlike the OK handler, this clears hyperlinks on every worksheet, with no selection and
        ' no error handling.
        For Each ws In Globals.ThisAddIn.Application.Worksheets
            ws.Cells.Hyperlinks.Delete()
        Next
    End Sub
End Class
