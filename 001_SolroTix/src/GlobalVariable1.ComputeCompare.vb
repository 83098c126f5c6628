Option Compare Text
Imports System.Text.RegularExpressions
Imports WINCER_GRD
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.Logging
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports SolroTix.GlobalVariable1

Partial Public Class GlobalVariable1

    Public Shared Function ComputeCompare() As String

        Dim QryStr4 As String = Nothing
        Dim strQrVSUM As String = Nothing

        Dim eCAATDB As New OleDb.OleDbConnection
        Try
            If gREeCAATDemo = True Then
                eCAATDB = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                eCAATDB = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            eCAATDB.Open()
            Dim SelectionnCmmd As OleDb.OleDbCommand, SelectionnQuery As String = Nothing
            Dim ItemReader As OleDbDataReader, FieldCount As Integer
            Dim CountSum As String = ""
            Dim SelectionnFlds As New ArrayList
            Dim strQrGrp As String = ""
            Dim strQdGrp As String = ""

            Try
                Dim arrSelectFld() As String = gReSecFld.Split(",")
                For i As Integer = 0 To arrSelectFld.Count - 1
                    strQrGrp &= "sum([" & arrSelectFld(i) & "]),"
                    strQdGrp &= "," & arrSelectFld(i) & ""
                Next
                strQrGrp = strQrGrp.TrimEnd(",")
                strQdGrp = strQdGrp.TrimEnd(",")
                If Display_Condition = "Default" Then
                    SelectionnQuery = "Select " & AddSQLQuotes(strQrGrp) & " from [" & tabname & "] " & gReActualcond
                ElseIf Display_Condition = "ResultForm" Then
                    SelectionnQuery = "Select " & AddSQLQuotes(strQrGrp) & " from [" & tabname & "]"
                End If
                SelectionnCmmd = New OleDbCommand(SelectionnQuery, eCAATDB)
                ItemReader = SelectionnCmmd.ExecuteReader
                ItemReader.Read().ToString()
                FieldCount = ItemReader.FieldCount
                Dim i1 As Integer
                For i1 = 1 To FieldCount
                    Dim strItem As Decimal = If(IsDBNull(ItemReader.Item(i1 - 1)), 0D, CDec(ItemReader.Item(i1 - 1)))
                    SelectionnFlds.Add(IIf(strItem = 0, 1, strItem))
                Next
                ItemReader.Close()
                For i As Integer = 0 To arrSelectFld.Count - 1
                    Try
                        CountSum &= "Round(Sum([" & arrSelectFld(i) & "]),2) As [" & arrSelectFld(i) & "] ,"
                    Catch ex As Exception
                        System.Console.WriteLine(ex.Message)
                    End Try
                Next i
                CountSum = CountSum.TrimEnd(",")
            Catch ex As Exception
            End Try

            Try
                strQrVSUM = ""
                For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                    strQrVSUM &= "[" & gRESelFld_ToDis(i).ToString & "]" & ","
                Next
            Catch ex As Exception

            End Try

            Dim QrCmmd As OleDb.OleDbCommand, QrQuery As String = Nothing
            Dim QrReader As OleDbDataReader
            Dim IntVUCnt As Long
            QrQuery = Nothing
            If Display_Condition = "Default" Then
                QrQuery = "Select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            ElseIf Display_Condition = "ResultForm" Then
                QrQuery = "Select COUNT(*) FROM [" & tabname & "]"
            End If
            QrCmmd = New OleDbCommand(QrQuery, eCAATDB)
            QrReader = QrCmmd.ExecuteReader
            QrReader.Read()
            IntVUCnt = QrReader.Item(0)
            QrReader.Close()
            eCAATDB.Close()
            Dim DisplayFieldsStr As String = Nothing
            Dim FinalGroupingFields As String = Nothing

            If DisplayFlds = Nothing Then
                DisplayFieldsStr = ""
            Else
                DisplayFieldsStr = "," & DisplayFlds
            End If
            If DisplayGrpFlds = Nothing Then
                FinalGroupingFields = ""
            Else
                FinalGroupingFields = DisplayGrpFlds & "," & GrpFld & ","
            End If
            If DisplayGroupByFlds = Nothing Then
            Else
                FinalGroupingFields = DisplayGroupByFlds & ","
            End If
            DisplayFieldsStr = ""

            If Display_Condition = "Default" Then
                If gReGroupBy = Nothing Then
                    If ClassifyDiff = Nothing Then
                        QryStr4 = "Select " & strQrVSUM & " " & CountSum & " " & DisplayFieldsStr & " FROM [" & tabname & "] " & gReActualcond & " Group By " & strQrVSUM.TrimEnd(",") & ""
                    Else
                        Dim StrItmsComp As String = ""
                        Try
                            For i As Integer = 0 To Ary_ComputeAndCompare.Count - 1
                                StrItmsComp &= "(" & Ary_ComputeAndCompare(i).ToString & "),"
                            Next
                            StrItmsComp = StrItmsComp.TrimEnd(",")
                        Catch ex As Exception

                        End Try
                        QryStr4 = "Select " & strQrVSUM & " " & CountSum & " " & DisplayFieldsStr & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " Group By " & strQrVSUM & " " & StrItmsComp & ""
                    End If
                Else
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                    If ClassifyDiff = Nothing Then
                        QryStr4 = "Select " & gReGroupByQry & ", " & CountSum & " " & DisplayFieldsStr & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " order by " & gReGroupBy & " Asc"
                    Else
                        QryStr4 = "Select " & gReGroupByQry & ", " & CountSum & " " & DisplayFieldsStr & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " order by " & gReGroupBy & " Asc"
                    End If
                End If
            ElseIf Display_Condition = "ResultForm" Then
                If gReGroupBy = Nothing Then
                    If ClassifyDiff = Nothing Then
                        QryStr4 = "Select * From (Select " & strQrVSUM & " " & CountSum & " " & DisplayFieldsStr & "" & " FROM [" & tabname & "]" & " Group By " & strQrVSUM.TrimEnd(",") & ")" & " As Table1 " & gReActualcond & ""
                    Else
                        QryStr4 = "Select * From (Select " & strQrVSUM & " " & CountSum & " " & DisplayFieldsStr & "," & ClassifyDiff & " FROM [" & tabname & "]" & " Group By " & strQrVSUM.TrimEnd(",") & ")" & " As Table1 " & gReActualcond & ""
                    End If
                Else
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                    If ClassifyDiff = Nothing Then
                        QryStr4 = "Select * From (Select " & gReGroupByQry & ", " & CountSum & " " & DisplayFieldsStr & " FROM [" & tabname & "] group by " & gReGroupBy & " order by " & gReGroupBy & " Asc)" & " As Table1 " & gReActualcond & ""
                    Else
                        QryStr4 = "Select * From (Select " & gReGroupByQry & ", " & CountSum & " " & DisplayFieldsStr & "," & ClassifyDiff & " FROM [" & tabname & "] " & " group by " & gReGroupBy & " order by " & gReGroupBy & " Asc)" & " As Table1 " & gReActualcond & ""
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            eCAATDB.Close()
        End Try
        DrilFileName = tabname
        GFName = "Compute_Compare"
        Return QryStr4
    End Function

    Public Shared Function Validator() As String
        Dim strQrVSUM As String = Nothing

        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                strQrVSUM &= gRESelFld_ToDis(i).ToString & ","
            Next
        Catch ex As Exception

        End Try
        strQrVSUM = strQrVSUM.TrimEnd(",")
        Dim QrQuery As String
        If gReActualcond = "" Then
            QrQuery = "Select " & strQrVSUM & " From [" & tabname & "]"
        Else
            QrQuery = "Select " & strQrVSUM & " From [" & tabname & "] " & gReActualcond & ""
        End If
        DrilFileName = tabname
        GFName = "Validator"
        Return QrQuery
    End Function

End Class
