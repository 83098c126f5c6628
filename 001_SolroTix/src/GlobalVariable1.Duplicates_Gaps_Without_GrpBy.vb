Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Imports System.Security.Cryptography



Imports System.Data
Imports Wincer_HtmlTextEditor


Partial Public Class GlobalVariable1

    Public Shared Function RemoveDuplicates() As String
        Dim Str, Str1 As String

        Dim st As String
        Dim arr() As String
        arr = gReIncrVal.Split(","c)

        st = Nothing
        For i As Integer = 0 To arr.Length - 1
            st = st & "First([a]." & arr(i).ToString & ") as [" & arr(i).ToString & "],"
        Next

        st = st.TrimEnd(",")


        If gReGroupBy = Nothing Then
            Str = "SELECT " & st & " FROM [" & tabname & "] a " & gReActualcond & "  group by [a]." & gReFirstFld & ""
        Else
            Str = "SELECT " & st & " FROM [" & tabname & "] a " & gReActualcond & "  group by [a]." & gReFirstFld & ",[a]." & gReGroupBy & ""

        End If
        GFName = "RemoveDuplicates"
        RemoveDuplicates = Str
    End Function

    Public Shared Function SameSameRows() As String
        Dim str, str1, str2 As String
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.Substring(0, gReGroupBy.Length - 1)
        End If
        SameSameRows = Nothing
        str = Nothing
        str1 = Nothing
        str2 = Nothing
        Try
            Dim st1 As String
            Dim arr1() As String
            arr1 = gReFirstFld.Split(","c)
            For i As Integer = 0 To arr1.Count - 2
                st1 = st1 & arr1(0) & " = " & arr1(i + 1) & " AND "
            Next
            st1 = st1.TrimEnd(" ")
            st1 = st1.TrimEnd("D")
            st1 = st1.TrimEnd("N")
            st1 = st1.TrimEnd("A")
            str2 = st1
        Catch ex As Exception

        End Try

        If gRePeriodType = "Details" Then
            str = "select " & AddSQLQuotes(gReIncrVal) & " From [" & tabname & "] where " & str2 & ""
        Else
            If gRePeriodType = "Summary" Then
                str = "SELECT Top " & gCFTotalRows & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups " & " " & " FROM  [" & tabname & "] where " & str2 & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal
            End If
        End If
        GFName = "Duplicates In Same Rows"

        SameSameRows = str
    End Function


    Public Shared Function IdentifyDupNDupDuplicates() As String
        Dim str As String

        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.Substring(0, gReGroupBy.Length - 1)
        End If
        If gReGroupBy = Nothing Then
            str = "Select " & gReFirstFld & "  FROM  [" & tabname & "] as a " & "where " & gReIncrVal & " in (Select " & gReMaxVal & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReMaxVal & ", [" & gReSecFld & "]" & " HAVING Count(*)>1  And [" & gReMaxVal & "] = [a].[" & gReMaxVal & "] and [" & gReSecFld & "] = [a].[" & gReSecFld & "]) ORDER BY " & gReMaxVal & ", [a].[" & gReSecFld & "]"
        Else
            str = "Select " & gReIncrVal & " ," & gReGroupByQry & " FROM  [" & tabname & "] as a " & "where " & gReIncrVal & " in (Select " & gReMaxVal & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReGroupBy & "," & gReMaxVal & ", [" & gReSecFld & "]" & " HAVING Count(*)>1  And [" & gReMaxVal & "] = [a].[" & gReMaxVal & "] and [" & gReSecFld & "] = [a].[" & gReSecFld & "]) ORDER BY " & gReMaxVal & ", [a].[" & gReSecFld & "]"
        End If
        GFName = "DupNDupIdentification"

        IdentifyDupNDupDuplicates = str
    End Function

    Public Shared Function IdentifyDupNDupUniques() As String
        Dim str As String
        str = "Select " & gReFirstFld & "  FROM  [" & tabname & "] as a " & "where " & gReIncrVal & " in (Select " & gReMaxVal & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReMaxVal & ", [" & gReSecFld & "]" & " HAVING Count(*)<2  And [" & gReMaxVal & "] = [a].[" & gReMaxVal & "] and [" & gReSecFld & "] = [a].[" & gReSecFld & "]) ORDER BY " & gReMaxVal & ", [a].[" & gReSecFld & "]"
        GFName = "DupNDupUniqueIdentification"
        IdentifyDupNDupUniques = str
    End Function

    Public Shared Function SummarizeDuplicates() As String
        Dim str As String
        If gReGroupBy = Nothing Then
            str = "SELECT  First([" & tabname & "].[" & gReFirstFld & "]) as [" & gReFirstFld & "],First([" & tabname & "].[" & gReSecFld & "]) as [" & gReSecFld & "], Count([" & tabname & "].[" & gReFirstFld & "]) AS NumberOfDups " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY ([" & tabname & "].[" & gReFirstFld & "]), ([" & tabname & "].[" & gReSecFld & "]) HAVING (Count(([" & tabname & "].[" & gReFirstFld & "]))>1) AND (Count (([" & tabname & "].[" & gReSecFld & "]))>1)"
        Else
            str = "SELECT  First([" & tabname & "].[" & gReFirstFld & "]) as [" & gReFirstFld & "],First([" & tabname & "].[" & gReSecFld & "]) as [" & gReSecFld & "], Count([" & tabname & "].[" & gReFirstFld & "]) AS NumberOfDups " & gReGroupBy & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY ([" & tabname & "].[" & gReFirstFld & "]), ([" & tabname & "].[" & gReSecFld & "]) " & gReGroupBy & " HAVING (Count(([" & tabname & "].[" & gReFirstFld & "]))>1) AND (Count (([" & tabname & "].[" & gReSecFld & "]))>1)"
        End If
        DrilFileName = tabname
        GFName = "SummariseDuplicates"

        SummarizeDuplicates = str
    End Function

