' Builds report queries for an Office add-in and saves report templates, using shared fields of
' GlobalVariable1 as both input and output. GetCompanyName and GetCompanyNumber read Company rows
' through the ODBC DSN that matches the process's pointer size and store the result in shared
' fields. When that connection fails, they restore the host's UI, check for a running process and
' may offer to kill it and start a troubleshooter. Insert_Into_TC_Template_Table refreshes the
' company number, writes a template row and then one queued row per staged DataTable row, linked
' by the Temp_ID it reads back. DB_Summary, InOut_Flow and Monthly_Report1 only build and return
' SELECT text from tabname, gReActualcond and the chosen field names, and set DrilFileName to
' tabname. Option Compare Text makes every string "=" test here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports SoftCAAT_Common.Common
Imports SoftCAAT_Common.Utility
Imports SoftCAAT_GridControl.Grid
Imports T_CAAT.CommonUtility
Imports Wincer_HtmlTextEditor.HtmlEditor
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.Management
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Linq
Imports System.Data

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Reads $Name from each Company row and stores the value from the last row read in
    ''' gReFirstFld. If the query returns no rows, companyname stays Nothing and gReFirstFld becomes
    ''' Nothing. On failure gReFirstFld is left unchanged.
    ''' </summary>
    Public Shared Sub GetCompanyName()
        Try
            'Get Companies             
            Dim objOdbcconn As New OdbcConnection
            Dim companyname As String = Nothing

            Try
                Dim IntPtr As IntPtr
                ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, so the DSN follows
                ' the bitness of the host process. Any other size leaves the unconfigured
                ' connection, and Open throws into the Catch below.
                If IntPtr.Size = 4 Then
                    objOdbcconn = New OdbcConnection("DSN=TallyODBC_9000;")
                ElseIf IntPtr.Size = 8 Then
                    objOdbcconn = New OdbcConnection("DSN=TallyODBC64_9000;")
                End If
                objOdbcconn.Open()
                Dim cmd As OdbcCommand = New OdbcCommand("Select $Name from Company", objOdbcconn)
                Dim dataR As OdbcDataReader = cmd.ExecuteReader()
                While dataR.Read()
                    ' Each row overwrites companyname, so when several companies are returned only
                    ' the last one is kept.
                    companyname = dataR(0)
                End While
                dataR.Close()
                objOdbcconn.Close()
                gReFirstFld = companyname
            Catch ex As Exception
                ' Restores the UI before any dialog is shown: httpreplace runs, the progress bar
                ' is ended and host screen updating is switched back on.
                httpreplace()
                EndProgressBar()
                globals.ThisAddIn.Application.ScreenUpdating = True
                Dim proc() As System.Diagnostics.Process = Process.GetProcessesByName("tally")
                ' No process with that name means the data source is simply not running. Otherwise
                ' the failure is treated as a bitness mismatch.
                If proc.Length = 0 Then
                    MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Try
                        Dim BitArchitecture As Integer = 0
                        Dim intPtr As IntPtr
                        ' BitArchitecture records this process's bitness, 32 or 64, and is passed
                        ' to the troubleshooter.
                        If intPtr.Size = 4 Then
                            BitArchitecture = 32
                        ElseIf intPtr.Size = 8 Then
                            BitArchitecture = 64
                        End If
                        Dim result As DialogResult = MessageBox.Show("Tally & Excel bit architecture mismatch detected. Click YES to resolve this issue or NO to do it later", "T-CAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If (result = DialogResult.Yes) Then
                            If proc.Length > 0 Then
                                Dim Message As DialogResult = MessageBox.Show("To resolve this issue Tally needs to be closed, Would you like to continue.Click YES to resolve this issue or No to do it later", "T-CAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                If Message = Windows.Forms.DialogResult.Yes Then
                                    ' Matching processes are killed only after the user answers
                                    ' Yes twice, and only then is the troubleshooter opened. Any
                                    ' exception in this block is swallowed by the empty Catch.
                                    For Each p As Process In proc
                                        p.Kill()
                                    Next
                                    Dim Frm_UserType1 As New Frm_UserType()
                                    Frm_UserType1.Call_TCAAT_Trouble_Shooter(BitArchitecture)
                                End If
                            End If
                        Else
                            Exit Sub
                        End If
                    Catch
                    End Try
                End If
                Exit Sub
            End Try
        Catch ex As Exception

            ' Reached only when something outside the inner Try throws, because the inner Catch
            ' handles every ODBC failure itself.
            httpreplace()
            EndProgressBar()
            globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("Please Select atleast one Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End Try

    End Sub
    ''' <summary>
    ''' Saves one TCT_Template_Creation row, then one TCAAT_MultiThread row per row of
    ''' TCT_Insert_Template_Datatable, all on a single OleDb connection. Any failure ends in one
    ''' generic message box. Rows already inserted are kept.
    ''' </summary>
    Public Shared Sub Insert_Into_TC_Template_Table(TemplateName As String, TemplateType As String, Template_Heading As String, FileInfo As Boolean, Enterpriseinfo As Boolean, IndexSheet As Boolean, ResultWorkBookPath As String, ResultWorkbookOpenStatus As Boolean)
        Try

            ' Both condition globals are changed from Nothing to an empty string before the save.
            If IsNothing(ALgReActualcond) Then
                ALgReActualcond = ""
            End If
            If IsNothing(ALgReCondtoDisp) Then
                ALgReCondtoDisp = ""
            End If

            Dim Qry As String = Nothing

            Try
                GetCompanyNumber()
            Catch ex As Exception

            End Try

            Dim ConStr As New OleDbConnection
            ConStr.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"


            ConStr.Open()
            Try

                ' O is today's date at midnight. The same value, formatted MM/dd/yyyy, is written
                ' as Performed_Date and later used to find the new row.
                Dim O As DateTime = DateTime.Now.Date
                Qry = Nothing
                ' OleDb binds "?" placeholders by position, not by name. The four AddWithValue
                ' calls below must therefore follow the placeholder order: name, type, heading,
                ' workbook path. The Boolean arguments are concatenated into the text as True or
                ' False, and Test_Type is fixed at 1.
                Qry = "Insert Into [TCT_Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status]) values (?,?,?,'" & O.ToString("MM/dd/yyyy") & "'," & FileInfo & "," & Enterpriseinfo & "," & IndexSheet & ",1,?," & ResultWorkbookOpenStatus & ")"
                Using InsCMD As New OleDbCommand(Qry)
                    Using InsDap As New OleDbDataAdapter
                        With InsCMD
                            .Connection = ConStr
                            ' Each If(x, "") call turns a Nothing argument into an empty string,
                            ' so no placeholder is bound to Nothing.
                            .Parameters.AddWithValue("@TemplateName", If(TemplateName, ""))
                            .Parameters.AddWithValue("@TemplateType", If(TemplateType, ""))
                            .Parameters.AddWithValue("@TemplateHeading", If(Template_Heading, ""))
                            .Parameters.AddWithValue("@ResultWorkBookPath", If(ResultWorkBookPath, ""))
                            .ExecuteNonQuery()
                        End With
                    End Using
                End Using


                Qry = Nothing
                ' The new row's id is taken as the highest Temp_ID among rows dated today.
                Qry = "Select max(Temp_ID) from [TCT_Template_Creation] where  [Performed_Date] = cdate('" & O.ToString("MM/dd/yyyy") & "') "

                Dim UniqueReader As OleDbDataReader
                Using UniqueCMD As New OleDbCommand(Qry)
                    With UniqueCMD
                        .Connection = ConStr
                        UniqueReader = .ExecuteReader()
                        ' If no row is returned, Temp_ID keeps its previous value, and the child
                        ' rows below are linked to that value.
                        While UniqueReader.Read()
                            Temp_ID = UniqueReader.Item(0)
                        End While
                        UniqueReader.Close()
                    End With
                End Using
                ' For each staged row, columns 0 to 9 fill the first ten placeholders in order,
                ' Function_Name through EndDate. Task_Date is skipped because Now() supplies it,
                ' and Temp_ID is inlined as a number. With CompanyNumber last, each command gets
                ' 11 parameters. A row with fewer than 10 columns throws at row(ColIndex) and ends
                ' the loop.
                For Each row As DataRow In TCT_Insert_Template_Datatable.Rows
                    Qry = Nothing
                    Qry = "Insert into [TCAAT_MultiThread] ([Function_Name],[CompanyName],[Query_SOAP_Req],[Cond],[CheckOptions],[MonthWise],[IncrVal],[VchType],[Task_Date],[StartDate],[EndDate],[TCT_Temp_ID],[CompanyNumber]) Values (?,?,?,?,?,?,?,?,Now(),?,?," & Temp_ID & ",?)"
                    Using InsCMD As New OleDbCommand(Qry)
                        Using InsDap As New OleDbDataAdapter
                            With InsCMD
                                .Connection = ConStr
                                For ColIndex As Integer = 0 To 9
                                    .Parameters.AddWithValue("@Col" & ColIndex, row(ColIndex).ToString)
                                Next
                                .Parameters.AddWithValue("@CompanyNumber", If(TCAAT_CompanyNumber, ""))
                                .ExecuteNonQuery()
                            End With
                        End Using
                    End Using
                Next
            Finally
                ' Runs even when an insert throws. The exception then reaches the outer Catch and
                ' its message box.
                ConStr.Close()
            End Try

        Catch ex As Exception
            NoHeaderMsgBox("Error in saving template details.")
        End Try
    End Sub

    ''' <summary>
    ''' Clears TCAAT_CompanyNumber, then joins $CompanyNumber from every Company row with commas.
    ''' For example, rows 10001 and 10002 give "10001,10002," and then "10001,10002" after TrimEnd.
    ''' </summary>
    Public Shared Sub GetCompanyNumber()
        TCAAT_CompanyNumber = Nothing
        Try

            'Get Companies 
            Dim objOdbcconn As New OdbcConnection
            Dim companyname As String = Nothing
            Try
                Dim IntPtr As IntPtr
                If IntPtr.Size = 4 Then
                    objOdbcconn = New OdbcConnection("DSN=TallyODBC_9000;")
                ElseIf IntPtr.Size = 8 Then
                    objOdbcconn = New OdbcConnection("DSN=TallyODBC64_9000;")
                End If
                objOdbcconn.Open()
                Dim cmd As OdbcCommand = New OdbcCommand("Select $CompanyNumber from Company", objOdbcconn)
                Dim dataR As OdbcDataReader = cmd.ExecuteReader()
                While dataR.Read()
                    companyname = companyname & dataR(0) & ","
                End While
                dataR.Close()
                objOdbcconn.Close()
                ' With no Company rows, companyname is still Nothing, so TrimEnd throws and
                ' control passes to the Catch below, leaving TCAAT_CompanyNumber as Nothing.
                companyname = companyname.TrimEnd(",")
                TCAAT_CompanyNumber = companyname
            Catch ex As Exception
                ' Recovery works exactly as in GetCompanyName: the UI is restored, the process is
                ' checked, and the user may be offered the kill-and-troubleshoot path.
                httpreplace()
                EndProgressBar()
                globals.ThisAddIn.Application.ScreenUpdating = True
                Dim proc() As System.Diagnostics.Process = Process.GetProcessesByName("tally")
                If proc.Length = 0 Then
                    MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Try
                        Dim BitArchitecture As Integer = 0
                        Dim intPtr As IntPtr
                        If intPtr.Size = 4 Then
                            BitArchitecture = 32
                        ElseIf intPtr.Size = 8 Then
                            BitArchitecture = 64
                        End If
                        Dim result As DialogResult = MessageBox.Show("Tally & Excel bit architecture mismatch detected. Click YES to resolve this issue or NO to do it later", "T-CAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If (result = DialogResult.Yes) Then
                            If proc.Length > 0 Then
                                Dim Message As DialogResult = MessageBox.Show("To resolve this issue Tally needs to be closed, Would you like to continue.Click YES to resolve this issue or No to do it later", "T-CAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                If Message = Windows.Forms.DialogResult.Yes Then
                                    For Each p As Process In proc
                                        p.Kill()
                                    Next
                                    Dim Frm_UserType1 As New Frm_UserType()
                                    Frm_UserType1.Call_TCAAT_Trouble_Shooter(BitArchitecture)
                                End If
                            End If
                        Else
                            Exit Sub
                        End If
                    Catch
                    End Try
                End If
                Exit Sub
            End Try
        Catch ex As Exception

            httpreplace()
            EndProgressBar()
            globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("Please Select atleast one Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Opens and immediately closes the report data source to prove it can be reached. In demo mode
    ''' (gREeCAATDemo) that is the Access database. Otherwise it is the workbook at path s, read
    ''' with HDR=YES so its first row supplies column names. A failure shows a message and ends the
    ''' progress bar, but nothing is returned or rethrown.
    ''' </summary>
    Public Shared Sub Connectioncheck_Report()
        Try


            If gREeCAATDemo = True Then
                'CONSUMER
                Dim ConnExcelCons As New OleDbConnection
                ConnExcelCons = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                ConnExcelCons.Open()
                ConnExcelCons.Close()
            Else
                'ENTERPRISE
                Dim ConnExcel As New OleDbConnection
                ConnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ConnExcel.Open()
                ConnExcel.Close()
            End If

        Catch ex As Exception

            NoHeaderMsgBox("Error in connecting data source.")
            EndProgressBar()

        End Try
    End Sub

    ''' <summary>
    ''' Makes two passes over the filtered table. The first gets the grand total of each field in
    ''' DB_SecondFld, and the second counts the filtered rows. It then builds, without running it, a
    ''' query grouped by DB_FirstFld with a row count and count percentage per group, plus each
    ''' field's sum and its percentage of that field's grand total. It returns Nothing if the final
    ''' step throws.
    ''' </summary>
    Public Shared Function DB_Summary() As String
        Dim DB_Summary_Qry As String = Nothing
        Try
            Dim ConnExcel As New OleDbConnection
            If gREeCAATDemo = True Then
                ConnExcel = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Else
                ConnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ConnExcel.Open()
            'FetchSecondColumndata data and calculating percentage'''''' 
            Dim AgeingQuery As New OleDbCommand
            Dim AgeingReader As OleDbDataReader
            Dim Fld2Value As String = ""
            Dim secondValues As New ArrayList
            Dim Fld1Names As String
            Dim Fld2Names As String = ""
            Dim Fld2Quer As String = ""

            Dim AgeingQuery2 As OleDbCommand
            Dim AgeingReader2 As OleDbDataReader
            Dim CountTotal As Long
            Try
                ' Splits DB_SecondFld on commas. For example, "Amount,Tax" becomes Fld2Names
                ' "sum([Amount]),sum([Tax])".
                Dim SecondFlds() As String = DB_SecondFld.Split(",")
                For i As Integer = 0 To SecondFlds.Count - 1
                    Fld2Names = Fld2Names + "sum([" + SecondFlds.ElementAt(i) + "]),"
                    Fld2Quer = Fld2Quer + "," + SecondFlds.ElementAt(i) + ""
                Next
                Fld2Names = Fld2Names.TrimEnd(",")
                Fld2Quer = Fld2Quer.TrimEnd(",")
                ' gReActualcond is appended verbatim after the table name, so it must be empty or
                ' a complete clause such as a WHERE clause. The same text is reused in every query
                ' below, so all totals and groups use the same filter.
                Fld1Names = "select " & AddSQLQuotes(Fld2Names) & " from [" & tabname & "] " & gReActualcond & ""
                AgeingQuery = New OleDbCommand(Fld1Names, ConnExcel)
                AgeingReader = AgeingQuery.ExecuteReader()
                ' A single Read is enough, because an aggregate without GROUP BY returns exactly
                ' one row.
                Dim Fld_Val As String = AgeingReader.Read().ToString()
                Dim Fld1Value As Decimal
                For i = 1 To AgeingReader.FieldCount()
                    ' Each total keeps its fraction (a Null total, when no row passes
                    ' gReActualcond, counts as 0) and is embedded in the query text in the
                    ' invariant culture.
                    Fld1Value = If(IsDBNull(AgeingReader(i - 1)), 0D, CDec(AgeingReader(i - 1)))
                    ' A zero total is stored as "1" so the later division has a non-zero divisor.
                    ' For example, totals 2500.5 and 0 become "2500.5" and "1".
                    secondValues.Add(IIf(Fld1Value = 0, "1", Fld1Value.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next
                AgeingReader.Close()
                For i As Integer = 0 To SecondFlds.Count - 1
                    Try
                        ' secondValues(i) lines up with SecondFlds(i) because the reader's columns
                        ' follow the order of the sum list. For Amount, this adds sum([Amount]) as
                        ' [SumOfAmount] and sum([Amount])*100.00000/2500.5 as
                        ' [PercentageOfAmount]. A missing index is caught, written to the console,
                        ' and that field is skipped.
                        Fld2Value = Fld2Value + "sum([" + SecondFlds.ElementAt(i) + "]) as [SumOf" + SecondFlds.ElementAt(i) + "] ,sum([" + SecondFlds.ElementAt(i) + "])*100.00000/" & secondValues(i) & " as [PercentageOf" & SecondFlds.ElementAt(i) & "],"
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                Next
                Fld2Value = Fld2Value.TrimEnd(",")

            Catch ex As Exception

            End Try
            ' Uses the same filter as the grouped query, so the count percentages across all
            ' groups add up to 100.
            Dim CountTotalQuery As String = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & "" + ""

            Try
                AgeingQuery2 = New OleDbCommand(CountTotalQuery, ConnExcel)
                AgeingReader2 = AgeingQuery2.ExecuteReader()
                AgeingReader2.Read()
                CountTotal = AgeingReader2(0)
                AgeingReader2.Close()
            Finally
                ' Runs even if the count query throws. The outer Catch then leaves DB_Summary_Qry
                ' as Nothing.
                ConnExcel.Close()
            End Try

            ' Builds a name that can be used inside aliases. For example, "[Party Name]" becomes
            ' "PartyName", giving ClassifyOn_PartyName and CountOfPartyName. Only a leading single
            ' quote is trimmed.
            Dim FirFldWthoutCharacters As String = DB_FirstFld
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimStart("[")
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimEnd("]")
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimStart("'")
            FirFldWthoutCharacters = FirFldWthoutCharacters.Replace(" ", "")


            ' Fld2Value is empty when building the sum columns failed, so only the count columns
            ' are produced. In Access SQL, IsNull returns True or False and never Null, so
            ' COUNT(isnull(x)) counts every row in a group, including rows where x is Null.
            ' CountTotal gets ".00000" appended, so 12 becomes 12.00000, and a group of 3 rows
            ' gives 3*100.00000/12.00000 = 25.
            If Fld2Value = "" Then
                DB_Summary_Qry = "Select  " & DB_FirstFld + " as ClassifyOn_" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + ")) as CountOf" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + "))*100.00000/" & CountTotal & ".00000    as PercentageOf" & FirFldWthoutCharacters + " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld + " order by " & DB_FirstFld + " Asc"

            Else
                DB_Summary_Qry = "Select  " & DB_FirstFld + " as ClassifyOn_" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + ")) as CountOf" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + "))*100.00000/" & CountTotal & ".00000    as PercentageOf" & FirFldWthoutCharacters + "," & Fld2Value & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld + " order by " & DB_FirstFld + " Asc"
            End If

        Catch ex As Exception

        End Try
        ' Set even when building the query failed, so DrilFileName always names the last table
        ' reported on.
        DrilFileName = tabname
        Return DB_Summary_Qry
    End Function
    ''' <summary>
    ''' Works like DB_Summary, but DB_SecondFld is treated as one field and is not split. That
    ''' yields at most one sum column and one percentage column. The count query here is not wrapped
    ''' in its own Try, so any failure goes straight to the outer Catch and the function returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function InOut_Flow() As String
        Dim DB_InOut_Qry As String = Nothing
        Try
            Dim ConnExcel As New OleDbConnection
            If gREeCAATDemo = True Then
                ConnExcel = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ConnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ConnExcel.Open()
            'FetchSecondColumndata data and calculating percentage'''''' 
            Dim AgeingQuery As New OleDbCommand
            Dim AgeingReader As OleDbDataReader
            Dim Fld2Value As String = ""
            Dim secondValues As New ArrayList
            Dim Fld1Names As String
            Dim Fld2Names As String = ""
            Dim Fld2Quer As String = ""

            Dim AgeingQuery2 As OleDbCommand
            Dim AgeingReader2 As OleDbDataReader
            Dim CountTotal As Long
            Try
                ' For example, DB_SecondFld "Amount" gives "sum([Amount])".
                Fld2Names = Fld2Names + "sum([" + DB_SecondFld + "]),"
                Fld2Quer = Fld2Quer + "," + DB_SecondFld + ""
                Fld2Names = Fld2Names.TrimEnd(",")
                Fld2Quer = Fld2Quer.TrimEnd(",")
                Fld1Names = "Select " & AddSQLQuotes(Fld2Names) & " from [" & tabname & "] " & gReActualcond & ""
                AgeingQuery = New OleDbCommand(Fld1Names, ConnExcel)
                AgeingReader = AgeingQuery.ExecuteReader()
                Dim Fld_Val As String = AgeingReader.Read().ToString()
                Dim Fld1Value As Decimal
                For i = 1 To AgeingReader.FieldCount()
                    Fld1Value = If(IsDBNull(AgeingReader(i - 1)), 0D, CDec(AgeingReader(i - 1)))
                    ' As in DB_Summary, a Null or zero total becomes "1" so the division below
                    ' never uses zero.
                    secondValues.Add(IIf(Fld1Value = 0, "1", Fld1Value.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next
                AgeingReader.Close()
                Try
                    ' Index 0 is used because only one total was read.
                    Fld2Value = Fld2Value + "sum([" + DB_SecondFld + "]) as [SumOf" + DB_SecondFld + "] ,sum([" + DB_SecondFld + "])*100.00000/" & secondValues(0) & " as [PercentageOf" & DB_SecondFld & "],"
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
                Fld2Value = Fld2Value.TrimEnd(",")

            Catch ex As Exception

            End Try
            Dim CountTotalQuery As String = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & "" + ""

            AgeingQuery2 = New OleDbCommand(CountTotalQuery, ConnExcel)
            AgeingReader2 = AgeingQuery2.ExecuteReader()
            AgeingReader2.Read()
            CountTotal = AgeingReader2(0)
            AgeingReader2.Close()
            ConnExcel.Close()

            Dim FirFldWthoutCharacters As String = DB_FirstFld
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimStart("[")
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimEnd("]")
            FirFldWthoutCharacters = FirFldWthoutCharacters.TrimStart("'")
            FirFldWthoutCharacters = FirFldWthoutCharacters.Replace(" ", "")

            ' The same count columns as DB_Summary are built. The sum columns are added only when
            ' Fld2Value was built.
            If Fld2Value = "" Then

                DB_InOut_Qry = "select  " & DB_FirstFld + " as ClassifyOn_" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + ")) as CountOf" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + "))*100.00000/" & CountTotal & ".00000    as PercentageOf" & FirFldWthoutCharacters + " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld + " order by " & DB_FirstFld + " Asc"

            Else
                DB_InOut_Qry = "select  " & DB_FirstFld + " as ClassifyOn_" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + ")) as CountOf" & FirFldWthoutCharacters + ",COUNT(isnull(" & DB_FirstFld + "))*100.00000/" & CountTotal & ".00000    as PercentageOf" & FirFldWthoutCharacters + "," & Fld2Value & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld + " order by " & DB_FirstFld + " Asc"
            End If

        Catch ex As Exception

        End Try
        DrilFileName = tabname
        Return DB_InOut_Qry
    End Function


    ''' <summary>
    ''' Returns SQL that buckets rows by calendar month of gReFirstFld. The inner query turns each
    ''' date into a month offset with datediff('m', 0, date), counting from the Access zero date.
    ''' The outer query turns that offset back into a month abbreviation and a year with dateadd,
    ''' format and datepart. gRePeriodType supplies the outer aggregate list and gReSecFld the inner
    ''' columns.
    ''' </summary>
    Public Shared Function Monthly_Report1() As String
        Dim Month_Qry As String = Nothing
        ' Comparing a String to Nothing with "=" is also True for an empty string, so both Nothing
        ' and "" skip the trim. Any other value loses its trailing commas, so the group list can
        ' be pasted into GROUP BY.
        If gReGroupBy = Nothing Then
        Else
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        Try
            ' The placeholder text means no group field was chosen, so rows are grouped by
            ' MonthOffset alone. Because Option Compare Text is on, the match ignores case. An
            ' empty or Nothing gReGroupBy falls to the empty branch, and Month_Qry is returned as
            ' Nothing.
            If gReGroupBy = "[Please select group by field]" Then
                ' Rows whose date is Null get a Null MonthOffset, and the iif calls show them with
                ' a blank Month and Year. Ordering by MonthOffset keeps the months in date order
                ' rather than alphabetical order.
                Month_Qry = "SELECT  iif(x.MonthOffset is null,""""," +
                              "(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] " +
                              ",iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " + gRePeriodType +
                             " FROM (SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld + "" +
                             "  FROM [" & tabname & "] " + gReActualcond + ") x GROUP BY " +
                             "MonthOffset ORDER BY MonthOffset"

            ElseIf gReGroupBy = Nothing Then
            Else
                ' With group fields, gReGroupBy is added to the inner select and to GROUP BY after
                ' MonthOffset, and gReGroupByQry is added to the outer select list. Each month
                ' therefore yields one row per group value.
                Month_Qry = "SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] ,  " +
                            "iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " + gRePeriodType + "," + gReGroupByQry +
                            " FROM (SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset, " + gReSecFld + "," + gReGroupBy + "" +
                            "  FROM [" & tabname & "] " + gReActualcond + ") x GROUP BY " +
                            "MonthOffset," + gReGroupBy + " ORDER BY MonthOffset "

            End If
        Catch ex As Exception

        End Try
        ' As in the other builders, DrilFileName is set to tabname even when no query text was
        ' built.
        DrilFileName = tabname
        Return Month_Qry

    End Function

End Class
