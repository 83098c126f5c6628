' Members of Server_Connection that its files call.
Partial Public Class Server_Connection

    ''' <summary>
    ''' Number of values of the amount column in the server table of the current run (Svr_gReTblNo),
    ''' the total the Benford's law digit queries divide by; nulls are not counted, and any failure
    ''' gives 0 (no query is built then).
    ''' </summary>
    Public Shared Function Total_Acc_Count(ByVal fieldtoblaw As Object) As Integer
        Try
            Dim n As Object = ExecuteScalar("Select Count(" & fieldtoblaw & ") From [" & Svr_gReTblNo & "]", CommandType.Text)
            If n Is Nothing OrElse IsDBNull(n) Then Return 0
            Return CInt(n)
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