#Region "SummariseDeletion"
    Public Shared Function RemoveDuplicatesInDuplicates() As String
        Dim Str, Str1 As String
        Dim QueryString As String = Nothing

        Str1 = GetCurrentFileFIeldsWithoutSC_NO()

        Dim st As String
        Dim arr() As String
        arr = Str1.Split(","c)

        st = Nothing
        For i As Integer = 0 To arr.Length - 1
            st = st & "First([a]." & arr(i).ToString & ") as [" & arr(i).ToString & "],"
        Next

        st = st.TrimEnd(",")


        If gReGroupBy = Nothing Then
            Str = "SELECT " & st & " FROM [" & tabname & "] a  " & gReActualcond & "  group by [a]." & gReMaxVal & ",[a]." & gReSecFld & ""
        Else
            Str = "SELECT " & st & " FROM [" & tabname & "] a  " & gReActualcond & " group by [a]." & gReMaxVal & ",[a]." & gReSecFld & ",[a]." & gReGroupBy & ""
        End If
        GFName = "RemoveDupInDup"
        RemoveDuplicatesInDuplicates = Str
    End Function
#End Region
#Region "NumericGAps"

    Public Shared Sub DropIfExists(tblno As String)
        Using Con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Con.Open()
            Dim command = New OleDbCommand("DROP TABLE [" & tblno & "]", Con)
            Try
                command.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            command.Cancel()
            Con.Close()
        End Using
    End Sub
    Public Shared Function NumericGaps_Without_GrpBy() As String
        Dim strr As String = Nothing
        Dim TotalRev As Double
        DropIfExists("PkGap_1")
        DropIfExists("Pk_LT")
        DropIfExists("Pk_UT")

        Dim Con As OleDbConnection
        If gREeCAATDemo = True Then
            Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Con.Open()
        Dim Cmd As OleDbCommand
        Dim Rd As OleDbDataReader
        Dim TotalR As Long = 0
        Dim TotalPvtR As Long = 0
        Dim Str As String
        Str = " SELECT min(" + gReFirstFld + "),max(" + gReFirstFld + ") FROM [" + tabname + "] " + gReActualcond + " "
        Try
            Cmd = New OleDbCommand(Str, Con)
            Rd = Cmd.ExecuteReader
            While Rd.Read
                If Rd.Item(0) Is DBNull.Value And Rd.Item(1) Is DBNull.Value Then
                Else
                    TotalR = CLng(Fix(CDbl(Rd.Item(0))))
                    TotalPvtR = CLng(Fix(CDbl(Rd.Item(1))))
                End If
            End While
            Rd.Close()
            Cmd.Cancel()
        Catch ex As Exception
            Con.Close()
            Throw
        End Try
        Try
            Dim Cmmd As New OleDbCommand
            Dim QQRy As String
            QQRy = "SELECT DISTINCT fix(" + gReFirstFld + ") AS SEQ, fix(" + gReFirstFld + ")+1 AS SEQP INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] FROM [" + tabname + "] WHERE fix(" + gReFirstFld + ") is not null and fix(" + gReFirstFld + ") between Cdbl(" & TotalR & ")  and Cdbl(" & TotalPvtR & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
            Cmmd = New OleDbCommand(QQRy, Con)
            Cmmd.ExecuteNonQuery()
            Cmmd.Cancel()
            Con.Close()
        Catch ex As Exception
            Con.Close()
        End Try
        Try
            Using Con2 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Con2.Open()


                ' THis are temporary tables, so I dont include them in table browsing.
                Dim CmdSMC As New OleDbCommand
                Dim SMCQRy As String = Nothing
                SMCQRy = "Alter table pkgap_1 add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                Dim TotalNoofRecords As Integer = gRePeriodType
                SMCQRy = Nothing
                SMCQRy = "SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into Pk_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp=  PkGap.seq  )  AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1))  Between Cdbl(" & TotalR & ") And Cdbl(" & TotalPvtR & ")))"

                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into Pk_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq=  PkGap_1.seqp  )  AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between Cdbl(" & TotalR & ") And Cdbl(" & TotalPvtR & ")));"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_LT Alter column LRecNo Numeric"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_UT Alter column URecNo Numeric"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()


                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_LT add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_UT add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()


                Con2.Close()

                strr = "SELECT Pk_LT.[Gap_From],Pk_UT.[ToVal] as [Gap_To],(Pk_UT.[ToVal] - Pk_LT.[Gap_From] +1)/ " & TotalNoofRecords & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"
            End Using
        Catch ex As Exception
            Throw
        End Try
        Return strr
    End Function
