' Computes Pearson correlation coefficients between numeric columns chosen in SelFlds_Corelation
' and fills the form's Xaxsis, Yaxsis, ResultList and Rowlist lists. Each method reads from SQL
' Server when Server_Connection.Svr_sCAAT_Active is True. Otherwise it reads through OLE DB from
' an Access file or an Excel workbook, holding one connection open for the whole run. Correlation
' pairs every selected column with each later one, while CorrelationGroup correlates only the
' first two columns, once per value in Values of the gSelDBFormat grouping. Both clear the lists
' first, centre each pair with CenterOnMean, round r to two decimals, and empty the lists when a
' step throws.
Option Compare Text

Imports Microsoft.Office.Interop
Imports WINCER_PF
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel

Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the upper triangle of the correlation matrix. With fields A, B, C it produces Yaxsis
    ''' [A, B], Rowlist [B, C], Xaxsis ["A , B", "A , C", "B , C"] and three coefficients in
    ''' ResultList in that same order, so ResultList(k) belongs to Xaxsis(k). With fewer than two
    ''' fields both loops are empty and every list ends up empty.
    ''' </summary>
    Private Sub Correlation()
        Dim strvariable As String = Nothing
        Dim str2Variable As String = Nothing

        Dim intvariable As Double
        Dim avgxy As Double
        Dim varx As Double
        Dim vary As Double
        Dim n As Double
        Dim stddiv As Double
        Dim ex As Double
        Dim y As Double
        Dim x As Double

        Dim xVal As New ArrayList
        Dim yVal As New ArrayList

        Dim temp As Double
        Dim Corr_R As Double

        ' The SQL Server branch reads the table named by Server_Connection.Svr_gReTblNo. The OLE
        ' DB branch below runs the same steps and differs only in connection and table name.
        If Server_Connection.Svr_sCAAT_Active = True Then
            Dim Con As New SqlConnection(Server_Connection.Svr_ConnectionString)
            Dim strQuery As String = Nothing
            Dim i As Integer
            ' Open runs before the Try and before the lists are cleared, so a connection failure
            ' propagates to the caller and leaves the lists holding their previous results.
            Con.Open()
            strQuery = Nothing

            Dim RS As SqlDataReader
            Dim cmd As SqlCommand


            ' The lists are rebuilt from scratch on every call, so repeated runs never append to
            ' earlier results.
            Xaxsis.Clear()
            Yaxsis.Clear()
            ResultList.Clear()

            Try
                ' i stops one short of the last field because each pass pairs field i only with
                ' later fields; the last field appears only as a partner.
                For i = 0 To SelFlds_Corelation.Count - 2
                    strvariable = SelFlds_Corelation(i).ToString

                    ' Yaxsis gets one entry per first-field position, so it lists every selected
                    ' field except the last.
                    Yaxsis.Add(strvariable)
                    strQuery = "select count([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "]"
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        n = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "]"
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        ' AVG over an empty table, or a column with no non-NULL values, returns
                        ' NULL. Converting its empty string to Double throws, and the catch stops
                        ' the whole run and clears the result lists.
                        avgxy = (RS(0).ToString)
                        ' The mean and each deviation in this list are rounded to one decimal.
                        ' The coefficient below recentres the paired values at full precision.
                        avgxy = Math.Round(avgxy, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    strQuery = "select ([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "]"
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString = vbNullString Then
                            temp = Math.Round((0.0 - (avgxy)), 1)
                            xVal.Add(temp)
                        Else
                            temp = Math.Round(((RS(0).ToString) - avgxy), 1)
                            xVal.Add(temp)
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()
                    ' Each unordered pair is visited once: j starts after i, so (A, B) is computed
                    ' but (B, A) is not, and no field is paired with itself.
                    For j As Integer = i + 1 To SelFlds_Corelation.Count - 1
                        str2Variable = SelFlds_Corelation(j).ToString

                        strQuery = "select count([" & str2Variable & "])  from [" & Server_Connection.Svr_gReTblNo & "]"
                        cmd = New SqlCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            x = (RS(0).ToString)
                        End While
                        RS.Close()
                        cmd.Cancel()


                        strQuery = "select avg([" & str2Variable & "])  from [" & Server_Connection.Svr_gReTblNo & "]"
                        cmd = New SqlCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            ex = (RS(0).ToString)
                            ex = Math.Round(ex, 1)
                        End While
                        RS.Close()
                        cmd.Cancel()
                        xVal.Clear()
                        yVal.Clear()
                        ' Both columns come from one row, and a row is kept only when neither
                        ' value is NULL. A value that is present but not numeric makes CDbl throw,
                        ' which ends the run through the catch below.
                        strQuery = "select [" & strvariable & "], [" & str2Variable & "]  from [" & Server_Connection.Svr_gReTblNo & "]"
                        cmd = New SqlCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            If RS(0).ToString <> vbNullString And RS(1).ToString <> vbNullString Then
                                xVal.Add(CDbl(RS(0).ToString))
                                yVal.Add(CDbl(RS(1).ToString))
                            End If

                        End While
                        RS.Close()
                        cmd.Cancel()
                        ' Each column's mean is taken over the kept pairs only, so a row dropped
                        ' for a NULL in the other column does not shift it. For x [1, 2, 3] the
                        ' mean is 2 and the list becomes [-1, 0, 1].
                        CenterOnMean(xVal)
                        CenterOnMean(yVal)
                        ' Assigning vbNullString to a Double gives 0, so the three sums restart at
                        ' zero for every pair.
                        intvariable = vbNullString
                        stddiv = vbNullString
                        vary = vbNullString
                        ' Both values of a pair come from the same row of one reader, and rows
                        ' where either value is NULL are skipped, so xVal and yVal match in count.
                        For k As Integer = 0 To yVal.Count - 1
                            Dim t As Double
                            ' The ArrayList items are turned into strings, and the string product
                            ' is converted back to Double by late-bound arithmetic. intvariable
                            ' collects the sum of cross products, stddiv the sum of squared y
                            ' deviations and vary the sum of squared x deviations.
                            t = (yVal(k).ToString * xVal(k).ToString)

                            intvariable = intvariable + t

                            t = ((yVal(k).ToString * yVal(k).ToString))
                            stddiv = stddiv + t
                            t = (xVal(k).ToString * xVal(k).ToString)
                            vary = vary + t
                        Next
                        ' r is the sum of cross products divided by the square root of the product
                        ' of the two squared sums. Worked example: x [1, 2, 3] and y [2, 4, 7]
                        ' centre to [-1, 0, 1] and about [-2.33, -0.33, 2.67]. That gives 5 over
                        ' the square root of 12.67 times 2, about 5.03, so r is 0.9934 and rounds
                        ' to 0.99.
                        varx = (stddiv * vary)
                        Corr_R = Math.Sqrt(varx)
                        ' When no pair is kept, or every deviation in one column is exactly 0,
                        ' both the numerator and the root are 0. Double division then yields NaN
                        ' rather than throwing, and NaN passes through Math.Round into ResultList.
                        Corr_R = intvariable / Corr_R
                        Corr_R = Math.Round(Corr_R, 2)
                        ResultList.Add(Corr_R)
                        ' The label joins the two field names with " , " and is added right after
                        ' its coefficient, keeping Xaxsis and ResultList index-aligned.
                        Xaxsis.Add(strvariable + " , " + SelFlds_Corelation(j).ToString)
                    Next
                Next

            Catch ex2 As Exception
                ' A failure in any pair discards the coefficients of every earlier pair too.
                ' Xaxsis, Yaxsis and ResultList are emptied together, while Rowlist is still
                ' rebuilt after the If.
                EndProgressBar()
                Console.WriteLine(ex2.Message)
                Xaxsis.Clear()
                Yaxsis.Clear()
                ResultList.Clear()
                MsgBox(ex2.Message)
            End Try
            ' Close sits after the Try, so it runs both after success and after a caught failure.
            Con.Close()
        ElseIf Server_Connection.Svr_sCAAT_Active = False Then

            ' The OLE DB branch repeats the SQL steps against tabname. gREeCAATDemo selects a
            ' fixed Access database file; otherwise the path in s is opened as an Excel workbook.
            Dim Con As New OleDbConnection
            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Else
                ' The Extended Properties value is wrapped in double quotes because it contains
                ' its own semicolons. HDR=YES makes the first sheet row supply the column names
                ' used in the bracketed queries.
                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";" + "Extended Properties=" + """" + "Excel 12.0;HDR=YES;" + """")
            End If

            Dim strQuery As String = Nothing
            Dim i As Integer
            ' As in the SQL branch, Open is outside the Try, so a failure to open the source
            ' raises to the caller before any list is cleared.
            Con.Open()
            strQuery = Nothing

            Dim RS As OleDbDataReader
            Dim cmd As OleDbCommand


            Xaxsis.Clear()
            Yaxsis.Clear()
            ResultList.Clear()

            Try
                For i = 0 To SelFlds_Corelation.Count - 2
                    strvariable = SelFlds_Corelation(i).ToString

                    Yaxsis.Add(strvariable)
                    strQuery = "select count([" & strvariable & "])  from [" & tabname & "]"
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        n = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & strvariable & "])  from [" & tabname & "]"
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        avgxy = (RS(0).ToString)
                        avgxy = Math.Round(avgxy, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    strQuery = "select ([" & strvariable & "])  from [" & tabname & "]"
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString = vbNullString Then
                            temp = Math.Round((0.0 - (avgxy)), 1)
                            xVal.Add(temp)
                        Else
                            temp = Math.Round(((RS(0).ToString) - avgxy), 1)
                            xVal.Add(temp)
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()
                    For j As Integer = i + 1 To SelFlds_Corelation.Count - 1
                        str2Variable = SelFlds_Corelation(j).ToString

                        strQuery = "select count([" & str2Variable & "])  from [" & tabname & "]"
                        cmd = New OleDbCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            x = (RS(0).ToString)
                        End While
                        RS.Close()
                        cmd.Cancel()


                        strQuery = "select avg([" & str2Variable & "])  from [" & tabname & "]"
                        cmd = New OleDbCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            ex = (RS(0).ToString)
                            ex = Math.Round(ex, 1)
                        End While
                        RS.Close()
                        cmd.Cancel()
                        xVal.Clear()
                        yVal.Clear()
                        ' DBNull values from the provider read as empty text, so the same test
                        ' drops rows with a blank in either column.
                        strQuery = "select [" & strvariable & "], [" & str2Variable & "]  from [" & tabname & "]"
                        cmd = New OleDbCommand(strQuery, Con)
                        RS = cmd.ExecuteReader
                        While RS.Read
                            If RS(0).ToString <> vbNullString And RS(1).ToString <> vbNullString Then
                                xVal.Add(CDbl(RS(0).ToString))
                                yVal.Add(CDbl(RS(1).ToString))
                            End If

                        End While
                        RS.Close()
                        cmd.Cancel()
                        CenterOnMean(xVal)
                        CenterOnMean(yVal)
                        intvariable = vbNullString
                        stddiv = vbNullString
                        vary = vbNullString
                        For k As Integer = 0 To yVal.Count - 1
                            Dim t As Double
                            t = (yVal(k).ToString * xVal(k).ToString)

                            intvariable = intvariable + t

                            t = ((yVal(k).ToString * yVal(k).ToString))
                            stddiv = stddiv + t
                            t = (xVal(k).ToString * xVal(k).ToString)
                            vary = vary + t
                        Next
                        varx = (stddiv * vary)
                        Corr_R = Math.Sqrt(varx)
                        Corr_R = intvariable / Corr_R
                        Corr_R = Math.Round(Corr_R, 2)
                        ' Coefficient and label are appended as a pair here too, so the OLE DB
                        ' results line up index by index exactly as the SQL ones do.
                        ResultList.Add(Corr_R)
                        Xaxsis.Add(strvariable + " , " + SelFlds_Corelation(j).ToString)
                    Next
                Next

            Catch ex2 As Exception
                EndProgressBar()
                Console.WriteLine(ex2.Message)
                Xaxsis.Clear()
                Yaxsis.Clear()
                ResultList.Clear()
                MsgBox(ex2.Message)
            End Try
            Con.Close()
        End If

        ' Rowlist lists the fields from index 1 to the last, which are the partners of the first
        ' field. It is rebuilt even after a caught failure, so it can be non-empty while
        ' ResultList is empty.
        Rowlist.Clear()
        For i As Integer = 1 To SelFlds_Corelation.Count - 1
            Rowlist.Add(SelFlds_Corelation(i).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Correlates SelFlds_Corelation(0) with SelFlds_Corelation(1) separately within each group,
    ''' giving one coefficient per entry of Values and filtering rows on gSelDBFormat. Yaxsis is
    ''' cleared and left empty here, and Rowlist is built from field 1 onward as in Correlation.
    ''' </summary>
    Private Sub CorrelationGroup()
        ' The outer Try also covers opening the connection and indexing the first two fields. Any
        ' failure, including fewer than two selected fields while Values has entries, therefore
        ' empties all four lists and shows the message.
        Try
            Dim strvariable As String = Nothing
            Dim str2Variable As String = Nothing

            Dim intvariable As Double
            Dim avgxy As Double
            Dim varx As Double
            Dim vary As Double
            Dim n As Double
            Dim stddiv As Double
            Dim ex As Double
            Dim y As Double
            Dim x As Double

            Dim xVal As New ArrayList
            Dim yVal As New ArrayList

            Dim temp As Double
            Dim Corr_R As Double
            Dim dd As String
            If Server_Connection.Svr_sCAAT_Active = True Then
                Dim Con As New SqlConnection(Server_Connection.Svr_ConnectionString)
                Dim strQuery As String = Nothing
                Dim i As Integer
                Con.Open()
                strQuery = Nothing

                Dim RS As SqlDataReader
                Dim cmd As SqlCommand

                Xaxsis.Clear()
                Yaxsis.Clear()
                ResultList.Clear()


                ' This Try has only a Finally, so the connection is closed before the exception
                ' reaches the outer Catch.
                Try
                For i = 0 To Values.Count - 1
                    dd = Values(i).ToString
                    ' An empty value, or one whose ToString is empty such as DBNull, becomes an IS
                    ' NULL filter. Rows holding an empty string in the grouping column are
                    ' therefore not matched by it.
                    If dd = vbNullString Then
                        dd = " is NULL"
                    Else
                        ' Single quotes in the value are doubled so it stays one SQL string
                        ' literal; it's becomes " = 'it''s'".
                        dd = " = '" & Values(i).ToString.Replace("'", "''") & "'"
                    End If
                    strvariable = SelFlds_Corelation(0).ToString


                    ' Every query for a group ends with "where " & gSelDBFormat & " " & dd. For
                    ' group value North the filter ends in "  = 'North'", and the doubled space
                    ' comes from the leading space in dd.
                    strQuery = "select count([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "] where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        n = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "] where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        ' A group with no value in this field makes AVG return NULL, and
                        ' converting its empty text throws. The Finally then closes the connection
                        ' and the outer Catch empties all four lists, so one such group discards
                        ' the results of every group.
                        avgxy = (RS(0).ToString)
                        avgxy = Math.Round(avgxy, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    strQuery = "select ([" & strvariable & "])  from [" & Server_Connection.Svr_gReTblNo & "] where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString = vbNullString Then
                            temp = Math.Round((0.0 - (avgxy)), 1)
                            xVal.Add(temp)
                        Else
                            temp = Math.Round(((RS(0).ToString) - avgxy), 1)
                            xVal.Add(temp)
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()


                    str2Variable = SelFlds_Corelation(1).ToString

                    strQuery = "select count([" & str2Variable & "])  from [" & Server_Connection.Svr_gReTblNo & "]  where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        x = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & str2Variable & "])  from [" & Server_Connection.Svr_gReTblNo & "]  where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        ex = (RS(0).ToString)
                        ex = Math.Round(ex, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    yVal.Clear()
                    ' Rows are filtered by group before pairing, so the NULL skip, centring and
                    ' sums below work only on that group's rows.
                    strQuery = "select [" & strvariable & "], [" & str2Variable & "]  from [" & Server_Connection.Svr_gReTblNo & "]  where " & gSelDBFormat & " " & dd
                    cmd = New SqlCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString <> vbNullString And RS(1).ToString <> vbNullString Then
                            xVal.Add(CDbl(RS(0).ToString))
                            yVal.Add(CDbl(RS(1).ToString))
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()
                    CenterOnMean(xVal)
                    CenterOnMean(yVal)
                    intvariable = vbNullString
                    stddiv = vbNullString
                    vary = vbNullString
                    For k As Integer = 0 To yVal.Count - 1
                        Dim t As Double
                        t = (yVal(k).ToString * xVal(k).ToString)

                        intvariable = intvariable + t

                        t = ((yVal(k).ToString * yVal(k).ToString))
                        stddiv = stddiv + t
                        t = (xVal(k).ToString * xVal(k).ToString)
                        vary = vary + t
                    Next
                    intvariable = intvariable
                    stddiv = stddiv
                    vary = vary

                    varx = (stddiv * vary)
                    Corr_R = Math.Sqrt(varx)
                    Corr_R = intvariable / Corr_R
                    Corr_R = Math.Round(Corr_R, 2)
                    ' Each pass adds exactly one coefficient and one label, so ResultList(i) and
                    ' Xaxsis(i) both belong to Values(i).
                    ResultList.Add(Corr_R)
                    ' Removing "= " turns " = 'North'" into " 'North'" and leaves " is NULL"
                    ' unchanged, so a label reads as the second field name followed by "/ 'North'"
                    ' or "/ is NULL". Doubled quotes from escaping stay in the label, and any "= "
                    ' inside the value is removed too.
                    dd = dd.Replace("= ", "")
                    Xaxsis.Add(SelFlds_Corelation(1).ToString + "/" + dd)
                Next
                Finally
                    Con.Close()
                End Try
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then

                ' The OLE DB branch matches the SQL one, querying tabname in the Access demo file
                ' or the Excel workbook at s instead of Svr_gReTblNo.
                Dim Con As New OleDbConnection
                If gREeCAATDemo = True Then
                    Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Else
                    Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";" + "Extended Properties=" + """" + "Excel 12.0;HDR=YES;" + """")
                End If
                Dim strQuery As String = Nothing
                Dim i As Integer
                Con.Open()
                strQuery = Nothing

                Dim RS As OleDbDataReader
                Dim cmd As OleDbCommand

                Xaxsis.Clear()
                Yaxsis.Clear()
                ResultList.Clear()


                Try
                For i = 0 To Values.Count - 1
                    dd = Values(i).ToString
                    If dd = vbNullString Then
                        dd = " is NULL"
                    Else
                        dd = " = '" & Values(i).ToString.Replace("'", "''") & "'"
                    End If
                    strvariable = SelFlds_Corelation(0).ToString


                    strQuery = "select count([" & strvariable & "])  from [" & tabname & "] where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        n = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & strvariable & "])  from [" & tabname & "] where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        ' A group with no value in this field returns NULL here as well, and the
                        ' conversion ends the run through the outer Catch.
                        avgxy = (RS(0).ToString)
                        avgxy = Math.Round(avgxy, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    strQuery = "select ([" & strvariable & "])  from [" & tabname & "] where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString = vbNullString Then
                            temp = Math.Round((0.0 - (avgxy)), 1)
                            xVal.Add(temp)
                        Else
                            temp = Math.Round(((RS(0).ToString) - avgxy), 1)
                            xVal.Add(temp)
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()


                    str2Variable = SelFlds_Corelation(1).ToString

                    strQuery = "select count([" & str2Variable & "])  from [" & tabname & "]  where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        x = (RS(0).ToString)
                    End While
                    RS.Close()
                    cmd.Cancel()


                    strQuery = "select avg([" & str2Variable & "])  from [" & tabname & "]  where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        ex = (RS(0).ToString)
                        ex = Math.Round(ex, 1)
                    End While
                    RS.Close()
                    cmd.Cancel()
                    xVal.Clear()
                    yVal.Clear()
                    ' Pairs are read per group from the Access table or sheet, and a blank in
                    ' either column drops the row.
                    strQuery = "select [" & strvariable & "], [" & str2Variable & "]  from [" & tabname & "]  where " & gSelDBFormat & " " & dd
                    cmd = New OleDbCommand(strQuery, Con)
                    RS = cmd.ExecuteReader
                    While RS.Read
                        If RS(0).ToString <> vbNullString And RS(1).ToString <> vbNullString Then
                            xVal.Add(CDbl(RS(0).ToString))
                            yVal.Add(CDbl(RS(1).ToString))
                        End If

                    End While
                    RS.Close()
                    cmd.Cancel()
                    CenterOnMean(xVal)
                    CenterOnMean(yVal)
                    intvariable = vbNullString
                    stddiv = vbNullString
                    vary = vbNullString
                    For k As Integer = 0 To yVal.Count - 1
                        Dim t As Double
                        t = (yVal(k).ToString * xVal(k).ToString)

                        intvariable = intvariable + t

                        t = ((yVal(k).ToString * yVal(k).ToString))
                        stddiv = stddiv + t
                        t = (xVal(k).ToString * xVal(k).ToString)
                        vary = vary + t
                    Next
                    intvariable = intvariable
                    stddiv = stddiv
                    vary = vary

                    varx = (stddiv * vary)
                    Corr_R = Math.Sqrt(varx)
                    Corr_R = intvariable / Corr_R
                    Corr_R = Math.Round(Corr_R, 2)
                    ResultList.Add(Corr_R)
                    dd = dd.Replace("= ", "")
                    ' ResultList and Xaxsis stay index-aligned with Values, as in the SQL branch.
                    Xaxsis.Add(SelFlds_Corelation(1).ToString + "/" + dd)
                Next
                Finally
                    Con.Close()
                End Try
            End If

            ' Reached only when both loops finish without throwing, since a failure jumps to the
            ' outer Catch, which clears Rowlist instead.
            Rowlist.Clear()
            For i As Integer = 1 To SelFlds_Corelation.Count - 1
                Rowlist.Add(SelFlds_Corelation(i).ToString)
            Next
        Catch ex As Exception
            ' Unlike Correlation, this Catch also clears Rowlist, so after a failure all four
            ' lists are empty.
            Xaxsis.Clear()
            Yaxsis.Clear()
            ResultList.Clear()
            Rowlist.Clear()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each value with its deviation from the list's mean, in place: [2, 4, 6] has mean 4
    ''' and becomes [-2, 0, 2]. The caller's ArrayList is the same object, so xVal and yVal
    ''' themselves are changed, and each element is left as a Double.
    ''' </summary>
    Private Shared Sub CenterOnMean(ByVal vals As ArrayList)
        Dim total As Double = 0
        For Each v As Object In vals
            total = total + CDbl(v)
        Next
        ' An empty list gives 0 divided by 0, which is NaN, but no element is touched. A list with
        ' one value becomes [0].
        Dim mean As Double = total / vals.Count
        For k As Integer = 0 To vals.Count - 1
            vals(k) = CDbl(vals(k)) - mean
        Next
    End Sub

End Class
