' Runs the compute-for-conditions action. It turns the user's chosen field expressions into an OLE
' DB query over the source sheet, writes the result to the active Excel sheet, and aligns the
' leading columns by type. When Compare or Match is chosen, it adds a column that subtracts, or
' tests for equality, the selected field and the last computed column. It then freezes that column
' as values and can filter the sheet to valid or invalid rows, replacing the original sheet with
' the filtered copy under the same name. Shared globals supply the order fields, type lists,
' source path and table name, and the form's radio buttons choose the branch. Option Compare Text
' makes the string = tests here, such as the template status and the field-name match, ignore
' case.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Alerts are turned off so that the sheet deletions further down do not prompt the user,
        ' and screen updating is turned off so that the many Select calls do not redraw. Each
        ' early exit and the normal end turn both back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()

        Try
            GFName = "Compute4Conditions"
            Dim strFldWhereClause As String = Nothing
            Dim strFldWhere As String = Nothing
            Dim lstFldNm1 As New List(Of String)
            ' Each entry is a field expression, and its criterion sits at the same index in
            ' Condition_multiple, so the two lists must stay aligned.
            lstFldNm1 = Getcondition_multiple()
            strFldWhereClause = ""
            strFldWhere = ""
            FldName = lstFldNm1.Count
            ' If nothing was chosen, the run stops before it touches the saved template or the
            ' workbook, and it restores the Excel settings turned off above.
            If FldName = 0 Then
                EndProgressBar()
                MessageBox.Show("Please fill the select options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            ' Errors in this step are swallowed, so a failed template update does not stop the
            ' computation.
            Try
                ' When a saved template is being updated, its selected row is removed once the input
                ' is checked. Any error here is ignored so the run continues.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            ' Builds the select list by giving each expression a numbered alias: two expressions
            ' become "e1 As Compute4Conditions1,e2 As Compute4Conditions2,". Doubled opening
            ' brackets, with or without a space between them, are collapsed to a single bracket.
            For J As Integer = 0 To lstFldNm1.Count - 1
                Dim strFieldNm1 As String = Nothing
                Dim strCriteria1 As String = Nothing
                strFieldNm1 = lstFldNm1.Item(J)
                strCriteria1 = Condition_multiple(J).ToString()
                strFieldNm1 = strFieldNm1.Replace("[[", "[")
                strCriteria1 = strCriteria1.Replace("[[", "[")
                strFieldNm1 = strFieldNm1.Replace("[ [", "[")
                strCriteria1 = strCriteria1.Replace("[ [", "[")
                strFldWhereClause = strFldWhereClause & strFieldNm1 & " As Compute4Conditions" & (J + 1) & ","
                strFldWhere = strFldWhere & strCriteria1 & " OR "
            Next
            ' Removes the trailing " OR " one character at a time. TrimEnd removes every trailing
            ' copy of the character it is given, not just one.
            strFldWhere = strFldWhere.TrimEnd(" ")
            strFldWhere = strFldWhere.TrimEnd("R")
            strFldWhere = strFldWhere.TrimEnd("O")
            strFldWhere = strFldWhere.TrimEnd(" ")
            ' Drops the trailing comma so that the alias list ends right before FROM.
            strFldWhereClause = strFldWhereClause.TrimEnd(",")

            ' HDR=YES makes the first sheet row supply the column names, which lets the query
            ' refer to fields by their headers. The adapter opens and closes the connection itself
            ' during Fill.
            Using Conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim dtSearchResult As New DataTable

                Dim str_Query As String = Nothing
                Dim myOleDbCommand As New OleDb.OleDbCommand

                Dim dtSearchResult_SecCommand As New DataTable

                dtSearchResult_SecCommand.Rows.Clear()
                dtSearchResult_SecCommand.Columns.Clear()

                str_Query = Nothing
                Dim strOrderby As String = Nothing
                Try
                    ' The order fields are comma-joined to lead the select list. If this step
                    ' fails, strOrderby keeps its value and the query is still built.
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        strOrderby = strOrderby & gCFOrderFields.Item(i).ToString & ","
                    Next
                    strOrderby = strOrderby.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' With order fields Id,Amt and one expression, the query reads "SELECT Id,Amt,e1
                ' As Compute4Conditions1 FROM [tabname]". The order fields therefore take the
                ' leftmost columns and the computed ones follow, and the column arithmetic further
                ' down relies on that layout.
                str_Query = "SELECT " & strOrderby & "," & strFldWhereClause & " FROM [" & tabname & "]"        'Execute Main Query To Selecting the Whole Data into dtSearchResult_SecCommand Table..


                myOleDbCommand = New OleDbCommand(str_Query, Conn)
                Dim oleDbAdapert As New OleDbDataAdapter(myOleDbCommand)
                oleDbAdapert.Fill(dtSearchResult_SecCommand)
                myOleDbCommand.Cancel()

                ' The merged table becomes the only table in cDs, replacing whatever an earlier
                ' run left there.
                dtSearchResult.Merge(dtSearchResult_SecCommand)
                Dim frmnobj As New FrmNavigate
                With frmnobj
                    cDs.Tables.Clear()
                    cDs.Tables.Add(dtSearchResult)

                    ' The grid is bound only when rows exist, so an empty result leaves it with no
                    ' rows and the check below ends the run.
                    If cDs.Tables(0).Rows.Count <> 0 Then
                        .DataGridView1.DataSource = cDs.Tables(0)
                    End If

                    ' When no rows match, the run stops with a notice and restores the Excel
                    ' settings; nothing is written to the sheet.
                    If .DataGridView1.RowCount = 0 Then  'Added on 18 Mar 2014
                        EndPrb()
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If

                    ' These steps put the result on the active sheet. The formatting and formula
                    ' work below read that sheet rather than the DataTable, so these steps must
                    ' come first.
                    Load_to_Excel_Sheet()
                    Concatenate()
                    Remove_Unwanted_Char()
                    RemoveLeading_Spaces()
                End With
            End Using

            'Code to select the Newly create Column and perform the required task..
            Try
                ' Walks the first gCFOrderFields.Count columns from right to left and matches each
                ' header against the number, date and text lists. Numbers and dates are
                ' right-aligned, text is left-aligned, and the computed columns beyond these are
                ' not visited.
                Dim col As Integer = gCFOrderFields.Count
                For i As Integer = col To 1 Step -1
                    Dim Acolnm As String
                    Acolnm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    If gCFNum.Contains(Acolnm) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Excel.Constants.xlRight
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Excel.Constants.xlContext
                            .MergeCells = False
                        End With
                        ' Selecting A1 after each column clears the column selection before the
                        ' next one is chosen.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ElseIf gCFDate.Contains(Acolnm) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Excel.Constants.xlRight
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Excel.Constants.xlContext
                            .MergeCells = False
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ElseIf gCFStr.Contains(Acolnm) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Excel.Constants.xlLeft
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Excel.Constants.xlContext
                            .MergeCells = False
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    End If
                Next

            Catch ex As Exception
            End Try
            ' Remembers the sheet that holds the result. The filter branches delete this sheet by
            ' name and give the name to the filtered copy.
            DeletedShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Catch ex As Exception
            ' Any error in the query or write stage ends the run here with its message, so the
            ' compare stage below never starts.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try

        If (Rb_Compare.Checked = True) Or (Rb_Match.Checked = True) Then
            STartProgressBar()

            'To insert the Formula..
            Dim ColTotal As Integer = 0
            Dim strColname As String = Nothing
            Try
                Dim i As Integer
                ' Finds the 1-based position of the chosen field among the order fields, which is
                ' also its column on the sheet. If no name matches, FldPos keeps whatever value it
                ' held before.
                For i = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields.Item(i) = Cbo_AllFlds.SelectedItem.ToString Then
                        FldPos = i + 1        'Added on 10Feb2015
                        Exit For
                    End If
                Next i

                TotUsed_Rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                LastCol_Position = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                ' Gives the offset from the new column back to the chosen field. For example, with
                ' 3 order fields and 2 expressions, LastCol_Position is 5 and the new column is 6.
                ' If the chosen field is second, FldPos is 2, so ColTotal is 5 + 1 - 2 = 4, and
                ' RC[-4] points at column 2.
                ColTotal = (LastCol_Position + 1 - FldPos)

                Try
                    ' The new column's header goes in the first free cell of row 1. A failure here
                    ' is ignored.
                    ChkColName = CheckListOfFieldName("Match")

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).Value = ChkColName
                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                ' Finds that header in row 1 by its full text. REMOVEALPHA turns the cell's
                ' address into the part that is joined with row numbers below to form A1
                ' references.
                Globals.ThisAddIn.Application.Selection.Find(What:=ChkColName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder _
                            :=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                            SearchFormat:=False).Select()

                strColname = Globals.ThisAddIn.Application.Selection.Address

                strColname = REMOVEALPHA(strColname)

                Globals.ThisAddIn.Application.ActiveSheet.Range(strColname & "2").Select()
                ' The R1C1 form keeps the formula relative in every row. RC[-1] is the last
                ' computed column, so Compare yields the chosen field minus that column, and Match
                ' yields TRUE or FALSE for their equality.
                If Rb_Compare.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-" & ColTotal & "]-RC[-1]"
                ElseIf Rb_Match.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-" & ColTotal & "]=RC[-1]"
                End If

                Globals.ThisAddIn.Application.ActiveSheet.Range(strColname & "2").Select()
                ' Fills the formula down to the last used row, which was counted before the header
                ' was added. The filled range is then pasted back over itself as values, so the
                ' filter step copies fixed results rather than formulas.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(strColname & "2:" & strColname & TotUsed_Rows))

                Globals.ThisAddIn.Application.ActiveSheet.Range(strColname & "2:" & strColname & TotUsed_Rows & Nothing).Select()
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.ActiveSheet.Range(strColname & "2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:= _
                                Excel.Constants.xlNone, SkipBlanks:= _
                                False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()

            Catch ex As Exception
                ' An error in the formula step only ends the progress bar; the filter step below
                ' still runs.
                EndProgressBar()
            End Try

            Try
                ' These sizes are re-read after the new column was added, so LastCol_ColNum is the
                ' result column that the filters act on.
                Dim LastRow_Position As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim LastCol_ColNum As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                ' Valid keeps rows whose difference is 0 or whose match is True, and Invalid keeps
                ' rows that are nonzero or False. Both leaves the sheet unfiltered.
                If Rb_Valid.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    If Rb_Compare.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & strColname & "$" & LastRow_Position & Nothing).AutoFilter(Field:=LastCol_ColNum, Criteria1:="=0", Operator:=Excel.XlAutoFilterOperator.xlAnd)

                    ElseIf Rb_Match.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & strColname & "$" & LastRow_Position & Nothing).AutoFilter(Field:=LastCol_ColNum, Criteria1:="=True", Operator:=Excel.XlAutoFilterOperator.xlAnd)
                    End If
                    Try
                        Dim NewTabName As String = ""
                        Try

                            ' Copies only the rows the filter shows, header included, ready to
                            ' paste onto a new sheet.
                            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()

                            NewTabName = Globals.ThisAddIn.Application.ActiveSheet.Name
                            NewTabName = NewTabName.Replace("$", "")
                            NewTabName = NewTabName & "_EC"
                            Try
                                ' Adding with Before missing and After set to the active sheet
                                ' places the new sheet right after it and makes it active, so
                                ' Paste lands there.
                                Globals.ThisAddIn.Application.Sheets.Add(Missing.Value, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                                Try
                                    ' If the "_EC" name cannot be set, the current second is
                                    ' appended to try a different name.
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewTabName
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewTabName & "_" & Now.Second
                                End Try

                                Globals.ThisAddIn.Application.CutCopyMode = False

                                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Catch ex As Exception
                                Throw
                            End Try
                        Catch ex As Exception
                            Throw
                        End Try

                        ' With alerts off, the original sheet is deleted without a prompt, and the
                        ' filtered copy then takes its name. Any failure in this block is
                        ' swallowed and can leave both sheets in place.
                        Globals.ThisAddIn.Application.Sheets(DeletedShtName).Delete()
                        Globals.ThisAddIn.Application.Sheets(NewTabName).Select()

                        Globals.ThisAddIn.Application.ActiveSheet.Name = DeletedShtName
                    Catch ex As Exception
                    End Try

                ElseIf Rb_Invalid.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    If Rb_Compare.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & strColname & "$" & LastRow_Position & Nothing).AutoFilter(Field:=LastCol_ColNum, Criteria1:="<>0", Operator:=Excel.XlAutoFilterOperator.xlAnd)        'Enable when Invalid selected..

                    ElseIf Rb_Match.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & strColname & "$" & LastRow_Position & Nothing).AutoFilter(Field:=LastCol_ColNum, Criteria1:="=False", Operator:=Excel.XlAutoFilterOperator.xlAnd) 'Enable when Invalid selected..
                    End If
                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()

                        Dim ShtName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Dim NewTabName As String = ShtName.Replace("$", "")
                        NewTabName = NewTabName & "_EC"

                        ' The new sheet is added after the sheet named like the active one without
                        ' "$", and the copied rows are pasted into it. The renaming below then
                        ' acts on the application's active sheet.
                        Dim PastedSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(ShtName.Replace("$", ""))).Paste

                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = NewTabName
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.Name = NewTabName & "_" & Now.Second
                        End Try

                        Globals.ThisAddIn.Application.CutCopyMode = False

                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        ' As in the Valid branch, the unfiltered sheet is replaced by the copy,
                        ' which then takes the original name.
                        Globals.ThisAddIn.Application.Sheets(DeletedShtName).Delete()
                        Globals.ThisAddIn.Application.Sheets(NewTabName).Select()

                        Globals.ThisAddIn.Application.ActiveSheet.Name = DeletedShtName
                    Catch ex As Exception
                    End Try

                ElseIf Rb_Both.Checked = True Then
                End If


                Try
                    ' Repeats the header-based alignment on whatever sheet is now active. After a
                    ' Valid or Invalid run, that is the filtered copy.
                    Dim Tritemp As Integer = gCFOrderFields.Count
                    For i As Integer = Tritemp To 1 Step -1
                        Dim Acolnm As String
                        Acolnm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        If gCFNum.Contains(Acolnm) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlRight
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        ElseIf gCFDate.Contains(Acolnm) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlRight
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        ElseIf gCFStr.Contains(Acolnm) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlLeft
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        End If
                    Next

                Catch ex As Exception
                End Try


            Catch ex As Exception
            End Try


            EndProgressBar()
        End If

        ' This call is reached on every path that did not exit early, including Both and runs with
        ' neither Compare nor Match chosen.
        EndProgressBar()

        ' The form closes before the Excel settings are restored, so those last two lines run
        ' after Close.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class
