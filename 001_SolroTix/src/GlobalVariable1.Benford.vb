Option Compare Text
Imports System.Data.OleDb

Partial Public Class GlobalVariable1
    ''' <summary>
    ''' First-digit Benford query of FrmResultsEarlyBinding ("Benfords Law", "First") on the sheet table:
    ''' one row per first significant digit 1-9 of the absolute values, as the forms' own copies build it. In server
    ''' mode the server variant is used.
    ''' </summary>
    Public Shared Function BFL_FirstDigit(ByVal fieldToBLaw As Object, ByVal RTot As Object) As String
        If Svr_sCAAT_Active Then Return Server_Connection.BFL_FirstDigit(fieldToBLaw, RTot)
        BenfordFirstQuery = Nothing
        RTot = Total_Acc_Count(fieldToBLaw)
        If RTot <= 0 Then Return BenfordFirstQuery
        Dim law = {"30.1", "17.6", "12.5", "9.7", "7.9", "6.7", "5.8", "5.1", "4.6"}
        Dim parts As New List(Of String)
        For d = 1 To 9
            parts.Add("SELECT " & d & " AS Digit, " & law(d - 1) & " AS BlawPer, round((count(" & fieldToBLaw & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & fieldToBLaw & ") AS Actual_Occurrance, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrance),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Format(Abs(" & fieldToBLaw & "),'0.00000000000000E+00'),1,1)='" & d & "'")
        Next
        BenfordFirstQuery = String.Join(" Union All ", parts)
        Return BenfordFirstQuery
    End Function

    ''' <summary>Fourth-digit query of FrmResultsEarlyBinding: the local one on the sheet table (BFL_FourthDigit1), the
    ''' server variant in server mode.</summary>
    Public Shared Function BFL_FourthDigit(ByVal fieldToBLaw As Object, ByVal RTot As Object) As String
        If Svr_sCAAT_Active Then Return Server_Connection.BFL_FourthDigit(fieldToBLaw, RTot)
        Return BFL_FourthDigit1(fieldToBLaw, RTot)
    End Function

    ''' <summary>Count of the field's values in the sheet table (server variant in server mode); for the fourth-digit
    ''' test only the values of four digits or more, as the forms' own counts take them.</summary>
    Public Shared Function Total_Acc_Count(ByVal fieldtoblaw As Object) As Integer
        If Svr_sCAAT_Active Then Return Server_Connection.Total_Acc_Count(fieldtoblaw)
        Using cn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cn.Open()
            Return CInt(New OleDbCommand("Select Count(" & fieldtoblaw & ") From [" & tabname & "]" & If(gRePeriodType = "Fourth", " Where len(Round(" & fieldtoblaw & ",0))>=4", ""), cn).ExecuteScalar())
        End Using
    End Function
End Class