#End Region
#Region "CharacterGaps_Without_GrpBy"
    Public Shared Function CharacterGaps_Without_GrpBy() As String
        Dim QueryString As String = Nothing
        Dim GapsStr As String = Nothing
        Dim NO_OF_N As Integer
        Dim No_OF_C As Integer
        For ctr As Integer = 0 To gReSecFld.Length - 1
            If UCase(gReSecFld(ctr)) = "N" Then
                NO_OF_N += 1
            ElseIf UCase(gReSecFld(ctr)) = "C" Then
                No_OF_C += 1
            End If
        Next
        Dim Field_RangeCriteria As String = ""
        Dim CorC1 As String = Nothing
        Dim number As Integer
        Dim Con As OleDbConnection
        If gREeCAATDemo = True Then
            Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Con.Open()
        Dim SMCQRy As String = Nothing
        DropIfExists("Char_Gaps")
        SMCQRy = "SELECT * INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Char_Gaps] FROM [" + tabname + "] "
        Dim rd As OleDbDataReader = Nothing
        Dim com As New OleDbCommand(SMCQRy, Con)
        Try
            rd = com.ExecuteScalar
            com.Cancel()
            Con.Close()
        Catch ex As Exception
            com.Cancel()
            Con.Close()
            Throw
        End Try
        Dim Con2 As OleDbConnection
        Con2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Con2.Open()
        Field_RangeCriteria = Field_RangeCriteria & "CZCZ1 varchar, "
        Field_RangeCriteria = Field_RangeCriteria & "CZCZ2 Number "
        SMCQRy = "alter table [Char_Gaps] add  " & Field_RangeCriteria
        com = New OleDbCommand(SMCQRy, Con2)
        Try
            rd = com.ExecuteScalar
        Catch ex As Exception

        End Try
        SMCQRy = "UPDATE [Char_Gaps] SET CZCZ1= left(" & gReFirstFld & "," & No_OF_C & "),CZCZ2= Right(" & gReFirstFld & "," & NO_OF_N & ")"
        com = New OleDbCommand(SMCQRy, Con2)
        Try
            rd = com.ExecuteScalar
        Catch ex As Exception

        End Try
        If IsNothing(rd) = False Then
            rd.Close()
        End If
        If IsNothing(com) = False Then
            com.Cancel()
        End If
        If Con2.State = ConnectionState.Open Then
            Con2.Close()
        End If
        Dim LRec, URec As String
        LRec = "CZCZ2"
        gRePeriodType = 1
        If gReActualcond = Nothing Then
            CharacterGaps_Without_GrpBy = " SELECT distinct " & LRec & " + 1 AS [From], " & " (SELECT MIN(" & LRec & ") FROM [Char_Gaps] T1 WHERE T1." & LRec & " > T." & LRec & " ) - 1 AS [To], ([To]-[From]+1/" & gRePeriodType & ") as [Range] FROM [Char_Gaps] T WHERE NOT EXISTS ( SELECT * FROM [Char_Gaps] T1 WHERE T1." & LRec & " = T." & LRec & " + 1) AND " & LRec & " < (Select MAX(" & LRec & ") from [Char_Gaps] )"
        Else
            gReActualcond = gReActualcond.Replace("l.", Nothing)
            CharacterGaps_Without_GrpBy = " SELECT distinct " & LRec & " + 1 AS [From], " & " (SELECT MIN(" & LRec & ") FROM [Char_Gaps] T1 WHERE T1." & LRec & " > T." & LRec & "  " + (Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) - 1 AS [To], ([To]-[From]+1/" & gRePeriodType & ") as [Range] FROM [Char_Gaps] T WHERE NOT EXISTS ( SELECT * FROM [Char_Gaps] T1 WHERE T1." & LRec & " = T." & LRec & " + 1)  " + (Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  AND " & LRec & " < (Select MAX(" & LRec & ") from [Char_Gaps] )"
        End If
    End Function
