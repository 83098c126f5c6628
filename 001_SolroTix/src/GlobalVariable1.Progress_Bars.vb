' Shows and closes the shared processThread status message for long-running work, and records
' finished tasks in an Access audit log. Nearly every Start or Prog method first calls EndPrb to
' close any message already up, then calls processThread.Show with its own text. The bare Show
' methods (StartPrB, MTBMsg1, StartApr and the like) skip the close, and each has a wrapper that
' closes first. AddToAuditLog closes the message and passes its count to InsertToAuditLog, which
' reads shared fields (s, tabname, GFName, the ALgRe* values) and writes one ReRunMst row and one
' eCAATActLog row. EmptyAuditLogVariables resets those ALgRe* fields, and Option Compare Text
' makes string comparisons in this file ignore case.
Option Compare Text
Imports Microsoft.office.Core
Imports System.Security.Cryptography
Imports PRISAREX_PF

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Every Try/Catch in these methods swallows the exception, so a failure to close or show the
    ''' message never reaches the caller; the same pattern repeats below.
    ''' </summary>
    Public Shared Sub Prog_ColWise_1Cond()
        Try
            Call EndPrb()
            processThread.Show("Loading Results...With 1 Conditions")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_Consolidate()
        Try
            Call EndPrb()
            ' The doubled quotes put literal quote marks around Consolidated in the text that is
            ' shown.
            processThread.Show("Loading Results...""Consolidated""")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Prog_Sum_Primary()
        Try
            Call EndPrb()
            ' Example: with GSTR2_PrimaryFile = "Books" the text reads Loading
            ' Results..."Summarized on Books", with the file name inside quote marks.
            processThread.Show("Loading Results...""Summarized on " & GSTR2_PrimaryFile & """")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Prog_Sum_Secondary()
        Try
            Call EndPrb()
            processThread.Show("Loading Results...""Summarized on " & GSTR2_SecondaryFile & """")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike calling RedAloud directly, this closes any current message before showing the
    ''' playback text.
    ''' </summary>
    Public Shared Sub StartRedAloud()
        Try
            EndPrb()
            Call RedAloud()
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub RedAloud()
        Try
            processThread.Show("Playing... To stop minimize the workbook")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Download_Msg()
        Try
            Call EndPrb()
            processThread.Show("Downloading... Please wait...")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Prog_Inc_Primary_Desc_Secondary()
        Try
            Call EndPrb()
            ' The primary file is named as the increase side here; Prog_Inc_Seconday_Desc_Primary
            ' below swaps the two file names in the same text.
            processThread.Show("Loading Results...""Increase In " & GSTR2_PrimaryFile & "/Decrease In " & GSTR2_SecondaryFile & """")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Prog_Inc_Seconday_Desc_Primary()
        Try
            Call EndPrb()
            processThread.Show("Loading Results...""Increase In " & GSTR2_SecondaryFile & "/Decrease In " & GSTR2_PrimaryFile & """")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same close-then-show pair as the other wrappers, using the generic text from StartPrB.
    ''' </summary>
    Public Shared Sub STartProgressBar()
        Try
            Call EndPrb()
            Call StartPrB()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each StartProb_ period method below follows this close-then-show pattern, with its own
    ''' period named in the text.
    ''' </summary>
    Public Shared Sub StartProb_Day()
        Try
            Call EndPrb()
            processThread.Show("Loading Day Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_DayOfWeek()
        Try
            Call EndPrb()
            processThread.Show("Loading Day of Week Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_Month()
        Try
            Call EndPrb()
            processThread.Show("Loading Month Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_Quarter()
        Try
            Call EndPrb()
            processThread.Show("Loading Quarter Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_Year()
        Try
            Call EndPrb()
            processThread.Show("Loading Year Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_DayOfMonth()
        Try
            Call EndPrb()
            processThread.Show("Loading Day of Month Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartProb_WeekOfYear()
        Try
            Call EndPrb()
            processThread.Show("Loading Week of Year Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows without closing first; use STartProgressBar when a message may already be open.
    ''' </summary>
    Public Shared Sub StartPrB()
        Try
            processThread.Show("Loading Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Central close used by every wrapper and, through EndProgressBar, by AddToAuditLog and
    ''' AddToAuditLog1; any error from Close is swallowed here.
    ''' </summary>
    Public Shared Sub EndPrb()
        Try
            processThread.Close()
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub EndProgressBar()
        ' No Try of its own is needed because EndPrb already catches everything.
        Call EndPrb()
    End Sub
    ''' <summary>
    ''' Closes first, then shows the data-fetch text; StartProgressBar2 does the same with the
    ''' ledger-name text.
    ''' </summary>
    Public Shared Sub StartProgressBar1()
        Try
            Call EndPrb()
            Call StartPrB1()
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartPrB1()
        Try
            processThread.Show("Getting Data from Tally...Please Wait")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartProgressBar2()
        Try
            Call EndPrb()
            Call StartPrB2()
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub StartPrB2()
        Try
            processThread.Show("Loading Data with Ledger Name from Tally...Please Wait")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub MTBMsg1()
        Try
            processThread.Show("Importing Trial Balances of Selected Companies...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Closes first, then shows the trial-balance import text from MTBMsg1.
    ''' </summary>
    Public Shared Sub StartMTBMsg1()
        Try
            Call EndPrb()
            Call MTBMsg1()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub MTB_Append()
        Try
            processThread.Show("Files are being Appended...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' MTB_Append and MTB_Consolidate each have a Start wrapper like this one that closes first.
    ''' </summary>
    Public Shared Sub StartMTB_Append()
        Try
            Call EndPrb()
            Call MTB_Append()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub MTB_Consolidate()
        Try
            processThread.Show("Files are being Consolidated...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartMTB_Consolidate()
        Try
            Call EndPrb()
            Call MTB_Consolidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each month from April through March has this pair: a Show-only method and a ...Progress
    ''' wrapper that closes first and then calls it.
    ''' </summary>
    Public Shared Sub StartApr()
        Try
            processThread.Show("Loading April Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartAprProgress()
        Try
            Call EndPrb()
            Call StartApr()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartMay()
        Try
            processThread.Show("Loading May Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartMayProgress()
        Try
            Call EndPrb()
            Call StartMay()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartJun()
        Try
            processThread.Show("Loading June Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartJunProgress()
        Try
            Call EndPrb()
            Call StartJun()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartJul()
        Try
            processThread.Show("Loading July Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartJulProgress()
        Try
            Call EndPrb()
            Call StartJul()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartAug()
        Try
            processThread.Show("Loading August Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartAugProgress()
        Try
            Call EndPrb()
            Call StartAug()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartSep()
        Try
            processThread.Show("Loading September Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartSepProgress()
        Try
            Call EndPrb()
            Call StartSep()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartOct()
        Try
            processThread.Show("Loading October Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartOctProgress()
        Try
            Call EndPrb()
            Call StartOct()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartNov()
        Try
            processThread.Show("Loading November Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartNovProgress()
        Try
            Call EndPrb()
            Call StartNov()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartDec()
        Try
            processThread.Show("Loading December Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartDecProgress()
        Try
            Call EndPrb()
            Call StartDec()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartJan()
        Try
            processThread.Show("Loading January Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartJanProgress()
        Try
            Call EndPrb()
            Call StartJan()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartFeb()
        Try
            processThread.Show("Loading February Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartFebProgress()
        Try
            Call EndPrb()
            Call StartFeb()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub StartMar()
        Try
            processThread.Show("Loading March Results...Please Wait")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub StartMarProgress()
        Try
            Call EndPrb()
            Call StartMar()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every ALgRe* field plus ALgLowerBound and AlgUpperBound to empty strings, so values
    ''' left from an earlier task are not written into the next audit row by InsertToAuditLog.
    ''' </summary>
    Public Shared Sub EmptyAuditLogVariables()

        ALgReTblNo = ""
        ALgReReviewNo = ""
        ALgReTskno = ""
        ALgRechkFunc = ""
        ALgRetypofFunc = ""
        ALgReFirstFld = ""
        ALgReSecFld = ""
        ALgReMinVal = ""
        ALgReMaxVal = ""
        ALgReIncrVal = ""
        ALgRePeriodType = ""
        ALgReCondtoDisp = ""
        ALgReActualcond = ""
        ALgReRngFrom = ""
        ALgReRngTo = ""
        ALgReResultType = ""
        ALgReTblName = ""
        ALgReActualTblName = ""
        ALgReActualFuncName = ""
        ALgReTaskDate = ""
        ALgReintFld = ""
        ALgLowerBound = ""
        AlgUpperBound = ""
    End Sub
    ''' <summary>
    ''' Returns without closing the message or logging while gReReRunStatus is True; otherwise the
    ''' message is closed before the database work starts. Count is stored as text in the ResultType
    ''' column, e.g. 42 becomes "42".
    ''' </summary>
    Public Shared Sub AddToAuditLog(Optional Count As Integer = 0)

        If gReReRunStatus = True Then
            Exit Sub
        End If
        EndProgressBar()
        InsertToAuditLog(Count)

    End Sub

    Public Shared Sub InsertToAuditLog(Optional Count As Integer = 0)

        ' Unset condition texts become empty strings before they are bound as parameters below.
        If IsNothing(ALgReActualcond) = True Then
            ALgReActualcond = ""
        End If

        If IsNothing(ALgReCondtoDisp) = True Then
            ALgReCondtoDisp = ""
        End If

        ''''==================================AudiT=Log===============================================
        Dim MyConnection As New OleDb.OleDbConnection
        ' Any exception escaping the inner blocks lands in this outer Catch, which only closes the
        ' connection, so a failed log write is silent to the caller.
        Try
            ' If gReTblNo is unset it takes the value of gCurrentFileNo.
            If gReTblNo = Nothing Then
                gReTblNo = gCurrentFileNo
            End If
            ' Example: s = "C:\Data\Book1.xlsx" gives a last element "Book1.xlsx", which becomes
            ' ReviewNo in ReRunMst and WorkbookName in eCAATActLog.
            Dim strings() As String = s.Split("\")
            Dim UpText As String = Nothing

            If gReGroupBy = Nothing Then gReGroupBy = ""
            If gReintFld = Nothing Then gReintFld = ""
            ' This one connection object is opened here, closed after the ReRunMst insert and
            ' opened again for the eCAATActLog insert.
            MyConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            MyConnection.Open()
            Dim cmd1 As OleDb.OleDbCommand = Nothing
            Dim sql As String
            ' Each ALTER adds one Memo column to ReRunMst in its own Try; when the column already
            ' exists the statement fails and the error is ignored, so all four are attempted on
            ' every call without stopping the insert.
            Try
                sql = "Alter table [ReRunMST] add column [GrowthFactorStatus] Memo"
                cmd1 = New OleDb.OleDbCommand(sql, MyConnection)
                cmd1.ExecuteNonQuery()
                cmd1.Cancel()
            Catch ex As Exception
            End Try

            Try
                sql = "Alter table [ReRunMST] add column [gRESelFld_ToDis] Memo"
                cmd1 = New OleDb.OleDbCommand(sql, MyConnection)
                cmd1.ExecuteNonQuery()
                cmd1.Cancel()
            Catch ex As Exception
            End Try
            Try
                sql = "Alter table [ReRunMst] add column [gLowerBound] Memo"
                cmd1 = New OleDb.OleDbCommand(sql, MyConnection)
                cmd1.ExecuteNonQuery()
                cmd1.Cancel()
            Catch ex As Exception
            End Try

            Try
                sql = "Alter table [ReRunMst] add column [gUpperBound] Memo"
                cmd1 = New OleDb.OleDbCommand(sql, MyConnection)
                cmd1.ExecuteNonQuery()
                cmd1.Cancel()
            Catch ex As Exception
            End Try

            Dim sFieldaDIS As String = Nothing
            Try
                ' Joins the selected display fields with commas: {"A","B"} builds "A,B," and
                ' TrimEnd leaves "A,B". With an empty list the loop never runs and TrimEnd on
                ' Nothing throws; the Catch leaves sFieldaDIS as Nothing, which is bound as an
                ' empty string below.
                For i = 0 To gRESelFld_ToDis.Count - 1
                    sFieldaDIS = sFieldaDIS & gRESelFld_ToDis(i).ToString & ","
                Next
                sFieldaDIS = sFieldaDIS.TrimEnd(",")
            Catch ex As Exception

            End Try
            ' TaskNo is written as a literal empty string and TaskDate as now(), leaving 27
            ' placeholders; OLE DB binds ? by position, not by name, so sqlValues must keep
            ' exactly this order and count.
            sql = "INSERT INTO [ReRunMst] ([FilePath],[TblNo] " _
            & " ,[ReviewNo] " _
            & " ,[TaskNo]" _
            & ",[chkFunc],[typofFunc],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[ResultType],[TblName],[ActualTblName],[ActualFuncName],[TaskDate],[GroupBy],[intFld],[gTopSummaryChk],[gRESelFld_ToDis],[gLowerBound],[gUpperBound],[GrowthFactorStatus],[ActualFunctionName])" _
            & " VALUES    (?,?,?,'',?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,now(),?,?,?,?,?,?,?,?)"
            ' Order follows the column list: s to FilePath, the sheet name without its trailing $
            ' (e.g. "Sheet1$" to "Sheet1") to TblNo, the file name to ReviewNo, GFName to chkFunc,
            ' and so on, with Count at ResultType.
            Dim sqlValues() As String = {s, tabname.TrimEnd("$"), strings(strings.Length - 1), GFName, gReGroupBy, ALgReFirstFld, ALgReSecFld, ALgReMinVal, ALgReMaxVal, ALgReIncrVal, ALgRePeriodType, ALgReCondtoDisp, ALgReActualcond, ALgReRngFrom, ALgReRngTo, CStr(Count), tabname.TrimEnd("$"), tabname.TrimEnd("$"), ALgReActualFuncName, gReGroupBy, gReintFld, gCFTopLastOptions, sFieldaDIS, ALgLowerBound, AlgUpperBound, ALgReGrowthFactorStatus, eCAATFamily_FuncName}

            Try
                cmd1 = New OleDb.OleDbCommand(sql, MyConnection)
                For Each sqlValue As String In sqlValues
                    ' If() turns a Nothing element into an empty string so every placeholder
                    ' receives a value.
                    cmd1.Parameters.AddWithValue("?", If(sqlValue, ""))
                Next
                cmd1.ExecuteScalar()
                cmd1.Cancel()
                ' The connection is closed on success and on failure, so the Open below never
                ' meets a connection left open by this insert.
                MyConnection.Close()
            Catch ex As Exception
                cmd1.Cancel()
                MyConnection.Close()
            End Try

            Dim LogPath As String
            Dim sqlge As String = Nothing

            Try
                ' A second, independent insert: if it fails, the ReRunMst row above is still kept.
                MyConnection.Open()
                LogPath = "INSERT INTO [eCAATActLog] ([FunctionName],[WorksheetName],[WorkbookName],[Filepath],[PerformedAt])" _
                & " VALUES (?,?,?,?,now())"
                ' Same file name, sheet name and path as the ReRunMst row, so both tables describe
                ' the same workbook and sheet.
                Dim logValues() As String = {GFName, tabname.TrimEnd("$"), strings(strings.Length - 1), s}

                ''insert
                Try
                    cmd1 = New OleDb.OleDbCommand(LogPath, MyConnection)
                    For Each logValue As String In logValues
                        cmd1.Parameters.AddWithValue("?", If(logValue, ""))
                    Next
                    ' ExecuteScalar runs the INSERT and its return value is ignored.
                    cmd1.ExecuteScalar()
                    cmd1.Cancel()
                    MyConnection.Close()
                Catch ex As Exception
                    cmd1.Cancel()
                    MyConnection.Close()
                End Try


            Catch ex As Exception
                MyConnection.Close()
            End Try
        Catch ex As Exception
            MyConnection.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Same guard and order as AddToAuditLog, but hands Count to InsertToAuditLog1 instead.
    ''' </summary>
    Public Shared Sub AddToAuditLog1(Optional Count As Integer = 0)


        If gReReRunStatus = True Then
            Exit Sub
        End If
        EndProgressBar()
        InsertToAuditLog1(Count)
    End Sub


End Class
