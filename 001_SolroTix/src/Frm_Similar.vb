' Decides whether two values are similar using an edit distance, and reports True or False against
' the threshold in Nud_Interval. It compares either two typed values or two sheet columns row by
' row. In column mode the verdicts go into a new column after the used range, and the rows marked
' True or False can then be queried and shown, exported, or logged to a template. Optional
' cleaning copies the second column, strips chosen substrings from the copy, and uses the copy as
' the compared field. The distance passes through the shared field res, and positions in
' gCFOrderFields serve as sheet column numbers. Option Compare Text makes every = comparison of
' strings in this file case-insensitive.
Option Compare Text

Imports System
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods.ExtensionMethods
Imports Newtonsoft.Json

Public Class Frm_Similar
    ''' <summary>
    ''' Hold the two values being compared, after numeric normalization or punctuation stripping.
    ''' They are Strings, so a value that passes CDbl is stored as that number's text; for example,
    ''' "007" becomes "7".
    ''' </summary>
    Dim val1 As String = Nothing
    Dim val2 As String = Nothing
    ''' <summary>
    ''' Last edit distance computed by Levenshtein_distance. Callers ignore the function's return
    ''' value and read this field right after the call.
    ''' </summary>
    Dim res As Integer = 0
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Header of the most recent cleaned copy of the second column (the source name plus "_Copy" or
    ''' "_Dup"). It is added to cbo_Value2 and gCFOrderFields so that the comparison picks the copy.
    ''' </summary>
    Dim NewColName As String = Nothing
    Dim store_CharValues As New ArrayList

    ''' <summary>
    ''' Switches between two modes: comparing two columns, picked from gCFOrderFields in drop-down
    ''' lists, and comparing two typed values in editable boxes. Values mode clears both boxes and
    ''' disables the True/False result options, which only apply to a Similar column written into
    ''' the sheet.
    ''' </summary>
    Private Sub rbt_Fields_Click(sender As Object, e As EventArgs) Handles rbtn_Columns.Click, rbtn_Values.Click
        If rbtn_Columns.Checked = True Then
            Try
                ' Items are appended, not replaced. cbo_Value2 is filled afterwards by
                ' cbo_Value1_SelectedIndexChanged, which leaves out the column chosen here.
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    cbo_Value1.Items.Add(gCFOrderFields(i).ToString)
                Next
                cbo_Value1.DropDownStyle = ComboBoxStyle.DropDownList
                cbo_Value2.DropDownStyle = ComboBoxStyle.DropDownList
                lb_Result.Visible = False
                ' Selecting the first column raises cbo_Value1_SelectedIndexChanged, which fills
                ' cbo_Value2. With an empty field list this assignment throws and the Catch below
                ' takes over.
                cbo_Value1.SelectedIndex = 0
                Chk_Duplicates.Enabled = True
                Chk_Duplicates_False.Enabled = True
            Catch ex As Exception
                ' Falls back to Values mode by clearing both boxes and making them editable here,
                ' the same reset the Values branch performs.
                MessageBox.Show("Cannot perform this operation as there are no columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbo_Value1.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value2.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value1.Text = ""
                cbo_Value2.Text = ""
                cbo_Value1.Items.Clear()
                cbo_Value2.Items.Clear()
                lb_Result.Visible = False
                rbtn_Values.Checked = True
            End Try
            ' After a failure rbtn_Columns is no longer checked, so GroupBox3 ends up disabled.
            GroupBox3.Enabled = rbtn_Columns.Checked
        ElseIf rbtn_Values.Checked = True Then
            cbo_Value1.DropDownStyle = ComboBoxStyle.Simple
            cbo_Value2.DropDownStyle = ComboBoxStyle.Simple
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
            Chk_Duplicates.Enabled = False
            Chk_Duplicates_False.Enabled = False
            GroupBox3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the check. With eLambda_Status "True" the multi-workbook routine does all the work.
    ''' Otherwise the steps are, in order: optional column copy and cleaning, saved-template
    ''' bookkeeping, input checks, then the comparison in column or values mode and the optional
    ''' result query.
    ''' </summary>
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        ' eLambda_Status is compared as the text "True", not as a Boolean.
        If eLambda_Status = "True" Then

            eLambda_FuzzyMatchSimilar_Function()
        Else

            Dim RNGEND As String
            Dim I As Integer

            ' Cleaning does not edit the chosen column itself. The column is copied into the first
            ' free column, the copy's header is renamed with "_Copy", and the copy becomes the
            ' second field. For example, with columns A to D and "Name" in B, B is pasted into E
            ' and E1 becomes "Name_Copy".
            If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
                Try

                    'To Copy the Column and Create a copy the value
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Finds the row-1 header cell whose whole content equals the selected field
                    ' name, ignoring case. If nothing matches, Find returns Nothing, .Select
                    ' throws, and the Catch skips the whole copy.
                    Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt _
                        :=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                        , SearchFormat:=False).Select()
                    ' REMOVEALPHA turns the found cell's address into the column part used to
                    ' select the entire column below.
                    RNGEND = Globals.ThisAddIn.Application.Selection.Address
                    RNGEND = REMOVEALPHA(RNGEND)
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(RNGEND & ":" & RNGEND).Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    ' The paste target is one past the used range. This is the slot that the
                    ' copy's position at the end of gCFOrderFields, appended below, maps to.
                    I = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, I).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, I).Select()
                    ' Renaming the header lets later Find calls locate the copy by NewColName.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_Value2.SelectedItem.ToString & "_Copy"
                    NewColName = cbo_Value2.SelectedItem.ToString & "_Copy"
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception
                End Try
                ' Making the copy the selected second field means the replacement step below and
                ' the row comparison both act on the copy, so the source column's data is left as
                ' it was.
                Try
                    cbo_Value2.Items.Add(NewColName)
                    Dim count As Integer = cbo_Value2.Items.Count - 1
                    cbo_Value2.SelectedIndex = count
                    ' Appending keeps gCFOrderFields in step with the sheet, where the copy was
                    ' pasted into the column after the last used one.
                    gCFOrderFields.Add(NewColName)
                Catch ex As Exception
                End Try
            End If

            Try
                ' When editing a saved template, the run is flagged as a modification and the old
                ' row is deleted first, when the inputs will pass the checks below. Cancel resets this flag.
                If SavedTemplate_UpdateStatus = "True" AndAlso Not (eCTemp = "Yes" AndAlso rbtn_Values.Checked = True) AndAlso Not (cbo_Value1.Text = Nothing And cbo_Value1.SelectedItem = Nothing) AndAlso Not (cbo_Value2.Text = Nothing And cbo_Value2.SelectedItem = Nothing) Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            ' Strips the unwanted text from the column of the currently selected second field,
            ' which after the copy step above is the "_Copy" column.
            Try
                If Rb_SoundEx_Ignore.Checked = True Then
                    Try
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt _
                            :=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select()
                        Dim RNGEND1 As String
                        RNGEND1 = Globals.ThisAddIn.Application.Selection.Address
                        RNGEND1 = REMOVEALPHA(RNGEND1)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(RNGEND1 & ":" & RNGEND1).Select()
                        Try
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            ' Each checked item in Chlb_IgnoreText is removed wherever it appears
                            ' inside a cell (xlPart), ignoring case. For example, ignoring "Ltd"
                            ' turns "Acme Ltd" into "Acme ". The leftover space is dropped later
                            ' when row values are cleaned for comparison.
                            For k As Integer = 0 To Chlb_IgnoreText.CheckedItems.Count - 1
                                Dim txt As String = Chlb_IgnoreText.CheckedItems(k).ToString
                                Globals.ThisAddIn.Application.Selection.Replace(What:=txt, Replacement:="", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                ElseIf Rb_SoundEx_Others.Checked = True Then
                    Try
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt _
                            :=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select()
                        Dim RNGEND1 As String
                        RNGEND1 = Globals.ThisAddIn.Application.Selection.Address
                        RNGEND1 = REMOVEALPHA(RNGEND1)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(RNGEND1 & ":" & RNGEND1).Select()
                        Try
                            ' Txt_Others holds a comma-separated list. Tokens are not trimmed, so
                            ' "Ltd, Inc" yields "Ltd" and " Inc", the second keeping its leading
                            ' space. A failure on one token only skips that token.
                            Dim Str As String = Txt_Others.Text
                            Dim tokens As String() = Str.Split(","c)
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            For Each Token As String In tokens
                                Dim txt As String = Token
                                Try
                                    Globals.ThisAddIn.Application.Selection.Replace(What:=txt, Replacement:="", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                Catch ex As Exception
                                End Try
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                End If
                ' Returns the selection to A1 and saves the cleaned copy before any comparison is
                ' made.
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
            End Try
            ' The comparison and everything after it runs only when Svr_sCAAT_Active is False.
            ' Otherwise only the cleaning above has happened before alerts and screen updating are
            ' switched back on.
            If Svr_sCAAT_Active = False Then
                Me.ErrorProvider1.Clear()
                Call EmptyGlobalVariables()
                Try
                    ' A template run can only record a column comparison, so Values mode is
                    ' refused here.
                    If eCTemp = "Yes" Then
                        If rbtn_Values.Checked = True Then
                            MessageBox.Show("Please select Column option to perform this function in eC-Template", "eC-Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception

                End Try

                Dim SimilarColName As String = Nothing
                Dim sReturn As Boolean
                ' Input counts as missing only when both the typed text and the selected item are
                ' empty. Under Option Compare Text a Nothing string equals "".
                If cbo_Value1.Text = Nothing And cbo_Value1.SelectedItem = Nothing Then
                    Me.ErrorProvider1.SetError(Me.cbo_Value1, "Please enter the input value1")
                    Exit Sub
                End If
                If cbo_Value2.Text = Nothing And cbo_Value2.SelectedItem = Nothing Then
                    Me.ErrorProvider1.SetError(Me.cbo_Value2, "Please enter the input value2")
                    Exit Sub
                End If
                ' The progress bar opened here is closed by EndPrb at the end of this branch.
                Call StartPrB()
                gReFirstFld = cbo_Value1.Text
                gReSecFld = cbo_Value2.Text
                ' Column mode: each data row gets "True" or "False" in a new column, headed with
                ' the name returned by CheckListOfFieldName("Similar").
                If rbtn_Columns.Checked = True Then
                    Dim usedColumnsCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim usedRowsCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' In demo mode only rows up to 5000 are compared. With headers in row 1, that
                    ' is 4999 data rows.
                    If gREeCAATDemo = True Then
                        If usedRowsCount > 5000 Then
                            usedRowsCount = 5000
                        End If
                    End If
                    Dim columnCount As Integer = 0
                    ' The Similar column goes one past the used range, so when cleaning ran it
                    ' sits just after the "_Copy" column.
                    columnCount = usedColumnsCount + 1           '' add new column after exists columns in the excel worksheet
                    SimilarColName = CheckListOfFieldName("Similar")
                    gReMinVal = Nud_Interval.Value
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnCount).Value = SimilarColName      '' heading of new column
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnCount).font.bold = True
                    Try
                        ' Sheet column numbers come from each field's position in gCFOrderFields
                        ' plus one, so the list order must match the sheet's column order starting
                        ' at column A. For example, the third field in the list is read from
                        ' column C.
                        Dim ColNoVal1 As Integer = 0
                        Dim ColNoVal2 As Integer = 0
                        For i = 0 To gCFOrderFields.Count - 1
                            If LCase(cbo_Value1.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                ColNoVal1 = i + 1
                            End If
                            If LCase(cbo_Value2.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                ColNoVal2 = i + 1
                            End If
                        Next
                        ' Row 1 holds the headers, so data starts at row 2. Any row whose read or
                        ' comparison throws gets no verdict, and the loop moves on to the next
                        ' row.
                        For i = 2 To usedRowsCount            '' starting 2nd row because first row contains the column headings
                            Try
                                Try
                                    ' Both values are tried as numbers together. If both convert,
                                    ' they are compared as number text. If either fails, both fall
                                    ' back to their raw cell text, cleaned below.
                                    val1 = CDbl(Globals.ThisAddIn.Application.Cells(i, ColNoVal1).value)
                                    val2 = CDbl(Globals.ThisAddIn.Application.Cells(i, ColNoVal2).value)
                                Catch ex As Exception
                                    ' Cleaning removes every space and then each character in the
                                    ' pattern's class, which also covers underscore and newline.
                                    ' For example, "A-12 B.c" becomes "A12Bc".
                                    val1 = Globals.ThisAddIn.Application.Cells(i, ColNoVal1).value
                                    val2 = Globals.ThisAddIn.Application.Cells(i, ColNoVal2).value
                                    val1 = val1.Replace(" ", "")
                                    val2 = val2.Replace(" ", "")
                                    Dim pattern As String
                                    pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                    val1 = Regex.Replace(val1, pattern, "")
                                    val2 = Regex.Replace(val2, pattern, "")
                                End Try



                                ' The distance counts single-character inserts, deletes and
                                ' substitutions, with the look-alike pairs in Levenshtein_distance
                                ' costing nothing. The result lands in res.
                                Levenshtein_distance(val1, val2)
                                ' A row is similar when its distance is at most the threshold,
                                ' converted with CInt. With a threshold of 1, "Smith" and "Smyth"
                                ' differ by one substitution and give "True". "Smith" and
                                ' "Smithers" differ by three and give "False".
                                If res <= CInt(Nud_Interval.Value) Then
                                    Globals.ThisAddIn.Application.Cells(i, columnCount).value = "True"
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, columnCount).value = "False"
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                        Globals.ThisAddIn.Application.Columns(columnCount).EntireColumn.AutoFit()
                        Me.Close()
                        gReintFld = "Similar"
                        ' Saved so the workbook holds the Similar column before the query below
                        ' selects from the sheet.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        ' Chk_Duplicates and Chk_Duplicates_False uncheck each other, so at most
                        ' one of the two queries runs. This one lists the rows marked True.
                        If Chk_Duplicates.Checked = True Then
                            Dim StrQry1 As String = Nothing
                            Try
                                ' gReIncrVal gathers the field names as a comma-separated list,
                                ' and the trailing comma is cut off; with fields Id and Name it
                                ' ends as "Id,Name". With no fields the cut throws, and the Catch
                                ' leaves gReIncrVal as it was.
                                gRESelFld_ToDis = New ArrayList
                                For j As Integer = 0 To gCFOrderFields.Count - 1
                                    gReIncrVal = gReIncrVal & gCFOrderFields(j).ToString & ","
                                Next
                                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                            Catch ex As Exception

                            End Try
                            StrQry1 = Nothing
                            AdvancedFindFunName = "Similar"
                            ' The query selects all listed fields (passed through
                            ' AddSQLQuotesWithA) plus the Similar column from the table tabname,
                            ' keeping rows whose Similar value is True. The alias "a" ties every
                            ' column to that table.
                            StrQry1 = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & SimilarColName & "]  FROM  [" & tabname & "] as a where a.[" & SimilarColName & "]=True"
                            GFName = "FindDuplicates"
                            gREQryStr = StrQry1
                            ' The audit-log copies (the AL variables) are cleared and then
                            ' refilled from this run's global parameters, so the log records this
                            ' FindDuplicates step.
                            Call EmptyAuditLogVariables()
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
                            ' In template mode the query is recorded with AddTo_TemplateLog
                            ' instead of being run. Frm_Similar_Load checks Chk_Duplicates for
                            ' template runs, so the True-rows query is the one recorded.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "FindDuplicates-Similar"
                                Call AddTo_TemplateLog(1)
                            Else
                                Dim frmRslt28 As New FrmNavigate
                                Call STartProgressBar()
                                With frmRslt28
                                    ' The Boolean from FrmResultsEarlyBinding decides between
                                    ' showing WINCER_Err_Msg and checking cDs.Tables(0) for rows.
                                    ' Either a failure or zero rows leaves the sub before the
                                    ' results window opens.
                                    sReturn = FrmResultsEarlyBinding()
                                    If sReturn = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call EndProgressBar()
                                        Exit Sub
                                    End If
                                    Call EndProgressBar()
                                    frmRslt28.DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                AdvancedFindFunName = Nothing
                            End If
                        End If
                        ' Same flow as the block above, but the query keeps the rows marked False,
                        ' that is, pairs whose distance exceeds the threshold.
                        If Chk_Duplicates_False.Checked = True Then
                            Dim StrQry1 As String = Nothing
                            Try
                                gRESelFld_ToDis = New ArrayList
                                For j As Integer = 0 To gCFOrderFields.Count - 1
                                    gReIncrVal = gReIncrVal & gCFOrderFields(j).ToString & ","
                                Next
                                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                            Catch ex As Exception

                            End Try
                            StrQry1 = Nothing
                            AdvancedFindFunName = "Similar"
                            StrQry1 = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & SimilarColName & "]  FROM  [" & tabname & "] as a where a.[" & SimilarColName & "]=False"
                            GFName = "FindDuplicates"
                            gREQryStr = StrQry1
                            Call EmptyAuditLogVariables()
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
                                temp_GFunName = "FindDuplicates-Similar"
                                Call AddTo_TemplateLog(1)
                            Else
                                Dim frmRslt28 As New FrmNavigate
                                Call STartProgressBar()
                                With frmRslt28
                                    sReturn = FrmResultsEarlyBinding()
                                    If sReturn = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call EndProgressBar()
                                        Exit Sub
                                    End If
                                    Call EndProgressBar()
                                    frmRslt28.DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                AdvancedFindFunName = Nothing
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf rbtn_Values.Checked = True Then
                    ' Values mode compares the two typed texts once, using the same
                    ' numeric-or-cleaned rules as column mode, and shows the verdict in lb_Result
                    ' instead of writing to the sheet. For example, "ABC Ltd." and "abc ltd" clean
                    ' to "ABCLtd" and "abcltd", which have distance 0 because case is ignored.
                    Try
                        Try
                            val1 = CDbl(cbo_Value1.Text.ToString)
                            val2 = CDbl(cbo_Value2.Text.ToString)
                        Catch ex As Exception
                            val1 = cbo_Value1.Text.ToString
                            val2 = cbo_Value2.Text.ToString
                            val1 = val1.Replace(" ", "")
                            val2 = val2.Replace(" ", "")
                            Dim pattern As String
                            pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                            val1 = Regex.Replace(val1, pattern, "")
                            val2 = Regex.Replace(val2, pattern, "")
                        End Try

                        Levenshtein_distance(val1, val2)
                        lb_Result.Visible = True
                        If res <= CInt(Nud_Interval.Value) Then
                            lb_Result.Text = "Result: True"
                        Else
                            lb_Result.Text = "Result: False"
                        End If
                    Catch ex As Exception
                        Call EndPrb()
                    End Try
                End If

                ' Closes the progress bar opened by StartPrB and resets the Excel cursor.
                Call EndPrb()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            End If
            ' Alerts and screen updating are switched back on for every path that reaches the end
            ' of the non-eLambda branch, including when Svr_sCAAT_Active is True.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If


    End Sub
    ''' <summary>
    ''' Starts the form in column mode. In template mode it forces the True-rows query and hides
    ''' both result options so the choice cannot be changed.
    ''' </summary>
    Private Sub Frm_Similar_Load(sender As Object, e As EventArgs) Handles Me.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Similar"
        Else
            QuickTip = "Similar"
        End If

        Try
            Call Stylize(Me)
            rbtn_Columns.Checked = True
            lb_Result.Visible = False
            If eCTemp = "Yes" Then
                Chk_Duplicates.Checked = True
                Chk_Duplicates.Visible = False
                Chk_Duplicates_False.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Computes the edit distance with the usual dynamic-programming table. d(i, j) is the cost of
    ''' turning the first i characters of s into the first j of t. Each cell takes the cheapest of
    ''' delete (cell above + 1), insert (cell to the left + 1) or substitute (diagonal + cost). For
    ''' example, "kitten" to "sitting" gives 3. If either string is empty, the result is the other
    ''' string's length, so "" against "abc" gives 3. The result is stored in res as well as
    ''' returned.
    ''' </summary>
    Function Levenshtein_distance(s As String, t As String) As Integer
        ' degenerate cases 
        Dim d(,) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim s_i As String
        Dim t_j As String
        Dim n As Integer
        Dim m As Integer
        Dim cost As Integer
        n = s.Length
        m = t.Length
        If n = 0 Then
            res = m
            Return m
        End If
        If m = 0 Then
            res = n
            Return n
        End If
        ' The table is (n + 1) by (m + 1) because VB array bounds are inclusive. Row 0 and column
        ' 0 hold the cost of building to or from an empty prefix.
        ReDim d(n, m)
        i = 0
        Do While (i <= n)
            d(i, 0) = i
            i = i + 1
        Loop
        j = 0
        Do While (j <= m)
            d(0, j) = j
            j = j + 1
        Loop

        ' for each character in s 
        For i = 1 To n
            'first string 
            s_i = s.Substring((i - 1), 1)
            ' for each character in t 
            For j = 1 To m


                ' second string 
                t_j = t.Substring((j - 1), 1)
                ' compare equivalence of characters 
                If (s_i = t_j) Then
                    ' cost is set to '0' because both characters are equivalent 
                    cost = 0
                Else
                    'have different matching token 
                    If (s_i = "l" And t_j = "1" Or s_i = "1" And t_j = "l") Then
                        ' These look-alike pairs cost nothing: l/1, 0/O, C/(, l/I, I/1, 5/S and
                        ' C/[. Because string = here ignores case, "o", "s", "c", "L" and "i"
                        ' match these rules too. For example, "5mith" against "smith" has distance
                        ' 0.
                        cost = 0
                    ElseIf (s_i = "0" And t_j = "O" Or s_i = "O" And t_j = "0") Then
                        cost = 0
                    ElseIf (s_i = "C" And t_j = "(" Or s_i = "(" And t_j = "C") Then
                        cost = 0
                    ElseIf (s_i = "l" And t_j = "I" Or s_i = "I" And t_j = "l") Then
                        cost = 0
                    ElseIf (s_i = "I" And t_j = "1" Or s_i = "1" And t_j = "I") Then
                        cost = 0
                    ElseIf (s_i = "C" And t_j = "[" Or s_i = "[" And t_j = "C") Then
                        cost = 0
                    ElseIf (s_i = "5" And t_j = "S" Or s_i = "S" And t_j = "5") Then
                        cost = 0
                    Else
                        cost = 1
                    End If
                End If
                ' calculate row,col with the minimum distance 
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + cost)


            Next
        Next
        ' d(n, m) is the distance between the full strings.
        res = d(n, m)
        Return d(n, m)
    End Function

    ''' <summary>
    ''' Closes the form without running, then switches Excel alerts and screen updating back on.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Fills cbo_Value2 with every field except the one chosen in cbo_Value1 (matched without
    ''' case), so the same column is not offered on both sides, and preselects the first entry. With
    ''' a single field there is nothing to select, and the Catch drops back to Values mode.
    ''' </summary>
    Private Sub cbo_Value1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Value1.SelectedIndexChanged
        cbo_Value2.Items.Clear()
        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If cbo_Value1.SelectedItem.ToString = gCFOrderFields(i).ToString Then
                    Continue For
                End If
                cbo_Value2.Items.Add(gCFOrderFields(i).ToString)
            Next
            cbo_Value2.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there is only one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.DropDownStyle = ComboBoxStyle.Simple
            cbo_Value2.DropDownStyle = ComboBoxStyle.Simple
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
            rbtn_Values.Checked = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Similar.html topic from the help file for the active edition (BI, Pro, or the
    ''' default one). Nothing opens when Svr_sCAAT_Active is True.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(CType(Me, Windows.Forms.Control), gReHelpFile_BI, HelpNavigator.Topic, "Similar.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(CType(Me, Windows.Forms.Control), gReHelpFile_eCPro, HelpNavigator.Topic, "Similar.html")
            Else
                Help.ShowHelp(CType(Me, Windows.Forms.Control), gReHelpFile, HelpNavigator.Topic, "Similar.html")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Lets only digits, "." and Backspace through to tb_Difference. For example, "0.5" can be
    ''' typed, while "a" is discarded.
    ''' </summary>
    Private Sub tb_Difference_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_Difference.KeyPress
        If e.KeyChar <> ControlChars.Back Then
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ".")
        End If
    End Sub

    ''' <summary>
    ''' Together with the handler below, makes the True-rows and False-rows options mutually
    ''' exclusive. Checking one unchecks the other; unchecking changes nothing.
    ''' </summary>
    Private Sub Chk_Duplicates_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates.CheckedChanged
        If Chk_Duplicates.Checked = True Then
            Chk_Duplicates_False.Checked = False
        End If
    End Sub

    Private Sub Chk_Duplicates_False_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates_False.CheckedChanged
        If Chk_Duplicates_False.Checked = True Then
            Chk_Duplicates.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Shows the tip-of-the-day dialog modally and disposes of it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objBITip_Frm As Frm_TipOftheDay = New Frm_TipOftheDay()
            objBITip_Frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the same comparison on every worksheet listed in eLambda_WorksheetNames, inside every
    ''' workbook listed in eLambda_WorkbookNames. Each sheet gets its own optional cleaned copy,
    ''' Similar column and query. Query results are classified and exported through FrmNavigate
    ''' instead of being shown in a dialog. The field choices are read once and reapplied per sheet,
    ''' so the sheets must share the same header layout.
    ''' </summary>
    Private Sub eLambda_FuzzyMatchSimilar_Function()
        Dim SimilarColName As String = Nothing
        Dim RNGEND As String

        Me.ErrorProvider1.Clear()
        Call EmptyGlobalVariables()
        If cbo_Value1.Text = Nothing And cbo_Value1.SelectedItem = Nothing Then
            Me.ErrorProvider1.SetError(Me.cbo_Value1, "Please enter the input value1")
            Exit Sub
        End If
        If cbo_Value2.Text = Nothing And cbo_Value2.SelectedItem = Nothing Then
            Me.ErrorProvider1.SetError(Me.cbo_Value2, "Please enter the input value2")
            Exit Sub
        End If
        StartPrB()
        gReFirstFld = cbo_Value1.Text
        gReSecFld = cbo_Value2.Text
        ' The original second field is kept so each sheet starts from it, because cleaning on a
        ' previous sheet switches cbo_Value2 to the "_Dup" copy.
        Dim SrcFld As Object = cbo_Value2.SelectedItem

        For Ind As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim wbnames = eLambda_WorkbookNames(Ind).ToString
            Try
                ' If the window cannot be activated, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(wbnames).Activate()
            Catch ex As Exception
                Continue For
            End Try

            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Sheet names are gathered so that listed sheets missing from this workbook can be
            ' skipped. ArrayList.Contains compares exactly, so case must match here, unlike the =
            ' comparisons under Option Compare Text.
            Dim objshtcoll As New ArrayList
            Try
                For Each objsheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    objshtcoll.Add(objsheet.Name)
                Next
            Catch ex As Exception
            End Try

            For i1 As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim wsname = eLambda_WorksheetNames(i1).ToString
                If objshtcoll.Contains(wsname) = True Then
                Else
                    ' A missing sheet jumps to lbl, which still closes the progress display and
                    ' saves the workbook before the next sheet.
                    GoTo lbl
                End If
                ' Activating the sheet makes ActiveSheet and the unqualified Cells calls below
                ' refer to it for the rest of this pass.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsname).Activate()
                cbo_Value2.SelectedItem = SrcFld

                Try
                    ' On this path the cleaned copy is inserted next to the source column rather
                    ' than pasted after the used range.
                    If Rb_SoundEx_Ignore.Checked = True Or Rb_SoundEx_Others.Checked = True Then
                        Try

                            'To Copy the Column and Create a copy the value
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=cbo_Value2.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt _
                                :=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False _
                                , SearchFormat:=False).Select()
                            RNGEND = Globals.ThisAddIn.Application.Selection.Address
                            RNGEND = REMOVEALPHA(RNGEND)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(RNGEND & ":" & RNGEND).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The copy is inserted at the source column, pushing the original one
                            ' column to the right. For example, with "Name" in B, the copy becomes
                            ' B and the original moves to C.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            ' Reselecting the same column letter now selects the inserted copy, so
                            ' the replacements below change only the copy.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(RNGEND & ":" & RNGEND).Select()
                            If Rb_SoundEx_Ignore.Checked = True Then
                                For k As Integer = 0 To Chlb_IgnoreText.CheckedItems.Count - 1
                                    Globals.ThisAddIn.Application.Selection.Replace(What:=Chlb_IgnoreText.CheckedItems(k).ToString, Replacement:="", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                Next
                            Else
                                For Each Token As String In Txt_Others.Text.Split(","c)
                                    Try
                                        Globals.ThisAddIn.Application.Selection.Replace(What:=Token, Replacement:="", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If
                            Globals.ThisAddIn.Application.ActiveSheet.Range(RNGEND & "1").Select()
                            ' The copy's header becomes the source name plus "_Dup".
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_Value2.SelectedItem.ToString & "_Dup"
                            NewColName = cbo_Value2.SelectedItem.ToString & "_Dup"
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try
                        Try
                            ' The copy sits at the source's column, so it is listed at the source's position,
                            ' once for all sheets.
                            Dim srcPos As Integer = gCFOrderFields.IndexOf(cbo_Value2.SelectedItem.ToString)
                            ' On later sheets the name is already listed, so only the selection
                            ' below changes.
                            If gCFOrderFields.Contains(NewColName) = False Then
                                cbo_Value2.Items.Add(NewColName)
                                If srcPos >= 0 Then
                                    gCFOrderFields.Insert(srcPos, NewColName)
                                Else
                                    gCFOrderFields.Add(NewColName)
                                End If
                            End If
                            ' Selecting the copy makes ColNoVal2 resolve to the copy's list
                            ' position. That position matches its sheet column because the copy
                            ' was inserted at the source's index; a source at index 1 (column B)
                            ' puts the copy at index 1, read from column B.
                            cbo_Value2.SelectedIndex = cbo_Value2.Items.IndexOf(NewColName)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

                WINCER_PF.processThread.Show("Loading """ & wsname & """ Results...Please Wait")
                ' tabname becomes the sheet name plus "$", the form an Excel sheet takes as a
                ' table name in OLE DB queries. The queries below select from it.
                tabname = wsname & "$"
                If rbtn_Columns.Checked = True Then
                    Dim usedColumnsCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim usedRowsCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    If gREeCAATDemo = True Then
                        If usedRowsCount > 5000 Then
                            usedRowsCount = 5000
                        End If
                    End If
                    Dim columnCount As Integer = 0
                    columnCount = usedColumnsCount + 1           '' add new column after exists columns in the excel worksheet
                    ' CheckListOfFieldName is called for each sheet, so each sheet gets its own
                    ' Similar header.
                    SimilarColName = CheckListOfFieldName("Similar")
                    gReMinVal = Nud_Interval.Value
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnCount).Value = SimilarColName      '' heading of new column
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnCount).font.bold = True
                    Try
                        Dim ColNoVal1 As Integer = 0
                        Dim ColNoVal2 As Integer = 0
                        For i As Integer = 0 To gCFOrderFields.Count - 1
                            If LCase(cbo_Value1.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                ColNoVal1 = i + 1
                            End If
                            If LCase(cbo_Value2.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                ColNoVal2 = i + 1
                            End If
                        Next
                        ' Same row rules as in btn_OK_Click: data from row 2, numeric-or-cleaned
                        ' values, and "True" when the distance is at most the threshold.
                        For i As Integer = 2 To usedRowsCount            '' starting 2nd row because first row contains the column headings
                            Try
                                Try
                                    val1 = CDbl(Globals.ThisAddIn.Application.Cells(i, ColNoVal1).value)
                                    val2 = CDbl(Globals.ThisAddIn.Application.Cells(i, ColNoVal2).value)
                                Catch ex As Exception
                                    val1 = Globals.ThisAddIn.Application.Cells(i, ColNoVal1).value
                                    val2 = Globals.ThisAddIn.Application.Cells(i, ColNoVal2).value
                                    val1 = val1.Replace(" ", "")
                                    val2 = val2.Replace(" ", "")
                                    Dim pattern As String
                                    pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                                    val1 = Regex.Replace(val1, pattern, "")
                                    val2 = Regex.Replace(val2, pattern, "")
                                End Try

                                Levenshtein_distance(val1, val2)
                                If res <= CInt(Nud_Interval.Value) Then
                                    Globals.ThisAddIn.Application.Cells(i, columnCount).value = "True"
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, columnCount).value = "False"
                                End If
                            Catch ex As Exception
                            End Try

                        Next
                        Globals.ThisAddIn.Application.Columns(columnCount).EntireColumn.AutoFit()
                        Me.Close()
                        gReintFld = "Similar"
                        If Chk_Duplicates.Checked = True Then
                            Dim StrQry1 As String = Nothing
                            Try
                                gRESelFld_ToDis = New ArrayList
                                ' Unlike btn_OK_Click, gReIncrVal is cleared first. This runs once
                                ' per sheet, and the list would otherwise carry the previous
                                ' sheet's field names.
                                gReIncrVal = Nothing
                                For j As Integer = 0 To gCFOrderFields.Count - 1
                                    gReIncrVal = gReIncrVal & gCFOrderFields(j).ToString & ","
                                Next
                                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                            Catch ex As Exception

                            End Try
                            StrQry1 = Nothing
                            AdvancedFindFunName = "Similar"
                            StrQry1 = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & SimilarColName & "]  FROM  [" & tabname & "] as a where a.[" & SimilarColName & "]=True"
                            GFName = "FindDuplicates"
                            gREQryStr = StrQry1
                            Call EmptyAuditLogVariables()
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
                                temp_GFunName = "FindDuplicates-Similar"
                                Call AddTo_TemplateLog(1)
                            Else
                                Dim frmRslt26 As New FrmNavigate
                                Call STartProgressBar()
                                With frmRslt26
                                    ' On success the rows are classified and exported through
                                    ' FrmNavigate (LoadClassify, then ExportToExcel) with alerts
                                    ' and screen updating off, rather than opened in a dialog.
                                    Dim sReturn As Boolean = FrmResultsEarlyBinding()
                                    If sReturn = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            ' No matching rows only skips the rest of this sheet;
                                            ' processing continues at lbl.
                                            GoTo lbl
                                        End If
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        frmRslt26.LoadClassify()
                                        frmRslt26.ExportToExcel()
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call EndProgressBar()
                                        ' A failed query ends the whole routine, leaving any
                                        ' remaining sheets and workbooks unprocessed.
                                        Exit Sub
                                    End If
                                End With
                                AdvancedFindFunName = Nothing
                            End If
                        End If
                        ' Same as the block above, for rows marked False.
                        If Chk_Duplicates_False.Checked = True Then
                            Dim StrQry1 As String = Nothing
                            Try
                                gRESelFld_ToDis = New ArrayList
                                gReIncrVal = Nothing
                                For j As Integer = 0 To gCFOrderFields.Count - 1
                                    gReIncrVal = gReIncrVal & gCFOrderFields(j).ToString & ","
                                Next
                                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
                            Catch ex As Exception

                            End Try
                            StrQry1 = Nothing
                            AdvancedFindFunName = "Similar"
                            StrQry1 = "Select " & AddSQLQuotesWithA(gReIncrVal) & ",a.[" & SimilarColName & "]  FROM  [" & tabname & "] as a where a.[" & SimilarColName & "]=False"
                            GFName = "FindDuplicates"
                            gREQryStr = StrQry1
                            Call EmptyAuditLogVariables()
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
                                temp_GFunName = "FindDuplicates-Similar"
                                Call AddTo_TemplateLog(1)
                            Else
                                Dim frmRslt26 As New FrmNavigate
                                Call STartProgressBar()
                                With frmRslt26
                                    Dim sReturn As Boolean = FrmResultsEarlyBinding()
                                    If sReturn = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            GoTo lbl
                                        End If
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        frmRslt26.LoadClassify()
                                        frmRslt26.ExportToExcel()
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                AdvancedFindFunName = Nothing
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf rbtn_Values.Checked = True Then
                    ' Values mode compares the typed texts the same way as btn_OK_Click. It runs
                    ' once per listed sheet and only updates lb_Result.
                    Try
                        Try
                            val1 = CDbl(cbo_Value1.Text.ToString)
                            val2 = CDbl(cbo_Value2.Text.ToString)
                        Catch ex As Exception
                            val1 = cbo_Value1.Text.ToString
                            val2 = cbo_Value2.Text.ToString
                            val1 = val1.Replace(" ", "")
                            val2 = val2.Replace(" ", "")
                            Dim pattern As String
                            pattern = "[-=\]\[;./`~!@#$%^&*()_+{}|:'<>,?\\\n]"
                            val1 = Regex.Replace(val1, pattern, "")
                            val2 = Regex.Replace(val2, pattern, "")
                        End Try
                        Levenshtein_distance(val1, val2)
                        lb_Result.Visible = True
                        If res <= CInt(Nud_Interval.Value) Then
                            lb_Result.Text = "Result: True"
                        Else
                            lb_Result.Text = "Result: False"
                        End If

                    Catch ex As Exception
                        Call EndPrb()
                    End Try
                End If

' Per-sheet end point, also reached by GoTo from a missing sheet or an empty result. It closes the
' progress display and saves the active workbook.
lbl:            Call EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Saves each workbook once more after all its listed sheets are done.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next

        ' After every workbook is processed, closes the progress bar and restores the cursor,
        ' alerts and screen updating.
        Call EndPrb()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' The ignore list can only be edited while its option is selected.
    ''' </summary>
    Private Sub Rb_SoundEx_Ignore_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SoundEx_Ignore.CheckedChanged
        If Rb_SoundEx_Ignore.Checked = True Then
            Chlb_IgnoreText.Enabled = True
        Else
            Chlb_IgnoreText.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Likewise, the free-text list can only be edited while its option is selected.
    ''' </summary>
    Private Sub Rb_SoundEx_Others_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SoundEx_Others.CheckedChanged
        If Rb_SoundEx_Others.Checked = True Then
            Txt_Others.Enabled = True
        Else
            Txt_Others.Enabled = False
        End If
    End Sub

End Class
