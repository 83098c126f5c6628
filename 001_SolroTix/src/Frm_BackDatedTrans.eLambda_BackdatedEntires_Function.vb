' Validates the back-dated, duplicate and gap options chosen on the form, then walks each listed
' workbook and each of its selected worksheets inside Excel. When sorted data is chosen, the
' primary-field column of a matched sheet is copied to a helper column and its values are
' rewritten cell by cell with REMOVENUMERIC and REMOVESpace. The used range is then sorted on that
' helper column, and the helper column is deleted. After each matched sheet, the workbook at
' pathname is saved, closed and reopened, so later steps act on the reopened active workbook.
' After a workbook's sheets, AddDataToAccess and one of CharGaps, GapsNumeric or DateGaps run
' according to the options. Option Compare Text makes the String = comparisons here, such as the
' header and placeholder matches, ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports ExcelApp = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Data.SqlClient

Imports System.ComponentModel
Imports Microsoft.Office.Interop.Excel

Imports Microsoft.Office.Tools.Excel
Imports SolroTix.ProgressDialog
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon

Imports System.Collections.Generic
Imports Newtonsoft.Json
Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each failed validation shows a message and returns before Excel is touched. The checks run
    ''' in this order: workbook path, at least one result option, primary and date fields, display
    ''' options, then gap field.
    ''' </summary>
    Private Sub eLambda_BackdatedEntires_Function()
        If rb_SelectWorkbook.Checked = True And txt_WorkbookPath.Text = "" Then
            MessageBox.Show("Please select the workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf chk_DispBackDated.Checked = False And chk_DispDuplicates.Checked = False And chk_DispGaps.Checked = False Then
            MessageBox.Show("Please select at least one select option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True Then
                ' A selection equal to the placeholder text means no real field was picked. Both
                ' fields are required only for the back-dated or duplicate checks.
                If cb_SelectPrimaryField.SelectedItem = "-----------Select Primary Field-----------" Then
                    MessageBox.Show("Please select the primary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf cb_SelectDateField.SelectedItem = "-------------Select Date Field-------------" Then
                    MessageBox.Show("Please select the date field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            If chk_DispBackDated.Checked = False And chk_DispDuplicates.Checked = False And chk_DispGaps.Checked = False Then
                MessageBox.Show("Please select the result options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True Then
                    ' Back-dated and duplicate results need at least one way to be shown, as
                    ' comments or as extracted results. A run with gaps alone skips this check.
                    If chk_AddComments.Checked = False And Chk_ExtractResults.Checked = False Then
                        MessageBox.Show("Please select the display options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                ' A gap search needs its own field, and an empty selection stops here with nothing
                ' run.
                If chk_DispGaps.Checked = True And cb_SelectGapField.SelectedItem = "" Then
                    MessageBox.Show("Please select the field for which the gap has to be found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Try

                        ' With alerts off, the Save, Close and column deletion below do not stop
                        ' for prompts. Screen updating stays off while cells are rewritten one by
                        ' one. Both settings are turned back on after the Try block.
                        With Globals.ThisAddIn.Application
                            .DisplayAlerts = False
                            .ScreenUpdating = False
                        End With
                        STartProgressBar()

                        ' Each name is activated as a window so that ActiveWorkbook, which
                        ' everything below relies on, points to that workbook.
                        For counter1 As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            'activating different workbooks
                            Dim workbookname As String = eLambda_WorkbookNames.Item(counter1).ToString
                            Try
                                ' If activation fails, this workbook is skipped.
                                Globals.ThisAddIn.Application.Windows(workbookname).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                            'checking whether the workbook has sheets with same name as that of sheets selected in eCAAT sheet-maping screen
                            'making a list of all the sheets in the workbook
                            Dim myarraylist1 As New ArrayList
                            ' If enumeration fails part way, the list keeps the names already
                            ' read. Sheets missing from it are skipped below.
                            Try
                                For Each item In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    myarraylist1.Add(item.Name)

                                Next
                            Catch ex As Exception
                            End Try
                            'checking whether LisTWorkbook contains user selected worksheet from LisTWorksheet.
                            'if Listworkbook contains worksheet then proceed with the eCAAT function
                            'if LisTworkbook does not contain worksheet then do nothing.
                            For counter2 As Integer = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1
                                Dim Item2 = GlobalVariable1.eLambda_WorksheetNames.Item(counter2).ToString
                                ' Only selected sheets that exist in this workbook are processed.
                                ' ArrayList.Contains uses Equals, so this match is case-sensitive,
                                ' unlike the = comparisons elsewhere.
                                If myarraylist1.Contains(Item2) Then

                                Else
                                    Continue For
                                End If
                                WINCER_PF.processThread.Show("Loading """ & Item2 & """ Results...Please Wait")
                                ' tabname is a form field that this method does not read. After
                                ' the loop it holds the last processed sheet's name with "$"
                                ' appended, for example "Sales$" for a sheet named Sales.
                                tabname = Item2 & "$"
                                Dim row1 As Integer = 0
                                Dim col1 As Integer = 0
                                Dim col As Integer = 0
                                Dim postn As String
                                Dim strRange As String
                                ' pathname is the file that is saved, closed and reopened after
                                ' the sheet is handled, so it must name the workbook that is
                                ' active at that point.
                                If rb_CurrentWorkbook.Checked = True Then
                                    pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                Else
                                    pathname = txt_WorkbookPath.Text
                                    Try
                                        ' A failed Open or activation by base name is tolerated as
                                        ' long as the workbook at pathname is already the active
                                        ' one.
                                        Globals.ThisAddIn.Application.Workbooks.Open(pathname, IgnoreReadOnlyRecommended:=True)
                                        Globals.ThisAddIn.Application.Workbooks(System.IO.Path.GetFileNameWithoutExtension(pathname)).Activate()


                                    Catch ex As Exception
                                        ' The run stops if the chosen workbook is not the active one.
                                        If Globals.ThisAddIn.Application.ActiveWorkbook Is Nothing OrElse Globals.ThisAddIn.Application.ActiveWorkbook.FullName <> pathname Then Throw
                                    End Try
                                End If
                                Dim wsheet As String
                                ' The sheet handled is the one matched above.
                                wsheet = Item2
                                Dim primaryfield As String
                                ' This is read even when only gaps are chosen. In that case
                                ' primaryfield may hold the placeholder text, which no header
                                ' matches.
                                primaryfield = cb_SelectPrimaryField.SelectedItem.ToString
                                Dim datefield As String
                                datefield = cb_SelectDateField.SelectedItem.ToString

                                ' All later Cells, UsedRange and Selection calls go through
                                ' ActiveSheet, so this activation decides which sheet they touch.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsheet).Activate()
                                Dim lastCOlumn As Integer = 0
                                Dim lastrow As Integer = 0
                                Dim CcolNum As Integer = 0
                                Dim ccol As String = ""
                                ' Membership of the primary field in charFields chooses between
                                ' two branches that build the same helper column. In this branch
                                ' lastrow is measured before the column is pasted.
                                If rb_SortedData.Checked = True Then
                                    If charFields.Contains(primaryfield) Then
                                        lastCOlumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                        lastrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                                        For col = 1 To lastCOlumn
                                            ' Headers are matched in row 1 and the first match
                                            ' wins. If no header matches, nothing is copied and
                                            ' the previous selection stays in effect.
                                            If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value) = CStr(primaryfield) Then
                                                Globals.ThisAddIn.Application.ActiveSheet.Columns(col).Select()
                                                Globals.ThisAddIn.Application.Selection.Copy()
                                                ' The copy goes to the first column after the used
                                                ' range, for example column K when A to J are used,
                                                ' so the source column's cells are not rewritten.
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastCOlumn + 1).Select()
                                                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                                                Globals.ThisAddIn.Application.CutCopyMode = False
                                                ' The helper header gets Asc appended, so
                                                ' "InvoiceNo" becomes "InvoiceNoAsc". The whole
                                                ' helper column is then selected so the loops below
                                                ' reach it through Selection.
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastCOlumn + 1).Value = primaryfield & "Asc"
                                                Globals.ThisAddIn.Application.ActiveSheet.Columns(lastCOlumn + 1).Select()
                                                Exit For
                                            End If
                                        Next
                                        ' When the helper column is selected this gives 1, so the
                                        ' inner loop visits only that column. From here on,
                                        ' lastCOlumn no longer means the sheet's last column.
                                        lastCOlumn = Globals.ThisAddIn.Application.Selection.Columns.Count
                                        ' Selecting a whole column puts the active cell in row 1,
                                        ' so CcolNum is then 1 and the header skip below applies.
                                        CcolNum = Globals.ThisAddIn.Application.ActiveCell.Row
                                        Dim row11 As Integer = lastrow
                                        For row1 = 1 To row11
                                            Dim col11 As Integer = lastCOlumn
                                            For col1 = 1 To col11
                                                ' On the first pass row1 is raised to 2, so the
                                                ' header is not rewritten. The For then continues at
                                                ' 3, so each data row from 2 to lastrow is visited
                                                ' once.
                                                If row1 = 1 And CcolNum = 1 Then

                                                    row1 = row1 + 1
                                                    Try
                                                        ' The leading apostrophe stores the REMOVENUMERIC
                                                        ' result as text. Excel does not keep the apostrophe
                                                        ' in Value, so REMOVESpace receives the bare text. A
                                                        ' cell that fails is left as it is and the loop goes
                                                        ' on.
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                    Catch ex As Exception

                                                    End Try

                                                Else
                                                    Try
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                            Next
                                        Next

                                    Else
                                        ' This is the same helper-column build for a primary field
                                        ' not in charFields. Here lastrow is taken after the
                                        ' paste.
                                        lastCOlumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                        For col = 1 To lastCOlumn
                                            If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value) = CStr(primaryfield) Then
                                                Globals.ThisAddIn.Application.ActiveSheet.Columns(col).Select()
                                                Globals.ThisAddIn.Application.Selection.Copy()
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastCOlumn + 1).Select()
                                                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                                                Globals.ThisAddIn.Application.CutCopyMode = False

                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastCOlumn + 1).Value = primaryfield & "Asc"
                                                Globals.ThisAddIn.Application.ActiveSheet.Columns(lastCOlumn + 1).Select()
                                                Exit For
                                            End If
                                        Next
                                        lastCOlumn = Globals.ThisAddIn.Application.Selection.Columns.Count
                                        CcolNum = Globals.ThisAddIn.Application.ActiveCell.Row
                                        lastrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                                        Dim row11 As Integer = lastrow
                                        For row1 = 1 To row11
                                            Dim col11 As Integer = lastCOlumn
                                            For col1 = 1 To col11
                                                ' This is the same header skip as above: the first
                                                ' pass handles row 2 and the loop resumes at 3.
                                                If row1 = 1 And CcolNum = 1 Then

                                                    row1 = row1 + 1
                                                    Try
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = "'" & REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                    Catch ex As Exception

                                                    End Try

                                                Else

                                                    Try
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(row1, col1).value)
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                            Next

                                        Next

                                    End If
                                    ' The active cell is the helper column's header, so its A1
                                    ' address, such as "$K$1", splits on "$" into "", "K" and "1".
                                    ' Item 1 gives the column letter K, which is used as the sort
                                    ' key.
                                    postn = Split(Globals.ThisAddIn.Application.ActiveCell.Address(, , XlReferenceStyle.xlA1), "$")(1)
                                    ' UsedRange now includes the helper column. Its address, for
                                    ' example "$A$1:$K$200", has its dollar signs removed before
                                    ' it is passed to SetRange.
                                    strRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                Else

                                    ' Without the sorted-data option these values are not used: the
                                    ' sort below is skipped.
                                    postn = "A"
                                    strRange = "A1:A1"

                                End If
                                ' The original data is neither sorted nor changed here.
                                If rb_SortedData.Checked = True Then
                                    ' Clearing first makes this key the only sort field, so keys
                                    ' left from an earlier sort on the sheet are not applied.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsheet).Sort.SortFields.Clear()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range(postn & ":" & postn), _
                                     SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:= _
                                     XlSortDataOption.xlSortNormal)
                                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsheet).Sort
                                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range(strRange.Replace("$", "")))
                                        ' Row 1 is treated as headers and stays in place, and the
                                        ' sort ignores case.
                                        .Header = XlYesNoGuess.xlYes
                                        .MatchCase = False
                                        .Orientation = ExcelApp.Constants.xlBoth

                                        .SortMethod = XlSortMethod.xlPinYin
                                        .Apply()
                                    End With
                                    ' This removes the last used column, which is the helper column
                                    ' added above.
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Globals.ThisAddIn.Application.ActiveSheet.USedRange.Columns.COunt).Entirecolumn.Delete
                                End If
                                ' Each matched sheet ends with a save, close and reopen of
                                ' pathname, whether or not it was sorted. The reopened workbook
                                ' becomes the active one that later sheets and the steps after
                                ' this loop act on.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                ' Setting the attributes to Normal clears flags such as read-only
                                ' before the file is reopened for writing.
                                SetAttr(pathname, FileAttribute.Normal)
                                Globals.ThisAddIn.Application.Workbooks.Open(pathname, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)

                            Next

                            ' These steps run once per workbook, after all of its selected sheets
                            ' are handled.
                            If chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True Then
                                AddDataToAccess()
                            End If

                            If chk_DispGaps.Checked = True Then

                                WINCER_PF.processThread.Show("Finding gaps...Please wait.")

                                Dim resultfield As String = ""
                                resultfield = cb_SelectGapField.SelectedItem.ToString
                                ' The gap routine is chosen by which field list holds the selected
                                ' field, checked in the order character, numeric, date. A field in
                                ' none of the lists produces no gap search.
                                If charFields.Contains(resultfield) Then
                                    CharGaps()
                                ElseIf NumField.Contains(resultfield) Then
                                    GapsNumeric()
                                ElseIf DateField.Contains(resultfield) Then
                                    DateGaps()
                                End If
                            End If
                            ' Selecting A1 leaves the view at the top of the active sheet before
                            ' the save.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                            ' This is called once per workbook inside the loop and once more after
                            ' the Try block.
                            EndProgressBar()

                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        ' This final save covers whichever workbook is active when the loop ends.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Catch ex As Exception
                        ' On any error, the progress dialog ends, Excel's settings are restored
                        ' and the form closes after the error is shown to the user.
                        EndPrb()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.Close()
                    End Try

                    ' These lines run after a normal finish and after a caught error alike. In
                    ' either case the form closes and Excel's alerts and screen updating are
                    ' restored.
                    Me.Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                End If
            End If
        End If
    End Sub


End Class