#End Region
#Region "DateGAps"
    Public Shared Function DateGaps_Without_GrpBy() As String
        Dim QueryString As String = Nothing
        GFName = "DateGaps"
        DropIfExists("PkGap_1")
        DropIfExists("Pk_LT")
        DropIfExists("Pk_UT")
        Dim Con As OleDbConnection
        If gREeCAATDemo = True Then
            Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Con.Open()
        Dim Cmd As OleDbCommand
        Dim Rd As OleDbDataReader
        Dim TotalR As Date
        Dim TotalPvtR As Date
        Dim GTotalR As String = Nothing
        Dim GTotalPvtR As String = Nothing
        Dim StrDG As String
        Dim GTotalnoofRecords As Integer = Nothing
        StrDG = " SELECT  min(" + gReFirstFld + "), max(" + gReFirstFld + ") FROM [" + tabname + "] " + gReActualcond + " "
        Try
            Cmd = New OleDbCommand(StrDG, Con)
            Rd = Cmd.ExecuteReader
            While Rd.Read
                If Rd.Item(0) Is DBNull.Value And Rd.Item(0) Is DBNull.Value Then
                    GTotalR = DBNull.Value.ToString
                    GTotalPvtR = DBNull.Value.ToString
                Else
                    GTotalR = Rd.Item(0)
                    GTotalPvtR = Rd.Item(1)
                    TotalR = Rd.Item(0)
                    TotalPvtR = Rd.Item(1)
                End If
            End While
            Rd.Close()
            Cmd.Cancel()
        Catch ex As Exception
            Con.Close()
            Throw
        End Try
        Try

            Dim Cmmd As New OleDbCommand
            Dim QQRy As String
            QQRy = "select distinct datevalue(" + gReFirstFld + ") as SEQ, datevalue(" + gReFirstFld + ")+1 as SEQP into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] from [" + tabname + "] Where " + gReFirstFld + " is not null  and datevalue(" + gReFirstFld + ") between cdate('" & GTotalR & "') and cdate('" & GTotalPvtR & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
            Cmmd = New OleDbCommand(QQRy, Con)
            Cmmd.ExecuteNonQuery()
            Cmmd.Cancel()
            Con.Close()
        Catch ex As Exception
            Con.Close()
        End Try
        Try
            Using Con2 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Con2.Open()


                ' THis are temporary tables, so I dont include them in table browsing.
                Dim CmdSMC As New OleDbCommand
                Dim SMCQRy As String = Nothing
                SMCQRy = "Alter table pkgap_1 add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                Dim TotalNoofRecords As Integer = gRePeriodType
                SMCQRy = Nothing
                SMCQRy = " SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into PK_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp= PkGap.seq  ]. AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1)) Between cdate('" & GTotalR & "') And cdate('" & GTotalPvtR & "')))"

                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into PK_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq= PkGap_1.seqp  ]. AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between cdate('" & GTotalR & "') And cdate('" & GTotalPvtR & "')))"

                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_LT Alter column LRecNo Numeric"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_UT Alter column URecNo Numeric"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()


                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_LT add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()

                SMCQRy = Nothing
                SMCQRy = "Alter table Pk_UT add column autocolumn autoincrement"
                CmdSMC = New OleDbCommand(SMCQRy, Con2)
                CmdSMC.ExecuteNonQuery()
                CmdSMC.Cancel()


                Con.Close()

                DateGaps_Without_GrpBy = "SELECT Pk_LT.[Gap_From], Pk_UT.[ToVal] as [Gap_To],(DateDiff (""d"", Pk_LT.[Gap_From], Pk_UT.[ToVal])+1)/" & TotalNoofRecords & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
