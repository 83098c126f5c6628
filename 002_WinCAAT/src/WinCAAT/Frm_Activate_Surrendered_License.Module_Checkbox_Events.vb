' Ten checkbox handlers check, each time their box is ticked, whether the license stored for
' Master_serialNumber in one product key table is still in date by the database server's clock.
' Every handler runs the same query shape. It joins its own table to SerialNoKey_MST_New_Logic on
' sc_No and Generated_SerialNo, computes the expiry as the generation date plus the stored day
' count, and returns the server time shifted by Time_2_add_For_server minutes. After reading the
' rows, the handler compares dates only: an expired key gets the expiry message, a local date that
' differs from the adjusted server date gets the system-date message, and a match shows nothing.
' The handlers share no state, and each opens and disposes its own connection on every tick.
Imports System.Data.SqlClient
Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on both ticking and unticking, but only the ticked state does any work, so each tick
    ''' repeats the database round trip. Nothing here resets the checkbox, so it stays ticked
    ''' whatever message is shown.
    ''' </summary>
    Private Sub Chk_ecTemplate_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_ecTemplate.CheckedChanged

        If Chk_ecTemplate.Checked = True Then
            ' These Date locals start at Date.MinValue, which is midnight on 1 January of year 1.
            ' If the query returns no row they keep that value, so the expiry test below compares
            ' two equal dates and fails. The local-date test then sees today differ from year 1
            ' and shows the system-date message instead of the expiry one.
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing

            ' The reader below reads these columns by position 0 to 4: generation date, numeric
            ' key, day count, the expiry from DATEADD(day, count, generation date), and server now
            ' plus @AddMinutes minutes. For example, a key generated on day D at 15:00 with a
            ' count of 30 expires on D+30 at 15:00. Reordering this select list breaks the
            ' positional reads.
            Surrendered_status = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

            ' CRM_Connection_String picks the database. Open and query failures are not caught in
            ' this handler, so they propagate out of the CheckedChanged event.
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    ' The query shifts GETDATE() on the server, so the check relies on the server
                    ' clock rather than the workstation's. For example, a server time of 23:50
                    ' with 30 minutes added gives 00:20 on the next day, which moves the date
                    ' compared below forward by one day.
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    ' If() passes an empty string when Master_serialNumber is Nothing, so the
                    ' parameter always carries a value. AddWithValue infers the SQL type from the
                    ' .NET value.
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    ' Each row overwrites the locals, so with several matches the last row read
                    ' wins. The query has no ORDER BY, so the server decides which row comes last.
                    While Surrsql_dr.Read
                        ' The values convert implicitly from Object, and assigning a DBNull column
                        ' to a Date raises an InvalidCastException.
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        ' Column 2 is the license day count, held here as a string through
                        ' implicit conversion.
                        Surr_GeneratedDate_st = Surrsql_dr(2)
                        ' This is the expiry that DATEADD computed on the server. The generation
                        ' date's time of day is still part of it until .Date strips it below.
                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    ' Closing the reader releases the connection before the command and connection
                    ' are disposed.
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()

            End Using

            ' Only the date parts are compared, so time of day is ignored. For example, an expiry
            ' of D+30 at 15:00 against an adjusted server time of D+30 at 18:00 gives equal dates,
            ' so the key still passes; from D+31 it counts as expired. This test runs first, so an
            ' expired key never reaches the local-date check.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                ' The message is informational only and nothing else changes afterwards.
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                ' Now is the workstation's local time, compared against the adjusted server date.
                ' For example, local 00:05 on D+1 against an adjusted server time of 23:55 on D
                ' shows this message even though the key is in date.
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check as Chk_ecTemplate. Here the product table is SerialNoKey_MST_TCTemplate,
    ''' whose Sc_No, Generated_SerialNo, Activation_GeneratedDate and No_of_Days_License feed both
    ''' the join and the expiry arithmetic.
    ''' </summary>
    Private Sub Chk_TcTemplate_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TcTemplate.CheckedChanged

        If Chk_TcTemplate.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            ' A key that exists in SerialNoKey_MST_New_Logic but has no TCTemplate row matching
            ' both join columns returns no row, which leads to the default-date path described in
            ' the first handler.
            Surrendered_status = "select SerialNoKey_MST_TCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    ' Positions 0 to 4 follow the select list above, which has the same column
                    ' order in every handler.
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' With an expiry of D+30 and an adjusted server date of D+31 this branch shows the
            ' expiry message. An adjusted date of D+30 or earlier falls through to the local-date
            ' comparison.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Checks keys in SerialNoKey_MST_eCAAT_BI. Like the other handlers, it only shows messages and
    ''' enables or blocks nothing.
    ''' </summary>
    Private Sub Chk_eCAATBI_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_eCAATBI.CheckedChanged

        If Chk_eCAATBI.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            ' The day count goes straight into DATEADD. A count of 0 makes the expiry equal to the
            ' generation date, so the key passes only while the adjusted server date is still that
            ' day; a negative count puts the expiry before generation.
            Surrendered_status = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    ' Time_2_add_For_server is read on every tick, so a new value applies to the
                    ' next check without any reload.
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' The test is strictly greater-than, so a key whose expiry date equals the adjusted
            ' server date is still treated as in date.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Runs the same validity check against SerialNoKey_MST_eCAAT_TS. Only the table name in the
    ''' query differs from the other handlers.
    ''' </summary>
    Private Sub Chk_eCAATTS_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_eCAATTS.CheckedChanged

        If Chk_eCAATTS.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            Surrendered_status = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    ' The reader is forward-only: each Read advances one row, and the loop ends
                    ' when Read returns False.
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' When no row matched, both sides are Date.MinValue, so this is False and the ElseIf
            ' reports the system date instead.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Validates the key against SerialNoKey_MST_sCAAT. Chk_sCAAT_Template uses a different table,
    ''' SerialNoKey_MST_SCTemplate.
    ''' </summary>
    Private Sub Chk_sCAAT_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_sCAAT.CheckedChanged

        If Chk_sCAAT.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            Surrendered_status = "select SerialNoKey_MST_sCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_sCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_sCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_sCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    ' The minutes are added in SQL, so the adjustment stays on the server clock.
                    ' The local clock enters only through Now in the ElseIf below.
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' For example, a key generated on day D at 09:00 with 365 days expires on D+365. An
            ' adjusted server date of D+366 shows the expiry message, while D+365 moves on to the
            ' local-date check.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Checks keys in SerialNoKey_MST_eCAAT_pro. The event is wired to Chk_eCAAT_Pro even though
    ''' the method name uses a lower-case pro.
    ''' </summary>
    Private Sub Chk_eCAAT_pro_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_eCAAT_Pro.CheckedChanged

        If Chk_eCAAT_Pro.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            ' Apart from SerialNoKey_MST_New_Logic, SerialNoKey_MST_eCAAT_pro is the only table
            ' this query touches.
            Surrendered_status = "select SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_eCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' The expiry is judged against the adjusted server date first, so an expired key shows
            ' only the expiry message even when the local clock is also off.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Applies the same check to SerialNoKey_MST_TCAAT_pro for the Chk_TCAAT_Pro checkbox.
    ''' </summary>
    Private Sub Chk_TCAAT_pro_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TCAAT_Pro.CheckedChanged

        If Chk_TCAAT_Pro.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            Surrendered_status = "select SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_TCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    ' The serial comes from Master_serialNumber at the moment of the tick, so
                    ' changing that value and re-ticking checks the new key.
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' A key generated at 23:00 on day D with 1 day expires on D+1. It passes on an
            ' adjusted server date of D+1 and is reported expired from D+2.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Validates the key against SerialNoKey_MST_eCTemplate_pro, the counterpart of the table used
    ''' by Chk_ecTemplate.
    ''' </summary>
    Private Sub Chk_ecTemplate_Pro_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_ecTemplate_Pro.CheckedChanged

        If Chk_ecTemplate_Pro.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            Surrendered_status = "select SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_eCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    ' Each row replaces all five locals, and only Surr_CusExpDate and Surr_ActDate
                    ' are used after the loop.
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' Dates compare without time, so an adjusted server time just after midnight counts as
            ' a full new day for this test.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Checks keys in SerialNoKey_MST_TCTemplate_pro for the Chk_TcTemplate_Pro checkbox.
    ''' </summary>
    Private Sub Chk_TcTemplate_Pro_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TcTemplate_Pro.CheckedChanged

        If Chk_TcTemplate_Pro.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            Surrendered_status = "select SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_TCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    ' With no matching row the loop body never runs, and the locals keep their
                    ' initial values.
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' This follows the same order as the other handlers: the expiry test comes first, then
            ' the local-date test, and a key that passes both shows nothing.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Although the method and checkbox are named after sCAAT, this handler queries
    ''' SerialNoKey_MST_SCTemplate, not the SerialNoKey_MST_sCAAT table that Chk_sCAAT uses.
    ''' </summary>
    Private Sub Chk_sCAAT_Template_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_sCAAT_Template.CheckedChanged

        If Chk_sCAAT_Template.Checked = True Then
            Dim Surr_GeneratedDate As Date
            Dim Surr_GeneratedDate_st As String
            Dim Surr_SerialNumber As String
            Dim Surr_CusExpDate As Date
            Dim Surr_ActDate As Date
            Surr_SerialNumber = Nothing
            Surr_GeneratedDate_st = Nothing
            Dim Surrendered_status As String = Nothing
            ' The join requires both Sc_No and Generated_SerialNo to match between
            ' SerialNoKey_MST_SCTemplate and SerialNoKey_MST_New_Logic, so a key matching on only
            ' one column returns nothing.
            Surrendered_status = "select SerialNoKey_MST_SCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_SCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@AddMinutes,GETDATE()) from SerialNoKey_MST_SCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_SCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

            Using Surrsql_Con As New SqlConnection(CRM_Connection_String)
                Surrsql_Con.Open()
                Using Surrsql_cmd = New SqlCommand(Surrendered_status, Surrsql_Con)
                    Surrsql_cmd.Parameters.AddWithValue("@AddMinutes", Time_2_add_For_server)
                    Surrsql_cmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                    Dim Surrsql_dr As SqlDataReader
                    Surrsql_dr = Surrsql_cmd.ExecuteReader()
                    While Surrsql_dr.Read
                        Surr_GeneratedDate = Surrsql_dr(0)
                        Surr_SerialNumber = Surrsql_dr(1)
                        Surr_GeneratedDate_st = Surrsql_dr(2)

                        Surr_CusExpDate = Surrsql_dr(3)
                        Surr_ActDate = Surrsql_dr(4)

                    End While
                    Surrsql_dr.Close()
                End Using
                Surrsql_Con.Close()
            End Using
            ' For example, an adjusted server date of D+31 against an expiry of D+30 shows the
            ' expiry message. Equal dates skip to the local-date check.
            If Surr_ActDate.Date > Surr_CusExpDate.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Now.Date <> Surr_ActDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

            End If
        Else
        End If
    End Sub

End Class
End Namespace
