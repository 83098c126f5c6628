' Loads one table through OLE DB into a grid, keeps a running record count, and computes
' statistics for the column whose header was last clicked. Form load builds a bracketed SELECT
' from the global table name, fills a DataSet with FillDataset and binds its first table; an empty
' DataSet stops the load with a message. Header clicks store the column's Tag and index in DFTag
' and ColumnIndex, and ShowStatistics reads both to choose text, date or numeric statistics, which
' the CellPainting handler then recomputes on each paint. Menu handlers copy the grid out to a
' text file, a new Excel worksheet or the clipboard. Option Compare Text makes every string
' comparison and Select Case match in the file case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports GridViewExtensions
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports SolroTix.ExtensionMethods
Imports System.Data

Public Class FrmDynamicFilter
    ''' <summary>
    ''' Holds the DataSet returned by FillDataset; Load binds its first table, so it must contain at
    ''' least one table before binding.
    ''' </summary>
    Dim cDs As New DataSet
    Dim QryStr As String, Chart1 As Microsoft.Office.Tools.Excel.Chart
    ''' <summary>
    ''' Row count captured once at load; it stays fixed as the total in the "shown/total Records"
    ''' label while DataGridView1.RowCount may change.
    ''' </summary>
    Dim TotalRec As Integer
    Dim m_ChildFormNumber As Integer
    Public Sub New()
        InitializeComponent()
    End Sub
    Dim QryString As String
    ''' <summary>
    ''' One Random instance reused by RandomRGBColor, so successive colours come from a single
    ''' sequence instead of a new seed each call.
    ''' </summary>
    Private m_Rnd As New Random
    Private Sub FrmDynamicFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Stylize(Me)
        Me.Cursor = Cursors.WaitCursor
        DataGridView1.AllowUserToOrderColumns = True
        Me.SuspendLayout()
        Me.DoubleBuffered = True
        cDs = Nothing
        QryString = Nothing

        ' Handlers are attached in code rather than with Handles, so painting and header clicks
        ' are wired each time the form loads.
        AddMyHandlers()
        ' Any "]" is removed so the name cannot close the bracket early: "Sheet1$" gives "Select *
        ' from [Sheet1$]" and "a]b" gives "[ab]".
        QryString = "Select * from [" & Replace(GlobalVariable1.tabname, "]", "") & "]"
        cDs = FillDataset(QryString, CommandType.Text)
        Me.ResumeLayout()
        ' FillDataset swallows OleDbException and returns an empty DataSet, so zero tables is how
        ' a failed connection or query shows up here.
        If cDs.Tables.Count = 0 Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("The data could not be loaded.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        DataGridView1.DoubleBuffered(True)
        DataGridView1.DataSource = cDs.Tables(0)
        ' Taken right after binding, so the first label reads, for example, 250/250 Records.
        TotalRec = DataGridView1.RowCount
        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
        Me.Cursor = Cursors.Default
        ' Row headers are numbered from 1, so grid row 0 shows "1".
        For i As Integer = 1 To DataGridView1.Rows.Count
            DataGridView1.Rows(i - 1).HeaderCell.Value = i.ToString
        Next
    End Sub
    ''' <summary>
    ''' Opens a new OLE DB connection for each call, runs cmd with the given command type and
    ''' optional parameters, and fills a new DataSet. When gREeCAATDemo is True the connection
    ''' points at a fixed Access database; otherwise its Data Source is s with Excel 12.0 extended
    ''' properties and HDR=YES, so the first row supplies column names. An OleDbException is
    ''' swallowed and the empty or partly filled DataSet is returned; any other exception reaches
    ''' the caller after the Finally block disposes what was created.
    ''' </summary>
    Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters() As OleDbParameter = Nothing) As DataSet
        Dim cds As DataSet = New DataSet()
        Dim cnn As OleDbConnection = Nothing
        Dim cmdd As OleDbCommand = Nothing
        Dim adp As OleDbDataAdapter = Nothing
        Try
            Dim Accessconn As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                Accessconn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Accessconn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            cnn = Accessconn

            Accessconn.Open()
            cmdd = New OleDbCommand(cmd, Accessconn)
            cmdd.CommandType = cmdType
            ' Commands may run up to 300 seconds before timing out.
            cmdd.CommandTimeout = 300
            AssignParameters(cmdd, parameters)
            adp = New OleDb.OleDbDataAdapter(cmdd)
            adp.Fill(cds)
            cmdd.Cancel()
            Accessconn.Close()
        Catch ex As OleDb.OleDbException
        Finally
            ' Disposal runs on success and failure; each object is disposed only if it was created
            ' before the failure.
            If (Not cnn Is Nothing) Then
                cnn.Dispose()
            End If
            If (Not cmdd Is Nothing) Then
                cmdd.Dispose()
            End If
            If (Not adp Is Nothing) Then
                adp.Dispose()
            End If
        End Try
        Return cds
    End Function
    ''' <summary>
    ''' Parameters are added in array order, which is how OLE DB binds positional ? markers. A
    ''' Nothing array leaves the command unchanged.
    ''' </summary>
    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        If cmdParameters Is Nothing Then
            Exit Sub
        End If
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub
    ''' <summary>
    ''' Runs for every painted cell. A column whose Name starts with "PercentageOf" gets a header
    ''' such as "%_Sales" for "PercentageOfSales", painting through PintaDegradado with a fresh
    ''' random colour, and two-decimal formatting. A name shorter than 12 characters makes Substring
    ''' throw, and the empty Catch leaves that cell to default painting. Each paint then refreshes
    ''' the record label and, once DFTag is non-empty, reruns ShowStatistics over all rows.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        Try
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    PintaDegradado(RandomRGBColor, e, e.Value)
                    ' Handled = True stops the grid from drawing its default cell over the custom
                    ' painting.
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                End If
            End If
        Catch
        End Try
        Call UpDateMyStatus()
        If DFTag <> Nothing Then
            Call ShowStatistics()
        End If
    End Sub
    ''' <summary>
    ''' Hides the filter extender's text and shows visible rows over the load-time total, for
    ''' example 40/250 Records.
    ''' </summary>
    Private Sub UpDateMyStatus()
        DataGridFilterExtender1.FilterTextVisible = False
        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
    End Sub

    ''' <summary>
    ''' Makes every column NotSortable so a header click selects the column instead of sorting it,
    ''' then records its Tag and index for ShowStatistics. The Tag picks the statistics type, and a
    ''' column with no Tag falls to the numeric branch.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        For Each tDataGridViewColumn As DataGridViewColumn In DataGridView1.Columns
            tDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' A Nothing Tag gives a Nothing DFTag, which CellPainting treats as no column chosen,
        ' although this click still runs ShowStatistics once.
        DFTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        Call ShowStatistics()
    End Sub
    ''' <summary>
    ''' Set by header clicks; "S", "D" or a type name selects the branch in ShowStatistics.
    ''' </summary>
    Public DFTag As String
    Public ColumnIndex As Integer
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        lblRecords.Visible = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub
    ''' <summary>
    ''' Next(0, 255) excludes its upper bound, so each channel ranges 0 to 254; alpha is fixed at
    ''' 255, fully opaque.
    ''' </summary>
    Public Function RandomRGBColor() As Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function
    ''' <summary>
    ''' Turns off automatic sizing and only widens columns to fit the displayed cells, never
    ''' narrowing them: width 80 with preferred 120 becomes 120, while preferred 60 leaves 80.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each column As DataGridViewColumn In DataGridView1.Columns
            If column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > column.Width Then
                column.Width = column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scans every grid row of the column at ColumnIndex and builds a summary chosen by DFTag. Text
    ''' columns get null and non-null counts plus text max and min; date columns get a count, the
    ''' latest and earliest date and per-month counts; anything else is treated as numeric with
    ''' count, sum, max, min and average. Each branch clears lblStat first and wraps its work in a
    ''' Catch that leaves the label cleared on any error.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim rowcount As Integer = 0
        ' In the numeric branch nullCount is reused to hold the average.
        Dim nullCount As Double = 0.0
        Dim nonNull As Double = 0.0
        Dim AvgVal As Double = 0.0
        Dim minVal As Double = 0.0
        Dim maxVal As Double = 0.0
        Dim SumVal As Double = 0.0

        Dim YearCount As Double = 0.0
        Dim SundayCount As Double = 0.0
        Dim MondayCount As Double = 0.0
        Dim TuesdayCount As Double = 0.0
        Dim WednesdayCount As Double = 0.0
        Dim ThursdayCount As Double = 0.0
        Dim FridayCount As Double = 0.0
        Dim SaturdayCount As Double = 0.0
        Dim maxDate As Date
        Dim minDate As Date
        ' ColumnIndex must be a valid column index; out of range throws here, before any Try.
        Dim columnName As String = DataGridView1.Columns(ColumnIndex).Name

        Select Case DFTag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing
                Try
                    Dim maxText As Object
                    Try
                        ' Seeds come from row 0; an empty grid throws and the seed becomes 0,
                        ' which the first non-empty value replaces anyway.
                        maxText = DataGridView1.Rows(0).Cells(columnName).Value
                    Catch
                        maxText = 0
                    End Try
                    Dim minText As Object
                    Try
                        minText = DataGridView1.Rows(0).Cells(columnName).Value
                    Catch
                        minText = 0
                    End Try
                    For rowcount = 0 To DataGridView1.RowCount - 1
                        Dim MYV, IsN
                        Try
                            MYV = (DataGridView1.Rows(rowcount).Cells(columnName).Value)
                            ' DBNull.ToString returns an empty string, and VB treats Nothing as
                            ' empty in this comparison, so DBNull and empty text count as null; a
                            ' Nothing value throws on ToString and is counted as null too.
                            IsN = If((MYV.ToString = Nothing), 0, 1)
                        Catch ex As Exception
                            MYV = 0
                            IsN = 0
                        End Try
                        nonNull += IsN
                        If IsN = 1 Then
                            ' Option Compare Text makes these comparisons case-insensitive text
                            ' order, so "apple" ties with "Apple" and "10" sorts before "9".
                            ' Empty cells are skipped, and the first non-empty value replaces both seeds.
                            If nonNull = 1 OrElse maxText.ToString <= MYV.ToString Then maxText = MYV.ToString
                            If nonNull = 1 OrElse minText.ToString >= MYV.ToString Then minText = MYV.ToString
                        End If
                    Next
                    ' nonNull.ToString is converted back to a number for the subtraction: 10 rows
                    ' with 7 non-empty values give 3.
                    nullCount = (DataGridView1.Rows.Count - nonNull.ToString)
                    ' The "#,#" format prints zero as an empty string, so a column with no nulls
                    ' shows nothing after that label.
                    lblStat.Text = "Count Of Null Values:   " & nullCount.ToString("#,#") & "                             Count of Non-Null Values:   " & nonNull.ToString("#,#") & "                          Maximum Value:  " & maxText.ToString() & "            Minimum Value:     " & minText.ToString() & ""
                    lblStat.Visible = True
                Catch
                End Try
            Case "D", "System.DateTime", "System.TimeSpan"
                Dim JanCount As Integer = 0
                Dim FebCount As Integer = 0
                Dim MarCount As Integer = 0
                Dim AprCount As Integer = 0
                Dim MayCount As Integer = 0
                Dim JunCount As Integer = 0
                Dim JuLCount As Integer = 0
                Dim AugCount As Integer = 0
                Dim SepCount As Integer = 0
                Dim OctCount As Integer = 0
                Dim NovCount As Integer = 0
                Dim DecCount As Integer = 0

                lblStat.Text = Nothing
                Try
                    Dim MYV As Date
                    Dim IsN As Double
                    Try
                        ' The max seed goes through ToString and back to Date, which follows the
                        ' current culture; if row 0 is not a date, the seeds become Date.MinValue
                        ' and Date.MaxValue so any real date replaces them.
                        maxDate = DataGridView1.Rows(0).Cells(columnName).Value.ToString
                    Catch
                        maxDate = Date.MinValue
                    End Try
                    Try
                        minDate = DataGridView1.Rows(0).Cells(columnName).Value
                    Catch
                        minDate = Date.MaxValue
                    End Try
                    For rowcount = 0 To DataGridView1.RowCount - 1
                        Try
                            ' A cell that cannot be converted to Date throws here and is skipped: it
                            ' stays out of the count, the months and the max and min.
                            MYV = DataGridView1.Rows(rowcount).Cells(columnName).Value
                            IsN = 1
                        Catch ex As Exception
                            MYV = Today
                            IsN = 0
                            Continue For
                        End Try
                        '--MONTHS ANALYSIS--
                        If MYV.Month = 1 Then
                            JanCount += 1
                        ElseIf MYV.Month = 2 Then
                            FebCount += 1
                        ElseIf MYV.Month = 3 Then
                            MarCount += 1
                        ElseIf MYV.Month = 4 Then
                            AprCount += 1
                        ElseIf MYV.Month = 5 Then
                            MayCount += 1
                        ElseIf MYV.Month = 6 Then
                            JunCount += 1
                        ElseIf MYV.Month = 7 Then
                            JuLCount += 1
                        ElseIf MYV.Month = 8 Then
                            AugCount += 1
                        ElseIf MYV.Month = 9 Then
                            SepCount += 1
                        ElseIf MYV.Month = 10 Then
                            OctCount += 1
                        ElseIf MYV.Month = 11 Then
                            NovCount += 1
                        ElseIf MYV.Month = 12 Then
                            DecCount += 1
                        End If
                        '---END MONTHS ANALYSIS---
                        nonNull += IsN
                        ' DateDiff by day counts whole days of difference, so values less than a
                        ' day apart count as equal and the later-scanned row wins both tests:
                        ' 09:00 then 08:00 on one day leaves 08:00 as both max and min.
                        If DateDiff(DateInterval.Day, maxDate, MYV) >= 0 Then
                            maxDate = MYV
                        End If
                        If DateDiff(DateInterval.Day, minDate, MYV) <= 0 Then
                            minDate = MYV
                        End If
                    Next

                    ' A single-line If covers every colon-separated statement, so both dates fall
                    ' back to today only when no cell converted.
                    If nonNull = 0 Then maxDate = Today : minDate = Today
                    ' The date summary is written to lblRecords, while lblStat stays empty from
                    ' the clearing above; months with no rows print blank because of "#,#".
                    lblRecords.Text = "     Count: " & nonNull.ToString("#,#") & "     Max: " & maxDate.ToString("dd MMMM yyyy") & "        Min: " & minDate.ToString("dd MMMM yyyy") & "    Populations in Jan: " & JanCount.ToString("#,#") & "    Feb: " & FebCount.ToString("#,#") & "    March: " & MarCount.ToString("#,#") & "    April: " & AprCount.ToString("#,#") & "    May: " & MayCount.ToString("#,#") & "    June: " & JunCount.ToString("#,#") & "    July: " & JuLCount.ToString("#,#") & "    August: " & AugCount.ToString("#,#") & "    September: " & SepCount.ToString("#,#") & "    October: " & OctCount.ToString("#,#") & "    November: " & NovCount.ToString("#,#") & "    December: " & DecCount.ToString("#,#")
                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            Case Else
                lblStat.Text = Nothing
                Try
                    Try
                        ' Assigning DBNull or a non-numeric cell to Double throws; the seeds then
                        ' become Double.MinValue and Double.MaxValue so the first real value
                        ' replaces them.
                        maxVal = DataGridView1.Rows(0).Cells(columnName).Value
                    Catch
                        maxVal = Double.MinValue
                    End Try
                    Try
                        minVal = DataGridView1.Rows(0).Cells(columnName).Value
                    Catch
                        minVal = Double.MaxValue
                    End Try
                    For rowcount = 0 To DataGridView1.RowCount - 1
                        Dim MYV As Double
                        Dim IsN As Double
                        Try
                            ' A cell that cannot be converted to Double, such as DBNull, throws
                            ' here. It is skipped: it is not summed, counted or compared for max and min.
                            MYV = DataGridView1.Rows(rowcount).Cells(columnName).Value
                            IsN = 1
                        Catch ex As Exception
                            MYV = 0
                            IsN = 0
                            Continue For
                        End Try
                        SumVal += MYV
                        nonNull += IsN
                        If maxVal <= MYV Then
                            maxVal = MYV
                        End If
                        If minVal >= MYV Then
                            minVal = MYV
                        End If
                    Next
                    ' Values 2, 3 and 5.5 give 10.5 / 3 = 3.5, which "#,#" later prints as 4, with
                    ' the sum shown as 11. With no numeric cells this is 0 / 0, NaN, and CDec
                    ' throws, so the Catch leaves lblStat blank.
                    nullCount = CDbl(CDec(SumVal / nonNull))
                    nullCount = Math.Round(CDec(nullCount), 2)
                    ' Percentage columns have their sum rounded to a whole number before display.
                    If columnName.Contains("PercentageOf") = True Then SumVal = Math.Round(SumVal)
                    lblStat.Text = "                             Count: " & nonNull.ToString("#,#") & "             Sum: " & SumVal.ToString("#,#") & "             Max: " & maxVal.ToString("#,#") & "            Min: " & minVal.ToString("#,#") & "            Avg: " & nullCount.ToString("#,#")
                    lblStat.Visible = True
                Catch
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Applies layout, colours and border style from the global option values, then tags each
    ''' column by its value type: "S" for text-like types, "c" for numeric types and "D" for date
    ''' and time. ShowStatistics reads these tags through DFTag; a column whose type is not listed
    ''' keeps whatever Tag it already had. Every column then ends up NotSortable.
    ''' </summary>
    Sub ResultDataGridViewSettings()
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True
        DataGridView1.AllowUserToResizeColumns = True

        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

        DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
        ' This overrides the LightSteelBlue row header selection colour set above.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
        DataGridView1.ForeColor = gOptionsMainGrid_ForeColor
        DataGridView1.Font = gOptionsResultsGrid_Font
        ' Options "0" and "2" give Raised borders, "1" Single, and any value not listed gives Single.
        Select Case gOptionsMainGrid_GridLines
            Case "0"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "1"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Case "2"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "3"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            Case "4"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
            Case "5"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case "6"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            Case "7"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            Case "8"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case "9"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            Case "10"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Case Else
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        End Select
        For Each col In DataGridView1.Columns
            Select Case CType(col, DataGridViewColumn).ValueType.FullName
                ' Boolean, Byte and Char are tagged "S", so they get the text statistics rather
                ' than numeric ones.
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
            End Select
        Next
        For Each tDataGridViewColumn As DataGridViewColumn In DataGridView1.Columns
            tDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' A failure while attaching is only written to the console, and the form then runs without
    ''' those handlers.
    ''' </summary>
    Private Sub AddMyHandlers()
        Try
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.ColumnHeaderMouseClick,
            AddressOf DataGridView1_ColumnHeaderMouseClick
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each grid row as one comma-joined line to a .txt file named from GFName and the typed
    ''' name: GFName "Audit" with input "q1" gives "Audit_q1.txt", resolved against the current
    ''' directory unless GFName holds a path. Every line ends with a comma, DBNull cells become
    ''' empty fields, and values are not quoted, so a value containing a comma spreads over two
    ''' fields. Cancelling the InputBox gives an empty name, such as "Audit_.txt".
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim FName As String
        FName = InputBox("Enter the FileName")
        Dim filename As String = GFName & "_" & FName & ".txt"
        Dim val As String
        Dim col As Integer = 0
        Dim row As Integer = 0
        Dim c As String = ""
        Try
            ' True opens the file for appending, so saving twice under one name adds the rows
            ' again after the first copy.
            Using writer As New IO.StreamWriter(filename, True)

                For row = 0 To DataGridView1.Rows.Count - 1
                    For col = 0 To DataGridView1.Columns.Count - 1
                        If (Not TypeOf DataGridView1.Item(col, row).Value Is DBNull) Then
                            val = CStr(DataGridView1.Item(col, row).Value)
                        Else
                            val = ""
                        End If
                        c += val & ","
                    Next col
                    writer.WriteLine(c)
                    c = ""
                Next row
                writer.Close()
            End Using
            MsgBox("Text written to file")
        Catch ex As Exception
            MessageBox.Show("Error occured while writing to the file." + ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a worksheet after objWorkBook.Sheets(AVSheet), tries to rename it, then puts headers in
    ''' row 1 and grid cell (column j, row i) at sheet row i + 2, column j + 1, so grid row 0,
    ''' column 0 lands in A2. All writes go through the add-in's ActiveSheet, so the new sheet must
    ''' still be active while they run.
    ''' </summary>
    Private Sub AddToSheetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToSheetToolStripMenuItem.Click
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim sheets As Object
            sheets = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim FileName As String = GFName & "_" & tabname.TrimEnd("$"c)
            Try
                ' A failed rename is ignored and the sheet keeps the name Excel gave it.
                Dim SName As String = ListOfSheetNames(FileName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SName
            Catch
            End Try

            For i As Integer = 0 To DataGridView1.RowCount - 1
                For j = 0 To DataGridView1.ColumnCount - 1
                    Dim colNum As Integer = DataGridView1.Columns.Count
                    ' This loop sits inside both outer loops, so row 1 and cell (i + 2, j + 1) are
                    ' each written colNum times; the final contents are the same.
                    For colIndex As Integer = 1 To colNum
                        Globals.ThisAddIn.Application.Cells(1, colIndex) = DataGridView1.Columns.Item(colIndex - 1).HeaderText
                        Globals.ThisAddIn.Application.Cells(i + 2, j + 1) = DataGridView1(j, i).Value.ToString
                    Next
                Next
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            ' The used range is right-aligned first, and then column A alone is set to left.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        End If
    End Sub
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches to full-row multiselect and selects every row, then sets all columns back to
    ''' Automatic so header clicks sort again; SelectAll runs once more after the sort modes change.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        For Each tDataGridViewColumn As DataGridViewColumn In DataGridView1.Columns
            tDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True
        DataGridView1.SelectAll()
        For Each tDataGridViewColumn As DataGridViewColumn In DataGridView1.Columns
            tDataGridViewColumn.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        DataGridView1.SelectAll()
    End Sub
    ''' <summary>
    ''' Copies the grid into a new DataTable, one untyped, so String, column per grid column named
    ''' by its Name and one row per grid row. Any failure, such as two grid columns with the same
    ''' Name, returns Nothing instead of throwing, so callers must check for it.
    ''' </summary>
    Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As Data.DataTable
        Try
            Dim dt As Data.DataTable
            dt = New Data.DataTable(DataTableName)
            ' i is the last column index; cell icount maps to DataColumn icount because both
            ' collections are filled in the same order.
            Dim i As Integer = dtg.ColumnCount - 1
            For Each col As DataGridViewColumn In dtg.Columns
                Dim dc As New Data.DataColumn
                dc.ColumnName = col.Name
                dt.Columns.Add(dc)
            Next
            For Each r As DataGridViewRow In dtg.Rows
                Dim dr As Data.DataRow = dt.NewRow
                For icount As Integer = 0 To i
                    dr(icount) = r.Cells(icount).Value
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        Catch ex As Exception

            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds tab-separated text with a header line of column names followed by one line per row,
    ''' each line ending in CR LF: columns A and B with one row 1, 2 give
    ''' "A&lt;tab&gt;B&lt;CRLF&gt;1&lt;tab&gt;2&lt;CRLF&gt;". The whole string replaces the
    ''' clipboard text.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Dim dt As New DataTable
        ' GFName only becomes the table name; a Nothing result means the conversion failed and
        ' nothing is copied.
        dt = DataGridViewToDataTable(DataGridView1, GFName)
        If dt Is Nothing Then Exit Sub
        Dim columnsNames As String = ""
        For Each myColumn As DataColumn In dt.Columns
            ' Is compares object identity, so only the final DataColumn ends the header line.
            If myColumn Is dt.Columns(dt.Columns.Count - 1) Then 'if last column, add enter
                columnsNames &= myColumn.ColumnName & vbCrLf
            Else 'if not last, add tab
                columnsNames &= myColumn.ColumnName & vbTab
            End If
        Next

        Dim rowCounter As Integer = 0
        For Each myDataRow As DataRow In dt.Rows
            ' rowCounter advances with the For Each, so dt.Rows(rowCounter) is the same row as
            ' myDataRow.
            Dim itemsArray() As Object = dt.Rows(rowCounter).ItemArray
            For i As Integer = 0 To itemsArray.Length - 1
                If i = itemsArray.Length - 1 Then    'if last column, add enter
                    columnsNames &= itemsArray(i)
                Else    'if not last, add tab
                    columnsNames &= itemsArray(i) & ControlChars.Tab
                End If
            Next
            columnsNames &= ControlChars.CrLf
            rowCounter += 1
        Next

        Clipboard.SetText(columnsNames)
    End Sub

    Private Sub HelpIndexToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpIndexToolStripMenuItem.Click

    End Sub
End Class
