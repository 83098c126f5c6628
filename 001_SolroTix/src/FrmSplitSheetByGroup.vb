' Splits a worksheet or server table into one sheet per distinct value of a chosen group column,
' packing up to 255 of those sheets into each newly saved .xls workbook, and adds index sheets
' that link to the results. The Load handler fills CboGroupBy with candidate columns.
' LoadResult_Click then takes one of three routes, chosen by global flags:
' eLambda_SplitSheetByGroup_Function for a list of open workbooks, a server route that queries
' Svr_gReTblNo, or a local route that reads the active workbook through the ACE OLE DB provider.
' Each route reads the distinct values first. For each value it builds a filtered SELECT and fills
' a new sheet, and it calls IndexSheet_SplitSheet before each workbook is saved and closed;
' IndexWorkbook_SplitSheet finally lists the saved files. Work passes through shared globals such
' as s, tabname, gReActualcond, GFName and the ALg* audit copies, and Option Compare Text makes
' every VB string comparison with = ignore case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System
Imports System.IO
Imports ADODB
Imports System.Data.SqlClient

Public Class FrmsplitsheetbyGroup
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded, captured in the Load handler.
    ''' </summary>
    Dim Cp As String = Nothing
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Declared without a type, so both fields are late-bound Objects holding ArrayLists.
    ''' CompPriFlds clears and refills them together, so entry i of PriColName pairs with entry i of
    ''' PriColType ("text", "Number" or "Date").
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Sets QuickTip from the mode flags, then fills CboGroupBy with "None" followed by the
    ''' candidate group columns. In server mode these come from gCFAllFields; otherwise they are the
    ''' non-empty row-1 cells of the active sheet. Any error is swallowed, so a failure part way
    ''' leaves a partly filled list.
    ''' </summary>
    Private Sub FrmSplitSheetByGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read before the Try below, so an exception here (for example with no workbook open) is
        ' not caught by this handler.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If

        ' Only the Pro mode varies the label, using TrendLineStatus; every other flag combination
        ' sets "Split By Group".
        If eCAAT_Pro_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "Split-By Group"
            Else
                QuickTip = "By Group"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Group"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Group"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Split By Group"
        Else
            QuickTip = "Split By Group"
        End If

        Try
            Stylize(Me)
            CboGroupBy.Items.Clear()
            ' "None" is always item 0, and SelectedIndex is set to 0 below, so the form opens with
            ' no real column chosen; both click routes reject "None".
            CboGroupBy.Items.Add("None")
            ' With no fields, only the message is shown and the list keeps just "None".
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("Please Select any Group Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If Svr_sCAAT_Active = True Then
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        CboGroupBy.Items.Add(gCFAllFields.Item(i))
                    Next
                ElseIf Svr_sCAAT_Active = False Then
                    Dim max As Object
                    ' Reads row 1 by absolute column index from 1 to the used-range column count
                    ' and skips empty header cells. For example, a 4-column used range with
                    ' headers in A, B and D offers three columns.
                    max = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    For c As Object = 1 To max
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).value IsNot Nothing Then
                            CboGroupBy.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).value)
                        End If
                    Next
                End If

            End If
            CboGroupBy.SelectedIndex = 0
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Routes first on eLambda_Status and then on Svr_sCAAT_Active. Each route checks the combo
    ''' box, reads the distinct group values and writes one sheet per value into batches of saved
    ''' workbooks. The cursor and screen-updating resets at the end apply to the local route only,
    ''' because the server route exits before them.
    ''' </summary>
    Private Sub LoadResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadResult.Click
        If eLambda_Status = "True" Then
            eLambda_SplitSheetByGroup_Function()

        Else
            Try
                ' When a saved template is being updated, it is marked modified and its selected
                ' row is deleted before the split; errors here are ignored and the run goes on.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            If Svr_sCAAT_Active = True Then
                ' Screen updating and alerts stay off for the whole run of workbook creates, saves
                ' and closes, and this branch turns them back on before it exits.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                ' Globals are cleared first; everything this branch sets afterwards, such as
                ' gReFirstFld, gReActualcond and x, comes from the form.
                EmptyGlobalVariables()
                gReActualcond = Nothing
                ErrorProvider1.Clear()
                Dim x As Object
                x = Nothing
                Dim myArray As New System.Collections.ArrayList
                ' A missing selection, or one equal to "None" in any case, flags the combo box and
                ' leaves before any query runs.
                If CboGroupBy.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
                If CboGroupBy.SelectedItem = "None" Then
                    ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' gReActualcond keeps a leading " AND " so it can be appended to each per-value
                ' WHERE, while cond uses the same text as the only WHERE of the distinct query.
                ' For example, "[Amt] > 100" gives " AND [Amt] > 100" and " WHERE [Amt] > 100".
                If Not txtCondition.Text = Nothing Then
                    gReActualcond = " AND " & txtCondition.Text
                End If
                Dim Field As Object
                Field = CboGroupBy.SelectedItem

                gReFirstFld = CboGroupBy.SelectedItem.ToString

                Dim cond As String
                cond = Nothing
                If Not gReActualcond = Nothing Then
                    cond = " WHERE " & txtCondition.Text
                End If

                ' A failed distinct query is swallowed and leaves myArray empty. The loop below
                ' then writes no workbook, but the workbook index is still built.
                Try

                    Dim ds As IDataReader
                    ' No ORDER BY is added in this branch, so the RBAsc/RBDes choice has no effect
                    ' here and values arrive in the order the server returns them.
                    ds = ExecuteReader("Select Distinct " & "[" & gReFirstFld & "]  FROM " & "[" & Svr_gReTblNo & "] " & cond & " ", CommandType.Text, Nothing)

                    Do Until ds.Read = False
                        ' DBNull is stored as Nothing, so Convert.ToString gives "" later and that
                        ' group takes the "is null" query.
                        If ds.Item(0) Is DBNull.Value Then
                            myArray.Add(Nothing)
                        Else
                            myArray.Add(ds.Item(0))
                        End If
                    Loop

                    ds.Close()
                Catch ex As Exception

                End Try


                ' Snapshots the gRe* values into the ALg* audit globals under the function name
                ' "SplitSheet_ByGroup". Values this branch never set, such as gReSecFld or
                ' gReMinVal, are copied as they stand after EmptyGlobalVariables.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReActualFuncName = "SplitSheet_ByGroup"
                ' x is still Nothing at this point; it is reused below for each per-value query.
                gQrySQL = x
                GFName = "SplitSheet_ByGroup"
                If Svr_sCAAT_Active = True Then
                    If Svr_sCAAT_Work_In_Background Then
                        'Empty the GridView on the Page :
                        Empty_Gridview_on_page_Load()
                    End If


                End If

                ' getting Data into DataTable :

                Dim SpFldType As String
                SpFldType = Nothing
                ' The field type is decided by which global list holds the field: gCFStr gives
                ' text, gCFNum or gCFMoney gives Number, and anything else, including a field in
                ' none of the lists, is treated as Date.
                If gCFStr.Contains(Field) Then
                    SpFldType = "text"
                ElseIf gCFNum.Contains(Field) Or gCFMoney.Contains(Field) Then
                    SpFldType = "Number"
                Else
                    SpFldType = "Date"
                End If
                Dim counter As Integer
                counter = 1
                Dim Spliced_filename As String
                Spliced_filename = "Split_Sheet1"
                Dim Splice_directoryname As String
                ' Output goes to a fixed SplitTable folder, which is created below when it is
                ' absent; any creation error is ignored.
                Splice_directoryname = "C:\ProgramData\PRISAREX\eCAAT\SplitTable\"

                Dim strTableName As String
                strTableName = Svr_gReTblNo

                Dim _FolderPath As String = "C:\ProgramData\PRISAREX\eCAAT\SplitTable"
                Try
                    If Not System.IO.Directory.Exists(_FolderPath) Then
                        System.IO.Directory.CreateDirectory(_FolderPath)
                    End If
                Catch ex As Exception

                End Try

                Dim NoOfSheets As Integer
                ' Batches start at every multiple of 255. Assigning to an Integer rounds the
                ' division to the nearest whole number. For example, 600 values give 2.35 → 2 and
                ' countSplit {0, 255, 510}, so workbooks start at values 0, 255 and 510. With 383
                ' values, 1.50 → 2 gives the same list, and 510 is never reached.
                NoOfSheets = myArray.Count / 255
                Dim countSplit As New ArrayList
                countSplit.Add(0)
                For i As Integer = 1 To NoOfSheets
                    countSplit.Add(i * 255)
                Next

                ' The bar counts group values, one step for each value processed.
                ProgressBar1.Maximum = myArray.Count
                ProgressBar1.Value = ProgressBar1.Minimum

                Dim splitindexArr As New Collections.ArrayList
                Dim LastsheetIndex As Integer = 0

                ' One pass per distinct value. LastsheetIndex marks the final value, so its
                ' workbook also gets an index sheet and is saved and closed once that value's
                ' sheet is done.
                For sheetCount = 0 To myArray.Count - 1
                    If sheetCount = myArray.Count - 1 Then
                        LastsheetIndex = 1
                    End If
                    ' At each batch boundary after the first, the workbook being filled gets its
                    ' index sheet and is saved and closed before the next one is created. Alerts
                    ' are muted so the save and close raise no prompts.
                    If Not sheetCount = 0 Then
                        If countSplit.Contains(sheetCount) Then
                            IndexSheet_SplitSheet()

                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    End If

                    If countSplit.Contains(sheetCount) Then
                        ' The new single-sheet workbook becomes the active one, and every later
                        ' sheet write goes to it until the next boundary.
                        Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                        ' Finds the first unused file name by bumping the last digit. If
                        ' Split_Sheet1 exists the next try is Split_Sheet2, and if Split_Sheet9
                        ' exists it is Split_Sheet10. The Else branch, which appends counter, runs
                        ' only for a name ending in a non-digit, and the starting name never does.
                        Do While System.IO.File.Exists(Splice_directoryname & Spliced_filename & ".xls")
                            Dim NumbCheckInstr As String
                            NumbCheckInstr = Spliced_filename.Substring(Spliced_filename.Length - 1)
                            If IsNumeric(NumbCheckInstr) Then
                                Spliced_filename = Spliced_filename.Substring(0, Spliced_filename.Length - 1)
                                Spliced_filename &= CInt(NumbCheckInstr) + 1
                            Else
                                Spliced_filename += counter.ToString()
                            End If
                            counter = counter + 1
                        Loop
                        Try
                            ' Each workbook is saved straight away in .xls format, so the later
                            ' Save calls have a path and the workbook index can find the file.
                            ' Only paths that saved without error are added to splitindexArr.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Splice_directoryname & Spliced_filename & ".xls", XlFileFormat.xlWorkbookNormal)
                            splitindexArr.Add(Splice_directoryname & Spliced_filename & ".xls")
                        Catch ex As Exception
                        End Try

                    End If

                    Dim tablename As String = Nothing


                    ' Builds the bracketed column list from gCFAllFields; Name and Amt give
                    ' "[Name],[Amt]". TrimEnd removes the trailing comma, and the Try absorbs the
                    ' exception TrimEnd raises when the list is empty and tablename is still
                    ' Nothing.
                    For Each ss In gCFAllFields
                        tablename = tablename & "[" & ss & "]" & ","

                    Next
                    Try
                        tablename = tablename.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    ' Exporting Data Into Excel and formating excel :

                    If SpFldType = "text" Then
                        ' A blank or null value queries with "is null"; any other value is
                        ' compared with a quoted literal in which single quotes are doubled, so
                        ' O'Neil becomes 'O''Neil'.
                        If System.Convert.ToString(myArray.Item(sheetCount)) = "" Then

                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "] is null " & gReActualcond & ""
                        Else
                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "]= '" & myArray.Item(sheetCount).ToString().Replace("'", "''") & "' " & gReActualcond & " "
                        End If
                    ElseIf SpFldType = "Number" Then
                        If System.Convert.ToString(myArray.Item(sheetCount)) = "" Then
                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "] is null " & gReActualcond & " "
                        Else
                            ' NumericLiteral writes the number in invariant culture, so a decimal
                            ' comma from the current culture never reaches the SQL.
                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "]= " & NumericLiteral(myArray.Item(sheetCount)) & " " & gReActualcond & " "
                        End If
                    Else
                        ' The value goes through CDate before the null test. The non-null branch
                        ' compares against the date written with the pattern dd MMMM yyyy, whose
                        ' month name comes from the current culture.
                        Dim fillerValue = myArray.Item(sheetCount)
                        Dim datevalue As Date = CDate(fillerValue)
                        If System.Convert.ToString(myArray.Item(sheetCount)) = "" Then
                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "] is null " & gReActualcond & ""
                        Else
                            x = "Select " & tablename & " from " & "[" & Svr_gReTblNo & "] where " & "[" & Field & "] = '" & datevalue.ToString("dd MMMM yyyy") & "' " & gReActualcond & " "
                        End If
                    End If
                    GFName = "SplitSheetByGroup"
                    ' Runs the per-value query. DrillDataSet is a shared global that holds only
                    ' the current group's rows.
                    DrillDataSet = Svr_FillDataset(x, CommandType.Text, Nothing)
                    Dim SheetName As String = Nothing

                    ' Blank values get a sheet name derived from "Blank" through ListOfSheetNames.
                    If myArray.Item(sheetCount) = Nothing Or Len(Trim(myArray.Item(sheetCount))) = 0 Then

                        Dim k = "Blank"
                        SheetName = k
                        ' The loop ends after the first ListOfSheetNames call that returns. If
                        ' that call throws, the Catch calls it again on the current name and the
                        ' loop retries; an exception from the Catch call itself leaves the
                        ' handler.
                        Do
                            Try
                                SheetName = ListOfSheetNames(SheetName)
                                Exit Do
                            Catch ex As Exception
                                SheetName = ListOfSheetNames(SheetName)
                            End Try
                        Loop
                    Else

                        ' Text and number values are used as they are. Date values are converted
                        ' with CDate to the current culture's date string, and "/" is replaced
                        ' with "-" because Excel sheet names cannot contain "/".
                        Dim l = myArray.Item(sheetCount).ToString()
                        If SpFldType = "text" Or SpFldType = "Number" Then

                            SheetName = l
                        Else
                            Dim datevalue As Date = CDate(l)
                            SheetName = datevalue
                            SheetName = SheetName.Replace("/", "-")
                        End If
                        SheetName = Trim(SheetName)
                        ' Excel limits sheet names to 31 characters, so a longer value keeps only
                        ' its first 31; a 40-character value, for example, is cut to 31.
                        If Not Len(SheetName) < 32 Then
                            SheetName = SheetName.Remove(31)
                        End If
                        Do
                            Try
                                SheetName = ListOfSheetNames(SheetName)
                                Exit Do
                            Catch ex As Exception
                                SheetName = ListOfSheetNames(SheetName)
                            End Try
                        Loop

                    End If
                    ' In this branch the sheet name is passed to the export method rather than set
                    ' on the active sheet. A group that returns zero rows produces no sheet but
                    ' still advances the bar.
                    Dim FrmNgt As New FrmNavigate

                    StartProgressBar()
                    With FrmNgt
                        If Not DrillDataSet.Tables(0).Rows.Count = 0 Then
                            'To Export In to Excel
                            .sCAAT_Split_Table_Export_Data_From_DataSet(DrillDataSet, SheetName)
                        End If

                        .Dispose()
                    End With
                    ProgressBar1.Value = sheetCount + 1
                    UpdatePBar()

                    ' After the last value, the current workbook gets its index and is saved and
                    ' closed, just as at a batch boundary.
                    If LastsheetIndex = 1 Then
                        IndexSheet_SplitSheet()

                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    End If
                Next
                Try
                    ' Once the last split workbook is closed, the workbook-list sheet goes into
                    ' whichever workbook is then active. When no value was read, splitindexArr is
                    ' empty and the sheet gets headers only.
                    IndexWorkbook_SplitSheet(Splice_directoryname, splitindexArr)
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                ' Exit Sub skips the cursor and screen resets at the end of the handler, so this
                ' branch restores screen updating and alerts itself.
                Me.Close()

                Exit Sub
            ElseIf Svr_sCAAT_Active = False Then
                ' The local route reads the sheet through OLE DB using the globals s (workbook
                ' path) and tabname (table name), which must already be set when this handler
                ' runs.
                EmptyGlobalVariables()
                gReActualcond = Nothing
                ErrorProvider1.Clear()
                Try
                    Dim x As Object
                    Dim myArray As New System.Collections.ArrayList
                    If CboGroupBy.SelectedItem Is Nothing Then
                        ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    If CboGroupBy.SelectedItem = "None" Then
                        ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Exit Sub
                    End If
                    Try
                        ' In template-recording mode the settings are only logged through
                        ' LoadTo_eC_Template, and the form closes without splitting.
                        If eCTemp = "Yes" Then
                            LoadTo_eC_Template()
                            Me.Close()
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try

                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    If Not txtCondition.Text = Nothing Then
                        gReActualcond = " AND " & txtCondition.Text
                    End If


                    Dim field As Object
                    field = CboGroupBy.SelectedItem

                    Dim VlCnn As OleDbConnection
                    ' HDR=YES makes row 1 the column names, so field must match a header's text.
                    ' The Finally below closes the connection once the distinct values are read.
                    VlCnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    VlCnn.Open()

                    ' The distinct query sorts by the field in the direction set by RBAsc, and the
                    ' raw condition text becomes its WHERE clause.
                    If gReActualcond = Nothing Then
                        If RBAsc.Checked = True Then
                            x = "select distinct [" & field & "] from [" & tabname & "] order by [" & field & "] Asc"
                        Else
                            x = "select distinct [" & field & "] from [" & tabname & "] order by [" & field & "] Desc"
                        End If
                    Else
                        If RBAsc.Checked = True Then
                            x = "select distinct [" & field & "] from [" & tabname & "] where " & txtCondition.Text & " order by [" & field & "] Asc"
                        Else
                            x = "select distinct [" & field & "] from [" & tabname & "] where " & txtCondition.Text & " order by [" & field & "] Desc"
                        End If
                    End If

                    Dim cmd As OleDbCommand
                    cmd = New OleDbCommand(x, VlCnn)
                    cmd.CommandType = CommandType.Text
                    Dim dr As OleDbDataReader
                    Try
                        dr = cmd.ExecuteReader()
                        While dr.Read
                            ' Values are stored as strings, so DBNull becomes "" and takes the
                            ' IsNull branch below.
                            myArray.Add(dr(0).ToString)
                        End While
                    Finally
                        VlCnn.Close()
                    End Try
                    Dim SpFldType As String
                    ' The type comes from the sheet's OLE DB schema. A field that is not found
                    ' there gives Nothing, which falls through to the date branch below.
                    SpFldType = CompPriFlds(field)
                    Dim counter As Integer
                    counter = 1
                    Dim Spliced_filename As String
                    Spliced_filename = "Split_Sheet1"
                    Dim Splice_directoryname As String = Nothing



                    ' Rb_ExistingWorkbook writes to a per-user TemporaryFiles folder, and
                    ' Rb_NewWorkbook to the folder in Txt_ExistingLocation with a "\" added.
                    ' Neither folder is created here. With neither button checked the folder is
                    ' Nothing, so file names are relative.
                    If Rb_ExistingWorkbook.Checked Then
                        Splice_directoryname = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
                    ElseIf Rb_NewWorkbook.Checked Then
                        Splice_directoryname = Trim(Txt_ExistingLocation.Text) & "\"
                    End If

                    Dim strTableName As String
                    strTableName = tabname
                    Dim SCon As String
                    ' SCon is the source workbook path passed to GetContentFromDB123Jet for every
                    ' group.
                    SCon = s

                    Dim NoOfSheets As Integer
                    NoOfSheets = myArray.Count / 255
                    Dim countSplit As New ArrayList
                    countSplit.Add(0)
                    For i As Integer = 1 To NoOfSheets
                        countSplit.Add(i * 255)
                    Next


                    ProgressBar1.Maximum = myArray.Count

                    ProgressBar1.Value = ProgressBar1.Minimum

                    Dim splitindexArr As New Collections.ArrayList
                    Dim LastsheetIndex As Integer = 0

                    ' Same batching, naming and index order as the server branch; only the query
                    ' dialect, the data source and the sheet naming differ.
                    For sheetCount = 0 To myArray.Count - 1
                        If sheetCount = myArray.Count - 1 Then
                            LastsheetIndex = 1
                        End If
                        If Not sheetCount = 0 Then
                            If countSplit.Contains(sheetCount) Then
                                IndexSheet_SplitSheet()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            End If
                        End If

                        If countSplit.Contains(sheetCount) Then
                            Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                            Do While System.IO.File.Exists(Splice_directoryname & Spliced_filename & ".xls")
                                Dim NumbCheckInstr As String
                                NumbCheckInstr = Spliced_filename.Substring(Spliced_filename.Length - 1)
                                If IsNumeric(NumbCheckInstr) Then
                                    Spliced_filename = Spliced_filename.Substring(0, Spliced_filename.Length - 1)
                                    Spliced_filename &= CInt(NumbCheckInstr) + 1
                                Else
                                    Spliced_filename += counter.ToString()
                                End If
                                counter = counter + 1
                            Loop
                            Try
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Splice_directoryname & Spliced_filename & ".xls", XlFileFormat.xlWorkbookNormal)
                                splitindexArr.Add(Splice_directoryname & Spliced_filename & ".xls")
                            Catch ex As Exception
                            End Try

                        End If
                        ' This SQL tests blank groups with IsNull() and doubles single quotes
                        ' inside text literals.
                        If SpFldType = "text" Then
                            If myArray.Item(sheetCount) = "" Then

                                x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & ""
                            Else

                                x = "Select * from [" & strTableName & "] where [" & field & "]= '" & myArray.Item(sheetCount).ToString().Replace("'", "''") & "' " & gReActualcond & " "
                            End If
                        ElseIf SpFldType = "Number" Then
                            If myArray.Item(sheetCount) = "" Then
                                x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & " "
                            Else

                                x = "Select * from [" & strTableName & "] where [" & field & "]= " & NumericLiteral(myArray.Item(sheetCount)) & " " & gReActualcond & " "
                            End If
                        Else
                            Dim fillerValue = myArray.Item(sheetCount)
                            If myArray.Item(sheetCount) = "" Then

                                x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & ""
                            Else

                                ' A date group compares the field with format(value,'mm/dd/yyyy'),
                                ' where value is the string read back by the distinct query.
                                x = "Select * from [" & strTableName & "] where [" & field & "]=format('" & myArray.Item(sheetCount).ToString().Replace("'", "''") & "','mm/dd/yyyy') " & gReActualcond & ""
                            End If
                        End If
                        GFName = "SplitSheetByGroup"

                        'Table Part :

                        Dim V2 As ADODB.Recordset
                        ' Fetches the group's rows as an ADODB recordset, which is then passed to
                        ' NewSheet.
                        V2 = GetContentFromDB123Jet(SCon, x)

                        ' getting Data into DataTable :
                        Dim it As Object
                        ' A sheet is added through objExcel, and the code then renames the
                        ' application's active sheet using the rules below.
                        it = objExcel.ActiveWorkbook.Worksheets.Add

                        Dim SheetName As String = Nothing


                        ' Here the rename is inside the Try, so a name Excel rejects also reaches
                        ' the Catch. The Catch takes another name from ListOfSheetNames, and the
                        ' loop retries.
                        If myArray.Item(sheetCount) = Nothing Or Len(Trim(myArray.Item(sheetCount).ToString)) = 0 Then

                            Dim k = "Blank"
                            Do
                                Try
                                    k = ListOfSheetNames(k)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = k
                                    Exit Do
                                Catch ex As Exception
                                    k = ListOfSheetNames(k)
                                End Try
                            Loop

                        Else

                            Dim l = myArray.Item(sheetCount).ToString()
                            If SpFldType = "text" Or SpFldType = "Number" Then

                                SheetName = l
                                ' Only letters and digits are kept, so "A/B-1" becomes "AB1". A
                                ' value with none of them gives Nothing, which Trim turns into "".
                                SheetName = RemoveSpecialCharacters(SheetName)
                            Else
                                Dim datevalue As Date = CDate(l)
                                SheetName = datevalue
                                SheetName = SheetName.Replace("/", "-")
                            End If
                            SheetName = Trim(SheetName)
                            If Not Len(SheetName) < 32 Then
                                SheetName = SheetName.Remove(31)
                            End If
                            Do
                                Try
                                    SheetName = ListOfSheetNames(SheetName)

                                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                                    Exit Do
                                Catch ex As Exception
                                    SheetName = ListOfSheetNames(SheetName)
                                End Try
                            Loop
                        End If

                        NewSheet(V2)

                        ' The bar shows one step per value, and UpdatePBar paints the percentage
                        ' over it.
                        ProgressBar1.Value = sheetCount + 1
                        UpdatePBar()
                        If LastsheetIndex = 1 Then
                            IndexSheet_SplitSheet()

                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    Next

                    Try
                        ' As in the server branch, the list sheet goes into whichever workbook is
                        ' active after the last close.
                        IndexWorkbook_SplitSheet(Splice_directoryname, splitindexArr)
                    Catch ex As Exception
                    End Try
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    ' GFName is cleared after a local run, while the server branch leaves it as
                    ' "SplitSheetByGroup".
                    GFName = ""
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                End Try
            End If
            ' Reached after the local route, whether it finished or failed; the server route exits
            ' before this.
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the OLE DB schema of the workbook at s and classifies each column of tabname as
    ''' "text", "Number" or "Date" by its DATA_TYPE code. It fills PriColName and PriColType with
    ''' the pairs and returns the type for SelCol. The result is Nothing when SelCol is absent or
    ''' its code is in none of the groups.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim PrimColName As String = Nothing
        Dim Primcoltype As String = Nothing
        PriColName.Clear()
        PriColType.Clear()
        Dim con As OleDbConnection

        con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        con.Open()
        ' The tables list is used only to skip columns whose table is not of type TABLE. Table
        ' names are quoted with doubled single quotes for the DataTable.Select filter.
        Dim tables As System.Data.DataTable = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim columns As System.Data.DataTable = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For i As Integer = 0 To columns.Rows.Count - 1
            If Not tables.Select("TABLE_NAME = '" & columns.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Continue For
            End If

            Dim tempval = columns.Rows(i).Item("DATA_TYPE")
            ' The code groups are tested in order and each match skips the rest, so 131, which
            ' appears in both the number and date groups, is classified as Number.
            Dim TS As Boolean = tempval = 130 OrElse tempval = 201 OrElse tempval = 129 OrElse tempval = 202
            If TS Then
                PriColName.Add(columns.Rows(i).Item("COLUMN_NAME").ToString())
                PriColType.Add("text")
                Continue For
            End If
            TS = tempval = 3 OrElse tempval = 4 OrElse tempval = 2 OrElse tempval = 14 OrElse tempval = 5 OrElse tempval = 131 OrElse tempval = 16 OrElse tempval = 21 OrElse tempval = 19 OrElse tempval = 18 OrElse tempval = 17 OrElse tempval = 20
            If TS Then
                PriColName.Add(columns.Rows(i).Item("COLUMN_NAME").ToString())
                PriColType.Add("Number")
                Continue For
            End If
            TS = tempval = 7 OrElse tempval = 133 OrElse tempval = 135 OrElse tempval = 131
            If TS Then
                PriColName.Add(columns.Rows(i).Item("COLUMN_NAME").ToString())
                PriColType.Add("Date")
                Continue For
            End If
            ' Code 6 has its own test, which also maps to Number.
            TS = tempval = 6
            If TS Then
                PriColName.Add(columns.Rows(i).Item("COLUMN_NAME").ToString())
                PriColType.Add("Number")
                Continue For
            End If
        Next
        For i = 0 To PriColName.Count - 1
            ' The name match uses = under Option Compare Text, so it ignores case, and the first
            ' match wins.
            If PriColName(i) = SelCol Then
                PrimColName = PriColName(i)
                Primcoltype = PriColType(i)
                Exit For
            End If
        Next
        ' The connection is closed only when nothing before this line throws.
        con.Close()
        Return Primcoltype
    End Function
    ''' <summary>
    ''' Clears the modified-template flag, closes the form and turns Excel alerts and screen
    ''' updating back on, in case a run left them off.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Picks the help file by mode: the server flag first, then the BI, TS and Pro flags. Only the
    ''' Pro file uses the topic SplitSheetByGroup.html; the others use SplitSheetGroup.html.
    ''' </summary>
    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitSheetGroup.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitSheetGroup.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitSheetGroup.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SplitSheetByGroup.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitSheetGroup.html")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the filter builder modally and copies gSoAPAnalyticalFilter into txtCondition after it
    ''' closes. The split routes put that text into their SQL WHERE clauses as it is.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FrmAdvFilter As New FrmAnaliticalFilter
        FrmAdvFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FrmAdvFilter.Dispose()

    End Sub
    ''' <summary>
    ''' Paints the percentage centred on the progress bar through CreateGraphics; value 50 of
    ''' maximum 200 gives "25%". The text is drawn over the control, so it is redrawn after every
    ''' step. Maximum must be above zero, because 0/0 gives NaN, which CInt cannot convert.
    ''' </summary>
    Private Sub UpdatePBar()
        Dim Percent As String
        Dim x As Single
        Dim y As Single
        Percent = CInt(Me.ProgressBar1.Value / Me.ProgressBar1.Maximum * 100).ToString + "%"
        Dim Graph As Graphics = Me.ProgressBar1.CreateGraphics
        Dim TextSize As System.Drawing.SizeF = Graph.MeasureString(Percent, Me.ProgressBar1.Font, Me.ProgressBar1.Width)
        ' Centring takes half the measured text size from half the bar size; a bar 200 wide with
        ' text 30 wide gives x = 85.
        x = CSng((Me.ProgressBar1.Width / 2) - (TextSize.Width / 2))
        y = CSng((Me.ProgressBar1.Height / 2) - (TextSize.Height / 2))
        Graph.DrawString(Percent, Me.ProgressBar1.Font, Brushes.Black, x, y)
    End Sub
    ''' <summary>
    ''' Advances the bar by one on each tick and stops the timer when it reaches Maximum.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.ProgressBar1.Increment(1)
        Me.ProgressBar1.Refresh()
        UpdatePBar()
        If Me.ProgressBar1.Value = Me.ProgressBar1.Maximum Then Me.Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Adds an index sheet to the active workbook. The sheet has one row per other worksheet: a
    ''' hyperlink to its A1, the word "Sheet", its used-range row and column counts, and their
    ''' product. The index tab is then coloured, its columns autofitted and the sheet moved to the
    ''' front. It returns an empty string.
    ''' </summary>
    Private Function IndexSheet_SplitSheet()

        Dim stringcnt As Long

        stringcnt = 1

        Dim SheetCntName As Object
        SheetCntName = Globals.ThisAddIn.Application.ActiveSheet.name
        GFName = "Index"

        Dim SheetCount As Object

        ' Worksheets.Add with After set to the current sheet puts the index right behind it and
        ' makes it active, so every ActiveSheet and Application.Cells reference below means the
        ' index sheet.
        SheetCount = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetCntName))


        Dim SheetName As String = "IndexSheet"
        ' If naming from "IndexSheet" fails, the fallback joins GFName ("Index") and the group
        ' field, so a group field Region gives Index_Region.
        Try
            Dim SheetName1 = ListOfSheetNames(SheetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName1
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
        End Try

        'Header Part means to provide name for the the Sheet Header Columns

        With Globals.ThisAddIn.Application.ActiveSheet

            ' Column 1 is cleared and row 1 gets five bold red headers; A1 is written twice and
            ' ends as "SheetName".
            .Columns(1).ClearContents()

            .Cells(1, 1) = "INDEX"
            .Cells(1, 1) = "SheetName"

            .cells(1, 2).Value = "Type"
            .cells(1, 3).Value = "No.Rows"
            .cells(1, 4).Value = "No.Columns"
            .cells(1, 5).Value = "No.Of Cells"


            .Cells(1, 1).font.bold = True
            .Cells(1, 2).font.bold = True

            .Cells(1, 3).font.bold = True
            .Cells(1, 4).font.bold = True
            .Cells(1, 5).font.bold = True
            .Cells(1, 1).font.Color = RGB(240, 30, 40)
            .Cells(1, 2).font.Color = RGB(240, 30, 40)
            .Cells(1, 3).font.Color = RGB(240, 30, 40)
            .Cells(1, 4).font.Color = RGB(240, 30, 40)
            .Cells(1, 5).font.Color = RGB(240, 30, 40)
            ' Each header cell is also given a defined name.
            .Cells(1, 1).Name = "SheetName"
            .cells(1, 2).Name = "Type"
            .cells(1, 3).Name = "No.Rows"
            .cells(1, 4).Name = "No.Columns"
            .cells(1, 5).Name = "No.OfCells"


        End With
        'Data Part means to provide the data which is in the every sheet

        For Each it As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            ' The index sheet itself is skipped, and data rows start at row 2 because stringcnt
            ' starts at 1.
            If it.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                Dim SheetName2 = CStr(it.Name)

                Dim SheetName1 As String = SheetName2

                If SheetName2.Contains(" ") Then
                    SheetName2 = "'" & SheetName2 & "$'"

                ElseIf SheetName2.StartsWith("1") Or SheetName2.StartsWith("2") Or SheetName2.StartsWith("3") Or SheetName2.StartsWith("4") Or SheetName2.StartsWith("5") Or SheetName2.StartsWith("6") Or SheetName2.StartsWith("7") Or SheetName2.StartsWith("8") Or SheetName2.StartsWith("9") Then
                    SheetName2 = "'" & SheetName2 & "$'"

                ElseIf SheetName2.StartsWith("@") Or SheetName2.StartsWith("!") Or SheetName2.StartsWith("#") Or SheetName2.StartsWith("$") Or SheetName2.StartsWith("%") Or SheetName2.StartsWith("^") Or SheetName2.StartsWith("&") Or SheetName2.StartsWith("*") Or SheetName2.StartsWith("`") Then
                    SheetName2 = "'" & SheetName2 & "$'"

                ElseIf SheetName2.Contains("-") Or SheetName2.Contains(".") Or SheetName2.Contains(",") Or SheetName2.Contains("@") Or SheetName2.Contains("!") Or SheetName2.Contains("#") Or SheetName2.Contains("$") Or SheetName2.Contains("%") Or SheetName2.Contains("^") Or SheetName2.Contains("&") Or SheetName2.Contains("*") Or SheetName2.Contains("`") Then
                    SheetName2 = "'" & SheetName2 & "$'"
                Else
                    SheetName2 = SheetName2 & "$"
                End If
                SheetName2 = SheetName1

                ' The link target wraps the sheet name in single quotes, so names with spaces,
                ' leading digits or symbols still resolve, for example 'North 1'!A1.
                If SheetName2.Contains(" ") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1), Address:="", SubAddress:="'" & SheetName2 & "'!A1", TextToDisplay:=SheetName2)

                ElseIf SheetName2.StartsWith("0") Or SheetName2.StartsWith("1") Or SheetName2.StartsWith("2") Or SheetName2.StartsWith("3") Or SheetName2.StartsWith("4") Or SheetName2.StartsWith("5") Or SheetName2.StartsWith("6") Or SheetName2.StartsWith("7") Or SheetName2.StartsWith("8") Or SheetName2.StartsWith("9") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1), Address:="", SubAddress:="'" & SheetName2 & "'!A1", TextToDisplay:=SheetName2)


                ElseIf SheetName2.StartsWith("@") Or SheetName2.StartsWith("!") Or SheetName2.StartsWith("#") Or SheetName2.StartsWith("$") Or SheetName2.StartsWith("%") Or SheetName2.StartsWith("^") Or SheetName2.StartsWith("&") Or SheetName2.StartsWith("*") Or SheetName2.StartsWith("`") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1), Address:="", SubAddress:="'" & SheetName2 & "'!A1", TextToDisplay:=SheetName2)

                ElseIf SheetName2.Contains("-") Or SheetName2.Contains(".") Or SheetName2.Contains(",") Or SheetName2.Contains("@") Or SheetName2.Contains("!") Or SheetName2.Contains("#") Or SheetName2.Contains("$") Or SheetName2.Contains("%") Or SheetName2.Contains("^") Or SheetName2.Contains("&") Or SheetName2.Contains("*") Or SheetName2.Contains("`") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1), Address:="", SubAddress:="'" & SheetName2 & "'!A1", TextToDisplay:=SheetName2)
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(stringcnt + 1, 1), Address:="", SubAddress:="'" & SheetName2 & "'!A1", TextToDisplay:=SheetName2)
                End If

                Globals.ThisAddIn.Application.Cells(stringcnt + 1, 2).value = "Sheet"
                ' Counts come from each sheet's used range; 11 used rows (a header plus 10) and 4
                ' columns give 44 cells.
                Globals.ThisAddIn.Application.Cells(stringcnt + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(SheetName1).UsedRange.Rows.count
                Globals.ThisAddIn.Application.Cells(stringcnt + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(SheetName1).UsedRange.Columns.count
                Globals.ThisAddIn.Application.Cells(stringcnt + 1, 5).value = Globals.ThisAddIn.Application.Cells(stringcnt + 1, 3).value * Globals.ThisAddIn.Application.Cells(stringcnt + 1, 4).value
                stringcnt = stringcnt + 1
            End If

        Next

        ' The tab colour and the move to position 1 make the index the first sheet in its
        ' workbook.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Item(1))

        Return String.Empty

    End Function
    ''' <summary>
    ''' Adds a sheet that lists the split workbooks. It scans filepath for *.xls files and keeps
    ''' those whose full path matches an entry in SplitSheetbookList, ignoring case. It writes one
    ''' row per match with a hyperlink, the path, the size and the file times. Rows follow the order
    ''' GetFiles returns, and other .xls files in the folder are left out.
    ''' </summary>
    Private Function IndexWorkbook_SplitSheet(ByVal filepath As String, ByVal SplitSheetbookList As ArrayList)
        Dim Metvar As String = ""
        Dim di As New IO.DirectoryInfo(filepath)
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.xls")
        Dim fi As IO.FileInfo
        Dim filename = New ArrayList
        Dim filepaths = New ArrayList
        Dim FileSize = New ArrayList
        Dim LastAccessTime = New ArrayList
        Dim CreationTime = New ArrayList
        Dim LastWrite = New ArrayList
        Dim Attributes = New ArrayList

        Dim SheetCntName As Object
        SheetCntName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim SheetCount As Object
        ' Passing the current sheet as the first argument of Worksheets.Add puts the new sheet in
        ' front of it and makes it active.
        SheetCount = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Globals.ThisAddIn.Application.Sheets(SheetCntName))

        Dim recordcount As Integer
        With Globals.ThisAddIn.Application.ActiveSheet

            .Columns(1).ClearContents

            .cells(1, 1).value = "WorkBook"
            .cells(1, 2).value = "Path"
            .cells(1, 3).value = "Type"
            .cells(1, 4).value = "FileSize"
            .cells(1, 5).value = "DateCreated"
            .cells(1, 6).value = "LastAccessTime"
            .cells(1, 7).value = "LastWriteTime"
            .cells(1, 8).value = "ReadOnlyFile"
            recordcount = 1
            ' Styles the eight header cells in columns 1 through 8.
            Do
                Dim Cellval As Object = .cells(1, recordcount)
                Cellval.font.bold = True
                Globals.ThisAddIn.Application.Cells(1, recordcount).Font.Color = RGB(40, 30, 40)
                Globals.ThisAddIn.Application.Cells(1, recordcount).Interior.ColorIndex = 34
                recordcount = recordcount + 1
            Loop Until recordcount > 8
        End With

        For Each fi In aryFi

            For v = 0 To SplitSheetbookList.Count - 1
                If LCase(SplitSheetbookList(v).ToString) = LCase(fi.FullName) Then
                    ' Size is in KB, rounded by CInt; 3072 bytes give 3 and 1536 bytes give 2.
                    Dim size = CInt(fi.Length / 1024)
                    Metvar = size.ToString
                    filename.Add(fi.Name)
                    filepaths.Add(fi.FullName)
                    FileSize.Add(Metvar)
                    LastAccessTime.Add(fi.LastAccessTime)
                    CreationTime.Add(fi.CreationTime)
                    LastWrite.Add(fi.LastWriteTime)
                    Attributes.Add(fi.IsReadOnly)
                End If

            Next

        Next
        ' The parallel ArrayLists share index a, and rows start at 2 below the header. The
        ' HYPERLINK formula replaces the plain name written just before it.
        For a = 0 To filepaths.Count - 1

            Globals.ThisAddIn.Application.Cells(a + 2, 1).value = filename(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 1).columnwidth = 40
            Globals.ThisAddIn.Application.Cells(a + 2, 1).Formula = "=HYPERLINK(" & Chr(34) & filepaths.Item(a) & Chr(34) & "," & Chr(34) & filename.Item(a) & Chr(34) & ")"

            Globals.ThisAddIn.Application.Cells(a + 2, 2).value = filepaths.Item(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 2).columnwidth = 100
            Globals.ThisAddIn.Application.Cells(a + 2, 3).value = "WorkBook"
            Globals.ThisAddIn.Application.Cells(a + 2, 3).columnwidth = 10
            Globals.ThisAddIn.Application.Cells(a + 2, 4).value = FileSize.Item(a) & "  KB"
            Globals.ThisAddIn.Application.Cells(a + 2, 4).columnwidth = 8
            Globals.ThisAddIn.Application.Cells(a + 2, 5).value = CreationTime.Item(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 5).columnwidth = 15
            Globals.ThisAddIn.Application.Cells(a + 2, 6).value = LastAccessTime.Item(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 6).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(a + 2, 7).value = LastWrite.Item(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 7).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(a + 2, 8).value = Attributes.Item(a)
            Globals.ThisAddIn.Application.Cells(a + 2, 8).columnwidth = 15
        Next

        ' Index Sheet Naming Variable
        Dim NewFile As String = "SplitIndexWorkbook"
        ' The sheet name is derived from "SplitIndexWorkbook" through ListOfSheetNames with one
        ' retry. A second failure goes to the caller, which ignores it.
        Dim SheetName1 = ListOfSheetNames(NewFile)
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName1
        Catch ex As Exception
            SheetName1 = ListOfSheetNames(SheetName1)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName1
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Return String.Empty

    End Function
    ''' <summary>
    ''' Copies a DataTable into a client-side ADODB recordset. Fields take their types from
    ''' GlobalVariable1.TranslateType and are nullable when AllowDBNull is set. The recordset is
    ''' opened with no source, and each row is added with AddNew. TimeSpan values are stored in
    ''' string form and all other values as they are.
    ''' </summary>
    Private Function convertToADODB_For_sCAAT(ByRef inTable As System.Data.DataTable) As ADODB.Recordset
        Dim adoRS As New ADODB.Recordset()
        adoRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim fields = adoRS.Fields
        Dim systemColumns = inTable.Columns
        For Each column As DataColumn In systemColumns
            fields.Append(column.ColumnName, GlobalVariable1.TranslateType(column.DataType), column.MaxLength, If(column.AllowDBNull, FieldAttributeEnum.adFldIsNullable, FieldAttributeEnum.adFldUnspecified))
        Next

        adoRS.Open(System.Reflection.Missing.Value, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, 0)
        Dim count As Integer = inTable.Columns.Count

        For Each row As DataRow In inTable.Rows
            adoRS.AddNew()
            For i As Integer = 0 To inTable.Columns.Count - 1
                If row(i).GetType().ToString().Equals("System.TimeSpan") Then
                    fields(i).Value = row(i).ToString()
                Else
                    fields(i).Value = row(i)
                End If
            Next
        Next

        Return adoRS
    End Function

    ''' <summary>
    ''' The folder text box and browse button are shown only while Rb_NewWorkbook is checked, the
    ''' route that writes to that folder.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked Then
                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen folder into Txt_ExistingLocation only when the dialog returns OK.
    ''' </summary>
    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Records the form's settings for a template instead of splitting. It stores the group field,
    ''' the sort order in gReMaxVal ("yes" ascending, "no" descending), the raw condition without
    ''' the " AND " prefix, and every field in gRESelFld_ToDis. It then mirrors these into the ALg*
    ''' globals and, when eCTemp is "Yes", logs them with AddTo_TemplateLog(1). Errors are swallowed
    ''' at both levels.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                ' Setting Rubber band Variables : 
                gReFirstFld = CboGroupBy.SelectedItem.ToString()

                If RBAsc.Checked = True Then
                    gReMaxVal = "yes"
                ElseIf RBDes.Checked = True Then
                    gReMaxVal = "no"
                End If
                If Not txtCondition.Text = Nothing Then
                    gReActualcond = txtCondition.Text
                End If
                Try
                    gRESelFld_ToDis = New ArrayList
                    For h = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields.Item(h))
                    Next
                Catch ex As Exception
                End Try


                ' Setting Audit log variables :
                GFName = "SplitSheetByGroup"

                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp

                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                If eCTemp = "Yes" Then
                    temp_GFunName = "SplitSheetByGroup"
                    AddTo_TemplateLog(1)
                End If


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The Using block disposes the tip dialog once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Frmdaytip As New Frm_TipOftheDay
            Frmdaytip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the local split for each listed workbook and for each listed worksheet that workbook
    ''' contains. A workbook is activated through its window, and s becomes its full path. tabname
    ''' becomes the sheet name plus "$", the OLE DB table name for a worksheet. Workbooks with no
    ''' open window are skipped. Per sheet, the work matches the local route except that sheet names
    ''' keep their symbols.
    ''' </summary>
    Private Sub eLambda_SplitSheetByGroup_Function()
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        Try
            Dim x As Object
            Dim myArray As New System.Collections.ArrayList
            If CboGroupBy.SelectedItem Is Nothing Then
                ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            If CboGroupBy.SelectedItem = "None" Then
                ErrorProvider1.SetError(CboGroupBy, "Please Select any Group Field")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            For iwb = 0 To eLambda_WorkbookNames.Count - 1
                Dim eLambdaWBName As String = eLambda_WorkbookNames(iwb).ToString
                'first open all eLambda workbooks.
                Try
                    ' A workbook with no window of that name throws here and is skipped.
                    Globals.ThisAddIn.Application.Windows(eLambdaWBName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim ListOfExistsWorksheets As New ArrayList

                Try
                    ' The existing sheet names are collected first, so listed sheets that this
                    ' workbook lacks are skipped without an error.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        ListOfExistsWorksheets.Add(ws.Name)
                    Next
                Catch ex As Exception

                End Try

                For iws = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eLambdaWSName As String = eLambda_WorksheetNames(iws).ToString

                    If ListOfExistsWorksheets.Contains(eLambdaWSName) Then

                        WINCER_PF.processThread.Show("Loading """ & eLambdaWSName & """ Results...Please Wait")
                        tabname = eLambdaWSName & "$"
                        ' myArray is shared across sheets, so it is cleared before each sheet's
                        ' distinct values are read.
                        myArray.Clear()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        If Not txtCondition.Text = Nothing Then
                            ' gReActualcond is rebuilt from txtCondition for every sheet and gets
                            ' the same value each time.
                            gReActualcond = " AND " & txtCondition.Text
                        End If
                        Dim field As Object
                        field = CboGroupBy.SelectedItem

                        Dim VlCnn As OleDbConnection
                        VlCnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        VlCnn.Open()

                        If gReActualcond = Nothing Then
                            If RBAsc.Checked = True Then
                                x = "select distinct [" & field & "] from [" & tabname & "] order by [" & field & "] Asc"
                            Else
                                x = "select distinct [" & field & "] from [" & tabname & "] order by [" & field & "] Desc"
                            End If
                        Else

                            If RBAsc.Checked = True Then
                                x = "select distinct [" & field & "] from [" & tabname & "] where " & txtCondition.Text & " order by [" & field & "] Asc"
                            Else
                                x = "select distinct [" & field & "] from [" & tabname & "] where " & txtCondition.Text & " order by [" & field & "] Desc"
                            End If
                        End If

                        Dim cmd As OleDbCommand
                        cmd = New OleDbCommand(x, VlCnn)
                        cmd.CommandType = CommandType.Text
                        Dim dr As OleDbDataReader
                        Try
                            dr = cmd.ExecuteReader()
                            While dr.Read
                                myArray.Add(dr(0).ToString)
                            End While
                        Finally
                            VlCnn.Close()
                        End Try
                        Dim SpFldType As String
                        SpFldType = CompPriFlds(field)
                        Dim counter As Integer
                        counter = 1
                        Dim Spliced_filename As String
                        Spliced_filename = "Split_Sheet1"
                        Dim Splice_directoryname As String = Nothing


                        ' The output folder is chosen as in the local route and is not created
                        ' here.
                        If Rb_ExistingWorkbook.Checked Then
                            Splice_directoryname = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
                        ElseIf Rb_NewWorkbook.Checked Then
                            Splice_directoryname = Trim(Txt_ExistingLocation.Text) & "\"
                        End If

                        Dim strTableName As String
                        strTableName = tabname
                        Dim SCon As String
                        SCon = s

                        Dim NoOfSheets As Integer
                        ' Batch starts are multiples of 255, rounded the same way as in the other
                        ' routes; 600 values give {0, 255, 510}.
                        NoOfSheets = myArray.Count / 255
                        Dim countSplit As New ArrayList
                        countSplit.Add(0)
                        For i As Integer = 1 To NoOfSheets
                            countSplit.Add(i * 255)
                        Next

                        ProgressBar1.Maximum = myArray.Count
                        ProgressBar1.Value = ProgressBar1.Minimum

                        Dim splitindexArr As New Collections.ArrayList
                        Dim LastsheetIndex As Integer = 0

                        For sheetCount = 0 To myArray.Count - 1
                            If sheetCount = myArray.Count - 1 Then
                                LastsheetIndex = 1
                            End If
                            If Not sheetCount = 0 Then

                                If countSplit.Contains(sheetCount) Then
                                    IndexSheet_SplitSheet()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                End If
                            End If

                            ' Every boundary value starts a new workbook, named by bumping the
                            ' last digit of Split_Sheet1 until the file name is free.
                            If countSplit.Contains(sheetCount) Then
                                Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                                Do While System.IO.File.Exists(Splice_directoryname & Spliced_filename & ".xls")
                                    Dim NumbCheckInstr As String
                                    NumbCheckInstr = Spliced_filename.Substring(Spliced_filename.Length - 1)
                                    If IsNumeric(NumbCheckInstr) Then
                                        Spliced_filename = Spliced_filename.Substring(0, Spliced_filename.Length - 1)
                                        Spliced_filename &= CInt(NumbCheckInstr) + 1
                                    Else
                                        Spliced_filename += counter.ToString()
                                    End If
                                    counter = counter + 1
                                Loop

                                Try
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Splice_directoryname & Spliced_filename & ".xls", XlFileFormat.xlWorkbookNormal)
                                    splitindexArr.Add(Splice_directoryname & Spliced_filename & ".xls")
                                Catch ex As Exception
                                End Try

                            End If

                            If SpFldType = "text" Then
                                If myArray.Item(sheetCount) = "" Then

                                    x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & ""
                                Else

                                    x = "Select * from [" & strTableName & "] where [" & field & "]= '" & myArray.Item(sheetCount).ToString().Replace("'", "''") & "' " & gReActualcond & " "
                                End If
                            ElseIf SpFldType = "Number" Then
                                If myArray.Item(sheetCount) = "" Then
                                    x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & " "
                                Else

                                    x = "Select * from [" & strTableName & "] where [" & field & "]= " & NumericLiteral(myArray.Item(sheetCount)) & " " & gReActualcond & " "
                                End If
                            Else
                                Dim fillerValue = myArray.Item(sheetCount)
                                If myArray.Item(sheetCount) = "" Then

                                    x = "Select * from [" & strTableName & "] where IsNull([" & field & "]) " & gReActualcond & ""
                                Else

                                    x = "Select * from [" & strTableName & "] where [" & field & "]=format('" & myArray.Item(sheetCount).ToString().Replace("'", "''") & "','mm/dd/yyyy') " & gReActualcond & ""
                                End If

                            End If
                            GFName = "SplitSheetByGroup"

                            Dim V2 As ADODB.Recordset
                            ' Reads from SCon, the path of the eLambda workbook activated above,
                            ' not from the split workbook that is now active.
                            V2 = GetContentFromDB123Jet(SCon, x)

                            ' getting Data into DataTable :
                            Dim it As Object
                            it = objExcel.ActiveWorkbook.Worksheets.Add

                            Dim SheetName As String = Nothing


                            If myArray.Item(sheetCount) = Nothing Or Len(Trim(myArray.Item(sheetCount).ToString)) = 0 Then

                                Dim k = "Blank"
                                Do
                                    Try
                                        k = ListOfSheetNames(k)
                                        Globals.ThisAddIn.Application.ActiveSheet.Name = k
                                        Exit Do
                                    Catch ex As Exception
                                        k = ListOfSheetNames(k)
                                    End Try
                                Loop

                            Else

                                Dim l = myArray.Item(sheetCount).ToString()
                                If SpFldType = "text" Or SpFldType = "Number" Then

                                    SheetName = l
                                Else
                                    Dim datevalue As Date = CDate(l)
                                    SheetName = datevalue
                                    SheetName = SheetName.Replace("/", "-")
                                End If
                                SheetName = Trim(SheetName)
                                If Not Len(SheetName) < 32 Then
                                    SheetName = SheetName.Remove(31)
                                End If
                                Do
                                    Try
                                        SheetName = ListOfSheetNames(SheetName)

                                        Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                                        Exit Do
                                    Catch ex As Exception
                                        SheetName = ListOfSheetNames(SheetName)
                                    End Try
                                Loop

                            End If
                            NewSheet(V2)
                            ProgressBar1.Value = sheetCount + 1
                            UpdatePBar()

                            If LastsheetIndex = 1 Then
                                IndexSheet_SplitSheet()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            End If
                        Next

                        Try
                            IndexWorkbook_SplitSheet(Splice_directoryname, splitindexArr)
                        Catch ex As Exception
                        End Try
                    End If
                    ' EndProgressBar and a save of the active workbook run for every listed
                    ' worksheet name, whether or not the sheet existed in this workbook.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' Saves whichever workbook is active after all of this workbook's sheets are
                ' processed.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End Try

        ' Closes the form and restores the cursor and screen updating after both the normal path
        ' and the error path.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Deletes the text "12:00:00 AM" and then keeps only ASCII letters and digits, so "A-1 b"
    ''' gives "A1b". Each character is lower-cased only for the lookup, and the original character
    ''' is appended, so capitals survive. Empty or Nothing input returns Nothing rather than "".
    ''' </summary>
    Public Shared Function RemoveSpecialCharacters(ByVal text As String) As String
        Dim strResult As String = Nothing
        Try
            text = text.Replace("12:00:00 AM", "")
        Catch ex As Exception

        End Try

        Dim stChars As String
        stChars = "abcdefghijklmnopqrstuvwxyz1234567890"
        Dim ilen As Integer
        Dim i As Integer
        ilen = Len(text)
        For i = 1 To ilen
            If InStr(stChars, LCase(Mid(text, i, 1)), CompareMethod.Text) <> 0 Then
                strResult = strResult & Mid(text, i, 1)
            End If
        Next i

        Return strResult
    End Function

    ''' <summary>
    ''' Formats a value as an SQL numeric literal. It parses the trimmed text as Decimal in the
    ''' current culture and writes it in invariant culture, then tries Double with round-trip "R"
    ''' formatting. As a last resort it returns the text quoted, with single quotes doubled. In a
    ''' comma-decimal culture "1,5" gives 1.5, and "abc" gives 'abc'.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As Object) As String
        Dim text As String = System.Convert.ToString(value).Trim()
        Dim decimalValue As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, decimalValue) Then
            Return decimalValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Dim doubleValue As Double
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, doubleValue) Then
            Return doubleValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & text.Replace("'", "''") & "'"
    End Function


End Class
