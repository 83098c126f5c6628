' Copies every HTML table on a web page into its own worksheet of a new Excel workbook, then keeps
' only the tables the user checks and saves them as an .xlsx file. Btn_Load_Click drives a hidden
' Internet Explorer COM object to the entered link, writes each table's cells into a sheet named
' Table1, Table2 and so on, and lists those names in Chk_TableList. Btn_Preview_Click copies one
' checked sheet's data block, and Btn_OK_Click deletes the unchecked and default sheets and saves
' the result to a per-user folder. Load must run first, since the other buttons work on the TableN
' sheets and list it creates. Excel alerts and screen updating are turned off while the form is in
' use and turned back on when it closes.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.IO

Public Class Frm_HtmlScraper

    Dim WorkbookName As String
    ''' <summary>
    ''' Workbook created by the latest Load; Btn_Cancel_Click closes it by its full name.
    ''' </summary>
    Dim ExcelWorkbook As Excel.Workbook

    ''' <summary>
    ''' Sets QuickTip to the same text in every branch and puts default values in both text boxes.
    ''' </summary>
    Private Sub Frm_HtmlScraper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_BI_SelectState = True Then
            QuickTip = "HTML To Table"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "HTML To Table"
        Else
            QuickTip = "HTML To Table"
        End If

        Txt_Web_Path.Text = ""
        Txt_WorkbookName.Text = "HTMLTable"

    End Sub
    ''' <summary>
    ''' Runs on every way of closing, so Excel's alerts and screen updating come back on even after
    ''' Cancel or the close box.
    ''' </summary>
    Private Sub Frm_HtmlScraper_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Load.Click

        Dim Str_WebContent As String

        Try

            Dim Wc As New WebClient()
            Str_WebContent = Wc.DownloadString("https://en.wikipedia.org/wiki/Microsoft_Word")

        Catch ex As Exception

        End Try

        ' These are switched off before the link is validated, so they stay off after an
        ' empty-link error until the form closes.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' In VB a String equals Nothing when it is empty, so a blank text box also shows the
        ' error.
        If Txt_Web_Path.Text = Nothing Then
            ErrorProvider1.SetError(Txt_Web_Path, "Please Enter Web Page Link")
        Else
            STartProgressBar()
            Dim ObjIE As New Object
            Dim ObjHtml As Object
            Dim tables, TR, td As Object
            Dim tableindex As Integer

            Dim cntr As Integer
            Dim WebPageLink As String

            cntr = 1
            Chk_TableList.Items.Clear()

            ' Late-bound COM automation, so this needs Internet Explorer on the machine; the
            ' browser window stays hidden.
            ObjIE = CreateObject("InternetExplorer.Application")
            ObjIE.Visible = False

            WebPageLink = Txt_Web_Path.Text

            ObjIE.navigate("about:blank")
            ObjIE.navigate(WebPageLink & vbCrLf)

            ' DoEvents keeps the form responsive while waiting, but it also lets other buttons be
            ' clicked before loading finishes.
            While ObjIE.Busy
                System.Windows.Forms.Application.DoEvents()
            End While


            ' A readyState of 4 means the document has finished loading.
            While ObjIE.readyState <> 4
                System.Windows.Forms.Application.DoEvents()
            End While

            ObjHtml = ObjIE.document


            Dim filePath As String

            filePath = "C:\ProgramData\PRISAREX\eCAAT\"

            WorkbookName = Txt_WorkbookName.Text & ".xlsx"

            ' Adding the workbook also activates it, so the later Worksheets.Add, ActiveSheet and
            ' ActiveWorkbook calls all refer to it.
            ExcelWorkbook = Globals.ThisAddIn.Application.Workbooks.Add()

            Try

                tableindex = 0
                For Each tables In ObjHtml.getElementsByTagName("table")
                    ' The loop reads each table again by position; tableindex moves up once per
                    ' pass, so it stays in step with the For Each.
                    Dim tones = ObjHtml.getElementsByTagName("table")(tableindex)

                    ' The new sheet goes before the active sheet and becomes active; cntr makes
                    ' the names Table1, Table2 and so on, matching the order of the checklist.
                    Globals.ThisAddIn.Application.Worksheets.Add().Name = "Table" & cntr

                    Dim x As Integer
                    Dim y As Integer

                    x = 1
                    y = 1

                    Globals.ThisAddIn.Application.Sheets("Table" & cntr).Select

                    Try
                        ' Row x and cell y are 1-based, so a table with 2 rows of 3 cells fills
                        ' A1:C2; a merged cell still takes only one column.
                        For Each TR In tones.Rows
                            For Each td In TR.Cells
                                Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Index).Cells(x, y).Select
                                Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Index).Cells(x, y) = td.innerText
                                y = y + 1
                            Next
                            y = 1
                            x = x + 1
                        Next
                    Catch ex As Exception

                    End Try

                    Try
                        ' Wrapping is turned off first, so autofit sizes each column to its full
                        ' text width.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                        Globals.ThisAddIn.Application.ActiveSheet.rows.autofit
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    Catch ex As Exception

                    End Try

                    Chk_TableList.Items.Add("Table" & cntr)
                    tones = Nothing

                    Dim IndexCount As Integer
                    IndexCount = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                    ' Moves the new sheet to the end. For example, Table1 is added before Sheet1,
                    ' the count is 2, and moving it after sheet 2 gives Sheet1 then Table1.
                    CType(Globals.ThisAddIn.Application.ActiveSheet, Excel.Worksheet).Move(After:=Globals.ThisAddIn.Application.Worksheets(IndexCount))

                    cntr = cntr + 1
                    tableindex = tableindex + 1

                Next tables

                EndProgressBar()

                ' When there are no tables, the new empty workbook stays open and only the browser
                ' is closed.
                If Chk_TableList.Items.Count = 0 Then
                    MessageBox.Show("No tables exist in the webpage.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ObjIE.quit()
                    ObjIE = Nothing
                    Exit Sub
                End If

                ObjIE.quit()
                ObjIE = Nothing

            Catch ex As Exception
                ' Any other failure stops the progress bar and closes the browser; an error from
                ' quit is ignored.
                EndProgressBar()
                Try
                    ObjIE.quit()
                Catch
                End Try
                ObjIE = Nothing
            End Try

        End If

    End Sub
    Private Sub Btn_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Preview.Click

        If Chk_TableList.CheckedItems.Count = 0 Then

            MessageBox.Show("Please Load the Table", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else

            Dim Get_CheckedValue As New ArrayList

            For Counter = 0 To Chk_TableList.Items.Count - 1
                If Chk_TableList.GetItemChecked(Counter) = True Then
                    Get_CheckedValue.Add(Chk_TableList.Items(Counter).ToString())
                End If
            Next

            ' CheckedItems is counted again by hand, and the preview needs exactly one checked
            ' table.
            If Get_CheckedValue.Count <> 1 Then

                MessageBox.Show("Please select only one table", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else

                Try
                    Dim SSheetname As String = Get_CheckedValue.Item(0)

                    Globals.ThisAddIn.Application.Sheets(SSheetname).select
                    Globals.ThisAddIn.Application.Sheets(SSheetname).Activate

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    ' Going down from A1 and then right gives the block bounded by the first blank
                    ' cell in column A and in row 1. For a 5-row, 3-column table this is A1:A5,
                    ' then A1:C5.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select

                    ' The block is left on the clipboard, and then the result form opens.
                    Globals.ThisAddIn.Application.Selection.copy

                    Dim SoftCAAT_Result As New Frm_HtmlScraper_Result
                    SoftCAAT_Result.Show()

                Catch ex As Exception

                End Try

            End If

        End If

    End Sub
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged

        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_TableList)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_TableList)
        End If

    End Sub
    Private Sub Chk_TableList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_TableList.SelectedIndexChanged

        ' Unchecks every item other than the one just selected, so clicking items one at a time
        ' leaves at most one checked. Because of Option Compare Text, the name comparison ignores
        ' case.
        Dim V As String = (Chk_TableList.SelectedItem).ToString

        For Counter = 0 To Chk_TableList.Items.Count - 1
            If V <> (Chk_TableList.Items(Counter)).ToString Then
                Chk_TableList.SetItemCheckState(Counter, CheckState.Unchecked)
            End If
        Next

    End Sub
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click


        If Txt_Web_Path.Text = Nothing Then
            ErrorProvider1.SetError(Txt_Web_Path, "Please Enter Web Page Link")
            Exit Sub
        End If

        If Txt_WorkbookName.Text = Nothing Then
            ErrorProvider1.SetError(Txt_WorkbookName, "Please Enter the Workbook Name")
            Exit Sub
        End If
        Dim xpathName As String
        ' Files are saved under a folder for each Windows user; ChDir and SaveAs need this folder
        ' to exist already.
        xpathName = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\TemporaryFiles\"


        Dim fName As String
        fName = Txt_WorkbookName.Text & ".xlsx"

        ' Alerts are off, so SaveAs would overwrite silently; this check is what stops an existing
        ' file from being replaced.
        If System.IO.File.Exists(xpathName & fName) = True Then

            ErrorProvider1.SetError(Txt_WorkbookName, "FileName already Exist")
            Exit Sub

        Else


            STartProgressBar()

            Try
                ' All three deletions share one Try, so if Sheet1 is missing, Sheet2 and Sheet3
                ' are not deleted. With alerts off, no confirmation is asked.
                Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
            Catch ex As Exception

            End Try

            Try

                For counter = 0 To Chk_TableList.Items.Count - 1

                    Select Case Chk_TableList.GetItemCheckState(counter)
                        Case CheckState.Checked
                            Continue For
                        Case Else
                            ' & binds more loosely than +, so item 0 maps to "Table1" and item 2
                            ' to "Table3", the same order Load used.
                            Globals.ThisAddIn.Application.Sheets("Table" & counter + 1).Delete
                    End Select

                Next

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            Try

                MsgBox(Globals.ThisAddIn.Application.ActiveWorkbook.Name, MsgBoxStyle.Information, "Workbook Name")
                ChDir(xpathName)
                ' xlOpenXMLWorkbook is the .xlsx format, which matches the extension added to
                ' fName.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(xpathName & fName, Excel.XlFileFormat.xlOpenXMLWorkbook)
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On a save failure the form stays open and alerts stay off, so the user can
                ' change the name and try again.
                Exit Sub
            End Try
            Try

                ' Wrapping and autofit here apply only to the sheet that is active after the
                ' deletions.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = True
                Globals.ThisAddIn.Application.ActiveSheet.rows.autofit
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            EndProgressBar()

            MessageBox.Show("Tables Extracted From HTML File to Excel", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing raises FormClosed, which already turns alerts and screen updating back on;
            ' the two lines after it set them again.
            Me.Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If

    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        Try
            ' If Load never ran, ExcelWorkbook is Nothing and this throws; the Catch still
            ' restores Excel and closes the form.
            Dim FileFullName As String = ExcelWorkbook.FullName

            Globals.ThisAddIn.Application.Workbooks(FileFullName).Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

            Me.Close()

        Catch ex As Exception

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

            Me.Close()

        End Try

    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Shows the same help topic, taken from the help file picked by the same mode flags used
        ' in the Load handler.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ConvertCells.html#IDH_HTMLToTable")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_HTMLToTable")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_HTMLToTable")
        End If
    End Sub
    Private Sub Txt_WorkbookName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_WorkbookName.KeyPress

        ' Rejects typed characters that Windows does not allow in file names, since the workbook
        ' name becomes part of the SaveAs path.
        If e.KeyChar = "\" Or e.KeyChar = "/" Or e.KeyChar = ":" Or e.KeyChar = "*" Or e.KeyChar = "?" Or e.KeyChar = "<" Or e.KeyChar = ">" Or e.KeyChar = "|" Or e.KeyChar = ControlChars.Quote Then
            e.Handled = True
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        ' The tip form is modal and is disposed when the Using block ends.
        Using SoftCAAT_Tip As New Frm_TipOftheDay
            SoftCAAT_Tip.ShowDialog()
        End Using

    End Sub
End Class
