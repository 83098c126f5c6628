' Builds SQL text that compares sheet tables by key, and runs append operations that stack rows
' from several sheets. The tables are aliased pf (tabname), sf (setabname), tf (ThdTable) and ff
' (FourthTable). The matching methods read shared globals (the option text in gReintFld, table
' names, field lists) and return SQL without running it, setting GFName as a side effect. The
' append methods query the data source at path s and either fill DataTables or write each result
' into a newly added worksheet. Option Compare Text makes the string = and Select Case tests here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports MSScriptControl
Imports Microsoft.Office.Interop
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class GlobalVariable1





    ''' <summary>
    ''' Returns the query for the three-table option in gReintFld; an option not listed leaves the
    ''' result Nothing. Keys are compared as gReFirstFld in pf against gReSecFld in sf and tf.
    ''' </summary>
    Public Shared Function ThreeWayMatching() As String
        Dim IncrVals3rd As String = Nothing
        ' Cuts the aliased second and third key columns out of the select list. With gReSecFld =
        ' ID, the text ",sf.ID as Sec_ID,tf.ID As Thd_ID" is removed, and nothing changes unless
        ' gReIncrVal holds that exact sequence.
        Dim IncrVal0 As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as " & "Sec" & "_" & gReSecFld & ",tf." & gReSecFld & " As " & "Thd" & "_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Records From Both the Files"
                Dim Ids As String = Nothing
                ' AItem, the join condition, is overwritten with its $ signs removed, so later
                ' readers of AItem also see the stripped text.
                AItem = AItem.replace("$", "")
                IncrVals3rd = "Select distinct " & AddSQLQuotes(IncrVal0) & " from [" & tabname & "] pf, " & setabname & " where " & AItem & ""

            Case "Unmatched Records from both Tables"
                ' Three parts are joined by UNION, which drops duplicate rows. They are primary
                ' rows not keyed in sf, secondary rows keyed in neither pf nor tf, and third rows
                ' not keyed in pf. Each part must yield the same column count for UNION to run.
                IncrVals3rd = "Select distinct " & AddSQLQuotes(gReMinVal) & " from [" & tabname & "] pf where " & gReFirstFld & " Not In (select " & gReSecFld & " from [" & setabname & "] sf) UNION Select " &
                gReMaxVal & " from [" & setabname & "] sf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf) AND " & gReSecFld & " Not In (select " & gReSecFld & " from [" & ThdTable & "] tf)" &
                " UNION Select " & AddSQLQuotes(StableFlds) & " from [" & ThdTable & "] tf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf)"

            Case "All Primary Files"

                ' NOT EXISTS keeps a primary row only when neither sf nor tf has a row with its
                ' key; a match in either table excludes it.
                IncrVals3rd = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = tf." & gReSecFld & ")"

            Case "All Secondary Files"

                ' Mirror of the primary case, keeping secondary rows whose key is absent from both
                ' pf and tf.
                IncrVals3rd = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE  sf." & gReSecFld & " = pf." & gReFirstFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where sf." & gReSecFld & " = tf." & gReSecFld & ")"

            Case "All Third Files"

                IncrVals3rd = "SELECT DISTINCT " & AddSQLQuotes(StableFlds) & " FROM [" & ThdTable & "] tf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE  tf." & gReSecFld & " = pf." & gReFirstFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & setabname & "] sf Where tf." & gReSecFld & " = sf." & gReSecFld & ")"

            Case "All Records in Primary"
                ' The comma joins filtered in WHERE act as inner joins, so a primary row appears
                ' only when its key exists in both sf and tf. If key 7 occurs twice in sf and once
                ' in tf, the join gives two rows and DISTINCT reduces them to one when the
                ' selected columns agree.
                IncrVals3rd = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) &
                              " FROM [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf" &
                              " WHERE pf." & gReFirstFld & " = sf." & gReSecFld & " And pf." & gReFirstFld & " = tf." & gReSecFld & ""

            Case "All Records in Both Files"
                ' Stacks StableFlds from all three tables, and UNION removes rows repeated across
                ' them. Each table must have every column named in StableFlds.
                IncrVals3rd = "Select distinct " & StableFlds & " From [" & tabname & "] UNION Select distinct " & StableFlds & " From [" & setabname & "] UNION Select distinct " & StableFlds & " From [" & ThdTable & "]"


        End Select
        ' GFName is set only after the text is built. CompareNColumn4Multiple tests GFName while
        ' building, so this assignment turns off its fourth-table clauses for a later call.
        GFName = "3_WayMatching"
        Return IncrVals3rd
    End Function

    ''' <summary>
    ''' Four-table version of ThreeWayMatching. "All Records in Primary" and "All Records in Both
    ''' Files" still use only the first three tables. The three-sheet compare (CompareNColumn_Multiple)
    ''' uses it too: the fourth table is then left out of the "only in" options.
    ''' </summary>
    Public Shared Function CompareNColumn4Multiple() As String
        Dim IncrVals2nd As String = Nothing
        Dim IncrValBoth As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as " & "Sec" & "_" & gReSecFld & ",tf." & gReSecFld & " As " & "Thd" & "_" & gReSecFld, Nothing)

        Select Case gReintFld
            Case "Records From Both the Files"
                Dim Ids As String = Nothing
                AItem = AItem.replace("$", "")
                IncrVals2nd = "Select distinct " & AddSQLQuotes(IncrValBoth) & " from [" & tabname & "] pf, " & setabname & " where " & AItem & ""

            Case "Unmatched Records from both Tables"

                IncrVals2nd = "Select distinct " & AddSQLQuotes(gReMinVal) & " from [" & tabname & "] pf where " & gReFirstFld & " Not In (select " & gReSecFld & " from [" & setabname & "] sf) UNION Select " &
                gReMaxVal & " from [" & setabname & "] sf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf) AND " & gReSecFld & " Not In (select " & gReSecFld & " from [" & ThdTable & "] tf)" &
                " UNION Select " & AddSQLQuotes(StableFlds) & " from [" & ThdTable & "] tf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf)"

            Case "All Primary Files"

                ' The fourth-table test is appended only when GFName equals
                ' CompareNColumn_FourFiles at call time. Because GFName is overwritten at the end
                ' of this method, the caller must set it again before every four-table call.
                IncrVals2nd = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = tf." & gReSecFld & ")" & If(GFName = "CompareNColumn_FourFiles", " AND " &
                "NOT EXISTS (SELECT * From [" & FourthTable & "] ff WHERE pf." & gReFirstFld & " = ff." & gReSecFld & ")", "")

            Case "All Secondary Files"

                IncrVals2nd = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE  sf." & gReSecFld & " = pf." & gReFirstFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where sf." & gReSecFld & " = tf." & gReSecFld & ")" & If(GFName = "CompareNColumn_FourFiles", " AND " &
                "NOT EXISTS (SELECT * From [" & FourthTable & "] ff Where sf." & gReSecFld & " = ff." & gReSecFld & ")", "")

            Case "All Third Files"

                ' This option selects ThdTableFlds here, whereas ThreeWayMatching selects
                ' StableFlds for it.
                IncrVals2nd = "SELECT DISTINCT " & AddSQLQuotes(ThdTableFlds) & " FROM [" & ThdTable & "] tf " &
                "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE  tf." & gReSecFld & " = pf." & gReFirstFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & setabname & "] sf Where tf." & gReSecFld & " = sf." & gReSecFld & ")" & If(GFName = "CompareNColumn_FourFiles", " AND " &
                "NOT EXISTS (SELECT * From [" & FourthTable & "] ff Where tf." & gReSecFld & " = ff." & gReSecFld & ")", "")

            Case "All Fourth Files"

                ' The fourth-table option always tests pf, sf and tf and reads FourthTable,
                ' whatever GFName holds.
                IncrVals2nd = "SELECT DISTINCT " & AddSQLQuotes(FourthTableFlds) & " FROM [" & FourthTable & "] ff " &
                "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE  ff." & gReSecFld & " = pf." & gReFirstFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & setabname & "] sf Where ff." & gReSecFld & " = sf." & gReSecFld & ") AND " &
                "NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where ff." & gReSecFld & " = tf." & gReSecFld & ")"

            Case "All Records in Primary"
                IncrVals2nd = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) &
                              " FROM [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf" &
                              " WHERE pf." & gReFirstFld & " = sf." & gReSecFld & " And pf." & gReFirstFld & " = tf." & gReSecFld & ""

            Case "All Records in Both Files"
                IncrVals2nd = "Select distinct " & StableFlds & " From [" & tabname & "] UNION Select distinct " & StableFlds & " From [" & setabname & "] UNION Select distinct " & StableFlds & " From [" & ThdTable & "]"


        End Select
        ' After any call, GFName no longer equals CompareNColumn_FourFiles, so the next call
        ' builds the three-table form unless GFName is reset.
        GFName = "CompareNColumn_Multiple"
        Return IncrVals2nd

    End Function


    ''' <summary>
    ''' Two-table counterpart of the matching queries. It builds either the inner join on
    ''' pf.gReFirstFld = sf.gReSecFld or the rows of one table with no key match in the other, and
    ''' any other option returns Nothing. Every case selects the whole gReIncrVal list.
    ''' </summary>
    Public Shared Function RelationshipBuilder() As String
        Dim RltnshpSQL As String = Nothing
        Select Case gReintFld
            Case "Records From Both the Files"
                Dim IncrValBoth As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as " & "Sec" & "_" & gReSecFld, Nothing)
                RltnshpSQL = " select distinct " & AddSQLQuotes(gReIncrVal) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & ""

            Case "All Primary Files"
                RltnshpSQL = "SELECT DISTINCT " & AddSQLQuotes(gReIncrVal) & " FROM [" & tabname & "] pf " &
                        "WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")"

            Case "All Secondary Files"
                RltnshpSQL = "SELECT DISTINCT " & AddSQLQuotes(gReIncrVal) & " FROM [" & setabname & "] sf " &
                        "WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & " )"

        End Select
        GFName = "RelationShipBuilder"
        Return RltnshpSQL
    End Function

    ''' <summary>
    ''' Builds the start of a cross product of the primary (Pf) and secondary (Sf) tables, selecting
    ''' gReIncrVal plus gReSecFld. The returned text ends with gReFirstFld and a space after WHERE.
    ''' </summary>
    Public Shared Function CompareFiles() As String
        Dim IncrVals As String
        IncrVals = "Select distinct " & gReIncrVal & ", " & gReSecFld & " FROM [" & tabname & "] as Pf ,[" & setabname & "] as Sf where " & gReFirstFld & " "
        GFName = "CompareFiles"
        Return IncrVals
    End Function


    ''' <summary>
    ''' Builds one UNION ALL query that stacks gReSecFld from the primary sheet and from each sheet
    ''' in AppendSecTblList, tagging every row with its source in a WorksheetName column. It runs
    ''' the query and returns the query text. UNION ALL keeps duplicate rows, unlike the UNION in
    ''' the matching methods.
    ''' </summary>
    Public Shared Function AppendFiles_TestCase() As String
        Dim AppendMyFile As String = Nothing
        Dim outPutName As String = Nothing
        ' Sheet tables are named with a trailing $. TrimEnd removes it for the label, so Sales$
        ' becomes 'Sales'.
        outPutName = tabname.TrimEnd("$")
        AppendMyFile = "Select '" & outPutName & "' As WorksheetName," & gReSecFld & " FROM [" & tabname & "]"

        GFName = "AppendFiles"
        Dim strConn As OleDbConnection = New OleDbConnection
        ' In demo mode a fixed local Access database is read. Otherwise the workbook at path s is
        ' opened with HDR=YES, so its first row supplies the column names that gReSecFld must use.
        If gREeCAATDemo = True Then
            strConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            strConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        ' Open sits outside the Try, so a failed open throws before the Finally is reached. Once
        ' the connection is open, the Finally closes it even when the query fails.
        strConn.Open()
        Try
            Dim Ads As New DataSet

            Dim readCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
            Dim dt As DataTable = New DataTable
            dt.Rows.Clear()
            dt.Columns.Clear()

            ' Every part, including the last, is followed by " Union All " so the loop can append
            ' uniformly; the trailing connector is stripped afterwards.
            AppendMyFile = AppendMyFile & " Union All "

            For countloop = 0 To AppendSecTblList.Count - 1
                outPutName = Nothing

                outPutName = AppendSecTblList.Item(countloop).ToString.TrimEnd("$")
                ' The filter in gReActualcond applies only to the secondary sheets; the primary
                ' part has no condition.
                AppendMyFile = AppendMyFile & "Select '" & outPutName & "' As WorksheetName," & gReSecFld & " FROM [" & AppendSecTblList.Item(countloop).ToString & "] " & gReActualcond & " Union All "
            Next
            ' TrimEnd removes every trailing copy of one character, case-sensitively, so the chain
            ' peels off the connector. "] Union All " becomes "] Union All", then "] Union A" (the
            ' first l-call takes both l's and the second does nothing), then "] Union ", then "]
            ' Union". The n, o, i, n and U calls leave "] ", and the final call drops the spaces.
            ' After the U only spaces are trimmed, so the FROM or condition text before the
            ' connector stays intact.
            AppendMyFile = AppendMyFile.TrimEnd(" ")
            AppendMyFile = AppendMyFile.TrimEnd("l")
            AppendMyFile = AppendMyFile.TrimEnd("l")
            AppendMyFile = AppendMyFile.TrimEnd("A")
            AppendMyFile = AppendMyFile.TrimEnd(" ")
            AppendMyFile = AppendMyFile.TrimEnd("n")
            AppendMyFile = AppendMyFile.TrimEnd("o")
            AppendMyFile = AppendMyFile.TrimEnd("i")
            AppendMyFile = AppendMyFile.TrimEnd("n")
            AppendMyFile = AppendMyFile.TrimEnd("U")
            AppendMyFile = AppendMyFile.TrimEnd(" ")
            readCmd = New OleDb.OleDbCommand(AppendMyFile, strConn)
            Dim appnsubsum As New OleDb.OleDbDataAdapter(readCmd)
            appnsubsum.Fill(dt)
            readCmd.Cancel()
            Ads.Tables.Add(dt)
        Finally
            strConn.Close()
        End Try
        Return AppendMyFile
    End Function


    ''' <summary>
    ''' Reads gReSecFld from the primary sheet and from each sheet in AppendSecTblList into separate
    ''' DataTables of one DataSet over a single connection. Table 0 is the primary and table n the
    ''' nth secondary. It returns the last query run, which is the primary query when the list is
    ''' empty.
    ''' </summary>
    Public Shared Function AppendFiles_NewOne() As String
        Dim Ads As New DataSet
        Dim AppendMyFile As String
        AppendMyFile = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"
        Dim strConn As OleDbConnection = New OleDbConnection
        If gREeCAATDemo = True Then
            strConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            strConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        strConn.Open()
        Try

            Dim readCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
            Dim dt As DataTable = New DataTable
            dt.Rows.Clear()
            dt.Columns.Clear()
            readCmd = New OleDb.OleDbCommand(AppendMyFile, strConn)
            Dim appnsubsum As New OleDb.OleDbDataAdapter(readCmd)
            appnsubsum.Fill(dt)
            readCmd.Cancel()
            Ads.Tables.Add(dt)
            For countloop = 0 To AppendSecTblList.Count - 1
                AppendMyFile = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(countloop).ToString & "] " & gReActualcond & ""
                Dim SCAdt As New DataTable
                SCAdt.Rows.Clear()
                SCAdt.Columns.Clear()
                readCmd = New OleDbCommand(AppendMyFile, strConn)
                appnsubsum = New OleDb.OleDbDataAdapter(readCmd)
                appnsubsum.Fill(SCAdt)
                readCmd.Cancel()
                Ads.Tables.Add(SCAdt)
            Next
            ' DataSet.Copy duplicates both structure and rows, so cDs does not share tables with
            ' the local DataSet.
            cDs = Ads.Copy
        Finally
            strConn.Close()
        End Try
        Return AppendMyFile
    End Function

    ''' <summary>
    ''' Writes the primary sheet's gReSecFld rows to a new worksheet, then passes each secondary
    ''' sheet's rows to NewSheet1. Only the primary result is tested for rows. When it is empty, a
    ''' message is shown, no sheet is added and the primary query is returned. Otherwise the method
    ''' returns the last secondary query, or the primary one when the list is empty.
    ''' </summary>
    Public Shared Function AppendFiles() As String
        Dim AppendMyFile As String = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"
        Dim rstContent As ADODB.Recordset
        rstContent = GetContentFromDB123Jet(s, AppendMyFile)
        ' An ADODB recordset with BOF and EOF both true has no rows.
        If rstContent.BOF = True And rstContent.EOF = True Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim Sheets As Object = objExcel.ActiveWorkbook.Worksheets
            With Sheets
                ' Worksheets.Add inserts the sheet after objWorkBook.Sheets(AVSheet) and makes it
                ' active, which is why the following lines rename ActiveSheet.
                Dim xlSheet = .Add(After:=objWorkBook.Sheets(AVSheet))

                Dim newSheetName As String = GFName & CountValue(GFName)
                Try
                    ' Excel rejects a name that is already in use or invalid. The fallback appends
                    ' "_" and the current second, so a name X becomes X_42 at second 42.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName & "_" & DateTime.Now.Second
                End Try
                ' Trim removes $ from both ends of the table name. Append_WS_Name is assigned just
                ' before each NewSheet or NewSheet1 call, so it holds the current source sheet's
                ' name during that call.
                Append_WS_Name = tabname.Trim("$")
                NewSheet(rstContent)

                For countloop = 0 To AppendSecTblList.Count - 1
                    AppendMyFile = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(countloop).ToString & "] " & gReActualcond & ""
                    rstContent = GetContentFromDB123Jet(s, AppendMyFile)
                    Append_WS_Name = AppendSecTblList.Item(countloop).Trim("$")
                    NewSheet1(rstContent)
                Next
            End With
        End If
        Return AppendMyFile
    End Function


    ''' <summary>
    ''' Same flow as AppendFiles, with three differences. The primary query selects gRePriFirstFld
    ''' while the secondaries select gReSecFld. The sheet takes the name in
    ''' AppendNonMatchingSheetNames. The names in AdditionalCols are added as extra headers after
    ''' the primary columns.
    ''' </summary>
    Public Shared Function AppendFilesNonMatchingCols() As String
        Dim AppendMyFile As String = "select " & gRePriFirstFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"
        Dim rstContent As ADODB.Recordset
        rstContent = GetContentFromDB123Jet(s, AppendMyFile)
        If rstContent.BOF = True And rstContent.EOF = True Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim Sheets As Object = objExcel.ActiveWorkbook.Worksheets
            With Sheets
                Dim xlSheet = .Add(After:=objWorkBook.Sheets(AVSheet))

                ' The chosen name is added to both Ary_UnMatchedColumn and
                ' Ary_UnMatchedCol_Delete. The Catch retries with CountValue(GFName) appended, and
                ' if that rename also fails, the exception leaves the method.
                Try
                    Dim MySheetsName1 As String = AppendNonMatchingSheetNames
                    Globals.ThisAddIn.Application.ActiveSheet.Name = MySheetsName1
                    Ary_UnMatchedColumn.Add(MySheetsName1)
                    Ary_UnMatchedCol_Delete.Add(MySheetsName1)
                Catch ex As Exception
                    Dim newSheetName As String = AppendNonMatchingSheetNames & CountValue(GFName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                    Ary_UnMatchedColumn.Add(newSheetName)
                    Ary_UnMatchedCol_Delete.Add(newSheetName)
                End Try
                Append_WS_Name = tabname.Trim("$")
                NewSheet(rstContent)
                If AdditionalCols.Count = 0 Then
                Else
                    Dim colRange As Integer = 0
                    ' The UsedRange column count is taken as the last filled column, and extra
                    ' headers start after it. Four primary columns and two AdditionalCols put
                    ' headers in columns 5 and 6 of row 1, with no data written beneath them.
                    colRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim aryCount As Integer = 0
                    For i = 0 To AdditionalCols.Count - 1
                        aryCount = aryCount + 1
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colRange + aryCount).Value = AdditionalCols.Item(i).ToString
                    Next
                End If
                ' Row 1 is bolded after the extra headers are written, so they get the same style
                ' as the primary headers.
                Globals.ThisAddIn.Application.ActiveSheet.Range("1:1").Font.Bold = True

                For countloop = 0 To AppendSecTblList.Count - 1
                    AppendMyFile = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(countloop).ToString & "] " & gReActualcond & ""
                    rstContent = GetContentFromDB123Jet(s, AppendMyFile)
                    Append_WS_Name = AppendSecTblList.Item(countloop).Trim("$")
                    NewSheet1(rstContent)
                Next
            End With
        End If
        Return AppendMyFile
    End Function


    ''' <summary>
    ''' Variant of AppendFiles that names the sheet GFName, "_" and the CountValue result, and takes
    ''' its secondary sheets from Mul_AppendSecTblList. It records the sheet name in
    ''' AryLstWorksheets, AryDelWorksheets, MulAryLstShtName and gReMaxVal.
    ''' </summary>
    Public Shared Function Mul_AppendFiles() As String
        Dim AppendMyFile As String = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"
        Dim rstContent As ADODB.Recordset
        rstContent = GetContentFromDB123Jet(s, AppendMyFile)
        If rstContent.BOF = True And rstContent.EOF = True Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim Sheets As Object = objExcel.ActiveWorkbook.Worksheets
            With Sheets
                Dim xlSheet = .Add(After:=objWorkBook.Sheets(AVSheet))

                Dim MySheetsName1 As String = GFName & "_" & CountValue(GFName)
                ' The rename is the first statement in the Try, so when it fails no list has been
                ' updated yet, and the Catch adds the suffixed name once to each list. gReMaxVal
                ' is also the select list of the matching queries, so this call replaces that list
                ' with the sheet name.
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = MySheetsName1
                    AryLstWorksheets.Add(MySheetsName1)
                    AryDelWorksheets.Add(MySheetsName1)
                    gReMaxVal = MySheetsName1

                    MulAryLstShtName.Add(MySheetsName1)
                Catch ex As Exception
                    MySheetsName1 = MySheetsName1 & "_" & DateTime.Now.Second
                    Globals.ThisAddIn.Application.ActiveSheet.Name = MySheetsName1
                    AryLstWorksheets.Add(MySheetsName1)
                    AryDelWorksheets.Add(MySheetsName1)
                    gReMaxVal = MySheetsName1
                    MulAryLstShtName.Add(MySheetsName1)
                End Try
                Append_WS_Name = tabname.Trim("$")
                NewSheet(rstContent)

                For countloop = 0 To Mul_AppendSecTblList.Count - 1
                    ' Each secondary sheet runs in its own Try with an empty Catch. A sheet whose
                    ' query or copy throws is skipped and the loop moves on, while AppendMyFile
                    ' keeps that sheet's query text.
                    Try
                        AppendMyFile = "select " & gReSecFld & " FROM [" & Mul_AppendSecTblList.Item(countloop).ToString & "] " & gReActualcond & ""
                        rstContent = GetContentFromDB123Jet(s, AppendMyFile)
                        Append_WS_Name = Mul_AppendSecTblList.Item(countloop).Trim("$")
                        NewSheet1(rstContent)
                    Catch ex As Exception
                    End Try
                Next
            End With
        End If
        Return AppendMyFile
    End Function

End Class
