' When the primary date field changes, reads the day gap between the secondary and primary date
' fields for every row where both are filled, and collects the gaps in AgingAryLst. It then shows
' their minimum, maximum and a tenth-of-range increment. The interval grid and list are cleared
' first so old results never mix in.
Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    Private Sub Cbo_Pri_DateFld_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_Pri_DateFld.SelectedIndexChanged
        Dim SqlAging As String
        dgIntervals1.Rows.Clear()
        AgingAryLst.Clear()
        ' DATEDIFF counts days from the secondary to the primary date, so the gap is positive when
        ' the primary date is later.
        SqlAging = "SELECT DATEDIFF('d', [" & Cbo_Sec_DateFld.SelectedItem.ToString & "], [" & Cbo_Pri_DateFld.SelectedItem.ToString & "]) AS Compute_DateDiff From [" & tabname & "] Where [" & Cbo_Sec_DateFld.SelectedItem.ToString & "] Is Not Null And [" & Cbo_Pri_DateFld.SelectedItem.ToString & "] Is Not Null"

        Dim CN_Aging As OleDb.OleDbConnection
        ' The demo flag picks the Access database; otherwise the workbook at path s is opened with
        ' its first row as headers.
        If gREeCAATDemo Then
            CN_Aging = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0" & _
                                                       ";Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            CN_Aging = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0" & _
                                                       ";Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        Try
        CN_Aging.Open()
        Dim cmdAged As OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(SqlAging, CN_Aging)
        cmdAged.CommandType = CommandType.Text
        Dim drAged As OleDb.OleDbDataReader = cmdAged.ExecuteReader
        While drAged.Read
            AgingAryLst.Add(drAged.Item(0))
        End While
        drAged.Close()
        Finally
            CN_Aging.Close()
        End Try
        ' With no rows, the three text boxes keep their earlier values.
        If AgingAryLst.Count = 0 Then Exit Sub
        AgingAryLst.Sort()
        Dim varmin As Object = AgingAryLst.Item(0)

        Txt_TF_MinVal.Text = varmin

        ' Sorting and then reversing puts the largest gap at index 0.
        AgingAryLst.Sort()
        AgingAryLst.Reverse()
        Dim varMax As Object = AgingAryLst.Item(0)
        Txt_TF_MaxVal.Text = varMax

        ' For example, a minimum of -5 and a maximum of 95 give a range of 100 and an increment of
        ' 10.
        Dim PrdIncVal As Long = CLng(Val(Val(Txt_TF_MaxVal.Text) - Val(Txt_TF_MinVal.Text)) / 10)
        Txt_TF_IncVal.Text = PrdIncVal
    End Sub
End Class
