' On load, the form asks the CRM database for every live license tied to this machine's
' motherboard ID and MAC address across six product tables. It shows each one in a grid with its
' product label, serial number and days left. The SQL is one string: the two hardware values go in
' as parameters, and the server-time offset is concatenated in as a number of minutes. The rows
' come back in one DataSet table that is bound to the grid, and the button closes the form.
Imports System.Data.SqlClient

Namespace WinCAAT
Public Class Frm_Attached_SerialNumbers
    'Shows attached serial number of that pc
    Private Sub Frm_Attached_SerialNumbers_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Dim dConnectionString = Activation_Global_Variables.CRM_Connection_String
		Dim sView As String
		Dim DtAdapter As New SqlDataAdapter
		Dim DtSet As New DataSet

		Try
			' The six SELECT blocks share one shape and differ only in table and product label,
			' and UNION ALL keeps duplicate rows. A row qualifies when Surrender_Status is 0 and
			' Activation_GeneratedDate plus No_of_Days_License days is later than GETDATE shifted
			' by Time_2_add_For_server minutes. Remaining Days is DATEDIFF in days from that
			' shifted time to the expiry, counting midnight crossings. For example, a 30-day
			' license activated on the 1st and viewed on the 11th shows 20. A new block must keep
			' the same three columns in the same order so the union lines up.
			sView = "select 'eCAAT' as [Product],SerialNoKey_MST_eCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_eCAAT where SerialNoKey_MST_eCAAT.Mother_Board =" &
					"@MotherBoard and SerialNoKey_MST_eCAAT.MAC_Address = @MACAddress and SerialNoKey_MST_eCAAT.Surrender_Status = 0 and " &
					"DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) " &
					"union all select 'Auto eCAAT' as [Product],SerialNoKey_MST_eCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_eCTemplate " &
					"where SerialNoKey_MST_eCTemplate.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate.MAC_Address = @MACAddress " &
					"and SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) " &
					"union all select 'S-CAAT' as [Product],SerialNoKey_MST_sCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_sCAAT where SerialNoKey_MST_sCAAT.Mother_Board =" &
					"@MotherBoard and SerialNoKey_MST_sCAAT.MAC_Address = @MACAddress and SerialNoKey_MST_sCAAT.Surrender_Status = 0 and " &
					"DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) " &
					"union all select 'eCAAT Pro' as [Product],SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_eCAAT_pro where SerialNoKey_MST_eCAAT_pro.Mother_Board =" &
					"@MotherBoard and SerialNoKey_MST_eCAAT_pro.MAC_Address = @MACAddress and SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and " &
					"DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) " &
					"union all select 'Auto eCAATPro' as [Product],SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_eCTemplate_pro " &
					"where SerialNoKey_MST_eCTemplate_pro.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate_pro.MAC_Address = @MACAddress " &
					"and SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) " &
					"union all select 'Auto S-CAAT' as [Product],SerialNoKey_MST_SCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
					"DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Remaining Days] from SerialNoKey_MST_SCTemplate where SerialNoKey_MST_SCTemplate.Mother_Board =" &
					"@MotherBoard and SerialNoKey_MST_SCTemplate.MAC_Address = @MACAddress and SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and " &
					"DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())"

			Using dConnection As New SqlConnection(dConnectionString)
				dConnection.Open()
				Using dCommand As New SqlCommand(sView, dConnection)
					' The IDs are trimmed because they must equal the stored Mother_Board and
					' MAC_Address values exactly, and the same two parameters serve all six
					' blocks.
					dCommand.Parameters.AddWithValue("@MotherBoard", cHardware.GetMotherBoardID.Trim.ToString)
					dCommand.Parameters.AddWithValue("@MACAddress", cHardware.GetMACAddress.Trim.ToString)
					DtAdapter = New SqlDataAdapter(dCommand)
					' Fill runs on the already-open connection and loads every union row into a
					' single table, Tables(0). With no matching licenses that table is empty and
					' the grid shows only column headers.
					DtAdapter.Fill(DtSet)
				End Using

				dConnection.Close()
			End Using
			' Binding happens after the connection is disposed, which works because the DataSet
			' holds its rows in memory. If anything above throws, the empty Catch skips this line,
			' so the grid stays unbound and no message is shown.
			Me.Dgv_Attached_SerialNumbers.DataSource = DtSet.Tables(0).DefaultView
		Catch ex As Exception
		End Try

	End Sub

    ''' <summary>
    ''' Closing is the button's only action.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
End Namespace
