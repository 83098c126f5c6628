' Copies chosen columns of two worksheets into an Access database through the ACE OLEDB provider,
' then runs one comparison query per checked option and passes each result to the Excel loaders.
' Rb_Details or Rb_Summary picks the table names and column lists, and Rb_ExistingWorkbook or
' Rb_NewWorkbook picks whether results go to the current workbook or to a newly saved one. For
' each option the code sets gReintFld and ShtName, starts progress, fills a DataTable, puts it
' alone into the shared cDs, logs its row count and calls a loader. A failing option closes the
' form and skips every later option.
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_Link_Analysis_New
    Inherits Form

    ''' <summary>
    ''' Reads tabname, setabname, the field lists, the join condition AItem, the column lists
    ''' gReMinVal1 and gReMaxVal1, LA_TwoFiles, LA_TwoFiles1 and the two GSTR2 conditions, so all of
    ''' these must be filled before the call. It strips "$" from tabname, setabname and both
    ''' conditions as it goes. Options run in a fixed order: fully matched, only in primary, only in
    ''' secondary, available in primary not in secondary, available in secondary not in primary, all
    ''' records, not matched, partially matched, consolidated. Several may be checked in one run.
    ''' </summary>
    Private Sub AddDataToAccess()
        ' This outermost Catch only ends the progress bar and shows the exception text. Unlike the
        ' handlers around each option, it leaves the form open, so the user can change the
        ' selections and run again.
        Try
            'To add data to excel file from access
            Dim Ds As New DataSet
            ' dtConsolidate is the table that the consolidated query fills in the new-workbook
            ' branch. The existing-workbook branch fills its own local table for that option
            ' instead.
            Dim dtConsolidate As New DataTable
            Dim dtFullyMatched As New DataTable
            Dim dtOnlyPrimary As New DataTable
            Dim dtOnlySecondary As New DataTable
            Dim dtAvlPriNotInSec As New DataTable
            Dim dtAvlSecNotInPri As New DataTable
            Dim dtNotMatched As New DataTable
            Dim dtPartiallyMatched As New DataTable
            Dim dtAllInPriSec As New DataTable
            Dim dtFullyMatched_one_one As New DataTable
            Dim dtTotalConsolidated As New DataTable
            ' PrimayTable and SecondaryTable name the Access destination tables, and PTabnm and
            ' STabnm name the worksheet sources. Both pairs are built from the same names with "$"
            ' removed, so each sheet and its Access copy end up sharing one plain name.
            Dim PrimayTable As String = Nothing, SecondaryTable As String = Nothing
            Dim PTabnm As String = Nothing, STabnm As String = Nothing
            Dim filenm As String = Nothing
            Dim Pri_Fields As String = Nothing, Sec_Fields As String = Nothing
            ' Captured before any new workbook is added further down, so the source of the copy is
            ' the workbook that was active when the method started. The OLEDB connection below
            ' opens the file at this path rather than working through the Excel object model.
            filenm = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            ' In Details mode the names come from tabname and setabname, which hold the worksheet
            ' form with "$". Example: tabname "Invoices$" gives PrimayTable and PTabnm "Invoices",
            ' so the copy reads [Invoices$] and writes the Access table [Invoices]. If neither
            ' mode option is checked, the names and field lists stay Nothing and the copy query
            ' below fails into the Catch that shows the message.
            If Rb_Details.Checked = True Then
                PrimayTable = tabname.Replace("$", "") : SecondaryTable = setabname.Replace("$", "")
                PTabnm = tabname.Replace("$", "") : STabnm = setabname.Replace("$", "")

                'For Details
                Dim plist As New List(Of String)
                Dim slist As New List(Of String)

                ' Distinct keeps the first occurrence of each field name. This means the SELECT
                ' INTO list never names a column twice, which would otherwise ask the new table
                ' for two columns with one name. Example: fields A, B, A join to "A,B".
                plist.AddRange(PrimaryFields.Distinct)
                Pri_Fields = String.Join(",", plist)

                'Drop table if exists
                DropIfExists(PTabnm)
                ' Same de-duplication for the secondary sheet's fields, joined with commas into
                ' Sec_Fields and used as the column list of the second copy query.
                slist.AddRange(SecondaryFields.Distinct)
                Sec_Fields = String.Join(",", slist)
                'Drop table if exists
                DropIfExists(STabnm)

            ElseIf Rb_Summary.Checked = True Then
                ' Summary mode takes the table names from PrimaryTable_GSTR and
                ' SecondaryTable_GSTR. It uses PrimaryTable_Flds and SecondaryTable_Flds exactly
                ' as they are, with no de-duplication, so those strings must already be valid
                ' comma-separated column lists for the sheets.
                PrimayTable = PrimaryTable_GSTR.Replace("$", "") : SecondaryTable = SecondaryTable_GSTR.Replace("$", "")
                PTabnm = PrimaryTable_GSTR.Replace("$", "") : STabnm = SecondaryTable_GSTR.Replace("$", "")

                'Call Drop table if exists
                DropIfExists(PTabnm)
                DropIfExists(STabnm)

                Pri_Fields = PrimaryTable_Flds : Sec_Fields = SecondaryTable_Flds
            End If

            ' Stripped in both modes so that every comparison query below names the Access tables
            ' rather than the worksheets. Replace is harmless when no "$" is left, so running this
            ' on an already plain name changes nothing.
            setabname = setabname.Replace("$", "")
            tabname = tabname.Replace("$", "")

            'To add source tables data into access 
            Try
                ' The Extended Properties value is wrapped in quotes because it contains a
                ' semicolon of its own. HDR=Yes makes the first row of each sheet the column
                ' names, so every name in Pri_Fields and Sec_Fields has to match a header cell's
                ' text.
                Dim excelConnection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                   "Data Source=" & filenm & ";" & "Extended Properties=" & ControlChars.Quote &
                                                   "Excel 12.0;HDR=Yes;" & ControlChars.Quote)

                ' Putting the already-built connection in a Using block disposes it when the block
                ' ends, including when one of the copy queries throws.
                Using excelConnection
                    excelConnection.Open()
                    Using cmd As New OleDbCommand()
                        cmd.Connection = excelConnection
                        ' The bracketed [MS Access;database=...] prefix points SELECT ... INTO at
                        ' an external Access database. One statement run on the Excel connection
                        ' therefore reads the sheet and creates the Access table. The "$" is added
                        ' back to PTabnm because the provider addresses a worksheet as its name
                        ' followed by "$".
                        cmd.CommandText = "Select " & Pri_Fields & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & PrimayTable & "]" & " from [" & PTabnm & "$]"
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()
                    End Using
                    Using cmd As New OleDbCommand()
                        cmd.Connection = excelConnection
                        ' Copies the secondary sheet in the same way, after the primary one. Both
                        ' copies must succeed before any comparison runs, because a failure in
                        ' either jumps straight to the Catch at the end of this block and no
                        ' option is processed.
                        cmd.CommandText = "Select " & Sec_Fields & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & SecondaryTable & "]" & " from [" & STabnm & "$]"
                        cmd.ExecuteNonQuery()
                        cmd.Cancel()
                    End Using
                    excelConnection.Close()
                End Using

                ' Opens the same Access database that the copy queries wrote into. This single
                ' connection is shared by every comparison query that follows, so all of them see
                ' the two freshly copied tables, and it is disposed when the Using ends, including
                ' on the Exit Sub inside the option handlers.
                Using con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=" & "" & ";")
                    con.Open()
                    ' With an existing workbook, each checked option runs in turn against the
                    ' current workbook. Each option sets its own ShtName value before loading, so
                    ' several checked options each carry a distinct sheet name.
                    If Rb_ExistingWorkbook.Checked = True Then
                        If Chk_FullyMatched.Checked = True Then
                            Try
                                ' gReintFld and ShtName are shared fields, set first and ahead of
                                ' Prog_Full and the loader calls. Any of those calls that read
                                ' these fields therefore see this option's label and sheet name.
                                gReintFld = "Fully Matched"
                                ShtName = "Fully_Matching"
                                Prog_Full()
                                Dim strfullmatch As String = Nothing
                                Dim cmdfullmatch As New OleDbCommand
                                Dim dtatblefullmatch As New DataTable
                                dtatblefullmatch.Rows.Clear()
                                dtatblefullmatch.Columns.Clear()
                                strfullmatch = Nothing
                                ' The "$" removal on GSTR2_Condition1 is repeated in every option.
                                ' After the first pass there is nothing left to replace, so the
                                ' order in which options are checked does not change the condition
                                ' text.
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' Returns the pf (primary) columns followed by the sf (secondary)
                                ' columns, taken from the cross product of the two tables and
                                ' filtered by AItem. A primary row that meets AItem with two
                                ' secondary rows therefore appears twice. Example: with AItem
                                ' "pf.Inv = sf.Inv", one primary row with Inv 7 and two secondary
                                ' rows with Inv 7 give two result rows.
                                strfullmatch = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & ""
                                cmdfullmatch = New OleDbCommand(strfullmatch, con)
                                Dim adpfullmatch As New OleDbDataAdapter(cmdfullmatch)
                                ' Fill creates the columns from the query result and loads every
                                ' row. An empty result leaves a table that has columns but zero
                                ' rows.
                                adpfullmatch.Fill(dtatblefullmatch)
                                cmdfullmatch.Cancel()
                                ' The FrmNavigate instance serves here only as the holder of
                                ' DataGridView1, which is bound to the result. The method never
                                ' shows this form.
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    ' cDs is cleared first so that it holds just this option's
                                    ' table. Whatever reads cDs.Tables(0) afterwards gets the
                                    ' current result, and the previous option's table is no longer
                                    ' in the set.
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatblefullmatch)
                                    ' Audit logging sits in its own empty Catch, so a failure to
                                    ' write the log never stops this result from being exported.
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    ' The grid is bound only when the query returned rows. Its row
                                    ' count then picks the loader: Load_to_Excel_Sheet when the
                                    ' count is above zero, Load_to_Excel_Sheet1 when it is zero.
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtFullyMatched = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Runs only when the only-in-primary option is checked, setting its own
                        ' label and sheet name before starting progress with Prog_Full.
                        If Chk_Only_In_Primary.Checked = True Then
                            Try
                                gReintFld = "Only In Primary"
                                ShtName = "Only_In_Primary"
                                Prog_Full()
                                Dim strOnlyPrimary As String = Nothing
                                Dim cmdOnlyPrimary As New OleDbCommand
                                Dim dtatbleOnlyPrimary As New DataTable
                                dtatbleOnlyPrimary.Rows.Clear()
                                dtatbleOnlyPrimary.Columns.Clear()
                                strOnlyPrimary = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' Keeps each primary row for which no secondary row satisfies
                                ' AItem. The subquery is correlated through AItem, which has to
                                ' relate sf to the outer pf, and only the primary columns in
                                ' gReMinVal1 are returned. Example: with AItem "pf.Inv = sf.Inv",
                                ' a primary row with Inv 5 is kept only if no secondary row has
                                ' Inv 5.
                                strOnlyPrimary = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ")"
                                cmdOnlyPrimary = New OleDbCommand(strOnlyPrimary, con)
                                Dim adpOnlyPrimary As New OleDbDataAdapter(cmdOnlyPrimary)
                                adpOnlyPrimary.Fill(dtatbleOnlyPrimary)
                                cmdOnlyPrimary.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleOnlyPrimary)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtOnlyPrimary = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Mirror of the primary-only check, run only when the only-in-secondary
                        ' option is checked.
                        If Chk_Only_In_Secondary.Checked = True Then
                            Try
                                gReintFld = "Only In Secondary"
                                ShtName = "Only_In_Secondary"
                                Prog_Full()
                                Dim strOnlySecondary As String = Nothing
                                Dim cmdOnlySecondary As New OleDbCommand
                                Dim dtatbleOnlySecondary As New DataTable
                                dtatbleOnlySecondary.Rows.Clear()
                                dtatbleOnlySecondary.Columns.Clear()
                                strOnlySecondary = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' Returns only the secondary columns in gReMaxVal1, for secondary
                                ' rows that no primary row meets through AItem. Example: with
                                ' AItem "pf.Inv = sf.Inv", a secondary row with Inv 9 appears only
                                ' if no primary row has Inv 9.
                                strOnlySecondary = "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdOnlySecondary = New OleDbCommand(strOnlySecondary, con)
                                Dim adpOnlySecondary As New OleDbDataAdapter(cmdOnlySecondary)
                                adpOnlySecondary.Fill(dtatbleOnlySecondary)
                                cmdOnlySecondary.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleOnlySecondary)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtOnlySecondary = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Runs the available-in-primary check, which reads only the primary table
                        ' instead of joining the two.
                        If Chk_Avl_Pri_NotIn_Sec.Checked = True Then
                            Try
                                gReintFld = "Avl In Primary Not In Secondary"
                                ShtName = "Avl_In_Primary_Not_In_Secondary"
                                Prog_Full()
                                Dim strAvlPriNotInSec As String = Nothing
                                Dim cmdAvlPriNotInSec As New OleDbCommand
                                Dim dtatbleAvlPriNotInSec As New DataTable
                                dtatbleAvlPriNotInSec.Rows.Clear()
                                dtatbleAvlPriNotInSec.Columns.Clear()
                                strAvlPriNotInSec = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' The FROM clause names only the primary table, as pf.
                                ' GSTR2_Condition1, after the "$" removal and the
                                ' Frm_JoinAndCompute2Files.BalanceParens call, becomes the whole
                                ' WHERE clause, so any reference to the secondary table has to
                                ' live inside that condition text, for example in a subquery.
                                strAvlPriNotInSec = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] AS pf WHERE " & Frm_JoinAndCompute2Files.BalanceParens(GSTR2_Condition1)
                                cmdAvlPriNotInSec = New OleDbCommand(strAvlPriNotInSec, con)
                                Dim adpAvlPriNotInSec As New OleDbDataAdapter(cmdAvlPriNotInSec)
                                adpAvlPriNotInSec.Fill(dtatbleAvlPriNotInSec)
                                cmdAvlPriNotInSec.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAvlPriNotInSec)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlPriNotInSec = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Reads the secondary table but under the alias pf, so both the
                        ' GSTR2_Condition2 text and the column list have to use pf. for the
                        ' secondary columns. The column list is derived from gReMaxVal1 by
                        ' swapping "sf." for "pf." and "Sec_" for "Pri_".
                        If Chk_Avl_Sec_NotIn_Pri.Checked = True Then
                            Try
                                gReintFld = "Avl In Secondary Not In Primary"
                                ShtName = "Avl_In_Secondary_Not_In_Primary"
                                Prog_Full()
                                Dim strAvlSecNotInPri As String = Nothing
                                Dim cmdAvlSecNotInPri As New OleDbCommand
                                Dim dtatbleAvlSecNotInPri As New DataTable
                                dtatbleAvlSecNotInPri.Rows.Clear()
                                dtatbleAvlSecNotInPri.Columns.Clear()
                                strAvlSecNotInPri = Nothing
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                Dim adpAvlSecNotInPri As OleDbDataAdapter
                                Dim gReMaxVal1_Conversion As String = Nothing
                                ' The "Sec_" step reads the converted string, and that string is
                                ' only assigned when gReMaxVal1 contains "sf.". Otherwise it stays
                                ' Nothing, the Contains call throws, and the Catch for this option
                                ' closes the form. Example: "sf.Sec_Inv,sf.Sec_Amt" becomes
                                ' "pf.Pri_Inv,pf.Pri_Amt", and those names must then exist as
                                ' columns in the secondary table.
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If
                                ' GSTR2_Condition2 goes through BalanceParens before becoming the
                                ' WHERE clause, in the same way as the primary-side check.
                                strAvlSecNotInPri = "SELECT " & gReMaxVal1_Conversion & " FROM [" & setabname & "] AS pf WHERE " & Frm_JoinAndCompute2Files.BalanceParens(GSTR2_Condition2)
                                cmdAvlSecNotInPri = New OleDbCommand(strAvlSecNotInPri, con)
                                adpAvlSecNotInPri = New OleDbDataAdapter(cmdAvlSecNotInPri)
                                adpAvlSecNotInPri.Fill(dtatbleAvlSecNotInPri)
                                cmdAvlSecNotInPri.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAvlSecNotInPri)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlSecNotInPri = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Stacks three queries with UNION ALL: the fully matched pairs, the
                        ' primary-only rows and the secondary-only rows. The result has one row
                        ' per matched pair plus one row per unmatched row on either side. UNION
                        ' ALL keeps duplicates, so a pair reached through two secondary rows
                        ' appears twice.
                        If Chk_All_In_PrimarySecondary.Checked = True Then
                            Try
                                gReintFld = "All Records in Primary/Secondary"
                                ShtName = "All_In_Primary_Secondary"
                                Prog_Full()
                                Dim strAllInPriSec As String = Nothing
                                Dim cmdAllInPriSec As New OleDbCommand
                                Dim dtatbleAllInPriSec As New DataTable
                                dtatbleAllInPriSec.Rows.Clear()
                                dtatbleAllInPriSec.Columns.Clear()
                                strAllInPriSec = Nothing
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                ' Each part repeats the AItem condition and the column lists of
                                ' its stand-alone check above, so a change to how the fully
                                ' matched or one-sided queries are built has to be made here as
                                ' well to keep the results consistent.
                                strAllInPriSec = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & " Union All " & "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ") Union All " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdAllInPriSec = New OleDbCommand(strAllInPriSec, con)
                                Dim adpAllInPriSec As New OleDbDataAdapter(cmdAllInPriSec)
                                adpAllInPriSec.Fill(dtatbleAllInPriSec)
                                cmdAllInPriSec.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAllInPriSec)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlSecNotInPri = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Handles the not-matched option: the union of the primary-only and
                        ' secondary-only results, without any of the matched pairs.
                        If Chk_NotMatched1.Checked = True Then
                            Try
                                gReintFld = "Not Matched"
                                ShtName = "Not_Matched"
                                Prog_Full()
                                Dim strNotMatched As String = Nothing

                                Dim cmdNotMatched As New OleDbCommand
                                Dim dtatbleNotMatched As New DataTable
                                dtatbleNotMatched.Rows.Clear()
                                dtatbleNotMatched.Columns.Clear()
                                strNotMatched = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                Dim adpNotMatched As OleDbDataAdapter

                                Dim gReMaxVal1_Conversion As String = Nothing
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If

                                ' The inner subqueries list columns instead of *. This does not
                                ' change NOT EXISTS, which only tests whether any row meets AItem.
                                ' Example: primary Inv 1 and 2 with secondary Inv 2 and 3, under
                                ' AItem "pf.Inv = sf.Inv", give the primary row for 1 and the
                                ' secondary row for 3. Inv 2 is dropped from both sides.
                                strNotMatched = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE " & AItem & ") UNION ALL " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdNotMatched = New OleDbCommand(strNotMatched, con)
                                adpNotMatched = New OleDbDataAdapter(cmdNotMatched)
                                adpNotMatched.Fill(dtatbleNotMatched)
                                cmdNotMatched.Cancel()

                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleNotMatched)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtNotMatched = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Handles the partially matched option, which pairs rows on either of two
                        ' alternative conditions rather than on AItem.
                        If Chk_PartiallyMatched1.Checked = True Then
                            Try
                                gReintFld = "Partially Matched"
                                ShtName = "Partially_Matched"
                                Prog_Full()
                                Dim strPartiallyMatched As String = Nothing
                                Dim cmdPartiallyMatched As New OleDbCommand
                                Dim dtatblePartiallyMatched As New DataTable
                                dtatblePartiallyMatched.Rows.Clear()
                                dtatblePartiallyMatched.Columns.Clear()
                                strPartiallyMatched = Nothing

                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                Dim adpPartiallyMatched As OleDbDataAdapter
                                Dim gReMaxVal1_Conversion As String = Nothing
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If
                                ' Takes the cross product of the two tables and keeps the pairs
                                ' where LA_TwoFiles or LA_TwoFiles1 holds. The two strings are
                                ' joined with a bare OR, and AND binds tighter than OR. Example:
                                ' "A AND B" and "C AND D" read as (A AND B) OR (C AND D). A
                                ' condition that mixes OR inside itself must therefore carry its
                                ' own parentheses.
                                strPartiallyMatched = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & LA_TwoFiles & " OR " & LA_TwoFiles1 & ""
                                cmdPartiallyMatched = New OleDbCommand(strPartiallyMatched, con)
                                adpPartiallyMatched = New OleDbDataAdapter(cmdPartiallyMatched)
                                adpPartiallyMatched.Fill(dtatblePartiallyMatched)
                                cmdPartiallyMatched.Cancel()

                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatblePartiallyMatched)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtPartiallyMatched = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If


                        ' Consolidated starts progress with Prog_Consolidate instead of Prog_Full.
                        ' It returns a single result made of five UNION ALL parts, each tagged
                        ' with a literal label in a Comments column: fully matched, only on the
                        ' primary side, only on the secondary side, and the two condition-based
                        ' checks.
                        If Chk_Consolidated.Checked = True Then
                            Try
                                gReintFld = "Consolidated"
                                ShtName = "Consolidated"
                                Prog_Consolidate()

                                ' Both conditions are stripped here because the consolidated query
                                ' uses GSTR2_Condition1 and GSTR2_Condition2 together.
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                Dim strTotalreconsolidated As String = Nothing
                                Dim cmdTotalreconsolidated As New OleDbCommand
                                Dim Dtabletotalconsolidated As New DataTable
                                Dtabletotalconsolidated.Rows.Clear()
                                Dtabletotalconsolidated.Columns.Clear()
                                strTotalreconsolidated = Nothing

                                Dim adpTotalreconsolidated As OleDbDataAdapter
                                Dim gReMinVal1_Conversion, gReMinVal2_Conversion, gReMaxVal2_Conversion As String
                                gReMinVal1_Conversion = Nothing : gReMinVal2_Conversion = Nothing : gReMaxVal2_Conversion = Nothing
                                Try
                                    ' A primary column is kept when its name without "pf." occurs
                                    ' anywhere in gReMaxVal1 without "sf.". The test is a
                                    ' substring search, so "pf.Inv" would also be kept when the
                                    ' secondary list has "sf.InvDate". Example:
                                    ' "pf.Id,pf.Inv,pf.Rate" against "sf.Id,sf.Inv,sf.Amt" gives
                                    ' "pf.Id,pf.Inv".
                                    Dim gReMinVal1_Split() As String = gReMinVal1.Split(",")
                                    Dim gReMaxVal1_Split() As String = gReMaxVal1.Split(",")
                                    For line = 0 To gReMinVal1_Split.Count - 1
                                        Dim gReMinVal1I As String = Nothing
                                        gReMinVal1I = gReMinVal1_Split(line).ToString
                                        If gReMaxVal1.Replace("sf.", "").Contains(gReMinVal1I.Replace("pf.", "")) Then
                                            gReMinVal1_Conversion = gReMinVal1_Conversion & gReMinVal1I & ","
                                        End If
                                    Next
                                    ' Drops the comma the loop appends after each kept name. If no
                                    ' column matched, the string is still Nothing and TrimEnd
                                    ' throws. The empty Catch then leaves this list, and the
                                    ' secondary list not yet built, as Nothing.
                                    gReMinVal1_Conversion = gReMinVal1_Conversion.TrimEnd(",")
                                    ' The same test in the other direction gives the secondary
                                    ' copy of the shared columns, in the order of gReMaxVal1.
                                    ' Continuing the example, gReMinVal2_Conversion becomes
                                    ' "sf.Id,sf.Inv".
                                    For line = 0 To gReMaxVal1_Split.Count - 1
                                        Dim gReMaxVal1I As String = Nothing
                                        gReMaxVal1I = gReMaxVal1_Split(line).ToString
                                        If gReMinVal1.Replace("pf.", "").Contains(gReMaxVal1I.Replace("sf.", "")) Then
                                            gReMinVal2_Conversion = gReMinVal2_Conversion & gReMaxVal1I & ","
                                        End If
                                    Next
                                    gReMinVal2_Conversion = gReMinVal2_Conversion.TrimEnd(",")
                                Catch ex As Exception

                                End Try
                                Try
                                    ' Re-aliases the secondary shared list to pf., because the
                                    ' last union part reads the secondary table under the alias
                                    ' pf. Example: "sf.Id,sf.Inv" becomes "pf.Id,pf.Inv". If
                                    ' gReMinVal2_Conversion is Nothing, Replace throws and the
                                    ' empty Catch leaves this as Nothing.
                                    gReMaxVal2_Conversion = gReMinVal2_Conversion.Replace("sf.", "pf.")
                                Catch ex As Exception

                                End Try

                                ' The first, second and fourth parts list gReMinVal1_Conversion
                                ' from the primary table. The third lists the secondary columns as
                                ' sf, and the fifth reads the secondary table as pf. The fourth
                                ' part has no AS Comments, but union column names come from the
                                ' first SELECT, so its label still lands under Comments. Both
                                ' conditions are inserted as they stand, without BalanceParens,
                                ' and each is followed by a closing parenthesis, so each
                                ' condition's text has to pair with it.
                                strTotalreconsolidated = "SELECT " & gReMinVal1_Conversion & ",'Fully Matched' AS Comments FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & " Union All " & "SELECT " & gReMinVal1_Conversion & ",'Only In Json' AS Comments FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ") Union All " & "SELECT " & gReMinVal2_Conversion & ",'Only In Books' AS Comments FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ") Union All " & "SELECT " & gReMinVal1_Conversion & ",'Available In Json Not In Books' FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition1 & ") Union All " & "SELECT " & gReMaxVal2_Conversion & ",'Available In Books Not In Json' AS Comments FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition2 & ")"
                                cmdTotalreconsolidated = New OleDbCommand(strTotalreconsolidated, con)
                                adpTotalreconsolidated = New OleDbDataAdapter(cmdTotalreconsolidated)
                                adpTotalreconsolidated.Fill(Dtabletotalconsolidated)
                                cmdTotalreconsolidated.Cancel()

                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(Dtabletotalconsolidated)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    ' Unlike the other options, the consolidated result is not
                                    ' kept in one of the named result tables; after this it exists
                                    ' only in cDs and in the grid binding.
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                    End If

                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                    End If

                    ' Creates and saves a new workbook before any option runs, then repeats the
                    ' same option sequence as the existing-workbook branch. Excel makes an added
                    ' workbook the active one, which is what the SaveAs call and later
                    ' ActiveWorkbook use point at. The source copy has already run by now, so it
                    ' still reads the original file.
                    If Rb_NewWorkbook.Checked = True Then
                        ' Example: Txt_Selectedpath "Out" and Txt_TempName "Recon" give the file
                        ' name "Out\Recon.xlsx".
                        Dim filpth As String = Txt_Selectedpath.Text & "\"
                        Dim nwfilnm As String = Txt_TempName.Text & ".xlsx"
                        Globals.ThisAddIn.Application.Workbooks.Add()
                        ' xlOpenXMLWorkbook is the file format that matches the .xlsx extension
                        ' added above. SaveAs runs before any loader, so a bad folder or name
                        ' fails here into the Catch that ends the progress bar and shows the
                        ' message, leaving the form open.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=filpth & nwfilnm, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                        ' Same fully matched query as in the existing-workbook branch, now run
                        ' while the new workbook is active.
                        If Chk_FullyMatched.Checked = True Then
                            Try
                                gReintFld = "Fully Matched"
                                ShtName = "Fully_Matching"
                                Prog_Full()
                                Dim strfullmatch As String = Nothing
                                Dim cmdfullmatch As New OleDbCommand
                                Dim dtatblefullmatch As New DataTable
                                dtatblefullmatch.Rows.Clear()
                                dtatblefullmatch.Columns.Clear()
                                strfullmatch = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' Example: primary Inv 1 and 2 with secondary Inv 2 twice, under
                                ' AItem "pf.Inv = sf.Inv", give two rows, both for Inv 2, each
                                ' carrying the primary columns followed by the secondary ones.
                                strfullmatch = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & ""
                                cmdfullmatch = New OleDbCommand(strfullmatch, con)
                                Dim DA_fm As New OleDbDataAdapter(cmdfullmatch)
                                DA_fm.Fill(dtatblefullmatch)
                                cmdfullmatch.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    ' Clearing cDs detaches the previous option's table before the
                                    ' new one is added. A DataTable can belong to only one DataSet
                                    ' at a time.
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatblefullmatch)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtFullyMatched = cDs.Tables(0)
                                    End If
                                    ' A zero-row result leaves the grid unbound, so
                                    ' Load_to_Excel_Sheet1 runs with ShtName and gReintFld already
                                    ' set for this option.
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Primary-only check for the new workbook, using the same SQL as the
                        ' existing-workbook branch.
                        If Chk_Only_In_Primary.Checked = True Then
                            Try
                                gReintFld = "Only In Primary"
                                ShtName = "Only_In_Primary"
                                Prog_Full()
                                Dim strOnlyPrimary As String = Nothing
                                Dim cmdOnlyPrimary As New OleDbCommand
                                Dim dtatbleOnlyPrimary As New DataTable
                                dtatbleOnlyPrimary.Rows.Clear()
                                dtatbleOnlyPrimary.Columns.Clear()
                                strOnlyPrimary = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                ' NOT EXISTS keeps a primary row whenever the subquery finds no
                                ' secondary row for it. This includes primary rows whose AItem
                                ' columns are Null, because a comparison with Null never holds and
                                ' so nothing can match them.
                                strOnlyPrimary = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ")"
                                cmdOnlyPrimary = New OleDbCommand(strOnlyPrimary, con)
                                Dim DA_OP As New OleDbDataAdapter(cmdOnlyPrimary)
                                DA_OP.Fill(dtatbleOnlyPrimary)
                                cmdOnlyPrimary.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleOnlyPrimary)
                                    ' The logged figure is this option's row count alone, taken
                                    ' before any loader runs and before the grid is bound.
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtOnlyPrimary = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Secondary-only check for the new workbook. Secondary rows with Null in
                        ' the AItem columns are returned here as well, since no primary row can
                        ' match them.
                        If Chk_Only_In_Secondary.Checked = True Then
                            Try
                                gReintFld = "Only In Secondary"
                                ShtName = "Only_In_Secondary"
                                Prog_Full()
                                Dim strOnlySecondary As String = Nothing
                                Dim cmdOnlySecondary As New OleDbCommand
                                Dim dtatbleOnlySecondary As New DataTable
                                dtatbleOnlySecondary.Rows.Clear()
                                dtatbleOnlySecondary.Columns.Clear()
                                strOnlySecondary = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                strOnlySecondary = "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdOnlySecondary = New OleDbCommand(strOnlySecondary, con)
                                Dim DA_OS As New OleDbDataAdapter(cmdOnlySecondary)
                                DA_OS.Fill(dtatbleOnlySecondary)
                                cmdOnlySecondary.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleOnlySecondary)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtOnlySecondary = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If


                        ' Available-in-primary check for the new workbook. It reads only the
                        ' primary table, filtered by GSTR2_Condition1 after "$" removal and the
                        ' BalanceParens call.
                        If Chk_Avl_Pri_NotIn_Sec.Checked = True Then
                            Try
                                gReintFld = "Avl In Primary Not In Secondary"
                                ShtName = "Avl_In_Primary_Not_In_Secondary"
                                Prog_Full()
                                Dim strAvlPriNotInSec As String = Nothing
                                Dim cmdAvlPriNotInSec As New OleDbCommand
                                Dim dtatbleAvlPriNotInSec As New DataTable
                                dtatbleAvlPriNotInSec.Rows.Clear()
                                dtatbleAvlPriNotInSec.Columns.Clear()
                                strAvlPriNotInSec = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                strAvlPriNotInSec = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] AS pf WHERE " & Frm_JoinAndCompute2Files.BalanceParens(GSTR2_Condition1)
                                cmdAvlPriNotInSec = New OleDbCommand(strAvlPriNotInSec, con)
                                Dim da_apnis As New OleDbDataAdapter(cmdAvlPriNotInSec)
                                da_apnis.Fill(dtatbleAvlPriNotInSec)
                                cmdAvlPriNotInSec.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAvlPriNotInSec)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlPriNotInSec = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Same alias swap as in the existing-workbook branch: the secondary table
                        ' is read as pf, so the gReMaxVal1 column list is rewritten before it is
                        ' used.
                        If Chk_Avl_Sec_NotIn_Pri.Checked = True Then
                            Try
                                gReintFld = "Avl In Secondary Not In Primary"
                                ShtName = "Avl_In_Secondary_Not_In_Primary"
                                Prog_Full()
                                Dim strAvlSecNotInPri As String = Nothing
                                Dim cmdAvlSecNotInPri As New OleDbCommand
                                Dim dtatbleAvlSecNotInPri As New DataTable
                                dtatbleAvlSecNotInPri.Rows.Clear()
                                dtatbleAvlSecNotInPri.Columns.Clear()
                                strAvlSecNotInPri = Nothing
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                Dim adpAvlSecNotInPri As OleDbDataAdapter
                                Dim gReMaxVal1_Conversion As String = Nothing
                                ' Both replacements act on every occurrence in the list and are
                                ' case-sensitive, so "SF." or "sec_" would pass through unchanged.
                                ' The second step needs the first to have assigned a value.
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If
                                strAvlSecNotInPri = "SELECT " & gReMaxVal1_Conversion & " FROM [" & setabname & "] AS pf WHERE " & Frm_JoinAndCompute2Files.BalanceParens(GSTR2_Condition2)
                                cmdAvlSecNotInPri = New OleDbCommand(strAvlSecNotInPri, con)
                                adpAvlSecNotInPri = New OleDbDataAdapter(cmdAvlSecNotInPri)
                                adpAvlSecNotInPri.Fill(dtatbleAvlSecNotInPri)
                                cmdAvlSecNotInPri.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAvlSecNotInPri)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlSecNotInPri = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' All-records query for the new workbook, built from the same three UNION
                        ' ALL parts. No ORDER BY is given, so matched and unmatched rows come back
                        ' in whatever order the database returns them.
                        If Chk_All_In_PrimarySecondary.Checked = True Then
                            Try
                                gReintFld = "All Records in Primary/Secondary"
                                ShtName = "All_In_Primary_Secondary"
                                Prog_Full()
                                Dim strAllInPriSec As String = Nothing
                                Dim cmdAllInPriSec As New OleDbCommand
                                Dim dtatbleAllInPriSec As New DataTable
                                dtatbleAllInPriSec.Rows.Clear()
                                dtatbleAllInPriSec.Columns.Clear()
                                strAllInPriSec = Nothing
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                strAllInPriSec = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & " Union All " & "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ") Union All " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdAllInPriSec = New OleDbCommand(strAllInPriSec, con)
                                Dim adpAllInPriSec As New OleDbDataAdapter(cmdAllInPriSec)
                                adpAllInPriSec.Fill(dtatbleAllInPriSec)
                                cmdAllInPriSec.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleAllInPriSec)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtAvlSecNotInPri = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Not-matched query for the new workbook. Rows present on both sides are
                        ' excluded entirely; only the two one-sided NOT EXISTS parts are returned.
                        If Chk_NotMatched1.Checked = True Then
                            Try
                                gReintFld = "Not Matched"
                                ShtName = "Not_Matched"
                                Prog_Full()
                                Dim strNotMatched As String = Nothing
                                Dim cmdNotMatched As New OleDbCommand
                                Dim dtatbleNotMatched As New DataTable
                                dtatbleNotMatched.Rows.Clear()
                                dtatbleNotMatched.Columns.Clear()
                                strNotMatched = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                Dim adp As OleDbDataAdapter
                                Dim gReMaxVal1_Conversion As String = Nothing
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If
                                ' Example: primary Inv 1 and 2 with secondary Inv 2 and 3, under
                                ' AItem "pf.Inv = sf.Inv", return the primary row for 1 and then
                                ' the secondary row for 3.
                                strNotMatched = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE " & AItem & ") UNION ALL " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE " & AItem & ")"
                                cmdNotMatched = New OleDbCommand(strNotMatched, con)
                                adp = New OleDbDataAdapter(cmdNotMatched)
                                adp.Fill(dtatbleNotMatched)
                                cmdNotMatched.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatbleNotMatched)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtNotMatched = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Partially matched query for the new workbook, using the same LA_TwoFiles
                        ' OR LA_TwoFiles1 filter over the cross product of the two tables.
                        If Chk_PartiallyMatched1.Checked = True Then
                            Try
                                gReintFld = "Partially Matched"
                                ShtName = "Partially_Matched"
                                Prog_Full()

                                Dim strPartiallyMatched As String = Nothing
                                Dim cmdPartiallyMatched As New OleDbCommand
                                Dim dtatblePartiallyMatched As New DataTable
                                dtatblePartiallyMatched.Rows.Clear()
                                dtatblePartiallyMatched.Columns.Clear()
                                strPartiallyMatched = Nothing
                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")

                                Dim adp As OleDbDataAdapter
                                Dim gReMaxVal1_Conversion As String = Nothing
                                If gReMaxVal1.Contains("sf.") Then
                                    gReMaxVal1_Conversion = gReMaxVal1.Replace("sf.", "pf.")
                                End If
                                If gReMaxVal1_Conversion.Contains("Sec_") Then
                                    gReMaxVal1_Conversion = gReMaxVal1_Conversion.Replace("Sec_", "Pri_")
                                End If
                                ' Example: LA_TwoFiles "pf.Inv = sf.Inv AND pf.Amt <> sf.Amt" with
                                ' LA_TwoFiles1 "pf.Amt = sf.Amt AND pf.Inv <> sf.Inv" keeps pairs
                                ' that agree on exactly one of the two columns.
                                strPartiallyMatched = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & LA_TwoFiles & " OR " & LA_TwoFiles1 & ""
                                cmdPartiallyMatched = New OleDbCommand(strPartiallyMatched, con)
                                adp = New OleDbDataAdapter(cmdPartiallyMatched)
                                adp.Fill(dtatblePartiallyMatched)
                                cmdPartiallyMatched.Cancel()
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtatblePartiallyMatched)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                        dtPartiallyMatched = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Builds the same five-part labelled query as the existing-workbook
                        ' branch. The SQL text is kept in Qry, which is not declared in this
                        ' method, so the last consolidated query text stays set after the method
                        ' returns.
                        If Chk_Consolidated.Checked = True Then
                            Try
                                gReintFld = "Consolidated"
                                ShtName = "Consolidated"
                                Prog_Consolidate()

                                GSTR2_Condition1 = GSTR2_Condition1.Replace("$", "")
                                GSTR2_Condition2 = GSTR2_Condition2.Replace("$", "")
                                Dim gReMinVal1_Conversion, gReMinVal2_Conversion As String
                                gReMinVal1_Conversion = Nothing : gReMinVal2_Conversion = Nothing
                                Dim gReMaxVal2_Conversion As String
                                gReMaxVal2_Conversion = Nothing

                                Try
                                    ' Same shared-column matching as the existing-workbook branch.
                                    ' The primary list follows the order of gReMinVal1 and the
                                    ' secondary list the order of gReMaxVal1, and union parts pair
                                    ' columns by position, so the parts line up only when both
                                    ' sides list the shared columns in the same order.
                                    Dim gReMinVal1_Split() As String = gReMinVal1.Split(",")
                                    Dim gReMaxVal1_Split() As String = gReMaxVal1.Split(",")
                                    For line = 0 To gReMinVal1_Split.Count - 1
                                        Dim gReMinVal1I As String = Nothing
                                        gReMinVal1I = gReMinVal1_Split(line).ToString
                                        If gReMaxVal1.Replace("sf.", "").Contains(gReMinVal1I.Replace("pf.", "")) Then
                                            gReMinVal1_Conversion = gReMinVal1_Conversion & gReMinVal1I & ","
                                        End If
                                    Next
                                    gReMinVal1_Conversion = gReMinVal1_Conversion.TrimEnd(",")
                                    For line = 0 To gReMaxVal1_Split.Count - 1
                                        Dim gReMaxVal1I As String = Nothing
                                        gReMaxVal1I = gReMaxVal1_Split(line).ToString
                                        If gReMinVal1.Replace("pf.", "").Contains(gReMaxVal1I.Replace("sf.", "")) Then
                                            gReMinVal2_Conversion = gReMinVal2_Conversion & gReMaxVal1I & ","
                                        End If
                                    Next
                                    gReMinVal2_Conversion = gReMinVal2_Conversion.TrimEnd(",")
                                Catch ex As Exception
                                End Try
                                Try
                                    ' As before, a Nothing list makes Replace throw into the empty
                                    ' Catch, leaving the last union part's column list as Nothing.
                                    gReMaxVal2_Conversion = gReMinVal2_Conversion.Replace("sf.", "pf.")
                                Catch ex As Exception
                                End Try
                                ' Each part adds its own literal label, so the Comments column
                                ' records which check produced each row. The part structure is the
                                ' same as in the existing-workbook branch, so a change to one copy
                                ' of this query text would leave the other branch's consolidated
                                ' result built differently.
                                Qry = "SELECT " & gReMinVal1_Conversion & ",'Fully Matched' AS Comments FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & " Union All " & "SELECT " & gReMinVal1_Conversion & ",'Only In Json' AS Comments FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ") Union All " & "SELECT " & gReMinVal2_Conversion & ",'Only In Books' AS Comments FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ") Union All " & "SELECT " & gReMinVal1_Conversion & ",'Available In Json Not In Books' FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition1 & ") Union All " & "SELECT " & gReMaxVal2_Conversion & ",'Available In Books Not In Json' AS Comments FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition2 & ")"

                                ' The adapter fills dtConsolidate, declared at the top of the
                                ' method, which then becomes the only table in cDs.
                                Dim adpConsolidate As New OleDbDataAdapter(New OleDbCommand(Qry, con))
                                adpConsolidate.Fill(dtConsolidate)
                                Dim view_frm As New FrmNavigate
                                With view_frm
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dtConsolidate)
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        view_frm.DataGridView1.DataSource = cDs.Tables(0)
                                    End If
                                    If view_frm.DataGridView1.RowCount = 0 Then
                                        Load_to_Excel_Sheet1()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If
                                End With
                            Catch ex As Exception
                                With Globals.ThisAddIn.Application
                                    .Cursor = Excel.XlMousePointer.xlDefault
                                End With
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                    End If

                End Using
            Catch ex As Exception
                ' Catches failures from the two copy queries, from opening the Access database,
                ' and from creating or saving the new workbook. It ends the progress bar and shows
                ' the message but leaves the form open.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception
            ' Reached for failures before the copy step, such as in the table-name setup or the
            ' DropIfExists calls. Like the inner Catch, it keeps the form open.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


End Class
