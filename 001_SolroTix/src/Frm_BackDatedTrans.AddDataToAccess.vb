Option Compare Text
Option Explicit On
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports PRISAREX_GRD
Imports Microsoft.Win32
Imports PRISAREX_PF
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

#Region "Sub:Functions"
    '*************************Different notes of modules*********************************************
    '''CharGaps Procedure conducts two tests: 
    'Character Gaps:First analysis of this test gaps in the Char field values. Both Alphabets/Special Char. 
    'FirstBox:FilterList box1 User selected Char Field which are the values for Bx_Cb1 and populated in this notepad for the analysis
    'Query is created which fetches the filterd values and record numbers against them 
    'SecondBox: Length of the field value which has some values, number count of the field is conducted, numbers count currently
    'supported upto 2 bytes. Which means if a charcter field first filed cont has value than count records will filter only those fields 
    'where second filed count has same length as of the first
    'Ex. If first field is a CUstomer Name and it has sme customer names than the gap analysis will only search records for the same 
    'customer name which have same number of characters also for e.g. A, AB, ABC, XY, XYZ 
    'It will count gaps for the AB and XY if numbering is in sequence or gaps
    '''GapsNumeric Procedure conducts two tests: 
    'Numeric Gaps: Integere ,Long or any numeric value which is forming a sequence. This procedure will find out the gaps in the sequence
    'Number of gaps wit summary of individual records which form part of the gap like 1010,1012,1015 will have a gap "11,14 of length 2
    '''AddDatatoAccess Procedure create two reports
    'TAg Back Dated Entries:Create a new field in the copy of the data and tag records where the date is not in sequence of Record ID or any primary field chosen by the user
    'Find Duplicate Entries: Data field in Access is taged Y as a tag followed by data extraction
#End Region
#Region "Gaps Analysis"
    ''' <summary>
    ''' Searches for gaps in a text field, using the character pattern of the first data value.
    ''' </summary>
    Protected Sub CharGaps()

        Dim charPattern As String = "^[a-zA-Z]"
        Dim numberPattern As String = "^[0-9]"
        Dim blankPattern As String = " "
        s = pathname
        Dim sd As String = Nothing
        Dim SecAttr As String = Nothing
        Dim chararray As Char()
        ' The chosen field's column is found by its row 1 header, and the value in row 2 is the
        ' only sample for the pattern. If no header matches or the sample is empty, SecAttr stays
        ' Nothing and the method shows a message and ends.
        For i As Integer = 0 To gCFOrderFields.Count - 1
            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).Value = cb_SelectGapField.SelectedItem.ToString Then
                SecAttr = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Value)
                Exit For
            End If
        Next

        If SecAttr Is Nothing Then
            EndProgressBar()
            MessageBox.Show("No value found for the selected field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        chararray = SecAttr.ToString()
        ' This builds a pattern with one letter per character of the sample value. A letter gives
        ' C, a digit gives N, and anything else also gives C. For example, "AB12-3" gives
        ' "CCNNCN".
        For x As Integer = 0 To chararray.Count() - 1
            Dim ReturnStr As String = Nothing
            ReturnStr = chararray(x)
            Dim charmatch As Match = Regex.Match(ReturnStr, charPattern)
            Dim numbermatch As Match = Regex.Match(ReturnStr, numberPattern)
            If charmatch.Success Then
                sd = sd & "C"
            ElseIf numbermatch.Success Then
                sd = sd & "N"
            Else
                sd = sd & "C"

            End If
        Next
        ' =================================================
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ' The Excel OLE DB provider addresses a worksheet as a table named after the sheet with a
        ' trailing "$".
        tabname = cb_SelectWorksheet.SelectedItem.ToString & "$"
        gReFirstFld = "[" & cb_SelectGapField.SelectedItem.ToString & "]"
        gReSecFld = sd
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
        GFName = "CharGaps"
        Try
            Dim fObj As New FrmNavigate
            With fObj
                ' A false return shows the shared error message. A true return with no rows shows
                ' "No Records Found", and nothing is written to the workbook.
                If FrmResultsEarlyBinding() = True Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    EndProgressBar()
                    Exit Sub
                End If
                EndProgressBar()

                .DataGridView1.DoubleBuffered(True)
                AddresulttoTemplateWorkBook(cDs.Tables(0), "Gap")
                .Dispose()
            End With
            ' =======================================================
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Searches for gaps in a numeric field between its minimum and maximum values.
    ''' </summary>
    Protected Sub GapsNumeric()
        Try
            EmptyGlobalVariables()
            gReActualcond = Nothing
            s = pathname
            tabname = cb_SelectWorksheet.SelectedItem.ToString & "$"

            ' The minimum and maximum are taken over the whole column and passed on as the range
            ' for the gap search.
            Dim sq As String = "select min([" & cb_SelectGapField.SelectedItem.ToString & "]) from [" & tabname & "]"
            DataExecution(s, sq)
            Dim MinVal As String = resultqry
            sq = "select max([" & cb_SelectGapField.SelectedItem.ToString & "]) from [" & tabname & "]"
            DataExecution(s, sq)
            Dim MaxVal As String = resultqry

            gReFirstFld = "[" & cb_SelectGapField.SelectedItem.ToString & "]"
            gReMinVal = MinVal
            gReMaxVal = MaxVal
            gRePeriodType = "1"
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            GFName = "NumGaps"

            Dim fObj As New FrmNavigate
            With fObj
                If FrmResultsEarlyBinding() = True Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End If
                EndProgressBar()
                .DataGridView1.DoubleBuffered(True)
                AddresulttoTemplateWorkBook(cDs.Tables(0), "Gap")
                .Dispose()
            End With

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()

        Catch ex As Exception
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#Region "Back Dated,Duplicate Entries ,CutOffTest"



    ''' <summary>
    ''' Copies the checked fields into a table in the local database, tags or extracts back-dated
    ''' and duplicate rows, writes each result to the template workbook, and then drops the table.
    ''' </summary>
    Protected Sub AddDataToAccess()

        ' First Create a BackdateEntries Table
        ' For Back Dated and Duplicate Entries
        Dim MSTName As String = Nothing

        Try
            Dim TName As String = cb_SelectWorksheet.SelectedItem.ToString
            ' The sheet name without "$" plus "_BD" names the working table, so "Sales" gives
            ' "Sales_BD". Dropping it first lets SELECT INTO create it again, even when an earlier
            ' run stopped before the drop at the end.
            MSTName = TName.Replace("$", "") & "_BD"
            ' Add some more fields to the list depends on the fields selected by the user

            Dim PrimFld As String = cb_SelectPrimaryField.SelectedItem.ToString
            Dim DateFld As String = cb_SelectDateField.SelectedItem.ToString
            ' With fields "Date" and "Amount", this gives "[Date],[Amount]". At least one field
            ' must be checked to form a valid select list.
            Dim AllSelectFields As List(Of String) = Lst_SelInputFld.CheckedItems.Cast(Of String)().ToList()
            Dim allFields As String = ""
            ' join with comma for sql query
            allFields = "[" & String.Join("],[", AllSelectFields) & "]"
            'fields quote
            DropIfExists(MSTName)
            ' With HDR=Yes, row 1 supplies the column names, so the checked field names must match
            ' the header text.
            Using excel_con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""Excel 12.0;HDR=Yes;""")
                Using cmd As New OleDbCommand()
                    cmd.Connection = excel_con
                    If rb_OriginalData.Checked = True Then
                        cmd.CommandText =
                            "Select " & allFields & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & MSTName & "] " +
                            "from [" & TName & "$]"
                    Else
                        ' Rows with a blank primary value come first, then the rest in ascending
                        ' primary order. The back-dated test compares rows by autocolumn, so the
                        ' order written here decides which rows count as earlier. With original
                        ' data, the sheet's own row order is kept instead.
                        cmd.CommandText =
                            "Select " & allFields & " Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & MSTName & "] " +
                        "from [" & TName & "$] order by IsNull([" & PrimFld & "]) DESC , [" & PrimFld & "]"
                    End If

                    If excel_con.State = ConnectionState.Open Then
                        excel_con.Close()
                    End If
                    excel_con.Open()
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()

                End Using
            End Using

            BDEntNAme = CheckListOfFieldName("BackDatedEntries")
            Using conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                conn.Open()
                Dim sR As String = Nothing
                Dim sCmd As New OleDbCommand

                sR = Nothing
                ' The autocolumn gives every copied row a sequence number. The back-dated tests
                ' treat a lower number as an earlier entry, so this step must run before them.
                sR = "Alter table [" & MSTName & "] add column autocolumn autoincrement"
                sCmd = New OleDbCommand(sR, conn)
                '************************************************************
                sCmd.ExecuteNonQuery()
                sCmd.Cancel()


                Dim dt As New DataTable()
                Dim da As OleDbDataAdapter

                ' In comments mode, the tags are written into the copy, and a full table with the
                ' tag columns is written as "BD_C". Without comments, the same conditions are only
                ' selected. If neither comments nor extraction is chosen, the copy is made and
                ' then dropped with no output.
                If chk_AddComments.Checked = True Then
                    If chk_DispBackDated.Checked = True Then
                        processThread.Show("Finding back dated entries...Please wait.")
                        sR = Nothing
                        ' The tag column is added only when comments are chosen. Untagged rows
                        ' keep a blank value, not "N".
                        sR = "Alter table [" & MSTName & "] add column " & BDEntNAme & " varchar"
                        sCmd = New OleDbCommand(sR, conn)
                        sCmd.ExecuteNonQuery()
                        sCmd.Cancel()
                        '***************BACK  date**************
                        sR = Nothing
                        ' A row is tagged Y when any row with a lower autocolumn has a later date.
                        ' For example, with dates 05-Jan, 10-Jan and 07-Jan in that order, only
                        ' the third row is tagged, because the second one is later. The first row
                        ' can never be tagged. A comparison with a blank date is never true, so
                        ' rows with no date are neither tagged nor cause tagging.
                        sR = "Update [" & MSTName & "] T1 Set T1.[" & BDEntNAme & "] = 'Y' where EXISTS " _
                        & "(SELECT T2.[" & PrimFld & "],T2.[" & DateFld & "] FROM [" & MSTName & "] T2 WHERE " _
                        & "T2.autocolumn < T1.autocolumn AND T2.[" & DateFld & "] > T1.[" & DateFld & "])"
                        sCmd = New OleDbCommand(sR, conn)
                        sCmd.ExecuteNonQuery()
                        sCmd.Cancel()

                        If Chk_ExtractResults.Checked = True Then
                            ' dt is reused for each query, so its rows and columns are cleared
                            ' before each fill. Otherwise the columns of one result would mix with
                            ' the next.
                            dt.Rows.Clear()
                            dt.Columns.Clear()
                            sR = Nothing
                            sR = "Select " & allFields & " from [" & MSTName & "] where [" & BDEntNAme & "] = 'Y'"
                            sCmd = New OleDbCommand(sR, conn)
                            da = New OleDbDataAdapter(sCmd)
                            da.Fill(dt)
                            sCmd.Cancel()
                            Try
                                dt.Columns.Remove("autocolumn")
                            Catch ex As Exception
                            End Try
                            AddresulttoTemplateWorkBook(dt, "BD_E")
                            Try
                                ' cDs is replaced after each result, so the audit log gets the row
                                ' count of that result alone. When both tests run, cDs ends
                                ' holding the last one.
                                cDs.Tables.Clear()
                                cDs.Tables.Add(dt)
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            Catch ex As Exception
                            End Try

                        End If
                        EndPrb()
                    End If
                    If chk_DispDuplicates.Checked = True Then
                        processThread.Show("Finding duplicates...Please wait.")

                        DupNAme = CheckListOfFieldName("Duplicates")

                        sR = Nothing
                        sR = "Alter table [" & MSTName & "] add column " & DupNAme & " varchar"
                        sCmd = New OleDbCommand(sR, conn)
                        sCmd.ExecuteNonQuery()
                        sCmd.Cancel()
                        '***************Duplicate date**************
                        sR = Nothing
                        ' Every row whose primary value occurs more than once is tagged, including
                        ' the first occurrence. For example, IDs 101, 102, 101 tag both 101 rows.
                        ' IN never matches a blank value, so rows with no primary value are not
                        ' tagged even when there are several of them.
                        sR = "Update [" & MSTName & "] T1 Set [" & DupNAme & "] = 'Y' " _
                            & "WHERE (((T1.[" & PrimFld & "]) In (SELECT [" & PrimFld & "] FROM " _
                            & "[" & MSTName & "] As Tmp GROUP BY [" & PrimFld & "] HAVING " _
                            & "Count(*)>1 )))"
                        sCmd = New OleDbCommand(sR, conn)
                        sCmd.ExecuteNonQuery()
                        sCmd.Cancel()

                        '******************Extract results ****************************

                        If Chk_ExtractResults.Checked = True Then
                            dt.Rows.Clear()
                            dt.Columns.Clear()
                            sR = Nothing
                            sR = "Select " & allFields & " from [" & MSTName & "] where [" & DupNAme & "] = 'Y'"

                            sCmd = New OleDbCommand(sR, conn)
                            da = New OleDbDataAdapter(sCmd)
                            da.Fill(dt)
                            sCmd.Cancel()
                            AddresulttoTemplateWorkBook(dt, "Dup")
                            Try
                                cDs.Tables.Clear()
                                cDs.Tables.Add(dt)
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            Catch ex As Exception
                            End Try
                        End If
                        EndPrb()
                    End If
                    '***************New table having new comments**************
                    dt.Rows.Clear()
                    dt.Columns.Clear()
                    sR = Nothing
                    Dim NewFields As String = ""
                    ''''''''create anew query
                    NewFields = allFields
                    ' Tag columns are appended only for the tests that ran, matching the columns
                    ' added above.
                    If chk_DispBackDated.Checked = True Then
                        NewFields = NewFields & "," & BDEntNAme
                    End If
                    If chk_DispDuplicates.Checked = True Then

                        NewFields = NewFields & "," & DupNAme
                    End If

                    Try
                        NewFields = NewFields.TrimEnd(","c)
                    Catch ex As Exception

                    End Try

                    sR = "Select " & NewFields & " from [" & MSTName & "]"

                    sCmd = New OleDbCommand(sR, conn)
                    da = New OleDbDataAdapter(sCmd)
                    da.Fill(dt)
                    sCmd.Cancel()
                    AddresulttoTemplateWorkBook(dt, "BD_C")
                    Try
                        cDs.Tables.Clear()
                        cDs.Tables.Add(dt)
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    Catch ex As Exception
                    End Try
                Else
                    If chk_AddComments.Checked = False Then
                        If Chk_ExtractResults.Checked = True Then
                            If chk_DispBackDated.Checked = True Then
                                processThread.Show("Extracting back dated entries...Please wait.")
                                dt.Rows.Clear()
                                dt.Columns.Clear()
                                sR = Nothing
                                sR = "Select " & allFields & " from [" & MSTName & "] T1 where EXISTS " _
                                & "(SELECT [" & PrimFld & "] FROM [" & MSTName & "] T2 WHERE " _
                                & "T2.autocolumn < T1.autocolumn AND T2.[" & DateFld & "] > T1.[" & DateFld & "])"
                                sCmd = New OleDbCommand(sR, conn)
                                da = New OleDbDataAdapter(sCmd)
                                da.Fill(dt)
                                sCmd.Cancel()
                                AddresulttoTemplateWorkBook(dt, "BD")
                                Try
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dt)
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                Catch ex As Exception
                                End Try
                                EndPrb()
                            End If

                            If chk_DispDuplicates.Checked = True Then
                                processThread.Show("Extracting duplicates...Please wait.")
                                dt.Rows.Clear()
                                dt.Columns.Clear()
                                sR = Nothing
                                sR = "Select " & allFields & " from [" & MSTName & "] T1 WHERE " _
                               & "(((T1.[" & PrimFld & "]) In (SELECT [" & PrimFld & "] FROM " _
                               & "[" & MSTName & "] As Tmp GROUP BY [" & PrimFld & "] HAVING " _
                               & "Count(*)>1 )))"
                                sCmd = New OleDbCommand(sR, conn)
                                da = New OleDbDataAdapter(sCmd)
                                da.Fill(dt)
                                sCmd.Cancel()
                                AddresulttoTemplateWorkBook(dt, "Dup")
                                Try
                                    cDs.Tables.Clear()
                                    cDs.Tables.Add(dt)
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                Catch ex As Exception
                                End Try
                                EndPrb()
                            End If
                        End If
                    End If
                End If
            End Using
            DropIfExists(MSTName)
        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If MSTName IsNot Nothing Then
                DropIfExists(MSTName)
            End If
        End Try
    End Sub
#End Region
#Region "NumFormat"
    ''' <summary>
    ''' Formats each sheet column by its header: number, text or accounting.
    ''' </summary>
    Protected Sub GetNumberFormatofAllColumns()
        Try

            Dim NumVal As String = ""
            Dim CharVal As String = ""
            ' Headers are read from row 1 of each column in the used range. Selecting each column
            ' changes the user's current selection.
            For i As Object = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count 'use the number of columns in the excel sheet you want to check
                ' Address(True, False) makes the row absolute and the column relative. Column 28
                ' gives "AB$1", and splitting on "$" leaves "AB" for the Columns range.
                Dim charactPosition As String = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Address(True, False), "$", -1, CompareMethod.Text)(0)
                NumVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value

                ' The three lists are checked in turn. A header found in more than one list gets
                ' each format, so the later one wins: accounting over text over number.
                If NumField.Contains(NumVal) = True Then  'compare to array of str to check
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(charactPosition & ":" & charactPosition).Select()
                    ' The "0" format shows whole numbers, so 12.6 displays as 13 while the cell
                    ' keeps 12.6.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                End If

                If charFields.Contains(NumVal) = True Then  'compare to array of str to check
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(charactPosition & ":" & charactPosition).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft
                End If

                If AccField.Contains(NumVal) = True Then  'compare to array of str to check
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(charactPosition & ":" & charactPosition).Select()
                    ' This accounting format uses two decimals and a thousands separator. It shows
                    ' 1234.5 as 1,234.50, -20 as (20.00), and zero as a dash.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "_(* #,##0.00_);_(* (#,##0.00);_(* ""-""??_);_(@_)"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
