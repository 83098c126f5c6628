Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Every input comes from this form's check boxes,
    ''' radio buttons and text boxes, or from fields filled in before the call. Every output is a
    ''' worksheet produced by the load routines, plus the shared gdt and cDs tables.
    ''' </summary>
    Private Sub ThreeFile_Matching()
        ' Strips a trailing " AND" by trimming spaces, then D, then N, then A, then spaces again.
        ' For example, "pf.Code = sf.Code AND " becomes "pf.Code = sf.Code AND", then "...AN",
        ' "...A", "pf.Code = sf.Code " and finally "pf.Code = sf.Code". TrimEnd removes every
        ' trailing repeat of its character, so two trailing spaces go in one call.
        Try
            ' If LA_ThreeFiles is Nothing, the first TrimEnd throws. The empty Catch then leaves
            ' the field as Nothing and moves on to the next string.
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd(" ")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("D")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("N")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("A")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' The same trailing-AND removal is applied to LA_ThreeFiles1, with the same behaviour on
        ' Nothing.
        Try
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd(" ")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("D")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("N")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("A")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' AItem is later pasted after WHERE in the matched-records query. A leftover trailing AND
        ' there would make the SQL invalid, so it must be removed before any query runs.
        Try
            AItem = AItem.TrimEnd(" ")
            AItem = AItem.TrimEnd("D")
            AItem = AItem.TrimEnd("N")
            AItem = AItem.TrimEnd("A")
            AItem = AItem.TrimEnd(" ")
        Catch ex As Exception

        End Try

        ' AItem1 through AItem6 get the identical five-step trim, each in its own Try. A Nothing
        ' value in one string does not stop the trimming of the others.
        Try
            AItem1 = AItem1.TrimEnd(" ")
            AItem1 = AItem1.TrimEnd("D")
            AItem1 = AItem1.TrimEnd("N")
            AItem1 = AItem1.TrimEnd("A")
            AItem1 = AItem1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            AItem2 = AItem2.TrimEnd(" ")
            AItem2 = AItem2.TrimEnd("D")
            AItem2 = AItem2.TrimEnd("N")
            AItem2 = AItem2.TrimEnd("A")
            AItem2 = AItem2.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            AItem3 = AItem3.TrimEnd(" ")
            AItem3 = AItem3.TrimEnd("D")
            AItem3 = AItem3.TrimEnd("N")
            AItem3 = AItem3.TrimEnd("A")
            AItem3 = AItem3.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            AItem4 = AItem4.TrimEnd(" ")
            AItem4 = AItem4.TrimEnd("D")
            AItem4 = AItem4.TrimEnd("N")
            AItem4 = AItem4.TrimEnd("A")
            AItem4 = AItem4.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            AItem5 = AItem5.TrimEnd(" ")
            AItem5 = AItem5.TrimEnd("D")
            AItem5 = AItem5.TrimEnd("N")
            AItem5 = AItem5.TrimEnd("A")
            AItem5 = AItem5.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            AItem6 = AItem6.TrimEnd(" ")
            AItem6 = AItem6.TrimEnd("D")
            AItem6 = AItem6.TrimEnd("N")
            AItem6 = AItem6.TrimEnd("A")
            AItem6 = AItem6.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' Excel alerts are turned off so the later SaveAs and sheet deletions run without
        ' confirmation prompts. Screen updating is turned off so sheets are not redrawn while
        ' results load. Both are switched back on near the end of the method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        GFName = "Link Analysis Three"
        ' Summary output is only produced in columnar layout here. So when Summary is chosen
        ' without Columnar, Columnar is ticked, and ColumnNarStatus = 1 records that the switch
        ' was made by this method.
        If Rb_Summary.Checked = True And Rb_Columnar.Checked = False Then
            Rb_Columnar.Checked = True
            ColumnNarStatus = 1
        End If

        Try
            Try
                ' At least one of the six result options must be ticked; otherwise no query would
                ' run, and the method stops before any table is copied.
                If Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False And Chk_UnmatchBothTable.Checked = False Then
                    MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
                    ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
                    Exit Sub
                ElseIf Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
                    Dim strDBPath As String = Txt_Selectedpath.Text & "\"
                    Dim dbFile As String = Txt_TempName.Text & ".xlsx"
                    If File.Exists(strDBPath & dbFile) = True Then
                        ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
            ' The progress bar is started only once validation has passed. Every later exit path
            ' calls EndProgressBar to close it again.
            STartProgressBar()
            ' Clears the condition and label fields left over from a previous run, and records the
            ' current file number in gReTblNo before any result is produced.
            gReActualcond = Nothing
            Try
                gReintFld = Nothing

                gReTblNo = gCurrentFileNo

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True

                ' The form is closed before the long-running work starts. The rest of the method
                ' still reads the Checked and Text values of this form's controls to decide what
                ' to run.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GFName = "Link Analysis Three"
                Try
                    Dim gds As New DataSet
                    Dim gdt11 As New DataTable
                    Dim gdtMatched As New DataTable
                    Dim gdtUnmatched As New DataTable
                    Dim gdtOnlyPrimary As New DataTable
                    Dim gdtOnlySecondary As New DataTable
                    Dim gdtAllPrimary As New DataTable
                    Dim gdtAllBoth As New DataTable
                    Dim gdt5, gdt8, gdt9, gdt12 As New DataTable
                    Dim strExcelConnString As String = vbNullString
                    ' The active workbook's full path becomes the OLE DB data source, so the ACE
                    ' provider reads the three sheets from that file as it is stored on disk.
                    strExcelConnString = Globals.ThisAddIn.Application.ActiveWorkbook.FullName()
                    Dim primaryname As String
                    Dim secondaryname As String
                    Dim thdtblname As String
                    Dim accprimaryname As String
                    Dim accsecondaryname As String
                    Dim accthdtblname As String

                    Dim s1 As String = Nothing
                    Dim s2 As String = Nothing
                    Dim s3 As String = Nothing
                    ' In Details mode the three sheet names come from tabname, setabname and
                    ' ThdTable, and the copied columns come from the PrimaryFields,
                    ' SecondaryFields and ThdFields collections.
                    If Rb_Details.Checked = True Then
                        ' Excel exposes a sheet to OLE DB as "Name$". Stripping the "$" gives the
                        ' Access table name, and the copy statement adds it back for the Excel
                        ' source; for example "Sales$" gives table [Sales] and source [Sales$].
                        primaryname = (tabname).Replace("$", "")
                        secondaryname = (setabname).Replace("$", "")
                        thdtblname = (ThdTable).Replace("$", "")
                        accprimaryname = (tabname).Replace("$", "")
                        accsecondaryname = (setabname).Replace("$", "")
                        accthdtblname = (ThdTable).Replace("$", "")

                        Dim primarylist As New List(Of String)
                        Dim secondarylist As New List(Of String)
                        Dim thirdlist As New List(Of String)

                        ' Distinct keeps the first occurrence of each field name, so every column
                        ' is copied once; for example A, B, A joins to "A,B". The joined string
                        ' becomes the select list of the copy statement.
                        primarylist.AddRange(PrimaryFields.Distinct())
                        s1 = String.Join(",", primarylist)
                        ' Each target table is dropped first because SELECT INTO creates its table
                        ' and fails when one of that name already exists in the Access database.
                        DropIfExists(accprimaryname)
                        secondarylist.AddRange(SecondaryFields.Distinct())
                        s2 = String.Join(",", secondarylist)
                        DropIfExists(accsecondaryname)
                        thirdlist.AddRange(ThdFields.Distinct())
                        s3 = String.Join(",", thirdlist)
                        DropIfExists(accthdtblname)
                    ElseIf Rb_Summary.Checked = True Then
                        primaryname = (PrimaryTable_GSTR).Replace("$", "")
                        secondaryname = (SecondaryTable_GSTR).Replace("$", "")
                        thdtblname = (ThdTable_GSTR).Replace("$", "")
                        accprimaryname = (PrimaryTable_GSTR).Replace("$", "")
                        accsecondaryname = (SecondaryTable_GSTR).Replace("$", "")
                        accthdtblname = (ThdTable_GSTR).Replace("$", "")
                        DropIfExists(accprimaryname)
                        DropIfExists(accsecondaryname)
                        DropIfExists(accthdtblname)
                        s1 = PrimaryTable_Flds
                        s2 = SecondaryTable_Flds
                        s3 = ThdTable_Flds
                    End If
                    ' The shared names lose their "$" here. The comparison queries below always
                    ' read tabname, setabname and ThdTable, never the _GSTR names, so those tables
                    ' must exist in the Access file under these names.
                    setabname = (setabname).Replace("$", "")
                    tabname = (tabname).Replace("$", "")
                    ThdTable = (ThdTable).Replace("$", "")
                    Try
                        ' HDR=Yes tells the provider that each sheet's first row holds column
                        ' names, which is what lets the select lists name columns.
                        Dim olecon As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strExcelConnString & ";Extended Properties=""Excel 12.0;HDR=Yes;""")
                        Using olecon
                            olecon.Open()
                            Using cmdCOB As OleDbCommand = New OleDbCommand()
                                cmdCOB.Connection = olecon
                                ' The bracketed "[MS Access;database=...]" prefix makes the engine
                                ' write the result of the Excel query into a table of the Access
                                ' file, so each sheet is copied in one statement without passing
                                ' rows through .NET.
                                cmdCOB.CommandText = "Select " & s1 & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & primaryname & "] from [" & accprimaryname & "$]"
                                cmdCOB.ExecuteNonQuery()
                                cmdCOB.Cancel()
                            End Using
                            Using cmdCOB As OleDbCommand = New OleDbCommand()
                                cmdCOB.Connection = olecon
                                ' The second sheet is copied the same way, using its own select
                                ' list s2 and target name.
                                cmdCOB.CommandText = "Select " & s2 & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & secondaryname & "] from [" & accsecondaryname & "$]"
                                cmdCOB.ExecuteNonQuery()
                                cmdCOB.Cancel()
                            End Using
                            Using cmdCOB As OleDbCommand = New OleDbCommand()
                                cmdCOB.Connection = olecon
                                ' The third sheet is copied last. If any of the three copies
                                ' fails, control goes to the outer Catch and no comparison runs.
                                cmdCOB.CommandText = "Select " & s3 & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & thdtblname & "] from [" & accthdtblname & "$]"
                                cmdCOB.ExecuteNonQuery()
                                cmdCOB.Cancel()
                            End Using
                            ' The Excel connection is closed before the Access connection opens;
                            ' the Using block also disposes it.
                            olecon.Close()
                        End Using

                        ' A single Access connection serves every comparison query. It stays open
                        ' until the end of the Using block after the new-workbook branch.
                        Using mCon_f As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            mCon_f.Open()

                            ' With an existing workbook, results load into the workbook that is
                            ' already active, and no index sheet is added afterwards.
                            If Rb_ExistingWorkbook.Checked = True Then
                                ' The six option blocks run in a fixed order and share one shape:
                                ' set labels, build SQL, fill a new table, publish it through cDs,
                                ' then pick a loader.
                                If Chk_MatchBothTable.Checked = True Then
                                    Try
                                        ' gReintFld and ShtName are fields, and each later block
                                        ' overwrites them. Within this block they are set before
                                        ' Prog_Full and the loaders are called.
                                        gReintFld = "Records From Both the Files"
                                        ShtName = "All_Matched_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' A cross product of the three tables with pf, sf and tf
                                        ' as aliases, filtered by the trimmed AItem condition. If
                                        ' AItem is "pf.Code = sf.Code AND pf.Code = tf.Code", only
                                        ' combinations whose Code agrees in all three tables
                                        ' survive. One primary row that matches two secondary rows
                                        ' and one third-table row therefore yields 2 result rows.
                                        mSQLQry = "Select " & gReMinVal1 & ", " & gReMaxVal1 & "," & SecFldToDisplay & " from [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf where " & AItem & ""
                                        ' The adapter opens no connection of its own here, since
                                        ' mCon_f is already open.
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            ' cDs is shared across all blocks. It is cleared first
                                            ' because a DataTable can belong to only one DataSet,
                                            ' and table 0 must be this block's result.
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                ' Audit logging gets the row count, and any failure
                                                ' inside it is ignored so logging cannot stop the
                                                ' export.
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            ' An empty result leaves the grid unbound and keeps
                                            ' gdtMatched as the empty table created earlier.
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtMatched = cDs.Tables(0)
                                            End If
                                            ' The loader is chosen by the grid's row count. When
                                            ' the query returned no rows the grid was never bound,
                                            ' so its count is 0 and Load_to_Excel_Sheet1 handles
                                            ' the empty case.
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        ' A failure in any single option block resets the cursor,
                                        ' ends the progress bar and shows the exception text
                                        ' followed by PRISAREX_Err_Msg. It then leaves the method,
                                        ' so options later in the order are not run.
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If
                                ' The unmatched block follows the same steps, with its own labels
                                ' and query and gdtUnmatched as its stored result.
                                If Chk_UnmatchBothTable.Checked = True Then
                                    Try
                                        gReintFld = "Unmatched Records from both Tables"
                                        ShtName = "Unmatched_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")

                                        ' A UNION of three parts. The first takes primary rows
                                        ' whose gReFirstFld is absent from the secondary's
                                        ' gReSecFld. The second takes secondary rows absent from
                                        ' both primary and third. The third takes third-table rows
                                        ' absent from primary. For example, with keys primary
                                        ' {1,2}, secondary {2,3} and third {1,4}, it returns keys
                                        ' 1, 3 and 4. UNION drops duplicate rows, and all three
                                        ' select lists must have the same number of columns.
                                        mSQLQry = "Select " & gReMinVal1 & " from [" & tabname & "] pf where " & gReFirstFld & " Not In (select " & gReSecFld & " from [" & setabname & "] sf) " &
                                               "UNION Select " & gReMaxVal1 & " from [" & setabname & "] sf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf) " &
                                               "AND " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & ThdTable & "] tf) " &
                                               "UNION Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & gReFirstFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf)"

                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtUnmatched = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' The only-in-primary block stores its result in gdtOnlyPrimary.
                                If Chk_OnlyInPrimary.Checked = True Then
                                    Try
                                        gReintFld = "All Primary Files"
                                        ShtName = "Only_In_Primary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' NOT EXISTS keeps primary rows with no partner in either
                                        ' other table, matching pf.gReFirstFld to sf.gReSecFld and
                                        ' to tf.gReFirstFld. For example, primary {1,2,5},
                                        ' secondary {2} and third {1} leave only key 5. NOT EXISTS
                                        ' also returns primary rows whose key is null, since no
                                        ' comparison with null is true.
                                        mSQLQry = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf " &
                                        "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf " &
                                        "WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = tf." & gReFirstFld & ")"
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtOnlyPrimary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' The only-in-secondary block mirrors the primary one, with
                                ' gReMaxVal1 as the select list and gdtOnlySecondary as its stored
                                ' result.
                                If Chk_OnlyInSecondary.Checked = True Then
                                    Try
                                        gReintFld = "All Secondary Files"
                                        ShtName = "Only_In_Secondary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' Keeps secondary rows whose gReSecFld matches neither the
                                        ' primary's gReFirstFld nor the third table's gReFirstFld.
                                        ' For example, secondary {2,3,6}, primary {2} and third
                                        ' {3} leave key 6.
                                        mSQLQry = "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf " &
                                        "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf " &
                                        "WHERE  sf." & gReSecFld & " = pf." & gReFirstFld & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where sf." & gReSecFld & " = tf." & gReFirstFld & ")"

                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtOnlySecondary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' The all-in-primary block stores its result in gdtAllPrimary.
                                If Chk_AllInPrimary.Checked = True Then
                                    Try
                                        gReintFld = "All Records in Primary"
                                        ShtName = "All_In_Primary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' An inner join across the three tables, so only primary
                                        ' rows whose key appears in both other tables are
                                        ' returned. Repeats multiply: a key found once in primary,
                                        ' twice in secondary and once in third gives 2 rows.
                                        mSQLQry = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & " And pf." & gReFirstFld & " = tf." & gReFirstFld & ""
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtAllPrimary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' The all-in-both block stores its result in gdtAllBoth.
                                If Chk_AllInBoth.Checked = True Then
                                    Try
                                        gReintFld = "All Records in Both Files"
                                        ShtName = "All_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' Stacks the chosen columns of all three tables. UNION
                                        ' removes rows that are identical across or within tables,
                                        ' so two equal primary rows appear once. The three select
                                        ' lists must line up in column count.
                                        mSQLQry = "Select  " & gReMinVal1 & " From [" & tabname & "] pf UNION Select " & gReMaxVal1 & " From [" & setabname & "] sf UNION Select " & SecFldToDisplay & " From [" & ThdTable & "] tf"
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()

                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtAllBoth = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If
                            End If
                            ' For a new workbook, the same six queries run after a fresh workbook
                            ' is created. The file-exists check during validation ran before this
                            ' point.
                            If Rb_NewWorkbook.Checked = True Then
                                Dim strDBPath As String = Txt_Selectedpath.Text & "\"
                                Dim dbFile As String = Txt_TempName.Text & ".xlsx"
                                ' Workbooks.Add makes the new workbook active, so the loaders
                                ' called below work on it. SaveAs writes it straight away in the
                                ' xlsx format that matches the ".xlsx" name.
                                Globals.ThisAddIn.Application.Workbooks.Add()
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strDBPath & dbFile, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                ' Same matched query, AItem condition and result handling as in
                                ' the existing-workbook branch, now targeting the new workbook.
                                If Chk_MatchBothTable.Checked = True Then
                                    Try
                                        gReintFld = "Records From Both the Files"
                                        ShtName = "All_Matched_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' The select list again puts primary, secondary and
                                        ' third-table columns side by side for each combination
                                        ' that satisfies AItem.
                                        mSQLQry = "Select " & gReMinVal1 & ", " & gReMaxVal1 & "," & SecFldToDisplay & " from [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf where " & AItem & ""
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtMatched = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If
                                ' Same three-part UNION as in the existing-workbook branch; the
                                ' example keys there give the same 1, 3 and 4 here.
                                If Chk_UnmatchBothTable.Checked = True Then
                                    Try
                                        gReintFld = "Unmatched Records from both Tables"
                                        ShtName = "Unmatched_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' The text of this query is built identically to the one
                                        ' above, so any change to the comparison logic has to be
                                        ' made in both places.
                                        mSQLQry = "Select " & gReMinVal1 & " from [" & tabname & "] pf where " & gReFirstFld & " Not In (select " & gReSecFld & " from [" & setabname & "] sf) " &
                                               "UNION Select " & gReMaxVal1 & " from [" & setabname & "] sf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf) " &
                                               "AND " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & ThdTable & "] tf) " &
                                               "UNION Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & gReFirstFld & " Not In (select " & gReFirstFld & " from [" & tabname & "] pf)"
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtUnmatched = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If
                                ' Same NOT EXISTS query for primary-only rows as above, stored in
                                ' gdtOnlyPrimary.
                                If Chk_OnlyInPrimary.Checked = True Then
                                    Try
                                        gReintFld = "All Primary Files"
                                        ShtName = "Only_In_Primary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' For a primary key to be kept, both NOT EXISTS tests must
                                        ' hold, so a key present in either other table is
                                        ' excluded.
                                        mSQLQry = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf " &
                                        "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf " &
                                        "WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = tf." & gReFirstFld & ")"
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtOnlyPrimary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' Same query for secondary-only rows as above, stored in
                                ' gdtOnlySecondary.
                                If Chk_OnlyInSecondary.Checked = True Then
                                    Try
                                        gReintFld = "All Secondary Files"
                                        ShtName = "Only_In_Secondary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' The key compared is gReSecFld on the secondary side and
                                        ' gReFirstFld on both the primary and third sides.
                                        mSQLQry = "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf " &
                                        "WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf " &
                                        "WHERE  sf." & gReSecFld & " = pf." & gReFirstFld & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where sf." & gReSecFld & " = tf." & gReFirstFld & ")"

                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtOnlySecondary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' Same three-way inner join as above, stored in gdtAllPrimary.
                                If Chk_AllInPrimary.Checked = True Then
                                    Try
                                        gReintFld = "All Records in Primary"
                                        ShtName = "All_In_Primary"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' Only columns from gReMinVal1 are selected, but rows
                                        ' still repeat once for every matching combination in the
                                        ' other two tables.
                                        mSQLQry = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & " And pf." & gReFirstFld & " = tf." & gReFirstFld & ""
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtAllPrimary = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If

                                ' Same three-way UNION as above, stored in gdtAllBoth.
                                If Chk_AllInBoth.Checked = True Then
                                    Try
                                        gReintFld = "All Records in Both Files"
                                        ShtName = "All_Records"
                                        Prog_Full()
                                        Dim mSQLQry As String
                                        Dim mCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                        Dim mDt As DataTable = New DataTable
                                        mDt.Rows.Clear()
                                        mDt.Columns.Clear()
                                        mSQLQry = vbNullString
                                        Dim da As OleDb.OleDbDataAdapter

                                        Dim SQL As String = vbNullString
                                        AItem = AItem.replace("$", "")
                                        ' Duplicate removal by UNION applies across the whole
                                        ' stacked result, not per table.
                                        mSQLQry = "Select  " & gReMinVal1 & " From [" & tabname & "] pf UNION Select " & gReMaxVal1 & " From [" & setabname & "] sf UNION Select " & SecFldToDisplay & " From [" & ThdTable & "] tf"
                                        mCmd = New OleDb.OleDbCommand(mSQLQry, mCon_f)
                                        da = New OleDb.OleDbDataAdapter(mCmd)
                                        da.Fill(mDt)
                                        mCmd.Cancel()
                                        Dim wincFormObj As FrmNavigate = New FrmNavigate()
                                        With wincFormObj
                                            cDs.Tables.Clear()
                                            cDs.Tables.Add(mDt)
                                            Try
                                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            Catch ex As Exception

                                            End Try
                                            If cDs.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = cDs.Tables(0)
                                                gdtAllBoth = cDs.Tables(0)
                                            End If
                                            If .DataGridView1.RowCount = 0 Then
                                                Load_to_Excel_Sheet1()
                                            Else
                                                Load_to_Excel_Sheet()
                                            End If
                                        End With
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        EndProgressBar()
                                        Me.Close()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End Try
                                End If
                                ' The default sheets of the new workbook are deleted once the
                                ' result sheets exist; alerts are off, so no confirmation appears.
                                ' All three deletes share one Try, so if "Sheet1" is missing,
                                ' "Sheet2" and "Sheet3" are not attempted.
                                Try
                                    Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                                    Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                                    Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
                                Catch ex As Exception

                                End Try
                                ' Only the new-workbook path adds index sheets, and it does so
                                ' after the default sheets have been removed.
                                Include_Index_Sheets()
                            End If
                        End Using

                    Catch ex As Exception
                        ' Catches failures from the copy steps, from opening either connection, or
                        ' from the workbook SaveAs. It ends the progress bar and reports the
                        ' message, then falls through to the restore steps below.
                        EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                Catch ex As Exception
                    ' Catches anything thrown while the form is closed or the local tables are set
                    ' up. It reports the message the same way and continues to the restore steps.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' On every path that reaches this point, the cursor, progress bar, alerts and
                ' screen updating are restored to normal.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Catch ex As Exception
                ' The outer handler closes the form and restores the Excel state without showing a
                ' message.
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End Try
            ' Alerts and screen updating are set back on again after the inner Try, whichever
            ' branch of it ran.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' If even the outermost block fails, alerts and screen updating are still switched
            ' back on.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' A final restore runs for every path that reaches the end of the method.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
