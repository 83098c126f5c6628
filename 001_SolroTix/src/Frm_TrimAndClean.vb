' Drives an Excel dialog that trims and cleans chosen field columns on chosen worksheets of one or
' more workbooks. It does this by inserting helper columns of TRIM and CLEAN formulas and pasting
' their values back. The user picks the active workbook or workbooks from a folder, then
' worksheets, then fields. Btn_OK then walks each checked workbook and each listed worksheet name
' and calls RemoveTrimAndClean on every matching sheet. Worksheet names pass between handlers
' through the shared TrimAndClean_WorksheetNames list, and workbooks are reached only by
' activating their open windows, so the workbook-list handlers must open them first. Every step
' works on Excel's current selection and active sheet, so the order of the Select calls carries
' the state.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports SolroTix.GlobalVariable1


Public Class Frm_TrimAndClean

    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Org_ActiveWorkBook As String = Nothing
    ''' <summary>
    ''' Holds the file name of the workbook last picked in the workbook list, which is then opened
    ''' from xDirect.
    ''' </summary>
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    ''' <summary>
    ''' Active workbook name at load; folder files with exactly this name are left out of the
    ''' workbook list, so the active workbook is not listed twice.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Folder path with a trailing backslash, set by Btn_SelectFiles_Click; every folder workbook
    ''' is opened as xDirect plus its file name, so this stays unset until a folder has been listed.
    ''' </summary>
    Dim xDirect
    ''' <summary>
    ''' Current file name returned by Dir while the folder is scanned.
    ''' </summary>
    Dim xFname

    Private Sub Frm_TrimAndClean_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '''''''''''''''''''''''''''''''''''''''''''''''''Pro''''''''''''''''''''''''''''''''''''''''''''''''''

        If eCAAT_Pro_SelectState = True Then
            ' Every branch sets the same tip text; the edition flags only change which help file
            ' Btn_Help_Click opens.
            QuickTip = "Trim And Clean"

            '''''''''''''''''''''''''''''''''''''''''''''''''BIT'''''''''''''''''''''''''''''''''''''''''''''''''''
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Trim And Clean"
        ElseIf eCAAT_TS_SelectState = True Then

            '''''''''''''''''''''''''''''''''''''''''''''''''TS''''''''''''''''''''''''''''''''''''''''''''''''''''
            QuickTip = "Trim And Clean"
        Else
            QuickTip = "Trim And Clean"
        End If
        ' The workbook list holds just the active workbook and is checked, but stays disabled
        ' until multiple-workbook mode is chosen.
        Chk_SelectWorkbook.Enabled = False

        Dim WBName As String = Nothing
        WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Chk_SelectWorkbook.Items.Clear()
        Chk_SelectWorkbook.Items.Add(WBName)

        Chk_SelectWorksheets.Items.Clear()
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            Chk_SelectWorksheets.Items.Add(ws.Name)
        Next

        SelectAll(Chk_SelectWorkbook)

        Org_ActiveWorkBook = WBName
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try

            Stylize(Me)

            ' With no fields there is nothing to trim, so the form disposes itself and leaves; the
            ' Exit Sub also skips the list reset at the end.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()
            ' Fields are listed in gCFOrderFields order, which RemoveTrimAndClean later relies on
            ' to find the field that follows each chosen one.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next

        Catch ex As Exception

        End Try

        ' Worksheet names collected by Btn_Add in an earlier session are dropped, so each run
        ' starts with an empty list.
        TrimAndClean_WorksheetNames.Clear()
    End Sub

    ''' <summary>
    ''' Switching back to active-workbook mode rebuilds both lists as at load, which drops any
    ''' folder workbooks and their worksheets added in multiple-workbook mode.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        If Rb_ActiveWorkbook.Checked = True Then
            Grp_MultipleWorkBook.Visible = False
            Chk_SelectWorkbook.Enabled = False

            Dim WBName As String = Nothing
            WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Chk_SelectWorkbook.Items.Clear()
            Chk_SelectWorkbook.Items.Add(WBName)

            Chk_SelectWorksheets.Items.Clear()
            For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                Chk_SelectWorksheets.Items.Add(ws.Name)
            Next

            SelectAll(Chk_SelectWorkbook)

        End If
    End Sub


    ''' <summary>
    ''' Only shows and enables the folder controls; the lists keep their entries, so the active
    ''' workbook stays first in the workbook list and folder files are appended after it.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged
        If Rb_MultipleWorkbook.Checked = True Then
            Grp_MultipleWorkBook.Visible = True
            Chk_SelectWorkbook.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only fills the path box; no file is read until Btn_SelectFiles_Click.
    ''' </summary>
    Private Sub Btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Browse.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_SelectedPath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_SelectFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectFiles.Click
        ' A blank path compares equal to Nothing, so nothing is listed and xDirect stays unset.
        ' Names are appended to the existing items, so the active workbook entry from load stays
        ' at the top.
        If Trim(Txt_SelectedPath.Text) <> Nothing Then
            xDirect = Txt_SelectedPath.Text & "\"
            ' Dir with a path returns the first file name, and each later Dir() call returns the
            ' next one, ending with "". This first name gets the same extension check as the
            ' loop.
            xFname = Dir(xDirect, vbNormal)
            ' The first name needs its own check because the loop below fetches the next name
            ' before it tests.
            If Cp = xFname Or Not CStr(xFname).ToLower().Contains(".xls") Then
                '''''''''''''if xFname and ActiveWorkbook are Same Then it will not be add in list
            Else
                Chk_SelectWorkbook.Items.Add(xFname)
            End If
            Do While xFname <> ""
                xFname = Dir()
                Dim xt As String = ""
                Try
                    xt = xFname
                Catch ex As Exception
                    xt = xFname.ToString
                End Try
                ' The name is lowered, as String.Contains ignores Option Compare, and ".xls"
                ' already matches ".xlsx" and ".xlsm" names. The closing "" fails this check and
                ' is not added.
                If xt.ToLower().Contains(".xls") Or xt.Contains(".xlsx") Or xt.Contains(".xlsm") Then

                    If Cp = xFname Then
                        '''''''''''''if xFname and ActiveWorkbook are Same Then it will not be add in list
                    Else
                        Chk_SelectWorkbook.Items.Add(xFname)
                    End If
                End If

            Loop
        End If
    End Sub

    ''' <summary>
    ''' Opening a folder workbook makes it the active workbook, so its sheets are read through
    ''' ActiveWorkbook right after the open. In active-workbook mode the list only holds the already
    ''' open workbook and nothing is done.
    ''' </summary>
    Private Sub Chk_SelectWorkbook_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectWorkbook.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If Rb_ActiveWorkbook.Checked = True Then

        Else
            WINCER_PF.processThread.Show("Extracting worksheets from selected workbook...Please Wait")
            Try
                ActiveSheetName = Chk_SelectWorkbook.SelectedItem.ToString()
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)

                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim sheetCount As Integer
                sheetCount = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

                ' Sheet names are appended, not replaced, so picking several workbooks in turn
                ' gathers the sheets of all of them in one list.
                For worksheetNumber = 1 To sheetCount
                    SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(worksheetNumber).Name
                    If (SheetName = AVSheet) Then
                        Chk_SelectWorksheets.Items.Add(SheetName)
                    Else
                        Chk_SelectWorksheets.Items.Add(SheetName)
                    End If
                Next

                Globals.ThisAddIn.Application.DisplayAlerts = False
            Catch ex As Exception
                EndProgressBar()
            End Try
            ' Alerts and screen updating stay off after this handler; Btn_OK_Click and
            ' Btn_Cancel_Click turn them back on.
            EndProgressBar()
        End If
    End Sub


    ''' <summary>
    ''' Btn_OK_Click can only reach open workbooks, through their window names, so checking all
    ''' workbooks also opens each of them from the folder. In active-workbook mode the single entry
    ''' is already open.
    ''' </summary>
    Private Sub Chk_WB_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_WB_SelectAll.CheckedChanged
        If Chk_WB_SelectAll.Checked = True Then
            SelectAll(Chk_SelectWorkbook)

            Try
                For i As Integer = 0 To Chk_SelectWorkbook.CheckedItems.Count - 1
                    Dim checkeditems As String = Chk_SelectWorkbook.CheckedItems(i).ToString
                    ' Every checked workbook is opened from the folder; a workbook that fails to
                    ' open is skipped.
                    Try
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & checkeditems)
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        Else
            UnSelectAll(Chk_SelectWorkbook)
        End If
    End Sub


    ''' <summary>
    ''' Checks or unchecks every worksheet in the list.
    ''' </summary>
    Private Sub Chk_WS_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_WS_SelectAll.CheckedChanged
        If Chk_WS_SelectAll.Checked = True Then
            SelectAll(Chk_SelectWorksheets)

        Else
            UnSelectAll(Chk_SelectWorksheets)
        End If
    End Sub

    ''' <summary>
    ''' In multiple-worksheet mode this copies the checked worksheet names into the shared
    ''' TrimAndClean_WorksheetNames list, skipping names already there, then unchecks them so the
    ''' sheets of another workbook can be picked. The list holds names only, not workbook and sheet
    ''' pairs, so Btn_OK_Click applies each name to every checked workbook that has a sheet of that
    ''' name.
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        If (Chk_SelectWorksheets.CheckedItems.Count = 0) Then
            MessageBox.Show("Please select atleast one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim i As Integer
        Dim wangles As String = Nothing
        For i = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1
            wangles = Chk_SelectWorksheets.CheckedItems(i).ToString
            If (TrimAndClean_WorksheetNames.Contains(wangles)) Then
                '''' do not add in list
            Else
                TrimAndClean_WorksheetNames.Add(wangles)
            End If
        Next
        Try
            UnSelectAll(Chk_SelectWorksheets)
        Catch ex As Exception

        End Try
        MessageBox.Show("Worksheets added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Checks or unchecks every field in the field list.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)

        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub


    ''' <summary>
    ''' Checks the input, then for every checked workbook activates its window, applies
    ''' RemoveTrimAndClean to each listed worksheet the workbook contains, and saves the workbook.
    ''' Alerts and screen updating are off for the whole run. Exceptions at each level are
    ''' swallowed, so a failure ends that level and the run carries on to closing the form.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        '''''''''''''''''''''''''''''''''''''PRO/BIT LOCATOR 15TH JULY 2011
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' With no field chosen there is nothing to do, so the handler leaves before any
            ' workbook is touched.
            If Chk_SelectFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' In single-worksheet mode the one checked sheet is added straight to the shared list,
            ' without the duplicate check that Btn_Add_Click uses; Chk_SelectWorksheets_ItemCheck
            ' allows only one checked sheet. In multiple-worksheet mode the list must already hold
            ' names added through Btn_Add.
            If Rb_SingleWorkSheet.Checked = True Then
                For i As Integer = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1
                    TrimAndClean_WorksheetNames.Add(Chk_SelectWorksheets.CheckedItems(i).ToString)
                Next
            Else
                If TrimAndClean_WorksheetNames.Count = 0 Then
                    MessageBox.Show("Please add the worksheets to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ''''''''''''''''''''MULTIPLE WORKBOOK''''''''''''''''''''''''''''''''''''''''''''''''

            Try
                ' The workbook list is rebuilt from the checked entries on every press.
                TrimAndClean_WorkbookNames.Clear()
                For wb As Integer = 0 To Chk_SelectWorkbook.CheckedItems.Count - 1
                    TrimAndClean_WorkbookNames.Add(Chk_SelectWorkbook.CheckedItems(wb).ToString)
                Next
            Catch ex As Exception

            End Try
            ' The folder path is stored in the shared TrimAndClean_Filepath.
            TrimAndClean_Filepath = Trim(Txt_SelectedPath.Text)
            Try
                For WbNo As Integer = 0 To TrimAndClean_WorkbookNames.Count - 1

                    STartProgressBar()

                    Dim wname As String = TrimAndClean_WorkbookNames(WbNo).ToString

                    '''''''''''''''''''ACTIVE WORKBOOK''''''''''''''''''''''''''''''''''''''''
                    Try
                        ' The workbook is reached through its window name. If no window has this
                        ' name, the workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(wname & "").Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s is a shared variable; it is set to the full path of the workbook being
                    ' processed.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    '''''''''''''''''''''''''Active Workbook Existing WorkSheet ''''''''''''''''''''''
                    Dim wslist As New ArrayList

                    ' The sheet names are gathered first, so a listed name that this workbook
                    ' lacks is skipped instead of being selected.
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            wslist.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    For j As Integer = 0 To TrimAndClean_WorksheetNames.Count - 1

                        Dim Fwksname As String = TrimAndClean_WorksheetNames(j).ToString
                        ' Example: with workbooks A and B checked and the list holding "Data", the
                        ' Data sheet of each of them is processed, and a workbook without such a
                        ' sheet is only saved.
                        If wslist.Contains(Fwksname) Then
                            WINCER_PF.processThread.Show("Loading " & Chr(34) & Fwksname & Chr(34) & " Results...Please Wait")
                            Globals.ThisAddIn.Application.Sheets(Fwksname).Select()
                            ' tabname is a shared variable; it is set to the sheet name with a
                            ' trailing "$".
                            tabname = Fwksname & "$"

                            RemoveTrimAndClean()
                        End If

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        EndProgressBar()
                    Next '' Trim and Clean Worksheet name

                    ' Each workbook is saved once its listed sheets are done, on top of the save
                    ' after each field in RemoveTrimAndClean.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    EndProgressBar()
                Next ''' WorkBook:NO
            Catch ex As Exception

            End Try
            EndProgressBar()

        Catch ex As Exception

        End Try
        ' The form is closed before screen updating and alerts are turned back on, and the last
        ' workbook processed stays active.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Me.Close()

        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub




    ''' <summary>
    ''' Works on the active sheet, with the headers in row 1. For each checked field it inserts a
    ''' helper column left of the field and fills it with TRIM and then CLEAN formulas. The values
    ''' are pasted either over the field or into a new "&lt;field&gt;_TC" column, an optional
    ''' comparison column is added, and a second pass moves the result columns next to the field.
    ''' </summary>
    Private Sub RemoveTrimAndClean()
        ' The row count of the used range is taken as the last data row, which holds when the data
        ' starts in row 1: a header and 100 records give 101, and the formulas fill rows 2 to 101.
        Dim xlng As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim COLLTR As String = Nothing
        Try

            For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1

                Dim chkitm As String = Chk_SelectFlds.CheckedItems(i).ToString


                Try

                    ' Row 1 is selected so that Find searches only the headers, as a whole-cell,
                    ' case-insensitive match on the cell formulas. If the header is missing, Find
                    ' returns Nothing, the Select call throws, and the Catch below skips this
                    ' field, though the workbook is still saved.
                    Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=chkitm & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                             :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                             :=False, SearchFormat:=False).Select()
                    Dim columnLetter As String = Globals.ThisAddIn.Application.Selection.Address


                    ' REMOVEALPHA turns the address of the header cell into the column label used
                    ' in ranges such as "C:C" and "C2" below.
                    columnLetter = REMOVEALPHA(columnLetter)


                    Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).Select()
                    ' Inserting a column at the header's position pushes the field one column
                    ' right, so the helper column sits just left of it and RC[1] in its formulas
                    ' points at the field. Example: a field in C moves to D, and C2 gets
                    ' =TRIM(D2).
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)


                    Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=TRIM(RC[1])"

                    Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                    ' AutoFill copies the row-2 formula down to row xlng and keeps the relative
                    ' reference.
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(columnLetter & "2:" & columnLetter & CStr(xlng)))


                    Try
                        ' The header is found again because the insert moved it; COLLTR is the
                        ' field's new column, D in the example.
                        Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=chkitm & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                                    :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                                    :=False, SearchFormat:=False).Select()
                        COLLTR = Globals.ThisAddIn.Application.Selection.Address


                        COLLTR = REMOVEALPHA(COLLTR)

                    Catch ex As Exception

                    End Try


                    ' In existing-column mode the TRIM values are pasted over the field, and the
                    ' helper column is deleted so the field returns to its own column. The same
                    ' steps then repeat with CLEAN. In the example the field ends back in C,
                    ' holding trimmed and cleaned values.
                    If Rb_ExistingColumn.Checked Then


                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2:" & columnLetter & CStr(xlng)).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Range(COLLTR & "2").Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False _
                        , Transpose:=False)
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' After this delete the field is back in C, so the insert below moves it
                        ' to D again and COLLTR still names the field.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).EntireColumn.Delete()


                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).Select()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)


                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CLEAN(RC[1])"

                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(columnLetter & "2:" & columnLetter & CStr(xlng)))


                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2:" & columnLetter & CStr(xlng)).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(COLLTR & "2").Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False _
                            , Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).EntireColumn.Delete()

                        Catch ex As Exception

                        End Try

                    ElseIf Rb_NewColumn.Checked Then
                        ' New-column mode keeps the field. The TRIM column is pasted over itself
                        ' as values, a CLEAN column is inserted left of it, the CLEAN values are
                        ' pasted over the TRIM column, and the CLEAN helper is deleted. In the
                        ' example C ends as "<field>_TC" with trimmed and cleaned values, and the
                        ' original field stays unchanged in D.
                        Dim COLLTR2 As String = Nothing

                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2:" & columnLetter & CStr(xlng)).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                        ' Pasting values onto the same range fixes the trimmed text, so the column
                        ' no longer depends on the field.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False _
                        , Transpose:=False)
                        Globals.ThisAddIn.Application.CutCopyMode = False

                        ' COLLTR2 remembers the helper column, C in the example; after the final
                        ' delete it again holds the result and gets the "_TC" header.
                        COLLTR2 = columnLetter

                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).Select()
                            ' This insert pushes the TRIM column to D and the field to E, so RC[1]
                            ' in the CLEAN formula reads the trimmed values. COLLTR still names D,
                            ' now the TRIM column, which the paste below overwrites.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)


                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CLEAN(RC[1])"

                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(columnLetter & "2:" & columnLetter & CStr(xlng)))


                            Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2:" & columnLetter & CStr(xlng)).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(COLLTR & "2").Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False _
                            , Transpose:=False)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).EntireColumn.Delete()

                            Try

                                Globals.ThisAddIn.Application.ActiveSheet.Range(COLLTR2 & "1").Select()
                                ' The header is written last because the inserted column starts
                                ' with an empty row 1.
                                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = chkitm & "_TC"
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

                Catch ex As Exception

                End Try

                ' The workbook is saved after each field, whether or not the field was found.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Try

                    ' This is only reachable in new-column mode, because Rb_ExistingColumn
                    ' unchecks and disables the box. Searching for the field's own name does not
                    ' hit its "_TC" column, because the match is whole-cell.
                    If Chk_IdentifyChanges.Checked Then

                        Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=chkitm & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                                 :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                                 :=False, SearchFormat:=False).Select()
                        Dim columnLetter As String = Globals.ThisAddIn.Application.Selection.Address


                        columnLetter = REMOVEALPHA(columnLetter)


                        Globals.ThisAddIn.Application.ActiveSheet.Columns(columnLetter & ":" & columnLetter).Select()
                        ' A column is inserted at the original field, so in the example C holds
                        ' the _TC column, D the new column and E the field.
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "1").Select()
                        ' The header number is i + 1, the field's position among the checked
                        ' fields. The reordering loop below rebuilds the same header from its own
                        ' index, and the two match because both loops walk CheckedItems in the
                        ' same order.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "IdentifyChanges_" & CStr(i + 1) & ""


                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                        ' Compares the cleaned column on the left with the original on the right
                        ' and gives TRUE where trimming and cleaning changed nothing; for example
                        ' " ab" against "ab" gives FALSE.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-1]=RC[1]"

                        Globals.ThisAddIn.Application.ActiveSheet.Range(columnLetter & "2").Select()
                        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(columnLetter & "2:" & columnLetter & CStr(xlng)))

                        Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                    End If
                Catch ex As Exception

                End Try


            Next '' Selected field for perform Trim and Clean

            ' Widths are fitted once all fields are done, before the reordering pass.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Catch ex As Exception

        End Try
        Try
            ' In this second pass each field's result columns are moved in front of the header of
            ' the field that follows it in gCFOrderFields, so they sit right after the original
            ' field.
            For fname As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1

                Dim fldvalue As String = Chk_SelectFlds.CheckedItems(fname).ToString

                '''''''''''''--------------------Select field Name with ColumnAddress-----------------

                Dim FldColumnName As String = Nothing
                Dim FldColumnCpAddress As String = Nothing


                For RptFld As Integer = 0 To gCFOrderFields.Count - 1

                    ' The loop has no exit, so if the same field appears twice, the entry after
                    ' the last match is used.
                    If fldvalue = gCFOrderFields(RptFld).ToString AndAlso RptFld < gCFOrderFields.Count - 1 Then

                        ' The entry after the matched field is taken as the header to place the
                        ' result columns beside. If the match is the last entry, there is none and
                        ' the field's columns are left where they are.
                        FldColumnName = gCFOrderFields(RptFld + 1).ToString
                    End If
                Next
                If FldColumnName Is Nothing Then Continue For

                '''''''''''''''''''''''''''''''''''Column Address''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                ' If the following field's header is not on the sheet, Find returns Nothing and
                ' the outer Catch ends the whole pass, leaving the remaining fields where they
                ' are.
                Globals.ThisAddIn.Application.Selection.Find(What:=FldColumnName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
               :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
               :=False, SearchFormat:=False).Select()
                FldColumnCpAddress = Globals.ThisAddIn.Application.Selection.Address
                FldColumnCpAddress = REMOVEALPHA(FldColumnCpAddress)


                '''''''''''''''''''''''''Identify changes selected'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                'Column Address
                If Chk_IdentifyChanges.Checked Then

                    ' Example with fields Name then City: the sheet holds Name_TC,
                    ' IdentifyChanges_1, Name, City. Cutting Name_TC and inserting it at City's
                    ' column gives IdentifyChanges_1, Name, Name_TC, City; moving
                    ' IdentifyChanges_1 the same way gives Name, Name_TC, IdentifyChanges_1, City.
                    Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=fldvalue & "_TC", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                        :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                        :=False, SearchFormat:=False).Select()

                    Dim TCLoutr As String = Globals.ThisAddIn.Application.Selection.Address

                    TCLoutr = REMOVEALPHA(TCLoutr)

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(TCLoutr & ":" & TCLoutr).Select()
                    Globals.ThisAddIn.Application.Selection.Cut()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(FldColumnCpAddress & ":" & FldColumnCpAddress).Select()
                    ' The column cut from the left of the target makes the columns between them
                    ' shift left, so the next field keeps its column and FldColumnCpAddress still
                    ' points at it for the second move.
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()


                    Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="IdentifyChanges_" & CStr(fname + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                        :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                        :=False, SearchFormat:=False).Select()

                    Dim IdCLoutr As String = Globals.ThisAddIn.Application.Selection.Address

                    IdCLoutr = REMOVEALPHA(IdCLoutr)

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(IdCLoutr & ":" & IdCLoutr).Select()
                    Globals.ThisAddIn.Application.Selection.Cut()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(FldColumnCpAddress & ":" & FldColumnCpAddress).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                Else

                    ' Without identify changes the sheet holds Name_TC, Name, City, and moving
                    ' Name_TC in front of City gives Name, Name_TC, City. In existing-column mode
                    ' no "_TC" header exists, so Find returns Nothing and the outer Catch ends
                    ' this pass.
                    Globals.ThisAddIn.Application.Cells(1, 1).EntireRow.Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=fldvalue & "_TC", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                        :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase _
                        :=False, SearchFormat:=False).Select()

                    Dim TCLoutr1 As String = Globals.ThisAddIn.Application.Selection.Address

                    TCLoutr1 = REMOVEALPHA(TCLoutr1)

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(TCLoutr1 & ":" & TCLoutr1).Select()
                    Globals.ThisAddIn.Application.Selection.Cut()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(FldColumnCpAddress & ":" & FldColumnCpAddress).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToLeft)

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                End If

            Next
            ' Widths are fitted again after the moves, and A1 is selected.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Alerts and screen updating, turned off by the workbook-list and OK handlers, are restored
    ''' when the form is cancelled.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The help file follows the first edition flag that is set, checked in the order BI, Pro, TS,
    ''' with gReHelpFile as the fallback; every file opens the same topic.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TrimAndClean.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "TrimAndClean.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "TrimAndClean.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrimAndClean.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally, and Using disposes it once it closes.
        Using objfrmtip As New Frm_TipOftheDay
            objfrmtip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Identify changes needs the original field beside its _TC copy, which only new-column mode
    ''' keeps.
    ''' </summary>
    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Chk_IdentifyChanges.Enabled = True
        End If
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' The box is unchecked as well as disabled, because RemoveTrimAndClean reads Checked, not
        ' Enabled.
        If Rb_ExistingColumn.Checked = True Then
            Chk_IdentifyChanges.Checked = False
            Chk_IdentifyChanges.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Single-worksheet mode needs no Add step, so its label and button are hidden and the later
    ''' steps are renumbered.
    ''' </summary>
    Private Sub Rb_SingleWorkSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleWorkSheet.CheckedChanged
        If Rb_SingleWorkSheet.Checked = True Then
            Label3.Visible = False
            Btn_Add.Visible = False
            Label4.Text = "STEP 4:"
            Label5.Text = "STEP 5:"
        End If
    End Sub

    Private Sub Rb_MultipleWorkSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkSheet.CheckedChanged
        If Rb_MultipleWorkSheet.Checked = True Then
            Label3.Visible = True
            Btn_Add.Visible = True
            Label4.Text = "STEP 5:"
            Label5.Text = "STEP 6:"
        End If
    End Sub

    ''' <summary>
    ''' In single-worksheet mode this makes the worksheet list single-choice: checking one item
    ''' unchecks the rest. ItemCheck fires before the new state is applied, and the nested events
    ''' raised by SetItemChecked carry Unchecked, so they change nothing further.
    ''' </summary>
    Private Sub Chk_SelectWorksheets_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Chk_SelectWorksheets.ItemCheck
        If Rb_SingleWorkSheet.Checked = True Then
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To Chk_SelectWorksheets.Items.Count - 1
                    If i <> e.Index Then
                        Chk_SelectWorksheets.SetItemChecked(i, False)
                    End If
                Next
            End If
        End If
    End Sub


End Class
