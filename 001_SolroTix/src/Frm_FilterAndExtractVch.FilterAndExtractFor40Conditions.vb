' Turns the choices made on this form into one OLE DB query against a worksheet of the workbook at
' path s, then shows the matching rows in a FrmNavigate grid or exports them through the Excel
' add-in. The checked items of Chlb_SelectCommonFlds name the fields to compare, and the parallel
' lists Ary_SelectedFld1 to Ary_SelectedFld10 give one value per field for each combination.
' Export also reads the shared ExcelSheetLoc_ settings, AryClassifyFld, AryClassifyDel and Cp to
' copy, save and trim workbooks. Option Compare Text makes string = tests here case-insensitive,
' so "new_wb" matches "New_WB".
Option Compare Text
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases one COM reference to obj; the Finally forces a garbage collection whether or not
    ''' the release threw, for example when obj is not a COM object.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub


    ''' <summary>
    ''' The number of items left checked in Chlb_SelectCommonFlds decides how many field conditions
    ''' each group in FilterAndExtractFor40Conditions holds, so toggling here changes the shape of
    ''' the query.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectCommonFlds)
        Else
            UnSelectAll(Chlb_SelectCommonFlds)
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is cleared, so the test limits the modal location
    ''' dialog to the moment Excel output is chosen; the dialog is disposed as soon as it closes.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim W As New Frm_ExcelSheet_Location
            W.ShowDialog()
            W.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds one OLE DB query over the active sheet that returns every field in gCFOrderFields for
    ''' rows matching any selected value combination. It then shows the rows in FrmNavigate or
    ''' exports them to Excel. Errors within a step are swallowed; a failed query or export ends
    ''' the method with a message.
    ''' </summary>
    Private Sub FilterAndExtractFor40Conditions()
        ' Receives whatever the inner Catch rethrows, stops the progress bar and shows the
        ' exception text.
        Try
            Dim strCriteria As String = Nothing
            Try 'Open the Reference File For Retrieving essential Data
                ' HDR=YES makes the first sheet row the column names, which is why every field is
                ' referenced by name in square brackets. The Using block disposes the connection
                ' on every exit, including the early Exit Sub calls below.
                Using conn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Dim oleCmd As OleDbCommand = New OleDbCommand
                    Dim dt As New System.Data.DataTable
                    dt.Rows.Clear()
                    dt.Columns.Clear()
                    '-----------Header Fields---------
                    Dim flds As String = Nothing
                    Try 'Extract All Header Fields
                        ' Builds the select list, e.g. Date and Amount give "[Date],[Amount],"
                        ' before the trailing comma is trimmed. If gCFOrderFields is empty, flds
                        ' stays Nothing, TrimEnd throws, the Catch leaves the block and the
                        ' query's column list is empty.
                        For i As Integer = 0 To gCFOrderFields.Count - 1 'Code Array
                            flds = flds & "[" & gCFOrderFields(i).ToString & "],"
                        Next
                        ' The string "," converts to a Char, so TrimEnd drops the single comma the
                        ' loop added last.
                        flds = flds.TrimEnd(",")
                    Catch ex As Exception
                        Exit Try
                    End Try
                    '----------------------------------
                    Try
                        ' vCf1 to vCf10 take the checked field names in list order; the k-th
                        ' checked field is always compared with Ary_SelectedFldk at the same index
                        ' i.
                        Dim vCf1 As String = Nothing
                        Dim vCf2 As String = Nothing
                        Dim vCf3 As String = Nothing
                        Dim vCf4 As String = Nothing
                        Dim vCf5 As String = Nothing
                        Dim vCf6 As String = Nothing
                        Dim vCf7 As String = Nothing
                        Dim vCf8 As String = Nothing
                        Dim vCf9 As String = Nothing
                        Dim vCf10 As String = Nothing
                        ' With no field checked or more than ten, no branch runs and strCriteria
                        ' stays "", which leads to the no-records message below.
                        strCriteria = ""
                        ' Each branch builds one parenthesized group per index i, ANDing the first
                        ' n checked fields, and joins the groups with Or. Ary_SelectedFld1 sets
                        ' the group count, so the other lists must be at least as long; an index
                        ' error is swallowed and keeps the groups built so far.
                        If Chlb_SelectCommonFlds.CheckedItems.Count = 1 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    ' Values go in as their ToString text with no quoting or
                                    ' parameters, so any quotes a text field needs must already be
                                    ' in the list items. Example: field Code with values 10 and 20
                                    ' gives "([Code] = 10) Or ([Code] = 20) Or ".
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 2 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    ' With fields Dept and Year and value pairs (5, 2020) and (7,
                                    ' 2021), the result is "([Dept] = 5 And [Year] = 2020) Or
                                    ' ([Dept] = 7 And [Year] = 2021) Or ".
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 3 Then
                            ' The branches for three to ten fields follow the same pattern, each
                            ' adding one more And term and one more value list read at the same
                            ' index.
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 4 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 5 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 6 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            vCf6 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & " And [" & vCf6 & "] = " & Ary_SelectedFld6(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 7 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            vCf6 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            vCf7 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & " And [" & vCf6 & "] = " & Ary_SelectedFld6(i).ToString & " And [" & vCf7 & "] = " & Ary_SelectedFld7(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 8 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            vCf6 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            vCf7 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            vCf8 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & " And [" & vCf6 & "] = " & Ary_SelectedFld6(i).ToString & " And [" & vCf7 & "] = " & Ary_SelectedFld7(i).ToString & " And [" & vCf8 & "] = " & Ary_SelectedFld8(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 9 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            vCf6 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            vCf7 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            vCf8 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            vCf9 = Chlb_SelectCommonFlds.CheckedItems(8).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & " And [" & vCf6 & "] = " & Ary_SelectedFld6(i).ToString & " And [" & vCf7 & "] = " & Ary_SelectedFld7(i).ToString & " And [" & vCf8 & "] = " & Ary_SelectedFld8(i).ToString & " And [" & vCf9 & "] = " & Ary_SelectedFld9(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 10 Then
                            vCf1 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            vCf2 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            vCf3 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            vCf4 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            vCf5 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            vCf6 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            vCf7 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            vCf8 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            vCf9 = Chlb_SelectCommonFlds.CheckedItems(8).ToString
                            vCf10 = Chlb_SelectCommonFlds.CheckedItems(9).ToString
                            Try
                                For i As Integer = 0 To Ary_SelectedFld1.Count - 1 'Code Array
                                    strCriteria = strCriteria & "([" & vCf1 & "] = " & Ary_SelectedFld1(i).ToString & " And [" & vCf2 & "] = " & Ary_SelectedFld2(i).ToString & " And [" & vCf3 & "] = " & Ary_SelectedFld3(i).ToString & " And [" & vCf4 & "] = " & Ary_SelectedFld4(i).ToString & " And [" & vCf5 & "] = " & Ary_SelectedFld5(i).ToString & " And [" & vCf6 & "] = " & Ary_SelectedFld6(i).ToString & " And [" & vCf7 & "] = " & Ary_SelectedFld7(i).ToString & " And [" & vCf8 & "] = " & Ary_SelectedFld8(i).ToString & " And [" & vCf9 & "] = " & Ary_SelectedFld9(i).ToString & " And [" & vCf10 & "] = " & Ary_SelectedFld10(i).ToString & ") Or "
                                Next
                            Catch ex As Exception

                            End Try
                        End If
                        ' Strips the trailing " Or " one character at a time: ") Or " becomes ")
                        ' Or", then ") O", then ") ", then ")". TrimEnd compares characters
                        ' exactly, untouched by Option Compare Text, so "r" and "O" must keep
                        ' their case; the closing parenthesis stops the trimming before any group
                        ' content.
                        strCriteria = strCriteria.TrimEnd(" ")
                        strCriteria = strCriteria.TrimEnd("r")
                        strCriteria = strCriteria.TrimEnd("O")
                        strCriteria = strCriteria.TrimEnd(" ")
                    Catch ex As Exception
                        'Do Nothing
                    End Try
                    ' No row held the filter value, so no criterion was built.
                    If strCriteria = "" Then
                        EndPrb()
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' Example result: "Select [Date],[Amount] From [Ledger$] Where ([Code] = 10)
                    ' Or ([Code] = 20)"; the $ suffix makes the ACE provider read ActShtName as a
                    ' whole worksheet.
                    Dim strSql As String = "Select " & flds & " From [" & ActShtName & "$]" & " Where " & strCriteria & ""
                    'Execute  SQL Command
                    oleCmd = New OleDbCommand(strSql, conn)
                    Dim oleDa As New System.Data.OleDb.OleDbDataAdapter(oleCmd)
                    ' Fill opens the closed connection itself, runs the query, adds one column per
                    ' selected field to dt and closes the connection again.
                    oleDa.Fill(dt)
                    oleCmd.Cancel()
                    '------------------------------------------------------------------
                    Dim W As New FrmNavigate
                    With W
                        ' Clearing cDs first leaves dt as its only table, so the Tables(0) reads
                        ' that follow see this result.
                        GlobalVariable1.cDs.Tables.Clear()
                        GlobalVariable1.cDs.Tables.Add(dt)
                        ' The grid is bound only when rows exist; an unbound grid reports zero
                        ' rows, which sends an empty result to the same message and exit as an
                        ' empty criterion.
                        If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                            .DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
                        End If
                        If .DataGridView1.RowCount = 0 Then
                            EndPrb()
                            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' The progress bar ends before the modal FrmNavigate dialog opens, and the
                        ' form is disposed once the user closes it.
                        If Rb_ResultForm.Checked = True Then
                            EndProgressBar()

                            .DataGridView1.DoubleBuffered(True)
                            '--------------
                            W.ShowDialog()
                            W.Dispose()
                        ElseIf Rb_ExcelSheet.Checked = True Then
                            ' FrmNavigate is never shown in this branch; LoadClassify and
                            ' ExportToExcel run on the form whose grid was just bound, and the
                            ' steps below act on whatever sheet is active afterwards.
                            .LoadClassify()
                            .ExportToExcel()

                            Try
                                ' Renaming throws if another sheet already has this name, so the
                                ' fallback appends the current millisecond, e.g.
                                ' "FilterAndExtract_437"; if that also clashes, the exception
                                ' leaves this Catch and reaches the outer handlers.
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract"
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract_" & Now.Millisecond
                            End Try
                            Try 'Save New WorkBook
                                ' For one or two names in AryClassifyFld, those sheets are
                                ' selected and Copy with no target creates a new workbook holding
                                ' them, which becomes active and is saved as Lct & NewFileName in
                                ' .xlsx format. No separator is added, so Lct has to end with one.
                                ' Any other count skips the copy, and SaveAs then acts on the
                                ' workbook already active.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim Lct As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Select Case AryClassifyFld.Count
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    End Select
                                    ChDir(Lct)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Lct & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                End If
                            Catch ex As Exception
                                'Do Nothing
                            End Try
                            Try 'Removing Extra Sheets in the New Workbook
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' Goes back to the source workbook named by Cp and deletes
                                    ' each sheet listed in AryClassifyDel, with DisplayAlerts off
                                    ' so Excel asks no confirmation. The workbook named
                                    ' NewFileName is then activated so the formatting below lands
                                    ' there.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For x As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim nm As String = Nothing
                                        nm = AryClassifyDel(x).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(nm).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception
                                'Do Nothing
                            End Try
                            Try 'Adding Auto Filter
                                ' Extending from A1 with End(xlToRight) selects the header row up
                                ' to the last filled cell before the first blank, as Ctrl+Right
                                ' does.
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select() 'For Remove Wich Cell is selected in the Result Sheet
                                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                                With Globals.ThisAddIn.Application.Selection
                                    ' Centers the header cells both ways and resets wrap,
                                    ' orientation, indent, shrink, reading order and merging to
                                    ' plain values.
                                    .HorizontalAlignment = Excel.Constants.xlCenter
                                    .VerticalAlignment = Excel.Constants.xlCenter
                                    .WrapText = False
                                    .Orientation = 0
                                    .AddIndent = False
                                    .IndentLevel = 0
                                    .ShrinkToFit = False
                                    .ReadingOrder = Excel.Constants.xlContext
                                    .MergeCells = False
                                End With
                                ' Reselecting A1 leaves one cell selected, so AutoFilter applies
                                ' to the contiguous region around A1 instead of only the header
                                ' cells. This block runs whether or not a new workbook was made.
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select() 'For Remove Wich Cell is selected in the Result Sheet
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Catch ex As Exception
                                ' Do Nothing
                            End Try
                        End If
                    End With
                End Using
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its stack, so the outer
                ' Catch handles failures from the whole connection block.
                Throw
            End Try
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
