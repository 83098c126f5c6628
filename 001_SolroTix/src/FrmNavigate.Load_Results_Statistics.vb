' Loads query results, reshapes them for display, and reacts to clicks on the results grid.
' FillDataset opens an OleDb connection, either to a fixed database or to the workbook at
' GlobalVariable1.s depending on GFName, fills a DataSet and records success in ValidateQry.
' BuildResultsReport copies the first table into all-text columns behind
' DataSetResultsBindingSource. A column-header click stores the column's Tag in NavigateTag and
' its index in ColumnIndex, and ShowStatistics reads both to write count, min, max and related
' figures to lblStat. Option Compare Text makes every = and <= on strings here case-insensitive,
' including the GFName checks.
Option Compare Text

Imports System.Data.OleDb
Imports GridViewExtensions
Imports SolroTix.MyDataGridViewResults
Imports System.Runtime.InteropServices

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls DrilDown only for the listed report kinds, and only when that kind's mode global holds
    ''' an accepted value. Every other combination returns without doing anything.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' Both spellings are rewritten to "SNumeric" in the global itself, so they pass the list
        ' below, and the shorter name stays in GlobalVariable1.GFName after this handler.
        If GlobalVariable1.GFName = "SNumeric Two" Or GlobalVariable1.GFName = "SNumeric_Two" Then
            GlobalVariable1.GFName = "SNumeric"
        End If
        ' A name not in this list falls through to the empty Else and the click is ignored.
        If GlobalVariable1.GFName = "SummarizeDuplicatesSingle" Or GlobalVariable1.GFName = "SummariseDuplicates" Or GlobalVariable1.GFName = "KeySummarise" Or GlobalVariable1.GFName = "QuickSummarise" Or GlobalVariable1.GFName = "MIS" Or GlobalVariable1.GFName = "Aging" Or GlobalVariable1.GFName = "Aging_TwoFld" Or GlobalVariable1.GFName = "SDate" Or GlobalVariable1.GFName = "SCharacter" Or GlobalVariable1.GFName = "SNumeric" Or GlobalVariable1.GFName = "SKeyfield" Or GlobalVariable1.GFName = "Classify" Or GlobalVariable1.GFName = "TopLastRecord" Or GlobalVariable1.GFName = "CompareFiles" Or GlobalVariable1.GFName = "MVF" Or GlobalVariable1.GFName = "RSF" Or GlobalVariable1.GFName = "Duplicates In Same Rows" Or GlobalVariable1.GFName = "DupIdentification" Or GlobalVariable1.GFName = "SameSimilarity" Or GlobalVariable1.GFName = "Consolidate Report" Or GlobalVariable1.GFName = "SoundEx" Or GlobalVariable1.GFName = "ListToFind" Or GlobalVariable1.GFName = "Outliers" Or GlobalVariable1.GFName = "Benfords Law" Or GlobalVariable1.GFName = "DB_Summary" Or GlobalVariable1.GFName = "IO_Summary" Or GlobalVariable1.GFName = "Count" Or GlobalVariable1.GFName = "Total" Or GlobalVariable1.GFName = "ValidateExistence" Or GlobalVariable1.GFName = "Compute_Compare" Then
            ' TopMost is cleared before the mode checks, so a click that returns early still
            ' leaves the form non-topmost.
            Me.TopMost = False

            ' ListToFind and Outliers are gated on gReMinVal1, the others on gRePeriodType.
            ' ListToFind and SameSimilarity only refuse "Details", while the rest need an exact
            ' value. For example, SoundEx with "Summary" returns, because it needs
            ' "Default_Appr_Dup_Sum".
            If GlobalVariable1.GFName = "ListToFind" Then
                If GlobalVariable1.gReMinVal1 = "Details" Then Exit Sub
            End If

            If GlobalVariable1.GFName = "SoundEx" Then
                If GlobalVariable1.gRePeriodType <> "Default_Appr_Dup_Sum" Then Exit Sub
            End If

            If GlobalVariable1.GFName = "DupIdentification" Then
                If GlobalVariable1.gRePeriodType <> "Summary" Then Exit Sub
            End If

            If GlobalVariable1.GFName = "Duplicates In Same Rows" Then
                If GlobalVariable1.gRePeriodType <> "Summary" Then Exit Sub
            End If

            If GlobalVariable1.GFName = "ValidateExistence" Then
                If GlobalVariable1.gRePeriodType <> "Summary" Then Exit Sub
            End If

            If GlobalVariable1.GFName = "SameSimilarity" And GlobalVariable1.gRePeriodType = "Details" Then
                Exit Sub
            End If

            If GlobalVariable1.GFName = "Consolidate Report" Then
                If GlobalVariable1.gRePeriodType <> "Summary" Then Exit Sub
            End If
            If GlobalVariable1.GFName = "Outliers" Then
                If GlobalVariable1.gReMinVal1 <> "Summary" Then Exit Sub
            End If
            DrilDown()
        Else
        End If
    End Sub
    ''' <summary>
    ''' Parameters are appended in array order. OleDb binds by position, not by name, so the array
    ''' order must match the order of the ? placeholders in the command text.
    ''' </summary>
    Private Sub AssignParameters(cmd As OleDbCommand, cmdParameters As OleDbParameter())
        If cmdParameters Is Nothing Then Exit Sub
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next

    End Sub
    ''' <summary>
    ''' Returns the filled DataSet with ValidateQry True. If the query raises an OleDbException, the
    ''' error is swallowed, ValidateQry becomes False, and the DataSet is returned as Fill left it.
    ''' Other exception types still pass to the caller after the Finally block disposes everything.
    ''' </summary>
    Public Function FillDataset(cmd As String, cmdType As CommandType, Optional parameters As OleDbParameter() = Nothing) As DataSet
        Dim myCommand As OleDbCommand = Nothing
        Dim myDataAdapter As OleDbDataAdapter = Nothing
        Dim myDataSet As New DataSet
        Dim myConnection As OleDbConnection

        ' The demo flag overrides GFName, so every query goes to the fixed database.
        If GlobalVariable1.gREeCAATDemo Then
            myConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ' These report kinds always read from the fixed database. Any other name queries the
            ' workbook path in GlobalVariable1.s, where HDR=YES makes the first sheet row supply
            ' the column names.
            If GlobalVariable1.GFName = "NumGaps" Or GlobalVariable1.GFName = "DateGaps" Or GlobalVariable1.GFName = "Periodicity" Or GlobalVariable1.GFName = "CharGaps" Or GlobalVariable1.GFName = "RandomSampling" Or GlobalVariable1.GFName = "DateDifference" Or GlobalVariable1.GFName = "Consolidate Report" Then
                myConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                myConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
        End If
        ' Open is outside the main Try, so a failure to connect reaches the caller and leaves
        ' ValidateQry unchanged; the connection is disposed first.
        Try
            myConnection.Open()
        Catch
            myConnection.Dispose()
            Throw
        End Try
        Try
            myCommand = New OleDbCommand(cmd, myConnection)
            myCommand.CommandType = cmdType
            ' The timeout is in seconds, so a long query gets five minutes before OleDb gives up.
            myCommand.CommandTimeout = 300
            AssignParameters(myCommand, parameters)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            ' The connection is already open, so Fill leaves it open, and it is closed explicitly
            ' below.
            myDataAdapter.Fill(myDataSet)
            myCommand.Cancel()
            myConnection.Close()
            ' Set only after Fill has completed without an exception.
            ValidateQry = True
        Catch ex As OleDbException
            ValidateQry = False
            myConnection.Close()
        Finally
            ' Errors raised while disposing are ignored so that they cannot hide the returned
            ' DataSet.
            Try
                If myConnection IsNot Nothing Then myConnection.Dispose()
                If myCommand IsNot Nothing Then myCommand.Dispose()
                If myDataAdapter IsNot Nothing Then myDataAdapter.Dispose()
            Catch ex As Exception
            End Try
        End Try

        Return myDataSet
    End Function

    ''' <summary>
    ''' NumericSettings runs first. For SameSimilarity in "Details" mode the extract starts as soon
    ''' as the form loads, which is the same mode the double-click handler refuses.
    ''' </summary>
    Private Sub FrmNavigate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        NumericSettings(0, True)
        If GlobalVariable1.GFName = "SameSimilarity" Then
            If GlobalVariable1.gRePeriodType = "Details" Then
                ClickOnExtractButton()
            End If
        End If
    End Sub


    Private Sub FrmResults_Resize(sender As Object, e As EventArgs) Handles Me.Resize


    End Sub

    ''' <summary>
    ''' Copies ds.Tables(0) into a table whose columns are all String and named DataColumn1 to
    ''' DataColumnN, then binds its default view. Example: a source with columns ID and Amount and 2
    ''' rows gives 3 rows: "ID" and "Amount", then the two value rows as text.
    ''' </summary>
    Private Sub BuildResultsReport(ByRef ds As DataSet)

        Dim Stores As DataSet = New DataSet("NewStores")
        ' This makes the view's sorting and filtering treat text without regard to case.
        Stores.CaseSensitive = False
        Stores.Namespace = "http://www.audit-data.example/"
        Stores.Prefix = "cbkss"

        'Create and name the data table.
        Dim StoresTable As DataTable = Stores.Tables.Add("Stores")

        With StoresTable
            ' Add one text column for each source column.
            Try
                ' If ds has no tables, the error is swallowed and the table gets no columns. The
                ' later loops then fail the same way, so the view shows a single empty row.
                Dim cnt As Integer = ds.Tables(0).Columns.Count
                For CtrCol As Integer = 1 To cnt
                    .Columns.Add("DataColumn" & CtrCol, GetType(System.String))
                Next
            Catch
            End Try
        End With

        ' First row holds the source column names.
        Dim demoRow As DataRow
        demoRow = StoresTable.NewRow

        With demoRow
            Try
                Dim cnt As Integer = ds.Tables(0).Columns.Count
                For CtrCol As Integer = 1 To cnt
                    ' "Datacolumn" still finds "DataColumn" columns, because DataColumnCollection
                    ' falls back to a case-insensitive name match.
                    .Item("Datacolumn" & CtrCol) = ds.Tables(0).Columns(CtrCol - 1).ColumnName
                Next
            Catch
            End Try
        End With
        StoresTable.Rows.Add(demoRow)

        ' A single Try wraps every row, so an error stops the copy at that row and keeps the rows
        ' already added.
        Try
            Dim VCount As Integer = ds.Tables(0).Rows.Count - 1
            For dsRows As Integer = 0 To VCount
                demoRow = StoresTable.NewRow
                With demoRow
                    Dim cnt As Integer = ds.Tables(0).Columns.Count
                    For CtrCol As Integer = 1 To cnt
                        ' DBNull.ToString gives an empty string, so null source cells become empty
                        ' text.
                        .Item("Datacolumn" & CtrCol) = ds.Tables(0).Rows(dsRows).Item(ds.Tables(0).Columns(CtrCol - 1).ColumnName).ToString
                    Next
                End With
                StoresTable.Rows.Add(demoRow)
            Next
        Catch
        End Try
        DataSetResultsBindingSource.DataSource = Stores.Tables(0).DefaultView
    End Sub
    ''' <summary>
    ''' Handlers are attached at run time. AddHandler never removes an earlier subscription, so each
    ''' call adds another one, and any failure is only written to the console.
    ''' </summary>
    Private Sub AddMyHandlers()
        Try
            AddHandler MenuSampling.Click, AddressOf MenuSampling_Click
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.CellDoubleClick, AddressOf DataGridView1_CellDoubleClick
            AddHandler MenuSelectAll.Click, AddressOf MenuSelectAll_Click
            AddHandler MenuClose.Click, AddressOf MenuClose_Click
            AddHandler MenuSaveAs.Click, AddressOf MenuSaveAs_Click
            AddHandler MenuCopy.Click, AddressOf MenuCopy_Click
            AddHandler Mnu_Print.Click, AddressOf Mnu_Print_Click
            AddHandler DataGridView1.ColumnHeaderMouseClick, AddressOf DataGridView1_ColumnHeaderMouseClick
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uses ColumnIndex and NavigateTag as set by the header click and picks a branch by type tag.
    ''' lblStat is cleared only inside a branch, so an early exit or an unknown tag leaves the
    ''' previous statistics showing.
    ''' </summary>
    Sub ShowStatistics()
        Dim Sum As Double = 0
        Dim avg As Double = 0
        Dim Cnt As Double = 0
        Dim SNoCount0 As Double = 0

        Dim sX As String
        Dim Mx As Double = 0
        Dim Mn As Double = 0
        Dim sA As Double = 0
        Dim sB As Double = 0
        Dim sC As Double = 0
        Dim sD As Double = 0
        Dim sE As Double = 0
        Dim sF As Double = 0
        Dim sG As Double = 0
        Dim sH As Double = 0
        Dim sI As Double = 0

        sX = DataGridView1.Columns.Item(ColumnIndex).Name
        ' String.Contains is case-sensitive and ignores Option Compare Text, so a column named
        ' "date" does not exit here. Date-tagged columns reach the date branch only if their names
        ' lack "Date" and "Day".
        If sX.Contains("Date") Or sX.Contains("Day") Then
            Exit Sub
        ElseIf NavigateTag = "S" Or NavigateTag = "System.String" Or NavigateTag = "System.Boolean" Or NavigateTag = "System.Byte" Or NavigateTag = "System.Char" Then
            lblStat.Text = Nothing
            Try
                Dim biggest As Object
                Try
                    biggest = DataGridView1.Rows(0).Cells(sX).Value
                Catch
                    biggest = 0
                End Try
                Dim smallest As Object
                Try
                    smallest = DataGridView1.Rows(0).Cells(sX).Value
                Catch
                    smallest = 0
                End Try
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    Dim bol As Object
                    Dim bs As Object
                    Try
                        bol = DataGridView1.Rows(i).Cells(sX).Value
                        ' A Nothing value makes ToString throw, and the Catch counts it as empty.
                        ' DBNull gives "", which equals Nothing in a VB string comparison, so it
                        ' is also counted as empty.
                        If bol.ToString = Nothing Then
                            bs = 0
                        Else
                            bs = 1
                        End If
                    Catch ex As Exception
                        bol = 0
                        bs = 0
                    End Try
                    Cnt += bs
                    If bs = 1 Then
                        ' Option Compare Text makes these <= and >= case-insensitive text
                        ' comparisons, so numbers stored as text rank by characters: "9" ranks
                        ' above "10". Empty cells are skipped, and the first non-empty value
                        ' replaces both seeds.
                        If Cnt = 1 OrElse biggest.ToString <= bol.ToString Then
                            biggest = bol.ToString
                        End If
                        If Cnt = 1 OrElse smallest.ToString >= bol.ToString Then
                            smallest = bol.ToString
                        End If
                    Else
                    End If
                Next
                ' avg is reused to hold the null count, which is all rows minus non-empty cells:
                ' 10 rows with 7 filled gives 3. Format "#,#" prints a zero count as nothing.
                avg = (DataGridView1.Rows.Count) - Cnt.ToString
                lblStat.Text = ("Count Of Null Values:   " & avg.ToString("#,#") & "                             Count of Non-Null Values:   " & Cnt.ToString("#,#") & "                          Maximum Value:  " & biggest.ToString & "            Minimum Value:     " & smallest.ToString & "")
                lblStat.Visible = True

            Catch
            End Try
        ElseIf NavigateTag = "N" Or NavigateTag = "c" Or NavigateTag = "System.Decimal" Or NavigateTag = "System.Double" Or NavigateTag = "System.Int16" Or NavigateTag = "System.Int32" Or NavigateTag = "System.Int64" Or NavigateTag = "System.SByte" Or NavigateTag = "System.Single" Or NavigateTag = "System.UInt16" Or NavigateTag = "System.UInt32" Or NavigateTag = "System.UInt64" Then
            lblStat.Text = Nothing
            Try
                Dim biggest As Double
                Try
                    ' If row 0 will not convert, the seeds become Double.MinValue and
                    ' Double.MaxValue, so the first valid value replaces them. Row 0 is read again
                    ' in the loop either way.
                    biggest = DataGridView1.Rows(0).Cells(sX).Value
                Catch
                    biggest = Double.MinValue
                End Try
                Dim smallest As Double
                Try
                    smallest = DataGridView1.Rows(0).Cells(sX).Value
                Catch
                    smallest = Double.MaxValue
                End Try
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    Dim bol As Double
                    Dim bs As Double
                    Try
                        ' A cell that will not convert to Double, such as DBNull or text, is skipped:
                        ' it adds nothing to Sum, Cnt or the min/max check. Example: 5, null, 15
                        ' gives Count 2, Sum 20, Min 5, Max 15, Avg 10.
                        bol = DataGridView1.Rows(i).Cells(sX).Value
                        bs = 1
                    Catch ex As Exception
                        bol = 0
                        bs = 0
                        Continue For
                    End Try
                    Sum += bol
                    Cnt += bs
                    ' Using <= and >= means equal values reassign the same number, which leaves
                    ' the result unchanged.
                    If biggest <= bol Then
                        biggest = bol
                    End If
                    If smallest >= bol Then
                        smallest = bol
                    End If
                Next
                ' With no numeric cells, Cnt is 0 and Sum / Cnt is NaN. CDec then throws, the
                ' outer Catch swallows it, and lblStat stays blank.
                avg = CDec(Sum / Cnt)
                ' The "#,0.##" format below prints this two-place rounding: 10.46 displays as
                ' 10.46.
                avg = Math.Round(CDec(avg), 2)
                ' Sum, Max and Min are all printed through "#,#" with no decimals, so only Avg
                ' shows fractional digits.
                If sX.Contains("PercentageOf") Then
                    Sum = Math.Round(Sum)
                End If
                lblStat.Text = ("                             Count: " & Cnt.ToString("#,#") & "             Sum: " & Sum.ToString("#,#") & "             Max: " & biggest.ToString("#,#") & "            Min: " & smallest.ToString("#,#") & "            Avg: " & avg.ToString("#,0.##"))
                lblStat.Visible = True
            Catch
            End Try
        ElseIf NavigateTag = "D" Or NavigateTag = "System.DateTime" Or NavigateTag = "System.TimeSpan" Then
            ' Each counter holds how many valid dates fall in that month, whatever the year.
            Dim Jan As Integer = 0
            Dim Feb As Integer = 0
            Dim Mar As Integer = 0
            Dim Apr As Integer = 0
            Dim May As Integer = 0
            Dim Jun As Integer = 0
            Dim Jul As Integer = 0
            Dim Aug As Integer = 0
            Dim Sep As Integer = 0
            Dim Oct As Integer = 0
            Dim Nov As Integer = 0
            Dim Dec As Integer = 0
            lblStat.Text = Nothing
            Try
                Dim smallest As Date
                Try
                    ' The minimum seed goes through text and is parsed back as a Date under the
                    ' current culture, while the maximum seed is converted directly. If either
                    ' fails, the opposite extreme is used so that the first valid date replaces
                    ' it.
                    smallest = DataGridView1.Rows(0).Cells(sX).Value.ToString
                Catch
                    smallest = Date.MaxValue
                End Try
                Dim biggest As Date
                Try
                    biggest = DataGridView1.Rows(0).Cells(sX).Value
                Catch
                    biggest = Date.MinValue
                End Try
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    Dim bol As Date
                    Dim bs As Double
                    Try
                        ' An unconvertible cell is skipped: it is not counted, put in a month's
                        ' bucket or compared for the min/max.
                        bol = DataGridView1.Rows(i).Cells(sX).Value
                        bs = 1
                    Catch ex As Exception
                        bol = Today()
                        bs = 0
                        Continue For
                    End Try
                    ' These checks read the month number, so every culture fills the months.
                    If bol.Month = 1 Then
                        Jan = Jan + 1
                    ElseIf bol.Month = 2 Then
                        Feb = Feb + 1
                    ElseIf bol.Month = 3 Then
                        Mar = Mar + 1
                    ElseIf bol.Month = 4 Then
                        Apr = Apr + 1
                    ElseIf bol.Month = 5 Then
                        May = May + 1
                    ElseIf bol.Month = 6 Then
                        Jun = Jun + 1
                    ElseIf bol.Month = 7 Then
                        Jul = Jul + 1
                    ElseIf bol.Month = 8 Then
                        Aug = Aug + 1
                    ElseIf bol.Month = 9 Then
                        Sep = Sep + 1
                    ElseIf bol.Month = 10 Then
                        Oct = Oct + 1
                    ElseIf bol.Month = 11 Then
                        Nov = Nov + 1
                    ElseIf bol.Month = 12 Then
                        Dec = Dec + 1
                    End If
                    Cnt += bs
                    ' bol replaces smallest unless DateDiff reports it a positive number of days
                    ' later, so a date on the same day as the current minimum also replaces it.
                    ' The maximum check below mirrors this.
                    If DateDiff(DateInterval.Day, smallest, bol) > 0 Then
                    Else
                        smallest = bol
                    End If

                    If DateDiff(DateInterval.Day, biggest, bol) < 0 Then
                    Else
                        biggest = bol
                    End If
                Next

                ' With no valid dates, Min and Max both show today's date rather than the MaxValue
                ' or MinValue seeds.
                If Cnt = 0 Then smallest = Today() : biggest = Today()
                ' Date results are written to lblStat, as in the other branches.
                lblStat.Text = "     Count: " & Cnt.ToString("#,#") & "     Min: " & smallest.ToString("dd MMMM yyyy") & "        Max: " & biggest.ToString("dd MMMM yyyy") & "    Populations in Jan: " & Jan.ToString("#,#") & "    Feb: " & Feb.ToString("#,#") & "    March: " & Mar.ToString("#,#") & "    April: " & Apr.ToString("#,#") & "    May: " & May.ToString("#,#") & "    June: " & Jun.ToString("#,#") & "    July: " & Jul.ToString("#,#") & "    August: " & Aug.ToString("#,#") & "    September: " & Sep.ToString("#,#") & "    October: " & Oct.ToString("#,#") & "    November: " & Nov.ToString("#,#") & "    December: " & Dec.ToString("#,#")

                lblStat.Visible = True

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each click resets sorting on every column. Columns named with "Date" or "Day" cannot be
    ''' sorted, and ShowStatistics also skips them.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        Dim oDataGridViewColumn As DataGridViewColumn
        For Each oDataGridViewColumn In DataGridView1.Columns
            If oDataGridViewColumn.Name.Contains("Date") Or oDataGridViewColumn.Name.Contains("Day") Then
                oDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Else
                oDataGridViewColumn.SortMode = DataGridViewColumnSortMode.Automatic
            End If
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' The column Tag is expected to hold a short code or a .NET type name, which
        ' ShowStatistics matches to choose its branch.
        NavigateTag = CStr(DataGridView1.Columns(e.ColumnIndex).Tag)
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
    End Sub


    ''' <summary>
    ''' obj is passed ByVal, so setting it to Nothing clears only the local copy and not the
    ''' caller's variable. GC.Collect runs on every call, whether or not the release succeeds.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub


    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
    End Sub

    Private Sub DataGridView1_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        ' The filter extender is attached again after every binding, so it follows each new data
        ' source.
        DataGridFilterExtender1.DataGridView = DataGridView1
    End Sub

End Class
