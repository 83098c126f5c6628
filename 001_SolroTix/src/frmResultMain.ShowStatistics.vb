' Builds the result form's helper queries and the summary line shown under its grid. FillDataset
' and CompPriFlds connect either to a fixed Access database or to the workbook whose path is in s,
' depending on the demo flag and the function named in GFName. FillDataset reports success through
' ValidateQry, and CompPriFlds maps a bracketed column name to a coarse type label. ShowStatistics
' reads the grid column at ColumnIndex and branches on RMTag into text, numeric or date summaries.
' Option Compare Text makes every string comparison in the file case-insensitive, including the
' Max/Min tests in the text branch.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
#Region "Global Variables for FrmResultMain"

#End Region
#End Region

#Region "Functions"
    ''' <summary>
    ''' To fill the data into dataset
    ''' </summary>
    ''' <param name="cmd">Query to be executed</param>
    ''' <param name="cmdType">Text or Stored Procedure</param>
    ''' <param name="parameters">Parameters if any</param>
    ''' <returns>DataSet</returns>
    Public Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, _
       Optional ByVal parameters As OleDbParameter() = Nothing) As DataSet

        Dim com As OleDbCommand = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As New DataSet
        Dim con As OleDbConnection
        ' The demo flag and the seven GFName functions read the fixed database; every other case
        ' reads the workbook at s, so s must hold a valid path before the call.
        If gREeCAATDemo Then
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Else
            If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then

                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Else

                ' HDR=YES makes the provider take the sheet's first row as column names, so
                ' queries must refer to header text rather than to positional names.
                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
        End If

        ' Open sits outside the Try, so a connection failure reaches the caller directly and
        ' ValidateQry keeps its previous value.
        con.Open()
        Try
            com = New OleDbCommand(cmd, con)
            com.CommandType = cmdType
            ' 300 seconds allows long queries over large sheets before the provider gives up.
            com.CommandTimeout = 300
            ' OleDb binds parameters by position, so the array order must follow the order of the
            ' placeholders in cmd.
            AssignParameters(com, parameters)
            da = New OleDbDataAdapter(com)
            da.Fill(ds)
            com.Cancel()
            con.Close()
            ' Callers read ValidateQry after the call to tell an empty result from a failed query.
            ValidateQry = True
        Catch ex As OleDbException
            ' On a provider error the method still returns ds, which is empty or partly filled.
            ' Exceptions of other types skip this handler and reach the caller after the Finally
            ' block has run.
            ValidateQry = False
            con.Close()
        Finally
            ' Errors during disposal are swallowed, so cleanup can never replace the query's own
            ' result or exception.
            Try
                If Not con Is Nothing Then
                    con.Dispose()
                End If
                If Not com Is Nothing Then
                    com.Dispose()
                End If
                If Not da Is Nothing Then
                    da.Dispose()
                End If
            Catch ex As Exception
            End Try
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' To assign parameters for the query
    ''' </summary>
    ''' <param name="cmd">OleDbCommand</param>
    ''' <param name="cmdParameters">Parameters</param>
    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        ' A missing array is allowed, because parameters is optional in FillDataset.
        If cmdParameters Is Nothing Then
            Exit Sub
        End If


        For Each parm As OleDbParameter In cmdParameters
            cmd.Parameters.Add(parm)
        Next

    End Sub

    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim Temp_PrimaryField As New ArrayList
        Dim PrimaryField As New ArrayList
        Dim fld_PrimaryField As String = Nothing
        Dim type_data As String = Nothing
        Dim con As OleDbConnection
        ' Here the source is picked by GFName alone, with the same seven names as in FillDataset.
        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then

            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        con.Open()

        Dim dtTables As DataTable
        Dim dtColumns As DataTable
        Try
            ' The Tables schema is fetched unfiltered so that each column's owning table can be
            ' checked for its TABLE_TYPE below.
            dtTables = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The column schema is limited to the table named in tabname, so only that table's
            ' fields are classified.
            dtColumns = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        Finally
            ' Both schema results are in-memory DataTables, so the connection can be closed before
            ' they are read.
            con.Dispose()
        End Try
        For i As Integer = 0 To dtColumns.Rows.Count - 1
            ' Single quotes in a table name are doubled to keep the DataTable.Select expression
            ' valid; views and other non-TABLE entries are skipped.
            If dtTables.Select("TABLE_NAME = '" & dtColumns.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                ' Each DATA_TYPE code listed is mapped to one of four labels; a column whose code
                ' is not listed is left out of both lists and can never match SelCol.
                Select Case dtColumns.Rows(i)("DATA_TYPE")
                    Case 130, 201, 129, 202
                        PrimaryField.Add("[" & (dtColumns.Rows(i)("COLUMN_NAME").ToString) & "]")
                        Temp_PrimaryField.Add("text")
                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                        PrimaryField.Add("[" & (dtColumns.Rows(i)("COLUMN_NAME").ToString) & "]")
                        Temp_PrimaryField.Add("Number")
                    Case 7, 133, 135, 131
                        PrimaryField.Add("[" & (dtColumns.Rows(i)("COLUMN_NAME").ToString) & "]")
                        Temp_PrimaryField.Add("Date")
                    Case 6
                        PrimaryField.Add("[" & (dtColumns.Rows(i)("COLUMN_NAME").ToString) & "]")
                        Temp_PrimaryField.Add("Currency")
                End Select
            End If
        Next
        Dim j As Integer
        ' PrimaryField and Temp_PrimaryField are filled in step, so index j links a bracketed name
        ' to its label. For example, SelCol "[Amount]" matching entry 2 returns label 2, and under
        ' Option Compare Text the match ignores case.
        For j = 0 To PrimaryField.Count - 1
            If PrimaryField.Item(j) = SelCol Then
                fld_PrimaryField = PrimaryField.Item(j)
                type_data = Temp_PrimaryField.Item(j)
                Exit For
            End If
        Next
        ' Nothing is returned when SelCol is unbracketed, absent or of an unlisted type.
        Return type_data
    End Function
#End Region

#Region "Private Subs"
    ''' <summary>
    ''' To Update the status panel on the form
    ''' </summary>
    Private Sub UpDateMyStatus()

        Try
            DataGridFilterExtender1.FilterTextVisible = False
            ' Shows visible rows against TotalRec, e.g. 25 filtered rows of 100 give "25/100
            ' Records". Any error leaves the label unchanged.
            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records     " & "Condition : " & gReCondtoDisp

        Catch ex As Exception

        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Select a random color
    ''' </summary>
    Public Function RandomRGBColor() As Color
        ' Random.Next excludes its upper bound, so each channel falls in 0–254; alpha 255 keeps
        ' the color opaque.
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function

    ''' <summary>
    ''' To show the statistics
    ''' </summary>
    Public Sub ShowStatistics()

        Dim RMTot As Double = Nothing
        Dim RMBal As Double = Nothing
        Dim RMRecCount As Double = Nothing
        Dim RMNum As Double
        Dim RMSum As Double
        Dim RMLa As Double
        Dim RMKi As Double
        Dim RMSep As Double
        Dim RMOct As Double
        Dim RMNov As Double
        Dim RMDec As Double
        Dim RMYr As Double
        Dim RMMth As Double
        Dim RMMination As Double
        Dim RMDay As Double
        Dim RMObValu As Double
        Dim RMColName As String
        ' The statistics always describe the column at ColumnIndex, and RMTag, not the column's
        ' own type, selects the branch below.
        RMColName = DataGridView1.Columns(ColumnIndex).Name
        Select Case RMTag

            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing

                Try
                    Dim RMHmhName As Object
                    Dim RMHmlName As Object
                    Try
                        ' Max and Min start from the first row; an empty grid starts them at 0. The
                        ' first non-null value read below replaces them.
                        RMHmhName = DataGridView1.Rows(0).Cells(RMColName).Value
                    Catch
                        RMHmhName = 0
                    End Try

                    Try
                        RMHmlName = DataGridView1.Rows(0).Cells(RMColName).Value
                    Catch
                        RMHmlName = 0
                    End Try

                    For RMLoopnum As Integer = 0 To DataGridView1.RowCount - 1
                        Dim RMtmp As Object
                        Dim RMX As Object
                        Try
                            RMtmp = DataGridView1.Rows(RMLoopnum).Cells(RMColName).Value
                            ' A DBNull cell's ToString gives an empty string, which equals Nothing
                            ' in a string comparison, so both null and empty-text cells count as
                            ' nulls. A cell holding Nothing throws instead and lands in the Catch.
                            If RMtmp.ToString = Nothing Then
                                RMX = 0
                            Else
                                RMX = 1
                            End If
                        Catch ex As Exception
                            RMtmp = 0
                            RMX = 0
                        End Try

                        ' RMRecCount is raised before the comparisons, so it is already 1 when the
                        ' first non-null value is tested.
                        RMRecCount += RMX

                        If RMX = 1 Then

                            ' Option Compare Text makes this a case-insensitive text order, not a
                            ' numeric one, so "10" sorts before "9" and "abc" equals "ABC".
                            ' Null cells are skipped.
                            If RMRecCount > 1 AndAlso RMHmhName.ToString > RMtmp.ToString Then

                            Else
                                ' While RMRecCount is 1 the first non-null value replaces both
                                ' seeds. After that, a value equal to or above the current Max
                                ' replaces it.
                                RMHmhName = RMtmp.ToString
                            End If


                            If RMRecCount > 1 AndAlso RMHmlName.ToString < RMtmp.ToString Then
                            Else
                                ' A value equal to or below the current Min replaces it, so ties
                                ' keep the latest equal text.
                                RMHmlName = RMtmp.ToString
                            End If

                        End If

                    Next

                    ' Null count is every grid row minus the non-null ones. Since "#,#" prints
                    ' zero as an empty string, a column with no nulls shows a blank count.
                    RMTot = DataGridView1.Rows.Count - CDbl(RMRecCount.ToString)

                    lblStat.Text = "Count Of Null Values:   " & RMTot.ToString("#,#") & "                             Count of Non-Null Values:   " & RMRecCount.ToString("#,#") & "                          Maximum Value:  " & RMHmhName.ToString() & "            Minimum Value:     " & RMHmlName.ToString() & ""
                    lblStat.Visible = True

                Catch
                End Try


            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                lblStat.Text = Nothing

                Try
                    Dim RMHmh As Double
                    Dim RMHml As Double
                    Try
                        ' Assigning the cell to a Double converts it; a null or non-numeric first
                        ' cell throws and seeds Max at Double.MinValue, which any real value then
                        ' replaces.
                        RMHmh = DataGridView1.Rows(0).Cells(RMColName).Value
                    Catch
                        RMHmh = Double.MinValue
                    End Try

                    Try
                        RMHml = DataGridView1.Rows(0).Cells(RMColName).Value
                    Catch
                        RMHml = Double.MaxValue
                    End Try

                    For RMLoopnum As Integer = 0 To DataGridView1.RowCount - 1
                        Dim RMtmp As Double
                        Dim RMX As Double
                        Try
                            ' Converting DBNull to Double throws, so a null cell adds nothing to
                            ' the sum or count and takes no part in Max and Min.
                            RMtmp = DataGridView1.Rows(RMLoopnum).Cells(RMColName).Value
                            RMX = 1
                        Catch ex As Exception
                            RMtmp = 0
                            RMX = 0
                            Continue For
                        End Try


                        ' Sum and count include only cells that converted, so the average below is
                        ' over non-null values.
                        RMSum += RMtmp
                        RMRecCount += RMX
                        ' The comparison uses <=, so equal values replace the current Max and Min
                        ' without changing them.
                        If RMHmh <= RMtmp Then
                            RMHmh = RMtmp
                        End If
                        If RMHml >= RMtmp Then
                            RMHml = RMtmp
                        End If

                    Next

                    ' With no convertible cells, 0/0 gives NaN and CDec throws, so the outer Catch
                    ' leaves lblStat empty. With a sum of 37 over 3 values the average becomes
                    ' 12.33.
                    RMBal = CDec(RMSum / RMRecCount)
                    RMBal = Math.Round(CDec(RMBal), 2)

                    ' Columns whose name contains PercentageOf show their sum rounded to a whole
                    ' number.
                    If RMColName.Contains("PercentageOf") Then
                        RMSum = Math.Round(RMSum)
                    End If

                    ' "#,0.##" keeps two decimals, so an average of 12.34 appears as 12.34.
                    lblStat.Text = "                             Count: " & RMRecCount.ToString("#,#") & "             Sum: " & RMSum.ToString("#,0.##") & "             Max: " & RMHmh.ToString("#,0.##") & "            Min: " & RMHml.ToString("#,0.##") & "            Avg: " & RMBal.ToString("#,0.##")
                    lblStat.Visible = True

                Catch
                End Try

            Case "D", "System.DateTime", "System.TimeSpan"

                Dim RMJanCount As Integer = 0
                Dim RMFebCount As Integer = 0
                Dim RMMarCount As Integer = 0
                Dim RMAprCount As Integer = 0
                Dim RMMayCount As Integer = 0
                Dim RMJunCount As Integer = 0
                Dim RMJulCount As Integer = 0
                Dim RMAugCount As Integer = 0
                Dim RMSepCount As Integer = 0
                Dim RMOctCount As Integer = 0
                Dim RMNovCount As Integer = 0
                Dim RMDecCount As Integer = 0
                lblStat.Text = Nothing

                Try
                    Dim RMHmh As DateTime
                    Dim RMHml As DateTime
                    Try
                        ' An empty grid or unreadable first cell starts the bounds at the far ends of
                        ' the date range, which the first date read below replaces.
                        RMHmh = DataGridView1.Rows(0).Cells(RMColName).Value.ToString
                    Catch
                        RMHmh = Date.MaxValue
                    End Try

                    Try
                        ' The first cell seeds the later-date bound; if it is null the bound
                        ' starts at Date.MinValue.
                        RMHml = DataGridView1.Rows(0).Cells(RMColName).Value
                    Catch
                        RMHml = Date.MinValue
                    End Try

                    For RMLoopnum As Integer = 0 To DataGridView1.RowCount - 1
                        Dim RMtmp As DateTime
                        Dim RMX As Double
                        Try
                            ' A null or unconvertible cell is skipped: it is added to no month's
                            ' count, not to Count and not to Min or Max.
                            RMtmp = DataGridView1.Rows(RMLoopnum).Cells(RMColName).Value
                            RMX = 1
                        Catch ex As Exception
                            RMtmp = Today
                            RMX = 0
                            Continue For
                        End Try

                        ' The month number is tested, so the counts fill under any culture.
                        If RMtmp.Month = 1 Then
                            RMJanCount += 1
                        ElseIf RMtmp.Month = 2 Then
                            RMFebCount += 1
                        ElseIf RMtmp.Month = 3 Then
                            RMMarCount += 1
                        ElseIf RMtmp.Month = 4 Then
                            RMAprCount += 1
                        ElseIf RMtmp.Month = 5 Then
                            RMMayCount += 1
                        ElseIf RMtmp.Month = 6 Then
                            RMJunCount += 1
                        ElseIf RMtmp.Month = 7 Then
                            RMJulCount += 1
                        ElseIf RMtmp.Month = 8 Then
                            RMAugCount += 1
                        ElseIf RMtmp.Month = 9 Then
                            RMSepCount += 1
                        ElseIf RMtmp.Month = 10 Then
                            RMOctCount += 1
                        ElseIf RMtmp.Month = 11 Then
                            RMNovCount += 1
                        ElseIf RMtmp.Month = 12 Then
                            RMDecCount += 1
                        End If

                        RMRecCount += RMX
                        ' DateDiff in days ignores time of day. A date on or before RMHmh's day
                        ' replaces it, so RMHmh ends as the earliest date and RMHml as the latest,
                        ' matching their Min and Max labels.
                        If DateDiff(DateInterval.Day, RMHmh, RMtmp) > 0 Then
                        Else
                            RMHmh = RMtmp
                        End If
                        If DateDiff(DateInterval.Day, RMHml, RMtmp) < 0 Then
                        Else
                            RMHml = RMtmp
                        End If


                    Next

                    ' With no readable dates, both bounds show today rather than the extreme seed
                    ' values.
                    If RMRecCount = 0 Then RMHmh = Today : RMHml = Today
                    ' This summary is written to lblRecords, not lblStat, with dates as day, full
                    ' month name and four-digit year. Months with no dates print blank counts.
                    lblRecords.Text = "     Count: " & RMRecCount.ToString("#,#") & "     Min: " & RMHmh.ToString("dd MMMM yyyy") & "        Max: " & RMHml.ToString("dd MMMM yyyy") & "    Populations in Jan: " & RMJanCount.ToString("#,#") & "    Feb: " & RMFebCount.ToString("#,#") & "    March: " & RMMarCount.ToString("#,#") & "    April: " & RMAprCount.ToString("#,#") & "    May: " & RMMayCount.ToString("#,#") & "    June: " & RMJunCount.ToString("#,#") & "    July: " & RMJulCount.ToString("#,#") & "    August: " & RMAugCount.ToString("#,#") & "    September: " & RMSepCount.ToString("#,#") & "    October: " & RMOctCount.ToString("#,#") & "    November: " & RMNovCount.ToString("#,#") & "    December: " & RMDecCount.ToString("#,#")
                    lblStat.Visible = True

                Catch ex As Exception
                End Try
        End Select
    End Sub
End Class
