Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1

#Region "Periodicity"
    Public Shared Function periodicity() As String

        Dim genial_sql_str As String = Nothing

        GFName = "Periodicity"

        DropIfExists("PkGap_1")
        DropIfExists("Pk_LT")
        DropIfExists("Pk_UT")

        Dim Gapcon As OleDbConnection

        '' creating connection of existing database
        If gREeCAATDemo = True Then
            Gapcon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Gapcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Gapcon.Open()

        Dim sqlGC As OleDbCommand
        Dim Gapreader As OleDbDataReader
        Dim STDB As Date
        Dim EDB As Date


        Dim stdate As String = Nothing
        Dim endt As String = Nothing

        Dim sql_str As String = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] " & gReActualcond & " "

        Try
            sqlGC = New OleDbCommand(sql_str, Gapcon)
            Gapreader = sqlGC.ExecuteReader()

            While (Gapreader.Read = True)
                '' proceed
                If Gapreader(0) Is System.DBNull.Value And Gapreader(0) Is System.DBNull.Value Then
                    '' proceed
                    stdate = (System.DBNull.Value.ToString())
                    endt = (System.DBNull.Value.ToString())
                Else
                    stdate = (Gapreader(0))
                    endt = (Gapreader(1))

                    STDB = CDate(Gapreader(0))
                    EDB = CDate(Gapreader(1))

                End If
            End While
            Gapreader.Close()
            sqlGC.Cancel()
        Catch
            If Gapreader IsNot Nothing Then Gapreader.Close()
            Gapcon.Close()
            Throw
        End Try


        Try
            'Step1-Create Number of Sequence Table

            Dim cmdGapSQL As New OleDbCommand()

            sql_str = "select distinct datevalue(" & gReFirstFld & ") as SEQ, datevalue(" & gReFirstFld & ")+1 as SEQP into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] from [" & tabname & "] Where " & gReFirstFld & " is not null  and datevalue(" & gReFirstFld & ") between cdate('" & stdate & "') and cdate('" & endt & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "

            cmdGapSQL = New OleDbCommand(sql_str, Gapcon)

            cmdGapSQL.ExecuteNonQuery()
            cmdGapSQL.Cancel()

            ''==============================================
            '' TASK: closing connection of OledDB.
            Gapcon.Close()

        Catch
            '' proceed
            Gapcon.Close()
        End Try

        Try
            '' using statement closes and disposes the resource automatically.
            Using Connect_1 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                ''==============================================
                '' TASK: opening connection of OledDB.
                Connect_1.Open()

                ''==============================================
                '' 1. setting value to sql_strQuery variable.
                '' 2. creating new query.
                '' 3. calling querying method with executing.
                '' 4. cancel current query execution process.

                Dim cmdSQL As New OleDbCommand()

                'Step2-Add autonumber field in pkgap_1 table 
                sql_str = Nothing
                sql_str = "Alter table pkgap_1 add column autocolumn autoincrement"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                Dim inc As Integer
                inc = CInt(gReIncrVal)

                'Step3-Create Table Pk_LT,Pk_UT
                sql_str = Nothing
                sql_str = " SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into PK_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp= PkGap.seq  ]. AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1)) Between cdate('" & stdate & "') And cdate('" & endt & "')))"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                sql_str = Nothing
                sql_str = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into PK_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq= PkGap_1.seqp  ]. AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between cdate('" & stdate & "') And cdate('" & endt & "')))"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                'Step4-Modify Table Pk_LT and Pk_UT
                sql_str = Nothing
                sql_str = "Alter table Pk_LT Alter column LRecNo Numeric"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                sql_str = Nothing
                sql_str = "Alter table Pk_UT Alter column URecNo Numeric"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                sql_str = Nothing
                sql_str = "Alter table Pk_LT add column autocolumn autoincrement"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()

                sql_str = Nothing
                sql_str = "Alter table Pk_UT add column autocolumn autoincrement"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()
                ''==============================================
                '' TASK: closing connection of OledDB.
                Gapcon.Close()

                'Step5-Final Query
                genial_sql_str = "SELECT Pk_LT.[Gap_From], Pk_UT.[ToVal] as [Gap_To],(DateDiff (""d"", Pk_LT.[Gap_From], Pk_UT.[ToVal])+1)/" & inc & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

            End Using
        Catch ex As Exception
            Throw
        End Try

        Return genial_sql_str
    End Function
#End Region


    Public Shared Function DateDiffFunction_Without_GrpBy() As String

        Dim genial_sql_str As String = Nothing

        Dim sWhere As String = Nothing
        Try
            sWhere = Replace(gReActualcond, "WHERE ", "WHERE t.", 1, 1, CompareMethod.Text)
            sWhere = sWhere.Replace("AND  ", "AND t.")

        Catch ex As Exception

        End Try
        GFName = "DateDifference"
        DropIfExists("DateDifference")

        Dim Gapcon As OleDbConnection

        '' creating connection of existing database
        If gREeCAATDemo = True Then
            Gapcon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Gapcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Gapcon.Open()


        Try
            Dim sql_str As String = "select * into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[DateDifference] from [" & tabname & "] " & gReActualcond & ""
            Dim cmdGapSQL As OleDbCommand = New OleDbCommand(sql_str, Gapcon)
            cmdGapSQL.ExecuteNonQuery()
            cmdGapSQL.Cancel()

            ''==============================================
            '' TASK: closing connection of OledDB.
            Gapcon.Close()
        Catch
            '' proceed
            Gapcon.Close()
            Throw
        End Try

        '' generating result set in a sub table
        '' Entering sequence number & sampling field row wise taking from original

        Try
            '' using statement closes and disposes the resource automatically.
            Using Connect_1 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                ''==============================================
                '' TASK: opening connection of OledDB.
                Connect_1.Open()

                ''==============================================
                '' 1. setting value to sql_strQuery variable.
                '' 2. creating new query.
                '' 3. calling querying method with executing.
                '' 4. cancel current query execution process.

                Dim cmdSQL As New OleDbCommand()

                'Add autonumber field in datedifference table
                Dim sql_str As String = Nothing
                sql_str = "Alter table [DateDifference] add column sc_no autoincrement"

                cmdSQL = New OleDbCommand(sql_str, Connect_1)
                cmdSQL.ExecuteNonQuery()
                cmdSQL.Cancel()


                ''==============================================
                '' TASK: closing connection of OledDB.
                Connect_1.Close()
            End Using
        Catch
            Throw
        End Try


        Try
            If gReGroupBy <> Nothing Then


                Select Case gReIncrVal

                    Case "Date"

                        If gReintFld = "ShowAllData" Then

                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        ElseIf gReintFld = "ShowDifferenceOnly" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        End If

                    Case "Month"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & "  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        End If

                    Case "Quarter"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        End If

                    Case "Week"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        End If

                    Case "Year"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") Group By " & gReGroupBy & ""
                        End If

                End Select

            Else

                Select Case gReIncrVal

                    Case "Date"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ")"
                        ElseIf gReintFld = "ShowDifferenceOnly" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") "
                        End If

                    Case "Month"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & "  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ")"
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") "
                        End If

                    Case "Quarter"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ")"
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") "
                        End If

                    Case "Week"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ")"
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") "
                        End If

                    Case "Year"

                        If gReintFld = "ShowAllData" Then
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ")"
                        Else
                            genial_sql_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(sWhere, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "", 1) & ") "
                        End If

                End Select

            End If
        Catch ex As Exception

        End Try

        Return genial_sql_str


    End Function

End Class
