' Collects the settings for an out-of-bounds mask test on one field, runs the test and delivers
' the results. The settings are the field, a C/N mask sized to that field's longest value, Like or
' NotLike, AND or OR, and an optional character check at one position or a span of positions. OK
' copies these choices into shared globals and audit-log variables, closes the form and calls
' FrmResultsEarlyBinding, which fills cDs. The rows then go either to the FrmNavigate grid or to
' exported Excel sheets, optionally in a new workbook and optionally reshaped into a date-grouped
' pivot report. When eLambda_Status is "True", the same settings are applied to every listed
' worksheet in every listed workbook. Option Compare Text makes every string "=" in the file
' case-insensitive, including the sheet-name and column-type tests.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods
Imports PRISAREX_PF

Public Class FrmOutofValues
    ''' <summary>
    ''' Name of the exported result sheet that PivotTableMacro pivots, and deletes once the report
    ''' is built.
    ''' </summary>
    Dim ASheetName As String = Nothing
    ''' <summary>
    ''' Name of the sheet holding the pivot table. A numeric suffix is added when the plain name is
    ''' already taken.
    ''' </summary>
    Dim PSheetName As String = Nothing
    ''' <summary>
    ''' Name of the sheet that receives the pivot pasted as values. CreateNewSheet sets it and
    ''' Alignment formats it.
    ''' </summary>
    Dim ResultShtName As String = Nothing
    ''' <summary>
    ''' File name for the new workbook. It is also used to reactivate that workbook after sheets are
    ''' deleted from the original one.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the run started. The code returns to it to delete
    ''' the exported sheets after they have been copied into a new workbook.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Parallel lists filled by CompPriFlds: the entry at index f of PriColType is the type of the
    ''' column at index f of PriColName. CompPriFlds appends without clearing, so each field
    ''' selection adds another full set of entries, and the lookup takes the first match.
    ''' </summary>
    Public PriColName As New ArrayList
    Public PriColType As New ArrayList
    ''' <summary>
    ''' Longest value length of the selected column, as returned by the max(Len()) query. It sets
    ''' how many characters the generated mask has.
    ''' </summary>
    Public FieldLen As Integer
    Private Sub FrmOutofValues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captures the starting workbook so later steps can return to it by name.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Out of Bounds"
        Else
            QuickTip = "Out of Bounds"
        End If
        'When monthly report is selected and if user selects another report type then the monthly report variables are reset
        ByBound_NotLike = ""
        ByBound_Cond = ""
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"
        Try
            Stylize(Me)
            ' With no fields there is nothing to mask, so the form closes and the GoTo skips all
            ' remaining setup.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                GoTo GoTolblEnd
            End If
            ' The ordered field list is used only when it has as many entries as the full list.
            ' Otherwise the full list is used, so no field is dropped from the choice.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFAllFields.Count - 1
                    CBOMask.Items.Add(gCFOrderFields.Item(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    CBOMask.Items.Add(gCFAllFields.Item(i))
                Next
            End If
            ' Date fields are removed from the choice, so a C/N mask is never built for a date
            ' column.
            For i = 0 To gCFDate.Count - 1
                CBOMask.Items.Remove(gCFDate.Item(i))
            Next
            TextMask.Text = ""
            CboMaskOption.Focus()
            ' Preselecting the first option means OK_Click can call
            ' CboMaskOption.SelectedItem.ToString without hitting Nothing. If the list were empty
            ' this line would throw, and the empty Catch would skip straight to the control setup
            ' below.
            CboMaskOption.SelectedIndex = 0
        Catch ex As Exception

        End Try
        ' Starting state: the character-value controls stay disabled until the checkbox is ticked,
        ' and the single-position layout (start position only) is shown.
        Chk_CharacterValue.Checked = False
        Txt_Position.Enabled = False
        Txt_Value.Enabled = False
        Nud_Position.Enabled = False
        Lbl_StartPosition.Visible = True
        Nud_Position.Visible = True
        Lbl_EndPosition.Visible = False
        Nud_EndPosition.Visible = False
        Grp_CharacterValue.Enabled = False

        Try
            ' The output-field list is filled from the ordered fields. Setting the Select All box
            ' runs its CheckedChanged handler, which checks every entry.
            For i = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        ' In multi-workbook mode the output is forced to Excel sheets. Setting Checked raises
        ' Rb_ExcelSheet_CheckedChanged, which opens the save-location dialog.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
GoTolblEnd:
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Cancel clears the template-modified flag. It also turns Excel alerts and screen updating
        ' back on in case an earlier run left them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Checks or unchecks every output field at once, depending on the Select All box.
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, stores the mask settings in globals, runs the query and sends the rows
    ''' to the grid or to Excel. Multi-workbook mode goes to eLambda_By_Bound_Function instead and
    ''' returns immediately.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If eLambda_Status = "True" Then
            eLambda_By_Bound_Function()
            Exit Sub
        End If
        Try
            ' When a saved template is being updated, its old row is deleted before the new
            ' settings are recorded. Any failure here is ignored.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        ' A new workbook needs both a save location and a name before any work starts.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Try
            ' A field is required. DialogResult.None keeps the form open so the user can correct
            ' the choice.
            If CBOMask.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CBOMask, "Select fields to perform this task")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            Dim gReSeFldToDis As String = Nothing
            ' Builds both a list and a comma string of the checked output fields. For example,
            ' checked A and C give "A,C," and then "A,C". With nothing checked, the string stays
            ' Nothing, TrimEnd throws, and the empty Catch leaves only the empty list.
            Try
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
                        gReSeFldToDis = gReSeFldToDis & Lst_SelInputFld.Items.Item(i).ToString & ","
                    End If
                Next
                gReSeFldToDis = gReSeFldToDis.TrimEnd(",")
            Catch ex As Exception

            End Try
            ' The field name is wrapped in brackets so names with spaces or symbols work in the
            ' query. gReSecFld carries the mask text and gReintFld carries the chosen mask option.
            Dim gReField As Object = "[" & CBOMask.SelectedItem & "]"
            gReFirstFld = "[" & CBOMask.SelectedItem & "]"
            gReSecFld = TextMask.Text
            gReintFld = CboMaskOption.SelectedItem.ToString
            gReActualcond = ""
            ' If neither radio button is checked, ByBound_Cond and ByBound_NotLike keep whatever
            ' value they already had.
            If Rb_AND.Checked = True Then
                ByBound_Cond = "AND"
            ElseIf Rb_OR.Checked = True Then
                ByBound_Cond = "OR"
            End If

            If Rb_Like.Checked = True Then
                ByBound_NotLike = "Like"
            ElseIf Rb_NotLike.Checked = True Then
                ByBound_NotLike = "NotLike"
            End If

            ' The character check reuses the range globals: gReMinVal holds the start position,
            ' gReMaxVal the end position and gReIncrVal the expected characters. For a span, the
            ' value must be exactly as long as the span. For example, start 3 and end 5 give Diff
            ' 3, so "ABC" passes and "AB" is rejected.
            If Chk_CharacterValue.Checked = True Then
                If Rb_SinglePosition.Checked = True Then
                    gRePeriodType = "SinglePosition"
                    gReMinVal = Nud_Position.Value
                    gReIncrVal = Txt_Value.Text
                ElseIf Rb_MultiplePosition.Checked = True Then
                    Dim Diff As Integer = (Nud_EndPosition.Value - Nud_Position.Value) + 1
                    If Not Len(Txt_Value.Text) = Diff Then
                        ErrorProvider1.SetError(Txt_Value, "Length of the given value is incorrect")
                        Exit Sub
                    End If
                    gRePeriodType = "MultiplePosition"
                    gReMinVal = Nud_Position.Value
                    gReMaxVal = Nud_EndPosition.Value
                    gReIncrVal = Txt_Value.Text
                End If
            End If
            ' Recaptured here because the active workbook may have changed while the form was
            ' open.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            GFName = "OutOfBounds"
            ' Copies the run settings into the audit-log variables after clearing them, so no
            ' value from an earlier run is logged.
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
            ' The form closes before the long work starts. Later steps still read its checkbox and
            ' radio states.
            Me.Close()
            Dim NaviResults As New FrmNavigate
            STartProgressBar()
            With NaviResults
                ' When Svr_sCAAT_Active is set, no query runs here, and the code goes straight to
                ' showing the navigation form.
                If Not Svr_sCAAT_Active Then
                    ' FrmResultsEarlyBinding returns True when it has run the query into cDs.
                    ' False leads to the error message in the Else branch.
                    If FrmResultsEarlyBinding() = True Then
                        ' A harmonised-sheet result ends the run through the label that restores
                        ' Excel's settings.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            GoTo GoTolblEnd
                        End If
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' AryClassifyFld is read below as the sheet names to copy, and
                        ' AryClassifyDel as the sheets to delete afterwards. Both are cleared
                        ' first so names from an earlier run are not reused.
                        If Me.Rb_ExcelSheet.Checked = True Then
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            ' Alerts and screen updating stay off during the export. Every exit
                            ' path from this branch turns them back on.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            NaviResults.LoadClassify()
                            NaviResults.ExportToExcel()
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim ToPath As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Dim acount As Integer = 0
                                    acount = AryClassifyFld.Count
                                    ' Copy with no destination puts the selected one or two sheets
                                    ' into a new workbook that becomes active, and SaveAs then
                                    ' names that new workbook. With any other count, nothing is
                                    ' copied and SaveAs applies to whichever workbook is active.
                                    Select Case acount
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    End Select
                                    ' The location and file name are joined with no separator, so
                                    ' the location must already end with one.
                                    ChDir(ToPath)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ToPath & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                End If
                            Catch ex As Exception
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' The original workbook is reactivated by name so that the
                                    ' exported sheets, which now exist as copies in the new
                                    ' workbook, can be deleted there. The new workbook is then
                                    ' made active again. Errors in this cleanup are ignored.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i = 0 To AryClassifyDel.Count - 1
                                        Dim Del As String = Nothing
                                        Del = AryClassifyDel(i).ToString()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(Del).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception

                            End Try
                            ' For the 3D report, empty columns are removed first so the pivot
                            ' source has none, and the pivot is then built from the active result
                            ' sheet. The 3D option forces "Old_WB", so this works inside the
                            ' current workbook.
                            If Chk_3DReports.Checked = True Then
                                EmpCol()
                                PivotTableMacro()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            End If
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            ' The Excel path ends here, so it neither writes the audit log nor
                            ' shows the grid.
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    ' The audit log gets the result row count only on the grid path.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If
                EndProgressBar()
                ' Double buffering is switched on for the grid before the modal results form is
                ' shown.
                NaviResults.DataGridView1.DoubleBuffered(True)
                NaviResults.ShowDialog()
                NaviResults.Dispose()
            End With
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Catch ex As Exception
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
' Shared exit that restores Excel's alert, screen and cursor state after the early jumps above.
GoTolblEnd: 'GotoLabel to end program
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Rebuilds the mask whenever a different field is chosen. The mask has one "C" per character
    ''' for text columns and one "N" otherwise, with length set by the longest value in the column.
    ''' For example, a text column whose longest value has 5 characters gives "CCCCC".
    ''' </summary>
    Private Sub CBOMask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOMask.SelectedIndexChanged
        Dim SEL As Object = "[" & CBOMask.SelectedItem & "]"
        Try
            TextMask.Text = ""
            Dim Colname As String = Nothing
            Dim SelCol As String = CBOMask.SelectedItem
            ' The longest length comes from a max(Len()) query through the ACE OLE DB provider
            ' against sheet tabname of the workbook file s, with the first row read as headers. In
            ' server mode this is skipped: Colname stays Nothing, so the mask uses "N", and
            ' FieldLen keeps its earlier value.
            If Svr_sCAAT_Active = False Then
                Using conn5 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    conn5.Open()
                    Dim vSQL5 As Object = "select max(Len(" & SEL & ")) from [" & tabname & "]"
                    Dim cmd5 As OleDbCommand = New OleDbCommand(vSQL5, conn5)
                    cmd5.CommandType = CommandType.Text
                    Using dr5 As OleDbDataReader = cmd5.ExecuteReader
                        While dr5.Read
                            FieldLen = Val(dr5(0).ToString)
                        End While
                        dr5.Close()
                    End Using
                    conn5.Close()
                End Using
                Colname = CompPriFlds(SelCol)
            End If
            ' Because of Option Compare Text, this matches "text" in any letter case.
            If Colname = "text" Then
                For b = 1 To FieldLen
                    ' Each change to TextMask raises TextMask_TextChanged, which keeps the
                    ' position spinners' limits in step with the mask length.
                    TextMask.Text = TextMask.Text + "C"
                Next
            Else
                For b = 1 To FieldLen
                    TextMask.Text = TextMask.Text + "N"
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Field name has more than two parts.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the type class ("text", "Number", "Date" or "Currency") of column SelCol in table
    ''' tabname by reading the OLE DB schema. The source is a fixed local database file in demo mode
    ''' and the workbook file s otherwise. A column whose type code is not listed gets no class, and
    ''' the function returns Nothing.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim PriFldName As String = Nothing
        Dim PriFldType As String = Nothing
        Dim conn4 As OleDbConnection
        If gREeCAATDemo = True Then
            conn4 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conn4 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        conn4.Open()

        Dim objDR As Integer
        ' Reads two schema rowsets: every table, and the columns of tabname only.
        Dim primaryTables As DataTable = conn4.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim columns As DataTable = conn4.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        ' objDR ends as the index of the last table whose name equals tabname. With no match it
        ' stays 0, so the first table's type decides the test below.
        For t As Integer = 0 To primaryTables.Rows.Count - 1
            If primaryTables.Rows(t)("TABLE_NAME").ToString = tabname Then objDR = t
        Next
        For k = 0 To columns.Rows.Count - 1
            ' Columns are classified only when that table's TABLE_TYPE is "TABLE". The test does
            ' not depend on k, so it passes or fails for all columns together.
            If primaryTables.Rows(objDR)("TABLE_TYPE").ToString = "TABLE" Then
                Select Case columns.Rows(k)("DATA_TYPE")
                    ' Schema DATA_TYPE codes are sorted into four classes. Select Case stops at
                    ' the first matching Case, so code 131, which appears in both the number list
                    ' and the date list, is classed as "Number".
                    Case 130, 201, 129, 202
                        PriColName.Add(columns.Rows(k)("COLUMN_NAME").ToString)
                        PriColType.Add("text")
                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                        PriColName.Add(columns.Rows(k)("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Case 7, 133, 135, 131
                        PriColName.Add(columns.Rows(k)("COLUMN_NAME").ToString)
                        PriColType.Add("Date")
                    Case 6
                        PriColName.Add(columns.Rows(k)("COLUMN_NAME").ToString)
                        PriColType.Add("Currency")
                End Select
            End If
        Next
        ' Linear search of the parallel lists. The first matching name supplies the type.
        For f = 0 To PriColName.Count - 1
            If PriColName(f) = SelCol Then
                PriFldName = PriColName(f)
                PriFldType = PriColType(f)
                Exit For
            End If
        Next
        conn4.Close()
        Return PriFldType
    End Function
    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' In server mode no help is shown. Otherwise the help topic depends on the BI state.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "OutOfMask.html") 'load the corresponding topic
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByBounds.html") 'load the corresponding topic
            End If
        End If
    End Sub
    Private Sub Chk_CharacterValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_CharacterValue.CheckedChanged
        ' Ticking the box enables the position, value and single/multiple choice controls.
        ' Unticking disables the value entry and the group.
        If Chk_CharacterValue.Checked = True Then
            Txt_Position.Enabled = True
            Nud_Position.Enabled = True
            Txt_Value.Enabled = True
            Grp_CharacterValue.Enabled = True
        Else
            Txt_Position.Enabled = False
            Txt_Value.Enabled = False
            Grp_CharacterValue.Enabled = False
        End If
    End Sub
    Private Sub TextMask_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextMask.TextChanged
        ' Positions are capped at the mask length. For example, mask "CCCC" allows positions 1 to
        ' 4 only.
        Nud_Position.Maximum = Len(TextMask.Text)
        Nud_EndPosition.Maximum = Len(TextMask.Text)
    End Sub
    ''' <summary>
    ''' Wired to Click rather than CheckedChanged. It shows only the start-position spinner,
    ''' labelled "Position".
    ''' </summary>
    Private Sub Rb_SinglePosition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SinglePosition.Click
        If Rb_SinglePosition.Checked = True Then
            Lbl_StartPosition.Visible = True
            Lbl_StartPosition.Text = "Position"
            Nud_Position.Visible = True
            Lbl_EndPosition.Visible = False
            Nud_EndPosition.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows both the start and end spinners for a span check. OK_Click then requires the value
    ''' length to equal the span.
    ''' </summary>
    Private Sub Rb_MultiplePosition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultiplePosition.Click
        If Rb_MultiplePosition.Checked = True Then
            Lbl_StartPosition.Visible = True
            Nud_Position.Visible = True
            Lbl_EndPosition.Visible = True
            Nud_EndPosition.Visible = True
            Lbl_StartPosition.Text = "Start Position"
        End If
    End Sub
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' While the 3D report is on, its own handler has already set the location to "Old_WB", so
        ' the location dialog is skipped.
        If Chk_3DReports.Checked = True Then
            Exit Sub
        End If
        ' Choosing sheet output opens the location dialog each time the option becomes checked.
        ' OK_Click then validates the ExcelSheetLoc_ values.
        If Rb_ExcelSheet.Checked = True Then
            Dim ExcelWB_Location As New Frm_ExcelSheet_Location
            ExcelWB_Location.ShowDialog()
            ExcelWB_Location.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using qTip As New Frm_TipOftheDay
            qTip.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' The 3D report needs at least one date field. Without one, the box is unticked again right
    ''' away.
    ''' </summary>
    Private Sub Chk_3DReports_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If
            ' The 3D report forces sheet output into the current workbook. Because Chk_3DReports
            ' is already checked, setting Rb_ExcelSheet here does not open the location dialog.
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
            Rb_ExcelSheet.Enabled = False
            ExcelSheetLoc_NewWB = "Old_WB"
            ' The monthly-report dialog is the step before PivotTableMacro, which reads the
            ' MonthlyReport values for its fields, grouping and totals.
            Dim Monthly_Report As New Frm_3DMonthlyReports
            Monthly_Report.ShowDialog()
        Else
            If Chk_3DReports.Checked = False Then
                Rb_ResultForm.Checked = True
                Rb_ResultForm.Enabled = True
                Rb_ExcelSheet.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes columns of the active sheet that have no non-blank cells. Columns are walked from
    ''' right to left, so a deletion never shifts a column that has not been checked yet. For
    ''' example, with 5 used columns and column 3 empty, columns 5 and 4 are checked before 3 is
    ''' removed.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim Ec As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For i As Long = Ec To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the exported result sheet into the 3D report. It builds a pivot with the character
    ''' field as rows, the sum of the numeric field as values and the date field as grouped columns.
    ''' It then pastes the pivot as values onto a new sheet, formats that sheet, and deletes the
    ''' source sheet and, unless kept, the pivot sheet.
    ''' </summary>
    Private Sub PivotTableMacro()
        ' Saves first, and records the active sheet as the pivot source.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try
            Dim shtR As Excel.Range
            Dim Head As String = Nothing
            Dim Name1 As String = Nothing
            Dim Name2 As String = Nothing
            Dim tname As String = Nothing
            Dim PivName As String = Nothing
            'Set the pivot sheet name and pivot table name
            Try
                If ASheetName.Length > 28 Then
                    tname = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_ByBound"
                    PivName = "3D_ByBound_PT"
                Else
                    PSheetName = "PT_3D_ByBound"
                    PivName = "3D_ByBound_PT"
                End If
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The pivot sheet is added right after the source sheet.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            Catch ex As Exception
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            'Take the used range of the source sheet
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The whole used range of the source sheet, headers included, becomes the pivot
            ' source.
            shtR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            'Create Pivot Table with the selection
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=shtR).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=PivName)
            'Drag the character field into the Rows area of the PivotTable
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportCharFld).Orientation = Excel.XlPivotFieldOrientation.xlRowField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportCharFld).Position = 1

            'Drag the numeric field to Value area of the PivotTable and change it's function to SUM of the numeric field.
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportNumFld).Orientation = Excel.XlPivotFieldOrientation.xlDataField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportNumFld).Function = Excel.XlConsolidationFunction.xlSum

            'Drag the date field into the Columns area of the PivotTable
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportDateFld).Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivName).PivotFields(MonthlyReportDateFld).Position = 1

            'Group the dates
            Globals.ThisAddIn.Application.Range("B2").Select()
            If MonthlyReportResultOption = "Day of Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Weekly" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})
            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})
            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If
            ' Values are copied out before the pivot sheet is deleted, so the result no longer
            ' depends on the pivot.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False

            If MonthlyReportPivotResult = "True" Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()

            ' The exported source sheet is deleted, leaving the result sheet as the report.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the whole pivot onto a new sheet placed after the pivot sheet. It pastes formats and
    ''' then values, so no pivot links remain. It then deletes the first row and highlights the last
    ''' row.
    ''' </summary>
    Private Sub CreateNewSheet()
        Dim DataRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        Globals.ThisAddIn.Application.ActiveSheet.Range(DataRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(PSheetName))

        ' Uses the same naming scheme as the pivot sheet: "3D_ByBound", or a free "3D_ByBound_"
        ' name with a suffix counting up from the current second.
        Try
            ResultShtName = "3D_ByBound"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_ByBound_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_ByBound_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Row 1 of the pasted block is removed, shifting everything up by one row.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim r As Integer = Nothing
        ' r is the last used row, which becomes bold with a fill. Rows are counted from the top of
        ' the used range.
        r = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim Head As String = Nothing
        Head = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        Head = Split(Head, ":", , CompareMethod.Text)(1)
        Head = Head.Replace("$", "")
        Head = REMOVEALPHA(Head)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(r, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
    ''' <summary>
    ''' Formats the result sheet. It labels A1 with the character field, applies the Comma style,
    ''' makes the header row bold and centred with a fill, shows the header dates as month-year, and
    ''' removes the grand-total column and last row unless the user asked to keep them.
    ''' </summary>
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld
        Dim Hea As String = Nothing
        Hea = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        Hea = Split(Hea, ":", , CompareMethod.Text)(1)
        Hea = Hea.Replace("$", "")
        ' Hea is built from the bottom-right cell of the used range by REMOVEALPHA, and is then
        ' used as the last column of the block to format.
        Hea = REMOVEALPHA(Hea)
        Globals.ThisAddIn.Application.Columns("A:" & Hea & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & Hea & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()

        ' When column totals are not wanted, the column holding "Grand Total" is deleted. If no
        ' such cell exists, Find returns Nothing, the Select call throws, and PivotTableMacro's
        ' Catch reports it.
        If MonthlyReportColumnTotal = "True" Then
            GoTo LblRowTot
        Else
            Dim COlcount As String = Nothing
            Globals.ThisAddIn.Application.Cells.Find("Grand Total", Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, , False).Select()
            COlcount = Globals.ThisAddIn.Application.Selection.Address
            COlcount = REMOVEALPHA(COlcount)
            Globals.ThisAddIn.Application.Columns("" & COlcount & ":" & COlcount & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

LblRowTot:
        Dim R1c1 As Integer = Nothing
        ' When row totals are not wanted, the last used row is deleted.
        R1c1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
        If MonthlyReportRowTotal = "True" Then
            GoTo Lblend
        Else
            Globals.ThisAddIn.Application.Rows("" & R1c1 & ":" & R1c1 & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If
Lblend:
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Multi-workbook version of OK_Click. It runs the same validation and builds the same globals,
    ''' then runs the test once for each listed worksheet found in each listed workbook that can be
    ''' activated. Workbooks whose window cannot be activated, and sheets they do not contain, are
    ''' skipped. A harmonised result or a query failure ends the whole run.
    ''' </summary>
    Private Sub eLambda_By_Bound_Function()
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Try
            If CBOMask.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CBOMask, "Select fields to perform this task")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            Dim gReSeFldToDis As String = Nothing
            Try
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
                        gReSeFldToDis = gReSeFldToDis & Lst_SelInputFld.Items.Item(i).ToString & ","
                    End If
                Next
                gReSeFldToDis = gReSeFldToDis.TrimEnd(",")
            Catch ex As Exception

            End Try
            Dim gReField As Object = "[" & CBOMask.SelectedItem & "]"
            gReFirstFld = "[" & CBOMask.SelectedItem & "]"
            gReSecFld = TextMask.Text
            gReintFld = CboMaskOption.SelectedItem.ToString
            gReActualcond = ""
            If Rb_AND.Checked = True Then
                ByBound_Cond = "AND"
            ElseIf Rb_OR.Checked = True Then
                ByBound_Cond = "OR"
            End If

            If Rb_Like.Checked = True Then
                ByBound_NotLike = "Like"
            ElseIf Rb_NotLike.Checked = True Then
                ByBound_NotLike = "NotLike"
            End If

            If Chk_CharacterValue.Checked = True Then
                If Rb_SinglePosition.Checked = True Then
                    gRePeriodType = "SinglePosition"
                    gReMinVal = Nud_Position.Value
                    gReIncrVal = Txt_Value.Text
                ElseIf Rb_MultiplePosition.Checked = True Then
                    Dim Diff As Integer = (Nud_EndPosition.Value - Nud_Position.Value) + 1
                    If Not Len(Txt_Value.Text) = Diff Then
                        ErrorProvider1.SetError(Txt_Value, "Length of the given value is incorrect")
                        Exit Sub
                    End If
                    gRePeriodType = "MultiplePosition"
                    gReMinVal = Nud_Position.Value
                    gReMaxVal = Nud_EndPosition.Value
                    gReIncrVal = Txt_Value.Text
                End If
            End If
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            GFName = "OutOfBounds"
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
            Me.Close()
            For w As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim WorkbookStrings As String = eLambda_WorkbookNames.Item(w).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(WorkbookStrings).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s is set to the active workbook's full path, the same variable the OLE DB
                ' connections on this form use as their data source, so each query reads this
                ' workbook.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim FullWorksheetNames As New ArrayList
                Try
                    ' Worksheet names are gathered first so that requested sheets missing from
                    ' this workbook can be skipped.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        FullWorksheetNames.Add(ws.Name)
                    Next
                Catch ex As Exception

                End Try
                For q As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim WorksheetStrings As String = eLambda_WorksheetNames.Item(q).ToString
                    If Not FullWorksheetNames.Contains(WorksheetStrings) Then
                        GoTo NextSheetLbl
                    End If
                    processThread.Show("Loading """ & WorksheetStrings & """ Results...Please Wait")
                    ' tabname gets the "$" suffix, the form in which ACE OLE DB names a worksheet
                    ' table.
                    tabname = WorksheetStrings & "$"
                    Dim NaviResults As New FrmNavigate
                    STartProgressBar()
                    With NaviResults
                        If Not Svr_sCAAT_Active Then
                            If FrmResultsEarlyBinding() = True Then
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo GoTolblEnd
                                End If
                                ' A sheet with no rows is reported and skipped, and the loop moves
                                ' on to the next sheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    GoTo SheetLblEnd
                                End If
                                If Me.Rb_ExcelSheet.Checked = True Then
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    NaviResults.LoadClassify()
                                    NaviResults.ExportToExcel()
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim ToPath As String = ExcelSheetLoc_WBLocation
                                            ' Each output file gets a unique name built from the
                                            ' sheet, the workbook's 1-based position and the
                                            ' chosen name. For example, sheet "Sales" in the
                                            ' second workbook with name "Out.xlsx" gives
                                            ' "Sales_2_Out.xlsx".
                                            NewFileName = WorksheetStrings & "_" & (w + 1) & "_" & ExcelSheetLoc_WBName
                                            Dim acount As Integer = 0
                                            acount = AryClassifyFld.Count
                                            Select Case acount
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                            End Select
                                            ChDir(ToPath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ToPath & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                        End If
                                    Catch ex As Exception
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' A failed save stops all remaining workbooks and sheets,
                                        ' not just this one.
                                        Exit Sub
                                    End Try
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For i = 0 To AryClassifyDel.Count - 1
                                                Dim Del As String = Nothing
                                                Del = AryClassifyDel(i).ToString()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(Del).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    If Chk_3DReports.Checked = True Then
                                        EmpCol()
                                        PivotTableMacro()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    End If
                                End If
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                ' A query failure jumps to the final restore and ends the run for
                                ' every remaining sheet.
                                GoTo GoTolblEnd
                            End If
                        End If
SheetLblEnd:
                    End With
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
NextSheetLbl:
                    ' The active workbook is saved after every sheet, and again after every
                    ' workbook below.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
GoTolblEnd: 'GotoLabel to end program
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
End Class
