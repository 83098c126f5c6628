Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports WINCER_PF
Imports System.Xml.XPath
Imports SolroTix.ChartFx
Imports SolroTix.ChartFx.WinForms

Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Text.RegularExpressions
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Partial Public Class Server_Connection

    Public Shared Sub eCAAT_PanelEnableDisable_For_sCAAT()
        Try
            Dim Cn As New OleDb.OleDbConnection
            Dim Qry_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            Dim Table_name As String
            Dim rs As OleDb.OleDbDataReader
            GlobalVariable1.PanelStatus_Arry = New ArrayList()

            Cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.prk" & ";Jet OLEDB:Database Password=" & "" & ";")
            Cn.Open()
            Try
                Table_name = "Select [Panel_Name],[Panel_Status] From [eCAATPanel_Details] order by [Sc_No]"
                Qry_Command = New OleDb.OleDbCommand(Table_name, Cn)
                rs = Qry_Command.ExecuteReader
                Do While rs.Read
                    GlobalVariable1.PanelStatus_Arry.Add(rs(1))
                Loop
                rs.Close()
                Qry_Command.Cancel()
                Cn.Close()
            Catch ex As Exception
                Cn.Close()
                Dim ryKey_FG As String = "MicrosoftWave3XL\\JavaSVM"
                Dim regkeyFGRE As Microsoft.Win32.RegistryKey
                Dim regkeySoftware As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                regkeyFGRE = regkeySoftware.CreateSubKey(ryKey_FG)
                regkeySoftware.Close()

                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP1"))
                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP2"))
                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP3"))
                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP4"))
                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP5"))
                GlobalVariable1.PanelStatus_Arry.Add(regkeyFGRE.GetValue("gReP6"))
                regkeyFGRE.Close()

            End Try

            If GlobalVariable1.PanelStatus_Arry(0) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
            End If
            If GlobalVariable1.PanelStatus_Arry(1) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
            End If
            If GlobalVariable1.PanelStatus_Arry(2) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
            End If
            If GlobalVariable1.PanelStatus_Arry(3) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
            End If

            If GlobalVariable1.PanelStatus_Arry(4) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
            End If

            If GlobalVariable1.PanelStatus_Arry(5) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
            End If
            Try
                If GlobalVariable1.PanelStatus_Arry(6) = "1" Then
                    Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = True
                Else
                    Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub OrgNameDetails_For_sCAAT()
        Dim Cn As New OleDb.OleDbConnection
        Dim Qry_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim Table_name As String
        Dim rs As OleDb.OleDbDataReader
        Cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.prk" & ";Jet OLEDB:Database Password=" & "" & ";")
        Cn.Open()

        Try

            Table_name = "Select [company_name],[address] From [Organization_Details] where [Active_Status]=True"
            Qry_Command = New OleDb.OleDbCommand(Table_name, Cn)
            rs = Qry_Command.ExecuteReader
            Do While rs.Read
                GlobalVariable1.gReOrganizationName = rs(0).ToString
                GlobalVariable1.gReOrganizationAddress = rs(1).ToString
            Loop
            rs.Close()
            Qry_Command.Cancel()
            Cn.Close()
        Catch ex As Exception
            Cn.Close()
        End Try
    End Sub
    Public Shared Function Aging_TwoFld() As String
        Dim Query As String

        Dim PS As Integer = 0
        Dim Tot_RecCount As Double
        Dim Tot_Sum_RecCount As Double
        Dim cond As Integer
        Dim SQl_TotACr As String
        Dim SQl_TotNAcr As String

        Dim Con_Ex As New SqlConnection(Server_Connection.Svr_ConnectionString)
        Try
            Con_Ex.Open()

            SQl_TotACr = " SELECT Count(isnull(" & GlobalVariable1.gReFirstFld & ",0)) FROM [" & Server_Connection.Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond & " "
            Dim CmdAGI As New SqlCommand(SQl_TotACr, Con_Ex)
            Dim reAGI As SqlDataReader = CmdAGI.ExecuteReader
            While reAGI.Read
                Tot_RecCount = reAGI.GetValue(0)
            End While
            reAGI.Close()
            CmdAGI.Cancel()

            SQl_TotNAcr = " SELECT SUM(" & GlobalVariable1.gReSecFld & ") FROM [" & Server_Connection.Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond & " "

            Dim CmdAGI_1 As New SqlCommand(SQl_TotNAcr, Con_Ex)
            Dim reAGI_1 As SqlDataReader = CmdAGI_1.ExecuteReader
            While reAGI_1.Read
                If reAGI_1.Item(0) Is DBNull.Value Then
                    Tot_Sum_RecCount = 0
                Else
                    Tot_Sum_RecCount = reAGI_1.GetValue(0)
                End If

            End While
            reAGI_1.Close()
            CmdAGI_1.Cancel()

        Finally
            Con_Ex.Close()
        End Try

        Dim Lcntr As Integer = 1


        Dim spacingStr As String = Nothing
        For cond = 0 To gLowerBound.Count - 1
            spacingStr = spacingStr & "(" & gReFirstFld & " not between " & gLowerBound(cond) & " AND " & gUpperBound(cond) & ") and "
        Next
        spacingStr = spacingStr & gReFirstFld & ">" & gLowerBound(0) & " and "
        spacingStr = spacingStr & gReFirstFld & "<" & gUpperBound(cond - 1) & " "
        Dim TblQuery As String

        '---Insert NULL-------------------
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            TblQuery = "SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " is null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            TblQuery = " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " is null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        '--- Insert OutofRange-------------------
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & spacingStr & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & spacingStr & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        '---Insert Lower Bound-------------------
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        '---Insert Strata-------------------
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            For cond = 0 To gLowerBound.Count - 1
                Lcntr = cond + 1
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ", 'Strata " & Convert.ToString(Lcntr) & " >=" & gLowerBound(cond) & " to <= " & gUpperBound(cond) & "' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(cond) & " AND " & gReFirstFld & "<=" & gUpperBound(cond) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next
            If gReGroupBy = Nothing Then
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(cond - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t GROUP BY t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            Else
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReSecFld & ",'Upper Bound' as range1 FROM [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(cond - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  )  t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            End If
        End If


        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For cond = 0 To gLowerBound.Count - 1
                Lcntr = cond + 1
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & Convert.ToString(Lcntr) & " >=" & gLowerBound(cond) & " to <= " & gUpperBound(cond) & "' as range1 from [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(cond) & " AND " & gReFirstFld & "<=" & gUpperBound(cond) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  union all"

            Next
            If gReGroupBy = Nothing Then
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(cond - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            Else
                TblQuery = TblQuery & " SELECT " & GlobalVariable1.gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Upper Bound' as range1 FROM [" & Server_Connection.Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(cond - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            End If
        End If

        Dim Fld1 As String
        Dim Fld2 As String

        Fld1 = gReFirstFld
        Fld1 = Fld1.TrimStart("[")
        Fld1 = Fld1.TrimEnd("]")
        Fld1 = Fld1.TrimStart("'")

        Fld2 = gReSecFld
        Fld2 = Fld2.TrimStart("[")
        Fld2 = Fld2.TrimEnd("]")
        Fld2 = Fld2.TrimStart("'")

        If gReGroupBy = Nothing Then
            Query = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & Fld1 & "],  (((COUNT(" & gReFirstFld & ")*100.0)/NULLIF(" & Tot_RecCount & ",0))) AS [PercentageOfCount_" & Fld1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & Fld2 & "],  ((((SUM(" & gReSecFld & "))*100.0)/NULLIF(" & Tot_Sum_RecCount & ",0))) AS [PercentageOfSum_" & Fld2 & "]  FROM  ( " & TblQuery
        Else
            Query = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & Fld1 & "],  (((COUNT(" & gReFirstFld & ")*100.0)/NULLIF(" & Tot_RecCount & ",0))) AS [PercentageOfCount_" & Fld1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & Fld2 & "],  ((((SUM(" & gReSecFld & "))*100.00000)/NULLIF(" & Tot_Sum_RecCount & ",0))) AS [PercentageOfSum_" & Fld2 & "] ," & gReGroupByQry & " FROM  ( " & TblQuery
        End If

        GlobalVariable1.DrilFileName = Svr_gReTblNo
        GlobalVariable1.GFName = "Aging_TwoFld"
        Return Query
    End Function


    Public Shared Function BFL_FirstDigit(ByVal fieldToBLaw, ByVal RTot) As String
        Try
            GlobalVariable1.BenfordFirstQuery = Nothing
            RTot = Total_Acc_Count(fieldToBLaw)
            Dim Qry As String

            If RTot > 0 Then
                Qry = String.Format("SELECT Benford.D as Digit, COUNT(FirstDigit) Occurrence, " &
            " convert(decimal(5,1),100.0*COUNT(FirstDigit)/SUM(COUNT(FirstDigit)) OVER ()) PerOf_Occurrence, " &
            " convert(decimal(5,0),(Benford.p*sum(Count(FirstDigit)) over()/100)) BLawOccurrence, Benford.p Law," &
            " (Benford.p-convert(decimal(5,1),100.0*COUNT(FirstDigit)/SUM(COUNT(FirstDigit)) OVER ())) as Percentage_Diff," &
            " convert(decimal(5,0),(Benford.p*sum(Count(FirstDigit)) over()/100))-COUNT(FirstDigit) as Occurrence_Diff," &
            " convert(decimal(5,1),(100 *(Benford.p-convert(decimal(5,2),100.0*COUNT(FirstDigit)/SUM(COUNT(FirstDigit)) OVER ()))/Benford.p)) AS VariancePer FROM " &
            "( " &
            " SELECT LEFT(CONVERT(varchar(30), ABS(CONVERT(float, post.{0})), 2), 1) as firstDigit FROM [{1}] as post" &
            " ) [ ] right outer join " &
            "( " &
            " Select [FD],[Per] from [BLAWFD]" &
            ")" &
            " Benford(d,p) on Benford.d = [ ].firstDigit " &
            " GROUP BY firstDigit, Benford.p,benford.d" &
            " Order by Benford.D", fieldToBLaw, Svr_gReTblNo)

                GlobalVariable1.BenfordFirstQuery = Qry

            End If
        Catch ex As Exception

        End Try
        Return BenfordFirstQuery

    End Function
    Public Shared Function BFL_SecondDigit(ByVal fieldToBLaw, ByVal RTot) As String
        RTot = Total_Acc_Count(fieldToBLaw)
        Dim SecdQry1 As Object
        SecdQry1 = String.Format("SELECT Benford.d as Digit, COUNT(SecondDigit) Occurrence," &
            " convert(decimal(5,2),100.0*COUNT(SecondDigit)/SUM(COUNT(SecondDigit)) OVER ()) PerOf_Occurrence, " &
            " convert(decimal(5,0),(Benford.p*sum(Count(SecondDigit)) over()/100)) BLawOccurrence,Benford.p Law, " &
            " (Benford.p-convert(decimal(5,2),100.0*COUNT(SecondDigit)/SUM(COUNT(SecondDigit)) OVER ())) as Percentage_Diff, " &
            " convert(decimal(5,0),(Benford.p*sum(Count(SecondDigit)) over()/100))-COUNT(SecondDigit) as Occurrence_Diff," &
            "convert(decimal(5,1),(100 *(Benford.p-convert(decimal(5,2),100.0*COUNT(SecondDigit)/SUM(COUNT(SecondDigit)) OVER ()))/Benford.p)) AS VariancePer " &
            " FROM " &
            "( " &
            "  SELECT right(left(abs(convert(integer,a.{0})),2),1) as SecondDigit FROM [{1}] as a where len(abs(convert(integer,a.{2})))>=2" &
            " ) [ ] right outer join ( Select [SD],[Per] from [BLAWSD]  ) Benford(d,p) on Benford.d = [ ].SecondDigit" &
            " GROUP BY SecondDigit, Benford.p,Benford.d Order by Benford.d", fieldToBLaw, Svr_gReTblNo, fieldToBLaw)

        GlobalVariable1.BenfordSecondQuery = SecdQry1

        Return GlobalVariable1.BenfordSecondQuery

    End Function
End Class
