' Builds a key for each row of one chosen column in the active Excel sheet by sorting the cell's
' characters, or its separator-split words, in descending order. The keys go into a new column
' past the used range, and rows that share a key can then be queried as duplicates. The chosen
' column can first be copied and stripped of ignore texts, and the copy is what gets keyed.
' btn_OK_Click handles the active sheet, while eLambda_FuzzyMatchArrange_Function repeats the work
' over listed workbooks and sheets and exports the results. State passes through module-level
' globals, and Option Compare Text makes the = string tests case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

''' <summary>
''' Dialog whose controls choose the field (cbo_InputValue), the split option, the cleaning mode and
''' whether to search for duplicates. The column used for a field is its position in gCFOrderFields
''' plus one, so that list must mirror the sheet's header order starting at column A.
''' </summary>
Public Class Frm_Arrange
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Header text of the cleaned copy column, which is the field name plus "_Copy" or "_Dup". It
    ''' is added to the field lists after the copy is made, so the copy can be selected and keyed in
    ''' place of the source field.
    ''' </summary>
    Dim NewColName As String = Nothing

    ''' <summary>
    ''' Closes without running anything. It marks the saved template as not modified and turns Excel
    ''' alerts and screen updating back on; these are the same settings the OK path switches off
    ''' while it works.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        ' A full garbage collection is forced after closing, and the Excel settings below still
        ' run because Close does not end this handler.
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Picks the QuickTip label by edition, then fills the field combo from gCFOrderFields in
    ''' order, so a combo index and a list index refer to the same field. Any failure while filling
    ''' is swallowed, which leaves the form only partly set up.
    ''' </summary>
    Private Sub Frm_Arrange_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Fuzzy Match (Arrange)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Arrange"
        Else
            QuickTip = "Arrange"
        End If

        Try
            For i = 0 To gCFOrderFields.Count - 1
                cbo_InputValue.Items.Add(gCFOrderFields(i).ToString)
            Next
            lb_Result.Visible = False
            tb_SplitValue.Enabled = False
            ' Selecting index 0 raises cbo_SplitValue_SelectedIndexChanged, which sets the
            ' separator textbox and Label3 to match the first option.
            cbo_SplitValue.SelectedIndex = 0
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Runs the arrange for the active sheet, or hands off to eLambda_FuzzyMatchArrange_Function
    ''' when eLambda_Status is the string "True". The order is: optional copy and cleaning of the
    ''' source column, saving, writing the keys, then either showing a single result or querying for
    ''' duplicate keys. Each stage sits in its own Try with an empty Catch, so a failed stage is
    ''' skipped silently and the next stage still runs.
    ''' </summary>
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        If eLambda_Status = "True" Then
            eLambda_FuzzyMatchArrange_Function()
        Else
            ' With either cleaning mode chosen, the source column is first copied to the first
            ' empty column, so the cleaning never touches the original values.
            If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
                Try
                    ' Searches row 1 for a header equal to the selected field, matching the whole
                    ' cell without regard to case and starting after the active cell, then selects
                    ' the match. The match's address goes through REMOVEALPHA, and the result is
                    ' used as the column reference for selecting the whole column.
                    Globals.ThisAddIn.Application.Rows("1:1").[Select]()
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_InputValue.SelectedItem.ToString() & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim x As String = Globals.ThisAddIn.Application.Selection.Address
                    x = REMOVEALPHA(x)

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & x & ":" & x & "").[Select]()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    ' The paste target is the column just right of the used range. For a sheet
                    ' using columns A to C, NewCol is 4, which is column D. This relies on the
                    ' used range starting in column A.
                    Dim NewCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewCol).[Select]()

                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NewCol).Select()
                    ' The pasted header is renamed to the field name plus "_Copy", e.g.
                    ' "Name_Copy", so the later header search finds the copy rather than the
                    ' source.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_InputValue.SelectedItem.ToString & "_Copy"
                    NewColName = cbo_InputValue.SelectedItem.ToString & "_Copy"
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' DisplayAlerts is off so the save raises no prompt.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception
                End Try

                ' Appending NewColName to both the combo and gCFOrderFields, and selecting it,
                ' keeps the two lists aligned. The copy sits in the last column and is also the
                ' last list entry, so its index plus one gives its column. This block runs even if
                ' the copy failed, using whatever NewColName holds, and any error here is
                ' swallowed.
                Try
                    cbo_InputValue.Items.Add(NewColName)
                    Dim LastIndex = cbo_InputValue.Items.Count - 1
                    cbo_InputValue.SelectedIndex = LastIndex
                    gCFOrderFields.Add(NewColName)
                Catch ex As Exception

                End Try
            End If

            Try
                ' When an existing saved template is being updated, it is flagged as modified and
                ' its selected row is removed through Delete_SavedTemplate_SelectedRow.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            ' Alerts and screen updating stay off while the column is cleaned and the keys are
            ' written. The no-records and query-failure exits further down switch them back on
            ' themselves.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try
                ' The combo now selects the "_Copy" entry, so this header search finds the copy
                ' column and the replacements below change only that column.
                If Rb_SoundEx_Ignore.Checked = True Then
                    Globals.ThisAddIn.Application.Rows("1:1").[Select]()
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_InputValue.SelectedItem.ToString() & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim x As String = Globals.ThisAddIn.Application.Selection.Address
                    x = REMOVEALPHA(x)

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & x & ":" & x & "").[Select]()
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Each checked ignore text is removed wherever it appears inside a cell
                        ' (xlPart), without regard to case. For example, with "Ltd" checked, "Acme
                        ' Ltd" becomes "Acme ".
                        For i = 0 To Chlb_IgnoreText.CheckedItems.Count - 1
                            Dim ReplaceValue As String = Chlb_IgnoreText.CheckedItems(i).ToString()
                            Globals.ThisAddIn.Application.Selection.Replace(What:="" & ReplaceValue & "", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Next
                    Catch ex As Exception

                    End Try
                ElseIf Rb_SoundEx_Others.Checked = True Then
                    Globals.ThisAddIn.Application.Rows("1:1").[Select]()
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_InputValue.SelectedItem.ToString() & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim x As String = Globals.ThisAddIn.Application.Selection.Address
                    x = REMOVEALPHA(x)
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & x & ":" & x & "").[Select]()
                    Try
                        Dim text As String = Txt_Others.Text
                        ' Txt_Others is split on commas only, and the pieces are not trimmed. So
                        ' "Ltd, Inc" removes "Ltd" and " Inc" including its leading space. A
                        ' failing replacement for one piece is skipped and the remaining pieces
                        ' still run.
                        Dim words As String() = text.Split(New Char() {","})
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim word As String
                        Dim word2 As String
                        For Each word In words
                            word2 = (word)
                            Try
                                Globals.ThisAddIn.Application.Selection.Replace(What:="" & word2 & "", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                End If
                ' Returns the selection to A1 and saves, so the cleaned copy is stored in the
                ' workbook before the keys are computed.
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
            End Try
            Try
                ' Auto-fits the width of every column on the sheet, including the new copy.
                Globals.ThisAddIn.Application.Cells.[Select]()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").[Select]()
            Catch ex As Exception
            End Try


            ' The arrange and duplicate steps run only when Svr_sCAAT_Active is False; otherwise
            ' only the cleaning above has happened.
            If Svr_sCAAT_Active = False Then
                ErrorProvider1.Clear()
                ' Clears the shared globals before they are set again for this run.
                EmptyGlobalVariables()

                Try
                    ' In eC-Template mode the duplicate search is required, so the handler stops
                    ' here if Chk_Duplicates is unchecked.
                    If eCTemp = "Yes" Then
                        If Chk_Duplicates.Checked = False Then
                            MessageBox.Show("Please select find duplicates option to perform this function in eC-Template", "eC-Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                End Try
                Dim KeepKey As String = Nothing
                ' A field must be chosen. With an empty combo the error marker is shown and
                ' nothing is written to the sheet.
                If cbo_InputValue.Text = Nothing Or cbo_InputValue.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cbo_InputValue, "Please specify the Input value")
                    Exit Sub
                Else
                    StartPrB()
                    Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ' count records whether the selected text matched a field. It stays 0 when
                        ' no field matched and is set to 1 after the keys are written.
                        count = 0
                        Dim tm As String = Nothing
                        ' Maps the split option to its separator; "None" or any other text leaves
                        ' tm as Nothing. For "Others", an empty or blank textbox stops the run
                        ' with an error marker.
                        If cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                            tm = ";"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                            tm = ","
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Space" Then
                            tm = " "
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Others" Then
                            If tb_SplitValue.Text = Nothing Or Len(tb_SplitValue.Text.Trim) = 0 Then
                                EndPrb()
                                ErrorProvider1.SetError(tb_SplitValue, "Please specify the input value.")
                                Exit Sub
                            Else
                                tm = tb_SplitValue.Text.ToString
                            End If
                        End If

                        ' Nothing compares equal to "" in VB, so having no separator stores "None"
                        ' in gReMinVal, while "Comma(,)" stores ",".
                        If tm = "" Then
                            gReMinVal = "None"
                        Else
                            gReMinVal = tm
                        End If

                        Try
                            Dim ArFld As String = Nothing
                            ArFld = cbo_InputValue.Text.ToString
                            gReFirstFld = ArFld
                            Dim Arcol As Integer = 0
                            Dim OrdCol As Integer = 0
                            Dim rows As Integer
                            Try
                                ' Finds the chosen field's list position: Arcol is that position
                                ' plus one, and OrdCol is the column right of the used range. For
                                ' example, fields Name and City plus Name_Copy at index 2, on a
                                ' sheet using A to C, give Arcol 3 and OrdCol 4. The new header is
                                ' named by CheckListOfFieldName("Arrange") and set in bold, and
                                ' rows is the used-range row count including the header row.
                                For m = 0 To gCFOrderFields.Count - 1
                                    If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(m).ToString) Then
                                        Arcol = m + 1
                                        Dim Colcount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                        rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                        OrdCol = Colcount + 1
                                        KeepKey = CheckListOfFieldName("Arrange")
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, OrdCol).Value = KeepKey
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, OrdCol).font.bold = True
                                    End If
                                Next
                            Catch ex As Exception
                            End Try

                            ' In the demo build, at most rows 2 to 5000 are keyed.
                            If gREeCAATDemo = True Then
                                If rows > 5000 Then
                                    rows = 5000
                                End If
                            Else
                                'Continue for eCAAT/Biwizard/Pro
                            End If
                            ' Writes a key for each data row from row 2 to rows. The field test
                            ' here uses the combo text, and Option Compare Text makes that test
                            ' case-insensitive.
                            For m = 0 To gCFOrderFields.Count - 1
                                If ArFld = gCFOrderFields(m).ToString Then
                                    Try
                                        ' With no separator, the cell's characters are sorted by
                                        ' character code and then reversed, giving descending
                                        ' order. So "listen" and "silent" both become "tsnlie",
                                        ' and "Bat" becomes "taB" because capitals sort before
                                        ' lowercase letters.
                                        If cbo_SplitValue.SelectedItem.ToString = "None" Then
                                            For n = 2 To rows
                                                Try
                                                    Dim charArray As Char() = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, Arcol).text.ToCharArray()
                                                    Array.Sort(charArray)
                                                    Array.Reverse(charArray)
                                                    Dim Res As String = Nothing
                                                    Res = New String(charArray)
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(n, OrdCol).value = Res
                                                Catch ex As Exception
                                                End Try
                                            Next
                                        Else
                                            ' With a separator, the cell text is split, the parts
                                            ' are sorted and reversed, and each part is prefixed
                                            ' with a space. So "red;blue;green" split on ";"
                                            ' becomes " red green blue". A cell that fails is left
                                            ' without a key and the loop continues.
                                            For n = 2 To rows
                                                Try
                                                    Dim x = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, Arcol).text
                                                    Dim words As String() = x.Split(tm)
                                                    Array.Sort(words)
                                                    Array.Reverse(words)
                                                    Dim Res As String = Nothing
                                                    Dim word As String
                                                    For Each word In words
                                                        Res = Res & " " & word
                                                    Next
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(n, OrdCol).value = Res
                                                Catch ex As Exception
                                                End Try
                                            Next
                                        End If
                                        Globals.ThisAddIn.Application.Columns(OrdCol).EntireColumn.AutoFit()
                                    Catch ex As Exception
                                    End Try

                                    ' Only the first matching field is keyed.
                                    count = 1
                                    Exit For
                                End If
                            Next

                            ' When the combo text is not a field name, that text itself is
                            ' arranged and shown in lb_Result instead of changing the sheet. For
                            ' example, typing "abc" with "None" shows "Result: cba".
                            If count = 0 Then
                                If cbo_SplitValue.SelectedItem.ToString = "None" Then
                                    Dim charArray As Char() = (cbo_InputValue.Text.ToString).ToCharArray()
                                    Array.Sort(charArray)
                                    Array.Reverse(charArray)
                                    Dim Res As String = Nothing
                                    Res = New String(charArray)
                                    lb_Result.Text = "Result: " & Res
                                    lb_Result.Visible = True
                                Else
                                    Dim x = cbo_InputValue.Text.ToString.Split(tm)
                                    Array.Sort(x)
                                    Array.Reverse(x)
                                    Dim Res As String = Nothing
                                    Dim word As String
                                    For Each word In x
                                        Res = Res & " " & word
                                    Next
                                    lb_Result.Text = "Result: " & Res
                                    lb_Result.Visible = True
                                End If
                            Else
                                ' With the keys written, the form closes, and the handler goes on
                                ' running after Close.
                                Me.Close()
                                If Chk_Duplicates.Checked = True Then
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    ' Joins every field into gReIncrVal and drops the last comma,
                                    ' so Name and City give "Name,City". The names are appended to
                                    ' the current value of gReIncrVal, and an error here is
                                    ' swallowed.
                                    Try
                                        gRESelFld_ToDis = New ArrayList
                                        For i = 0 To gCFOrderFields.Count - 1
                                            gReIncrVal = gReIncrVal & gCFOrderFields(i).ToString & ","
                                        Next
                                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                                    Catch ex As Exception
                                    End Try
                                    Dim strSQL As String = Nothing
                                    AdvancedFindFunName = "Arrange"
                                    ' The query returns the listed fields plus the key for every
                                    ' row of table tabname whose key occurs more than once,
                                    ' ordered by key so that matching rows sit together.
                                    ' gReActualcond is inserted as condition text between the
                                    ' inner FROM and GROUP BY. For example, rows keyed "tsnlie"
                                    ' from "listen" and "silent" would be returned together.
                                    strSQL = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & KeepKey & "]  FROM  [" & tabname & "] as a where " & KeepKey & " in (Select " & KeepKey & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & KeepKey & " HAVING Count(*)>1  ) ORDER BY " & KeepKey & ""
                                    GFName = "FindDuplicates"
                                    gREQryStr = strSQL
                                    gReintFld = "Arrange"
                                    ' Clears the audit-log globals, then copies this run's
                                    ' parameters into them.
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld

                                    ' In eC-Template mode, the run is logged to the template
                                    ' instead of being executed now.
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "FindDuplicates-Arrange"
                                        AddTo_TemplateLog(1)
                                    Else

                                        Dim callForm As New FrmNavigate()
                                        STartProgressBar()
                                        With callForm
                                            ' FrmResultsEarlyBinding fills cDs. Zero rows shows a
                                            ' message and returns, and a False result shows
                                            ' WINCER_Err_Msg and returns; both paths switch Excel
                                            ' alerts and screen updating back on before returning.
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                                    Exit Sub
                                                End If
                                            Else
                                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                EndProgressBar()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                Exit Sub
                                            End If
                                            EndProgressBar()
                                            ' The audit log gets the result row count before the
                                            ' results form is shown modally and then disposed.
                                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            .DataGridView1.DoubleBuffered(True)
                                            .ShowDialog()
                                            .Dispose()
                                        End With
                                        ' Cleared so that code reading it after this run no longer
                                        ' sees "Arrange".
                                        AdvancedFindFunName = Nothing
                                    End If
                                End If
                            End If
                            ' EndPrb is called again on every path out of the surrounding blocks,
                            ' so it can run several times in one click.
                            EndPrb()
                        Catch ex As Exception
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        EndPrb()
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                End If
            End If
            ' At the normal end of the handler, alerts and screen updating are switched back on.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

    ''' <summary>
    ''' Only "Others" enables the custom-separator textbox and shows Label3. Every change clears the
    ''' textbox, so an old separator is not reused.
    ''' </summary>
    Private Sub cbo_SplitValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_SplitValue.SelectedIndexChanged
        If cbo_SplitValue.SelectedItem.ToString = "Others" Then
            tb_SplitValue.Enabled = True
            tb_SplitValue.Text = ""
            Label3.Visible = True
        Else
            tb_SplitValue.Enabled = False
            tb_SplitValue.Text = ""
            Label3.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the help topic for the selected edition; nothing opens when Svr_sCAAT_Active is True.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Arrange.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FuzzyMatch.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Arrange.html")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the tip dialog modally, and Using disposes it after it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using openForm As New Frm_TipOftheDay
            openForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The ignore-text checklist is usable only while its radio button is checked.
    ''' </summary>
    Private Sub Rb_SoundEx_Ignore_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SoundEx_Ignore.CheckedChanged
        If Rb_SoundEx_Ignore.Checked = True Then
            Chlb_IgnoreText.Enabled = True
        Else
            Chlb_IgnoreText.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The custom ignore-text box is usable only while its radio button is checked.
    ''' </summary>
    Private Sub Rb_SoundEx_Others_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SoundEx_Others.CheckedChanged
        If Rb_SoundEx_Others.Checked = True Then
            Txt_Others.Enabled = True
        Else
            Txt_Others.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Batch form of the OK path. For each workbook in eLambda_WorkbookNames, and each sheet in
    ''' eLambda_WorksheetNames that exists in it, the selected field's column is cleaned and keyed,
    ''' and with duplicates checked it is queried. Results are exported rather than shown. The
    ''' selected field is captured once as SrcFld and re-selected on every sheet, because cleaning
    ''' switches the selection to the "_Dup" copy. Each sheet and each workbook is saved after it is
    ''' processed.
    ''' </summary>
    Private Sub eLambda_FuzzyMatchArrange_Function()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ErrorProvider1.Clear()
        EmptyGlobalVariables()
        Dim KeepKey As String = Nothing
        If cbo_InputValue.Text = Nothing Or cbo_InputValue.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cbo_InputValue, "Please specify the Input value")
            Exit Sub
        Else
            Dim SrcFld As String = cbo_InputValue.SelectedItem.ToString
            StartPrB()
            For j = 0 To eLambda_WorkbookNames.Count - 1
                Dim wbToActivate As String = eLambda_WorkbookNames(j).ToString
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(wbToActivate & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s holds the active workbook's full path for this iteration.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' Collects this workbook's sheet names so that names in eLambda_WorksheetNames
                ' which are not present can be skipped. ArrayList.Contains compares with Equals,
                ' so this test is case-sensitive even under Option Compare Text.
                Dim activeWorkBookShName As New ArrayList
                Try
                    For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        activeWorkBookShName.Add(sh.Name)
                    Next
                Catch ex As Exception
                End Try
                For g = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sheetName As String = eLambda_WorksheetNames(g).ToString()
                    If activeWorkBookShName.Contains(sheetName) = True Then
                    Else
                        ' A sheet that is not present jumps to the end label, which still ends the
                        ' progress bar and saves.
                        GoTo SkipIfSheetDoesnotExist
                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Activate()
                    ' Re-selects the original field, because a previous sheet may have left the
                    ' "_Dup" copy selected.
                    cbo_InputValue.SelectedItem = SrcFld
                    Try
                        If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
                            Try
                                Globals.ThisAddIn.Application.Rows("1:1").Select
                                Globals.ThisAddIn.Application.Selection.Find(What:=cbo_InputValue.SelectedItem.ToString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                                Dim x As String = Globals.ThisAddIn.Application.Selection.Address
                                x = REMOVEALPHA(x)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & x & ":" & x & "").Select()
                                ' The column is copied and then inserted in place, which shifts
                                ' the original one column to the right. The inserted copy keeps
                                ' the original position x and is the column that gets cleaned and
                                ' renamed. For example, with Name in A, the copy lands in A and
                                ' Name moves to B.
                                Globals.ThisAddIn.Application.Selection.Copy()
                                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & x & ":" & x & "").Select()
                                If Rb_SoundEx_Ignore.Checked = True Then
                                    For i = 0 To Chlb_IgnoreText.CheckedItems.Count - 1
                                        Globals.ThisAddIn.Application.Selection.Replace(What:="" & Chlb_IgnoreText.CheckedItems(i).ToString() & "", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                    Next
                                Else
                                    For Each word As String In Txt_Others.Text.Split(New Char() {","})
                                        Try
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="" & word & "", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                        Catch ex As Exception
                                        End Try
                                    Next
                                End If
                                Globals.ThisAddIn.Application.ActiveSheet.Range("" & x & "1").Select
                                ' The header in row 1 of column x becomes the field name plus
                                ' "_Dup".
                                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_InputValue.SelectedItem.ToString & "_Dup"
                                NewColName = cbo_InputValue.SelectedItem.ToString & "_Dup"
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Catch ex As Exception
                            End Try

                            Try
                                ' The "_Dup" entry is added once to both the combo and
                                ' gCFOrderFields, at the source field's position.
                                If gCFOrderFields.Contains(NewColName) = False Then
                                    ' Inserting before SrcFld mirrors the sheet, where the copy
                                    ' now sits left of the source. So Name, City becomes Name_Dup,
                                    ' Name, City, and Name_Dup at index 0 maps to column A.
                                    cbo_InputValue.Items.Insert(cbo_InputValue.Items.IndexOf(SrcFld), NewColName)
                                    gCFOrderFields.Insert(gCFOrderFields.IndexOf(SrcFld), NewColName)
                                End If
                                ' The copy is then selected, so the keying below uses it.
                                Dim LastIndex = cbo_InputValue.Items.IndexOf(NewColName)
                                cbo_InputValue.SelectedIndex = LastIndex
                            Catch ex As Exception

                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                    ' Shows a per-sheet loading message. tabname is the sheet name with "$"
                    ' appended, and it is the table named in the query.
                    WINCER_PF.processThread.Show("Loading """ & sheetName & """ Results...Please Wait")
                    tabname = sheetName + "$"

                    Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        count = 0
                        Dim tm As String = Nothing
                        ' Uses the same separator mapping as the OK path. A blank "Others"
                        ' separator ends the whole batch, not just this sheet.
                        If cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                            tm = ";"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                            tm = ","
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Space" Then
                            tm = " "
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Others" Then
                            If tb_SplitValue.Text = Nothing Or Len(tb_SplitValue.Text.Trim) = 0 Then
                                EndPrb()
                                ErrorProvider1.SetError(tb_SplitValue, "Please specify the input value.")
                                Exit Sub
                            Else
                                tm = tb_SplitValue.Text.ToString
                            End If
                        End If

                        If tm = "" Then
                            gReMinVal = "None"
                        Else
                            gReMinVal = tm
                        End If

                        Try
                            Dim ArFld As String = Nothing
                            ArFld = cbo_InputValue.Text.ToString
                            gReFirstFld = ArFld
                            Dim Arcol As Integer = 0
                            Dim OrdCol As Integer = 0
                            Dim rows As Integer
                            Try
                                ' Uses the same column placement as the OK path: Arcol is the list
                                ' position plus one, and the key goes right of the used range.
                                For m = 0 To gCFOrderFields.Count - 1
                                    If LCase(cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(m).ToString) Then
                                        Arcol = m + 1
                                        Dim Colcount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                        rows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                        OrdCol = Colcount + 1
                                        KeepKey = CheckListOfFieldName("Arrange")
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, OrdCol).Value = KeepKey
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, OrdCol).font.bold = True
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            ' Keys are built as in the OK path, for every data row from row 2 to
                            ' the used-range row count.
                            For m = 0 To gCFOrderFields.Count - 1
                                If ArFld = gCFOrderFields(m).ToString Then
                                    Try
                                        If cbo_SplitValue.SelectedItem.ToString = "None" Then
                                            For n = 2 To rows
                                                Try
                                                    Dim charArray As Char() = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, Arcol).text.ToCharArray()
                                                    Array.Sort(charArray)
                                                    Array.Reverse(charArray)
                                                    Dim Res As String = Nothing
                                                    Res = New String(charArray)
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(n, OrdCol).value = Res
                                                Catch ex As Exception
                                                End Try
                                            Next
                                        Else
                                            For n = 2 To rows
                                                Try
                                                    Dim x = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, Arcol).text
                                                    Dim words As String() = x.Split(tm)
                                                    Array.Sort(words)
                                                    Array.Reverse(words)
                                                    Dim Res As String = Nothing
                                                    Dim word As String
                                                    For Each word In words
                                                        Res = Res & " " & word
                                                    Next
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(n, OrdCol).value = Res
                                                Catch ex As Exception
                                                End Try
                                            Next
                                        End If
                                        Globals.ThisAddIn.Application.Columns(OrdCol).EntireColumn.AutoFit()
                                    Catch ex As Exception
                                    End Try

                                    count = 1
                                    Exit For
                                End If
                            Next

                            ' Combo text that matches no field is arranged as a literal and shown
                            ' in lb_Result.
                            If count = 0 Then
                                If cbo_SplitValue.SelectedItem.ToString = "None" Then
                                    Dim charArray As Char() = (cbo_InputValue.Text.ToString).ToCharArray()
                                    Array.Sort(charArray)
                                    Array.Reverse(charArray)
                                    Dim Res As String = Nothing
                                    Res = New String(charArray)
                                    lb_Result.Text = "Result: " & Res
                                    lb_Result.Visible = True
                                Else
                                    Dim x = cbo_InputValue.Text.ToString.Split(tm)
                                    Array.Sort(x)
                                    Array.Reverse(x)
                                    Dim Res As String = Nothing
                                    Dim word As String
                                    For Each word In x
                                        Res = Res & " " & word
                                    Next
                                    lb_Result.Text = "Result: " & Res
                                    lb_Result.Visible = True
                                End If
                            Else
                                ' The form is closed, but the loop keeps running because Close
                                ' does not leave this method.
                                Me.Close()
                                If Chk_Duplicates.Checked = True Then
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    Try
                                        ' gReIncrVal is reset first because this runs once per
                                        ' sheet; without the reset, field names from earlier
                                        ' sheets would repeat in the query.
                                        gRESelFld_ToDis = New ArrayList
                                        gReIncrVal = Nothing
                                        For i = 0 To gCFOrderFields.Count - 1
                                            gReIncrVal = gReIncrVal & gCFOrderFields(i).ToString & ","
                                        Next
                                        gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                                    Catch ex As Exception
                                    End Try
                                    Dim strSQL As String = Nothing
                                    AdvancedFindFunName = "Arrange"
                                    ' The same duplicate-key query as the OK path, run against
                                    ' this sheet's tabname.
                                    strSQL = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & KeepKey & "]  FROM  [" & tabname & "] as a where " & KeepKey & " in (Select " & KeepKey & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & KeepKey & " HAVING Count(*)>1  ) ORDER BY " & KeepKey & ""
                                    GFName = "FindDuplicates"
                                    gREQryStr = strSQL
                                    gReintFld = "Arrange"
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld

                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "FindDuplicates-Arrange"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim callForm As New FrmNavigate()
                                        STartProgressBar()
                                        With callForm
                                            ' With rows found, the classify lists are cleared, and
                                            ' the results form loads its classification and
                                            ' exports to Excel without being shown. No rows only
                                            ' shows a message, and the loop moves on to the next
                                            ' sheet. A failed result shows WINCER_Err_Msg and ends
                                            ' the whole batch after restoring the Excel settings.
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Else
                                                    AryClassifyFld.Clear()
                                                    AryClassifyDel.Clear()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                                    .LoadClassify()
                                                    .ExportToExcel()
                                                End If
                                            Else
                                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                EndProgressBar()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                Exit Sub
                                            End If
                                        End With
                                        AdvancedFindFunName = Nothing
                                    End If
                                End If
                            End If
                            EndPrb()
                        Catch ex As Exception
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        EndPrb()
                    Catch ex As Exception
                        EndPrb()
                    End Try
' Reached after every sheet, whether processed or skipped: the progress bar ends and the workbook
' is saved.
SkipIfSheetDoesnotExist:

                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' Saves once more after all sheets of this workbook are done.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' After all workbooks, the progress display ends and the form closes; the Excel
            ' settings are restored below.
            EndPrb()
            Me.Close()
        End If

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
End Class
