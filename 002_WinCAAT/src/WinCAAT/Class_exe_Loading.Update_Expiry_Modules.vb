' Checks this machine's module licences and marks any module inactive once its expiry falls on the
' current day. For every key in Digit16_ArrayList it runs one SQL batch against
' CRM_Connection_String. The batch returns each module licensed to the given motherboard and MAC
' address whose expiry has not yet passed. The labels and expiry texts go into two parallel lists,
' along with one server-side "now" value. A second loop then maps each label to a call to
' Modifty_Registry_Values_to_each_Applications, passing that module's own arguments. The database
' phase must finish before the mapping phase, because the mapping compares every row against the
' last "now" value read.
Namespace WinCAAT
Partial Public Class Class_exe_Loading

    ''' <summary>
    ''' Both arguments are bound as parameters and compared with the Mother_board and Mac_Address
    ''' columns in every branch of the query, so a licence row is returned only when both values
    ''' match the stored ones exactly.
    ''' </summary>
    Private Shared Sub Update_Expiry_Modules(ByVal Mother_Board As String, ByVal MAC_Address As String)
        ' Generated_Product and Created_date are parallel lists: both are appended in the same
        ' reader loop, so index i of one always belongs with index i of the other. Results from
        ' all keys build up here rather than being reset per key.
        Dim Generated_Product As New ArrayList
        Dim Created_date As New ArrayList
        ' Holds the shifted server time from the last row read. It is used only when at least one
        ' row was collected, so its default value is never compared.
        Dim Today As Date
        ' Each key gets its own lookups. If the same module is returned under two keys, it appears
        ' twice in the lists and can trigger the registry update twice. An empty key list means no
        ' query runs and the method changes nothing.
        For Digit16_count = 0 To Digit16_ArrayList.Count - 1
            ' The explicit "= Nothing" matters. In Visual Basic, a local declared without an
            ' initializer inside a loop keeps its value from the previous pass. Without it, a
            ' non-demo key would inherit the demo type read for an earlier key.
            Dim Demo_Product As String = Nothing
            Dim Q1 As String = Nothing
            ' Holds a column name that is later spliced into the demo part of the SQL text. It is
            ' always one of the two literals assigned below.
            Dim Get_Datatype As String = Nothing
            Dim SqlDatareader1 As SqlClient.SqlDataReader
            ' A fresh connection is opened for each key and is disposed when this Using block ends
            ' at the close of the iteration.
            Using CRM_Sqlcon_Final_SH As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Sqlcon_Final_SH.Open()
                ' Only keys also present in Digit16_Demo_Arraylist are looked up in
                ' Demo_ProductKeys_Mst. Other keys skip this query and keep Demo_Product as
                ' Nothing.
                If Digit16_Demo_Arraylist.Contains(Digit16_ArrayList.Item(Digit16_count).ToString) Then
                    Q1 = "Select Free_Training_Key from Demo_ProductKeys_Mst where Generated_Key = @Generated_Key "
                    Using Sqlcom4 As New SqlClient.SqlCommand(Q1, CRM_Sqlcon_Final_SH)
                        Sqlcom4.Parameters.AddWithValue("@Generated_Key", Digit16_ArrayList.Item(Digit16_count).ToString)
                        SqlDatareader1 = Sqlcom4.ExecuteReader
                        ' If several rows match the key, the last one read wins. If none match,
                        ' Demo_Product stays Nothing.
                        While SqlDatareader1.Read
                            Demo_Product = SqlDatareader1.Item(0).ToString
                        End While
                        ' The reader must be closed before the second command runs on the same
                        ' connection. A SqlConnection without multiple active result sets allows
                        ' only one open reader at a time.
                        SqlDatareader1.Close()
                    End Using
                End If
                Q1 = Nothing
                ' Nothing compares equal to an empty string under the Visual Basic = operator, so
                ' a missing demo type falls through to the Else branch. For example, "Free Trial"
                ' selects Registered_Date, while "Training", any other text, or no value selects
                ' Activated_Date.
                If Demo_Product = "Training" Then
                    Get_Datatype = "Activated_Date"
                ElseIf Demo_Product = "Free Trial" Then
                    Get_Datatype = "Registered_Date"
                Else
                    Get_Datatype = "Activated_Date"
                End If
                ' The batch contains two statements. The first is a UNION ALL of 13 paid selects,
                ' one per SerialNoKey_MST_* table, each joined to SerialNoKey_MST_New_Logic on
                ' Sc_No and Generated_SerialNo and kept only when surrender_Status = 0. No UNION
                ' ALL sits before the first "Select ... 'DEMO'", so the 13 demo selects over
                ' Demo_Customers_Serial_Key_Mst form a second statement and a second result set.
                ' Each demo select requires Activation_status = 1 and that module's flag column =
                ' 1.
                Q1 = "select 'eCAAT' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type] " & _
                    " from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCAAT.Mother_board = @Mother_Board and SerialNoKey_MST_eCAAT.Mac_Address = @Mac_Address" & _
                    " and SerialNoKey_MST_eCAAT.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > = " & _
                    " DATEADD(minute,@Time_2_add,GETDATE())  " & _
                    " union all " & _
                    "select 'TCAAT' as [Product], DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_TCAAT.Mother_board = @Mother_Board and SerialNoKey_MST_TCAAT.Mac_Address = @Mac_Address and SerialNoKey_MST_TCAAT.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'Auto eCAAT' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCTemplate.Mother_board = @Mother_Board and SerialNoKey_MST_eCTemplate.Mac_Address = @Mac_Address and SerialNoKey_MST_eCTemplate.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > = " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'eCAAT BI' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCAAT_BI.Mother_board = @Mother_Board and SerialNoKey_MST_eCAAT_BI.Mac_Address = @Mac_Address and SerialNoKey_MST_eCAAT_BI.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'eCAAT TS' as [Product]," & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCAAT_TS.Mother_board = @Mother_Board and SerialNoKey_MST_eCAAT_TS.Mac_Address = @Mac_Address and SerialNoKey_MST_eCAAT_TS.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'Auto TCAAT' as [Product]," & _
                    " DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_TCTemplate.Mother_board = @Mother_Board and SerialNoKey_MST_TCTemplate.Mac_Address = @Mac_Address and SerialNoKey_MST_TCTemplate.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())  " & _
                    "union all" & _
                    " select 'sCAAT' as [Product]," & _
                    " DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_sCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_sCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_sCAAT.Mother_board = @Mother_Board and SerialNoKey_MST_sCAAT.Mac_Address = @Mac_Address and SerialNoKey_MST_sCAAT.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())  " & _
                    "union all" & _
                    " select 'eCAAT_Pro' as [Product]," & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_eCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCAAT_pro.Mother_board = @Mother_Board and SerialNoKey_MST_eCAAT_pro.Mac_Address = @Mac_Address and SerialNoKey_MST_eCAAT_pro.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    "  union all " & _
                    "select 'TCAAT_Pro' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_TCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_TCAAT_pro.Mother_board = @Mother_Board and SerialNoKey_MST_TCAAT_pro.Mac_Address = @Mac_Address and SerialNoKey_MST_TCAAT_pro.surrender_Status = 0 and" & _
                    "  DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) > =  " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'Auto eCAATPro' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_eCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_eCTemplate_pro.Mother_board = @Mother_Board and SerialNoKey_MST_eCTemplate_pro.Mac_Address = @Mac_Address and SerialNoKey_MST_eCTemplate_pro.surrender_Status = 0 and" & _
                    "  DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > = " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'Auto TCAATPro' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_TCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_TCTemplate_pro.Mother_board = @Mother_Board and SerialNoKey_MST_TCTemplate_pro.Mac_Address = @Mac_Address and SerialNoKey_MST_TCTemplate_pro.surrender_Status = 0 and" & _
                    "  DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) > = " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'Auto SCAAT' as [Product]," & _
                    " DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_SCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_SCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_SCTemplate.Mother_board = @Mother_Board and SerialNoKey_MST_SCTemplate.Mac_Address = @Mac_Address and SerialNoKey_MST_SCTemplate.surrender_Status = 0 and" & _
                    "  DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > = " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())   " & _
                    "union all " & _
                    "select 'GST-CAAT' as [Product], " & _
                    "DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'PAID' as [Type]  from SerialNoKey_MST_GMS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_GMS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo and SerialNoKey_MST_GMS.Mother_board = @Mother_Board and SerialNoKey_MST_GMS.Mac_Address = @Mac_Address and SerialNoKey_MST_GMS.surrender_Status = 0 and " & _
                    " DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) > = " & _
                    "DATEADD(minute,@Time_2_add,GETDATE())  " & _
                    "Select 'eCAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date]," & _
                    "DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' as [Type]" & _
                    " from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eCAAT = 1 and Activation_status = 1 and " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    "union all " & _
                    " Select 'TCAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and TCAAT = 1 and Activation_status = 1 and " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'eC Template' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eC_Template = 1 and Activation_status = 1 and " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'eCAAT BI' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eCAAT_BI = 1 and Activation_status = 1  and " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'eCAAT TS' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eCAAT_TS = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'Auto TCAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and TC_Template = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'sCAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and sCAAT = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'eCAAT_Pro' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eCAAT_Pro = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'TCAAT_Pro' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and TCAAT_Pro = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'Auto eCAATPro' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and eCTemp_Pro = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'Auto TCAATPro' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and TCTemp_Pro = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'Auto SCAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and SCTemplate = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) " & _
                    " union all " & _
                    " Select 'GST-CAAT' as [Product]," & _
                    "DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Time_2_add,GETDATE()) as [Now],'DEMO' " & _
                    " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Generated_SerialNo and Mother_board = @Mother_Board and Mac_Address = @Mac_Address and GMS = 1 and Activation_status = 1 and  " & _
                    " DATEADD(day,No_of_days_License," & Get_Datatype & ") > = DATEADD(minute,@Time_2_add,GETDATE()) "
                ' The command text is rebuilt for every key, but the parameters are always these
                ' four. Only the demo column name is concatenated into the text.
                Using Sqlcom4 As New SqlClient.SqlCommand(Q1, CRM_Sqlcon_Final_SH)
                    Sqlcom4.Parameters.AddWithValue("@Generated_SerialNo", Digit16_ArrayList.Item(Digit16_count).ToString)
                    Sqlcom4.Parameters.AddWithValue("@Mother_Board", Mother_Board.ToString)
                    Sqlcom4.Parameters.AddWithValue("@Mac_Address", MAC_Address.ToString)
                    ' Time_2_add_For_server is added as minutes to the server's GETDATE() in every
                    ' branch. A value of 0 compares against the server clock unchanged, and a
                    ' negative value moves "now" earlier.
                    Sqlcom4.Parameters.AddWithValue("@Time_2_add", Time_2_add_For_server)
                    SqlDatareader1 = Sqlcom4.ExecuteReader
                    ' This first loop reads the paid result set. Column 0 is the label, 1 the
                    ' expiry, and 2 the shifted server time.
                    While SqlDatareader1.Read
                        Generated_Product.Add(SqlDatareader1.Item(0).ToString)
                        ' The expiry is stored as text in the current culture's format and
                        ' converted back to a Date in the second loop. Both steps therefore rely
                        ' on the same culture settings.
                        Created_date.Add(SqlDatareader1.Item(1).ToString)
                        ' Overwritten on every row, so after both result sets Today holds the
                        ' value from the last row read.
                        Today = SqlDatareader1.Item(2)
                    End While
                    ' NextResult moves to the demo statement's rows. It returns False when the
                    ' batch produced no second result set, and then the demo loop is skipped.
                    If SqlDatareader1.NextResult = True Then
                        ' Demo rows are appended after the paid rows for this key. From here on
                        ' the two kinds are indistinguishable, because the Type column is not
                        ' kept.
                        While SqlDatareader1.Read
                            Generated_Product.Add(SqlDatareader1.Item(0).ToString)
                            Created_date.Add(SqlDatareader1.Item(1).ToString)
                            Today = SqlDatareader1.Item(2)
                        End While
                    End If
                    ' Closes the reader before the command is disposed at End Using, so the
                    ' connection is free for the next key's commands.
                    SqlDatareader1.Close()

                End Using
                ' Closing here is redundant with the disposal done by End Using, but it releases
                ' the connection before the loop moves on.
                CRM_Sqlcon_Final_SH.Close()
            End Using
        Next
        ' An empty list means no module is currently valid for this machine, so no registry value
        ' is touched. This guard also ensures Today has been assigned before any comparison below.
        If Generated_Product.Count = 0 Then
        Else
            ' Each collected row is checked on its own. There is no de-duplication, so repeated
            ' labels are processed repeatedly.
            For Generated_ProductCount = 0 To Generated_Product.Count - 1
                Dim Expiry_Date As Date
                Dim Error_code As Integer = 0
                ' An implicit String-to-Date conversion parses the text written from column 1. A
                ' value that fails to parse raises an exception here, which stops the loop for all
                ' remaining rows.
                Expiry_Date = Created_date.Item(Generated_ProductCount).ToString
                ' Labels are matched as exact, case-sensitive strings against the literals used in
                ' the SQL. A label with no branch below causes no registry call.
                If Generated_Product.Item(Generated_ProductCount).ToString = "eCAAT" Then
                    ' The query returns only rows whose expiry is at or after the shifted now, so
                    ' comparing dates alone is true only when the expiry falls on the same
                    ' calendar day as Today. For example, expiry 10 March 18:00 with now 10 March
                    ' 09:00 gives 10 >= 10, which deactivates the module. Expiry 11 March gives 10
                    ' >= 11, which leaves it active.
                    If Today.Date >= Expiry_Date.Date Then
                        ' Each branch passes its own pair of strings and an index that runs from 0
                        ' to 12 in branch order. What they select is decided inside
                        ' Modifty_Registry_Values_to_each_Applications.
                        Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "TCAAT" Then
                    ' Rows labelled "TCAAT" come from SerialNoKey_MST_TCAAT, or from demo rows
                    ' with the TCAAT flag set. The same-day rule applies.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "Auto eCAAT" Then
                    ' "Auto eCAAT" is produced only by the paid branch over
                    ' SerialNoKey_MST_eCTemplate.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "eCAAT BI" Then
                    ' "eCAAT BI" comes from SerialNoKey_MST_eCAAT_BI, or from demo rows with
                    ' eCAAT_BI = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "eCAAT TS" Then
                    ' "eCAAT TS" comes from SerialNoKey_MST_eCAAT_TS, or from demo rows with
                    ' eCAAT_TS = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "Auto TCAAT" Then
                    ' "Auto TCAAT" comes from SerialNoKey_MST_TCTemplate, or from demo rows with
                    ' TC_Template = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "sCAAT" Then
                    ' "sCAAT" comes from SerialNoKey_MST_sCAAT, or from demo rows with sCAAT = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_S", 6, "SCAAT_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "eCAAT_Pro" Then
                    ' "eCAAT_Pro" comes from SerialNoKey_MST_eCAAT_pro, or from demo rows with
                    ' eCAAT_Pro = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_eP", 7, "eCAAT_Pro_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "TCAAT_Pro" Then
                    ' "TCAAT_Pro" comes from SerialNoKey_MST_TCAAT_pro, or from demo rows with
                    ' TCAAT_Pro = 1. Its third argument is the same text the "TCAAT" branch
                    ' passes.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_TP", 8, "TCAAT_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "Auto eCAATPro" Then
                    ' "Auto eCAATPro" comes from SerialNoKey_MST_eCTemplate_pro, or from demo rows
                    ' with eCTemp_Pro = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_CEP", 9, "eCTemplatePro_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "Auto TCAATPro" Then
                    ' "Auto TCAATPro" comes from SerialNoKey_MST_TCTemplate_pro, or from demo rows
                    ' with TCTemp_Pro = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_CTP", 10, "TCTemplatePro_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "Auto SCAAT" Then
                    ' "Auto SCAAT" comes from SerialNoKey_MST_SCTemplate, or from demo rows with
                    ' SCTemplate = 1.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_SCT", 11, "sCTemplate_Inactive")
                    End If
                ElseIf Generated_Product.Item(Generated_ProductCount).ToString = "GST-CAAT" Then
                    ' "GST-CAAT" comes from SerialNoKey_MST_GMS, or from demo rows with GMS = 1.
                    ' It is the last label checked, and any other text falls through with no
                    ' action.
                    If Today.Date >= Expiry_Date.Date Then
                        Modifty_Registry_Values_to_each_Applications("Java_GSC", 12, "GSTCAAT_Inactive")
                    End If
                End If


            Next
        End If
    End Sub

End Class

End Namespace
