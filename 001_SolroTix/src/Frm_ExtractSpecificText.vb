' A Windows Forms dialog inside an Excel add-in that pulls the text enclosed between two
' user-chosen characters out of chosen columns of a worksheet. Load fills the sheet list, and
' choosing a sheet fills the column checklist from its row-1 headers. Btn_OK copies the sheet,
' inserts an "Extracted" column beside each chosen column, and fills it with comma-joined matches
' from GetSpecificText. When rb_Newsheet is checked, MultipleColumns then splits those values into
' numbered columns. The steps share pathname, OrderFields and Excel's ActiveSheet, so each step
' relies on the sheet the one before it left active. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text
#Region "Imports"

Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
#End Region

Public Class Frm_ExtractSpecificText

    ''' <summary>
    ''' Lists every sheet of the active workbook, then selects the active sheet's name; a change of
    ''' selection raises SelectedIndexChanged, and that handler loads the column checklist.
    ''' </summary>
    Private Sub Frm_ExtractSpecificText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This form is used for both, CCAT & eCAAT. So there is an if-else statement to
        'select the quick tip topic
        '--------------------------------------DO NOT CHANGE------------------------------
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Extract Specific Data"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Extract Specific Data"
        Else
            QuickTip = "Extract Specific Data"
        End If
        '--------------------------------------------------------------------------------

        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            cb_SelectWorksheet.Items.Add(ws.Name)
        Next

        Dim ses As String
        ses = Globals.ThisAddIn.Application.ActiveSheet.Name()
        cb_SelectWorksheet.SelectedItem = ses
    End Sub

    ''' <summary>
    ''' Only shows the browse controls; rb_CurrentWorkbook_CheckedChanged is what hides them again.
    ''' </summary>
    Private Sub rb_SelectWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        If rb_SelectWorkbook.Checked = True Then

            txt_WorkbookPath.Visible = True
            btn_BrowseWorkbook.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Full path of the workbook being read. It is set by browsing and also by the sheet-selection
    ''' handler, which reloads from it in select-workbook mode.
    ''' </summary>
    Dim pathname As String = Nothing
    Private Sub btn_BrowseWorkbook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseWorkbook.Click

        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"


        ' Opening the chosen file makes it the active workbook, so ShtName and the sheet list
        ' below come from that file. Cancelling the dialog falls back to the current-workbook
        ' option.
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            GlobalVariable1.STartProgressBar()
            cb_SelectWorksheet.Items.Clear()

            pathname = OpenFileDialog1.FileName
            txt_WorkbookPath.Text = pathname
            ' file name with full path into string variable


            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Workbooks.Open(pathname)

                ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    cb_SelectWorksheet.Items.Add(ws.Name)
                Next

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Selecting index 0 raises SelectedIndexChanged, which in select-workbook mode
                ' opens pathname again and loads the headers of the first sheet.
                cb_SelectWorksheet.SelectedIndex = 0
            Catch ex As Exception
                EndProgressBar()
            End Try
            EndProgressBar()
            If cb_SelectWorksheet.Items.Count > 0 Then cb_SelectWorksheet.SelectedIndex = 0
        Else
            rb_CurrentWorkbook.Checked = True
        End If
        EndProgressBar()
    End Sub

    ''' <summary>
    ''' Validates the inputs, works on a copy of the chosen sheet, and inserts the extracted
    ''' columns. Any exception reaches the outer Catch, which restores screen updating and alerts
    ''' and reports the message while leaving the form open.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Try

            If rb_SelectWorkbook.Checked = True Then
                If txt_WorkbookPath.Text = "" Then
                    MessageBox.Show("Please select the workbook to perform the function.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

            End If

            If Chkl_SelectCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the column to extract.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Only the first character of each box is used later, because CChar keeps just the
            ' first character of a longer string.
            If TextBox1.Text = "" Or TextBox2.Text = "" Then
                MessageBox.Show("Please enter the enclosing characters.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim Sheetname As String = Nothing
            Dim ActualSheet As String = Nothing
            StartPrB()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                ' If the selected name is not a sheet of the active workbook, the error is
                ' swallowed and whatever sheet is already active gets copied.
                Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).select()
                Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Activate()
            Catch ex As Exception

            End Try
            Sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(Sheetname).Select()
            ' Copying a sheet makes the copy active, so everything below edits the copy and leaves
            ' the source sheet untouched.
            Globals.ThisAddIn.Application.Worksheets(Sheetname).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
            ' The new name is built from the source name plus "_c" and passed through
            ' ListOfSheetNames.
            ActualSheet = ListOfSheetNames(Sheetname & "_c")

            Try ' Just in case if error occures while naming the worksheet then it will use defult name like "Sheet 1_2"
                Globals.ThisAddIn.Application.ActiveSheet.Name = ActualSheet
            Catch ex As Exception
            End Try
            Sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name

            Globals.ThisAddIn.Application.Worksheets(Sheetname).Select()
            Dim ListOfSelectedFields As New List(Of String)

            For i As Integer = 0 To Chkl_SelectCols.CheckedItems.Count - 1
                ListOfSelectedFields.Add(Chkl_SelectCols.CheckedItems(i).ToString)
            Next
            Dim Seletedcolums As New List(Of String)
            Try
                Dim nameofheader As String = Nothing
                ' Counted once before any inserts; inserting columns does not change the row
                ' count, so nRows stays valid for every chosen field.
                Dim nRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim nCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For y As Integer = 0 To ListOfSelectedFields.Count - 1
                    nameofheader = ListOfSelectedFields(y).ToString
                    Dim n As Object
                    Try
                        ' Checklist entries have '.' replaced by '#', so a failed exact match
                        ' retries with '#' turned back into '.'. For example, "Ref#No" does not
                        ' match, and the retry finds "Ref.No".
                        n = Globals.ThisAddIn.Application.WorksheetFunction.Match(nameofheader, Globals.ThisAddIn.Application.Sheets(Sheetname).Rows(1), 0)
                    Catch ex As Exception
                        n = Globals.ThisAddIn.Application.WorksheetFunction.Match(nameofheader.Replace("#", "."), Globals.ThisAddIn.Application.Sheets(Sheetname).Rows(1), 0)
                    End Try
                    Dim rng As Excel.Range
                    With Globals.ThisAddIn.Application.Worksheets(Sheetname).Select
                        ' Rows 2 to nRows of column n are the data without the header. Column n
                        ' itself does not move when a column is inserted at n+1, so this range
                        ' stays correct.
                        rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, n), Globals.ThisAddIn.Application.Cells(nRows, n))
                    End With
                    ' An empty column is opened directly right of the source for the output.
                    ' Columns further right shift, but each later field is located again by Match,
                    ' so they are still found.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(n + 1).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                    rng.Select()

                    Dim rngfromcels As String = Nothing
                    Dim rngfromcelss As String = Nothing
                    Dim dict As New List(Of String)

                    ' For example, the header "Name" gives an output header of "NameExtracted".
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, n + 1).Value = nameofheader & "Extracted"
                    For Each combo As Excel.Range In rng
                        rngfromcels = ""
                        rngfromcelss = combo.Value
                        Try
                            ' The matches are joined with leading commas, and then every leading
                            ' comma is trimmed. With "[" and "]" in multiple mode, "a[x]b[y]"
                            ' gives ",x,y" and then "x,y"; in single mode it gives "x". Any
                            ' exception leaves the output cell blank.
                            dict = GetSpecificText(rngfromcelss, CChar(TextBox1.Text), CChar(TextBox2.Text))
                            For iik = 0 To dict.Count - 1
                                rngfromcels = rngfromcels & "," & dict.Item(iik).ToString
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(combo.Row, n + 1).Value = rngfromcels.TrimStart(","c)
                        Catch ex As Exception
                        End Try
                    Next

                    ' The just-written column is split into one column per extracted value.
                    If rb_Newsheet.Checked = True Then
                        MultipleColumns(nameofheader & "Extracted")
                    End If
                Next
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                ' The form closes only when every field is processed without an exception.
                Close()
            Catch ex As Exception
                Throw
            End Try
        Catch ex As Exception
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text from the first Firstch up to, but not including, the last lastch, and the
    ''' opening character is kept. For example, "a(b)c(d)e" gives IndexOf 1 and LastIndexOf 7, so
    ''' Substring(1,6) returns "(b)c(d". Substring throws if either character is missing or the last
    ''' lastch comes before the first Firstch.
    ''' </summary>
    Protected Function ExtractText(ByVal Str As String, ByVal Firstch As Char, ByVal lastch As Char) As String

        Dim FirstText As String = Str
        Dim Fc As String = Firstch
        Dim Lc As String = lastch
        Dim Result As String
        Dim FirstCharacter As Integer = FirstText.IndexOf(Fc)
        Dim LastCharacter As Integer = FirstText.LastIndexOf(Lc)
        Result = FirstText.Substring(FirstCharacter, LastCharacter - FirstCharacter)
        Return Result
    End Function
    ''' <summary>
    ''' InStr is 1-based and compare mode 1 is text comparison. For "a[x]b[y]", the first pass finds
    ''' '[' at 2 and ']' at 4 and takes Mid(3,1)="x"; the next pass searches from 5, finds 6 and 8,
    ''' and takes "y"; a search from 9 returns 0 and the loop ends. Nested input "[a[b]]" yields
    ''' "a[b". A string with no Fc yields an empty list.
    ''' </summary>
    Protected Function GetSpecificText(ByVal Str As String, ByVal Fc As Char, ByVal Lc As Char) As List(Of String)
        'This function returns the substrings between Fc and Lc in the string Str
        '(only the first one when single extraction is selected).
        Dim dict As New List(Of String)
        ' list to store substrings
        Dim idt1, idt2 As Integer ' position of Fc and of the following Lc
        Dim Pos As String = Str
        idt1 = InStr(1, Pos, Fc, 1) 'idt1 is first occurency of Fc
        Do While idt1 > 0 ' continue finding substrings as far as idt1 is positive
            ' Searching from idt1+1 means that when Fc and Lc are the same character, such as a
            ' quote, the opening character is never taken as its own closer.
            idt2 = InStr(idt1 + 1, Pos, Lc, 1) ' the next occurency of Lc
            If idt2 > 0 Then
                dict.Add(Mid(Pos, idt1 + 1, idt2 - idt1 - 1)) ' add substring to dict
                If rb_Single.Checked = True Then
                    Exit Do
                End If
            Else
                Exit Do ' exit from "do" loop if there is no closing character
            End If
            ' Searching resumes after the closing character, so pairs never overlap, and an
            ' unclosed opener at the end is dropped.
            idt1 = InStr(idt2 + 1, Pos, Fc, 1) ' find from idt2+1 and returns first occurency of Fc after this position
        Loop
        GetSpecificText = dict ' after processing all occurencies return the results
    End Function

    ''' <summary>
    ''' Works on ActiveSheet and finds the column by its header. Each row is split on commas; OLDcol
    ''' holds the widest row so far, and a wider row inserts columns to the right of the block
    ''' before it is written. A row with a single value is left as it is, because the cell already
    ''' holds it.
    ''' </summary>
    Protected Sub MultipleColumns(ByVal ColName As String)
        Try
            Dim LastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim ColNumOfNewIShtColum As Integer = Nothing
            ColNumOfNewIShtColum = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColName, Globals.ThisAddIn.Application.ActiveSheet.Rows(1), 0)
            Dim ColNoOfNewSheet As String = ""
            ColNoOfNewSheet = ","
            ' Split takes a string array, so the single comma separator is wrapped in one.
            Dim seletedColumn() As String = {LCase(ColNoOfNewSheet)} ' separator between the extracted values
            Dim OLDcol As Integer = 0
            Dim NewCol As Integer = 0
            Dim numofColsinserted As Integer = 0
            For row = 2 To LastRow
                Dim UseSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, ColNumOfNewIShtColum).value
                Dim words() As String
                Try
                    ' An empty cell gives Nothing, so Split throws and the Catch skips that row.
                    ' RemoveEmptyEntries drops blanks such as the one in "x,,y".
                    words = UseSheet.Split(seletedColumn, StringSplitOptions.RemoveEmptyEntries)
                    NewCol = words.Count
                    If NewCol = 1 Then
                    ElseIf NewCol = OLDcol Or NewCol < OLDcol Then
                        For col = 0 To words.Count - 1
                            With Globals.ThisAddIn.Application.ActiveSheet
                                .Cells(row, ColNumOfNewIShtColum + col).Value = words(col).ToString
                            End With
                        Next col
                    ElseIf NewCol > OLDcol Then
                        Dim Num As Integer = 0
                        Num = NewCol - OLDcol
                        For co = 1 To Num
                            numofColsinserted = numofColsinserted + 1
                            ' Inserting at ColNumOfNewIShtColum+OLDcol+1 pushes the existing data
                            ' on the right further right, so values written across the block do
                            ' not overwrite it.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColNumOfNewIShtColum + OLDcol + 1).Select()
                            Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                        Next
                        For col = 0 To words.Count - 1
                            With Globals.ThisAddIn.Application.ActiveSheet
                                .Cells(row, ColNumOfNewIShtColum + col).Value = words(col).ToString
                            End With
                        Next col
                        OLDcol = NewCol
                    End If
                Catch ex As Exception
                End Try
            Next row
            ' Writes headers for numofColsinserted+1 columns starting at the source column, which
            ' overwrites its own header. For example, rows "x,y" and "p,q,r" insert 2 and then 1
            ' column, so ColName1 to ColName4 are written.
            Dim c As Integer = 0
            For col = 0 To numofColsinserted
                c = c + 1
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNumOfNewIShtColum + col).Value = ColName & c
            Next col

            Dim c1 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim col1 As Long
            ' Scanning from right to left keeps deletions from shifting columns not yet visited.
            ' Any column in the sheet whose only non-blank cell is its row-1 header is deleted,
            ' not just the ones created here.
            For col1 = c1 To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col1)) = 1 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, col1).value Is Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(col1).EntireColumn.Delete()
                    End If
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

            Globals.ThisAddIn.Application.Cells(1, 1).select()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes the active workbook only when its full path equals the browsed path, compared
    ''' case-insensitively under Option Compare Text. The Close runs before alerts are turned back
    ''' on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        If Trim(txt_WorkbookPath.Text) = "" Then
        ElseIf Globals.ThisAddIn.Application.ActiveWorkbook.FullName <> Trim(txt_WorkbookPath.Text) Then
        Else
            ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Workbooks.Item(ShtName).Close()
        End If

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Close()
    End Sub

    ''' <summary>
    ''' Shows GroupBox4 for multiple extraction; rb_Single_CheckedChanged hides it.
    ''' </summary>
    Private Sub rb_Multiple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Multiple.CheckedChanged
        If rb_Multiple.Checked = True Then
            GroupBox4.Visible = True
        End If
    End Sub

    Private Sub rb_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Single.CheckedChanged
        If rb_Single.Checked = True Then
            GroupBox4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Row-1 header names of the selected sheet, with '.' replaced by '#'. Btn_OK reverses that
    ''' replacement when a Match fails.
    ''' </summary>
    Dim OrderFields As New List(Of String)
    Dim RowCount As String = Nothing
    ''' <summary>
    ''' Rebuilds OrderFields and the checklist each time the selection changes. Blank row-1 cells
    ''' are skipped, and errors inside the reads are swallowed, so a bad sheet just leaves the list
    ''' partly or completely empty.
    ''' </summary>
    Private Sub cb_SelectWorksheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SelectWorksheet.SelectedIndexChanged


        OrderFields.Clear()
        Chkl_SelectCols.Items.Clear()


        Try
            If rb_CurrentWorkbook.Checked = True Then
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Try
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Rows.Count

                    Dim nCols As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                    Dim n As Object
                    For n = 1 To nCols

                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, n).value Is Nothing Then

                        Else
                            Dim n_hdr As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, n).value
                            n_hdr = n_hdr.Replace(".", "#")
                            OrderFields.Add(n_hdr)
                        End If
                    Next
                Catch ex As Exception
                End Try
            ElseIf rb_SelectWorkbook.Checked = True Then
                ' In select-workbook mode the workbook at pathname is opened again before its
                ' headers are read, with alerts and screen updating turned off.
                GlobalVariable1.STartProgressBar()
                pathname = txt_WorkbookPath.Text
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.Workbooks.Open(pathname)
                Try
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Rows.Count

                    Dim nCols As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                    Dim n As Object
                    For n = 1 To nCols
                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, n).value Is Nothing Then

                        Else
                            Dim n_hdr As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, n).value
                            n_hdr = n_hdr.Replace(".", "#")
                            OrderFields.Add(n_hdr)

                        End If
                    Next
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                End Try
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
            End If
            For i As Integer = 0 To OrderFields.Count - 1
                Chkl_SelectCols.Items.Add(OrderFields.Item(i))
            Next
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
        End Try

    End Sub

    ''' <summary>
    ''' Picks the help file by mode; the final branch uses a different topic name. Help errors are
    ''' swallowed.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ExtractSpecificText.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ExtractSpecificText.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExtractSpecificData.html")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every check change, not only when checked, so the browse controls are hidden on both
    ''' checking and unchecking.
    ''' </summary>
    Private Sub rb_CurrentWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        txt_WorkbookPath.Visible = False
        btn_BrowseWorkbook.Visible = False
    End Sub

    ''' <summary>
    ''' The tip dialog is modal, and Using disposes it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using f As New Frm_TipOftheDay
            f.ShowDialog()
        End Using

    End Sub
End Class
