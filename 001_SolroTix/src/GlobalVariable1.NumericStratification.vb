Option Compare Text

Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports WINCER_TAB
Imports WINCER_GRD
Imports System.Drawing.Drawing2D
Imports ExpandableGridView
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class GlobalVariable1

    Public Shared Function NumericStratification() As String
        Dim PreQry As String = Nothing
        Dim x As Integer = 0
        Dim FCount As Double
        Dim Tot As Double
        Dim SqlCmd As String
        Dim con As OleDbConnection
        If gREeCAATDemo Then
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & """Excel 12.0;HDR=YES;""")
        End If
        con.Open()
        Dim dr As OleDbDataReader = Nothing
        Try
            Dim Cond1 = " SELECT (Count(isnull(" & GlobalVariable1.gReFirstFld & "))) FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & " "
            Dim cmd As New OleDbCommand(Cond1, con)
            dr = cmd.ExecuteReader
            While dr.Read
                FCount = (dr.Item(0))
            End While
            dr.Close()
            cmd.Cancel()

            Dim Cond19 = " SELECT SUM(" & GlobalVariable1.gReSecFld & ")  FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & " "
            Dim cmd19 As New OleDbCommand(Cond19, con)
            dr = cmd19.ExecuteReader
            While dr.Read
                If dr.Item(0) Is DBNull.Value Then
                    Tot = 0
                Else
                    Tot = (dr.Item(0))
                End If
            End While
            dr.Close()
            cmd19.Cancel()
        Finally
            If dr IsNot Nothing Then dr.Close()
            con.Close()
        End Try

        Dim a As Integer
        Dim x2 As Integer = 1
        Dim RangeText As String = Nothing
        For a = 0 To (GlobalVariable1.gLowerBound.Count - 1) Step 1
            RangeText += "(" & GlobalVariable1.gReFirstFld & " not between " & GlobalVariable1.gLowerBound.Item(a) & " AND " & GlobalVariable1.gUpperBound.Item(a) & ") and "
        Next
        RangeText += GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gLowerBound.Item(0) & " and "
        RangeText += GlobalVariable1.gReFirstFld & "<" & GlobalVariable1.gUpperBound.Item(a - 1) & " "

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            SqlCmd = "SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Blanks' as range1 from [" & GlobalVariable1.tabname & "] where isnull(" & GlobalVariable1.gReFirstFld & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            SqlCmd = " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ", 'Blanks' as range1 from [" & GlobalVariable1.tabname & "] where isnull(" & GlobalVariable1.gReFirstFld & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'OutOfRange' as range1 from [" & GlobalVariable1.tabname & "] where " & RangeText & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ", 'OutOfRange' as range1 from [" & GlobalVariable1.tabname & "] where " & RangeText & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Lower Bound' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " <" & GlobalVariable1.gLowerBound.Item(0) & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ", 'Lower Bound' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " <" & GlobalVariable1.gLowerBound.Item(0) & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            Dim v As Integer
            For v = 0 To (GlobalVariable1.gLowerBound.Count - 1) Step 1
                Dim cntr = v + 1
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", " & "'" & "Strata " & cntr & " >=" & GlobalVariable1.gLowerBound.Item(v) & " to <= " & GlobalVariable1.gUpperBound.Item(v) & "'" & " as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " >=" & GlobalVariable1.gLowerBound.Item(v) & " AND " & GlobalVariable1.gReFirstFld & "<=" & GlobalVariable1.gUpperBound.Item(v) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next
            If GlobalVariable1.gReGroupBy = vbNullString Then
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound.Item(v - 1) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ",'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound.Item(v - 1) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  )  t  GROUP BY " & GlobalVariable1.gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        If LCase(GlobalVariable1.gReFirstFld) <> LCase(GlobalVariable1.gReSecFld) Then
            Dim v As Integer
            For v = 0 To (GlobalVariable1.gLowerBound.Count - 1) Step 1
                Dim cntr = v + 1
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & ", " & GlobalVariable1.gReSecFld & ", " & "'" & "Strata " & cntr & " >=" & GlobalVariable1.gLowerBound.Item(v) & " to <= " & GlobalVariable1.gUpperBound.Item(v) & "'" & " as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " >=" & GlobalVariable1.gLowerBound.Item(v) & " AND " & GlobalVariable1.gReFirstFld & "<=" & GlobalVariable1.gUpperBound.Item(v) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  union all"
            Next
            If GlobalVariable1.gReGroupBy = vbNullString Then
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & ", " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound.Item(v - 1) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                SqlCmd += " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ",'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound.Item(v - 1) & " " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & GlobalVariable1.gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        Dim fstr1 As String = GlobalVariable1.gReFirstFld
        fstr1 = fstr1.TrimStart("[")
        fstr1 = fstr1.TrimEnd("]")
        fstr1 = fstr1.TrimStart("'")
        Dim sstr As String = GlobalVariable1.gReSecFld
        sstr = sstr.TrimStart("[")
        sstr = sstr.TrimEnd("]")
        sstr = sstr.TrimStart("'")

        If GlobalVariable1.gReGroupBy = vbNullString Then

            If GlobalVariable1.Stratify_CountStatus = "True" And GlobalVariable1.Stratify_PercentageStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & _
    " COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
     " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
     " '' AS [PercentageOfSum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & _
    " COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
     " ((((SUM(" & GlobalVariable1.gReSecFld & "))*100)/" & Convert.ToString(Tot, System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                End If
            ElseIf GlobalVariable1.Stratify_CountStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & _
    " COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & _
    " COUNT(*) AS [Count_" & fstr1 & "], " & _
     " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                End If
            ElseIf GlobalVariable1.Stratify_PercentageStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
     " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
     " '' AS [PercentageOfSum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
     " ((((SUM(" & GlobalVariable1.gReSecFld & "))*100)/" & Convert.ToString(Tot, System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                End If

            End If
        Else
            If GlobalVariable1.Stratify_CountStatus = "True" And GlobalVariable1.Stratify_PercentageStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
      " '' AS [PercentageOfSum_" & sstr & "] " & _
      " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
      " ((((SUM(" & GlobalVariable1.gReSecFld & "))*100.00000)/" & Convert.ToString(Tot, System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & sstr & "] " & _
     " FROM  ( " & _
SqlCmd
                End If
            ElseIf GlobalVariable1.Stratify_CountStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "] " & _
      " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "] " & _
      " FROM  ( " & _
SqlCmd
                End If

            ElseIf GlobalVariable1.Stratify_PercentageStatus = "True" Then
                If Tot = 0 Or Tot = "0.0" Then

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", " & _
      "(((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
      " '' AS [PercentageOfSum_" & sstr & "] " & _
      " FROM  ( " & _
SqlCmd
                Else

                    PreQry = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", " & _
      "(((COUNT(*)*100)/" & FCount & ")) AS [PercentageOfCount_" & fstr1 & "], " & _
      " (SUM(" & GlobalVariable1.gReSecFld & ")) AS [Sum_" & sstr & "], " & _
      " ((((SUM(" & GlobalVariable1.gReSecFld & "))*100.00000)/" & Convert.ToString(Tot, System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & sstr & "] " & _
      " FROM  ( " & _
SqlCmd
                End If

            End If
        End If

        DrilFileName = GlobalVariable1.tabname
        GFName = "SNumeric"
        Return PreQry
    End Function
End Class
