' Sets up the results form after an analysis run. It binds the first table of cDs to
' DataGridView1. It then removes tab pages and enables the sampling and extract menus according to
' GFName and several option globals. Option Compare Text makes every GFName and option comparison
' case-insensitive. If binding fails or no rows come back, the progress bar is ended and the form
' closes, so cDs and GFName must be set before LoadClassify is called.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Imports SolroTix.ExtensionMethods
Imports Microsoft.Win32.TaskScheduler
Imports SolroTix.GlobalVariable1

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Loading"
    Public Sub LoadClassify()
        ' The filter extender is detached before the grid is rebound. Filtering is switched on
        ' again further down, through AutoFilter, only when rows exist.
        DataGridFilterExtender1.DataGridView = Nothing
        Cursor = Cursors.Default
        Stylize(Me)
        ResultDataGridViewSettings()
        Me.Size = New Size(800, 600)
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.StartPosition = FormStartPosition.CenterParent
        Try
            ' Removes the third tab for every analysis. Later tabs shift down, so RemoveAt(1)
            ' below targets the original second tab. If fewer than three tabs exist, the outer
            ' handler closes the form.
            TabControl1.TabPages.RemoveAt(2)
            Try
                ' The second tab is kept only for these names, and for four of them only when an
                ' option matches. For example, Outliers with gReIncrVal "Times" keeps it, while
                ' any other value removes it. Errors in this block are swallowed so binding still
                ' runs.
                If GFName = "SNumeric" Or GFName = "SCharacter" Or GFName = "SDate" Or GFName = "SKeyfield" Or GFName = "QuickSummarise" Or GFName = "KeySummarise" Or GFName = "Count" Or GFName = "Total" Or GFName = "Classify" Or GFName = "Aging" Or GFName = "TopLastRecord" Or GFName = "TopLastRecords" Or GFName = "SummarizeDuplicatesSingle" Or GFName = "Duplicates In Same Rows" Or GFName = "Outliers" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "MIS" Or GFName = "Benfords Law" Or GFName = "AuthenticationCheck" Or GFName = "AnalyticalReview" Or GFName = "ListToFind" Or GFName = "SoundEx" Then
                    If GFName = "TopLastRecord" Then
                        If gCFTopLastOptions = "Summary" Then : Else : TabControl1.TabPages.RemoveAt(1) : End If
                    End If
                    If GFName = "TopLastRecords" Then
                        If gCFTopLastOptions = "Summary" Then : Else : TabControl1.TabPages.RemoveAt(1) : End If
                    End If
                    If GFName = "Outliers" Then
                        If gReIncrVal = "Times" Then : Else : TabControl1.TabPages.RemoveAt(1) : End If
                    End If
                    If GFName = "ListToFind" Then
                        If gReIncrVal = "WeekDay" Or gReIncrVal = "Day" Then : Else : TabControl1.TabPages.RemoveAt(1) : End If
                    End If
                Else
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception
            End Try

            DataGridView1.DoubleBuffered(True)
            Try
                ' Binding the DefaultView means the grid shows whatever sort or filter that view
                ' carries.
                DataGridView1.DataSource = cDs.Tables(0).DefaultView
            Catch axe As Exception
                ' Fallback path: sets FillWeight to 1 on each existing column and retries the
                ' binding once. If the retry also fails, the first error (axe) is logged and the
                ' form closes.
                Try
                    Dim dts As Object
                    For Each dts In DataGridView1.Columns
                        dts.fillweight = 1
                    Next
                    DataGridView1.DataSource = cDs.Tables(0).DefaultView
                Catch axes As Exception
                    Console.WriteLine(axe.Message())
                    EndProgressBar()
                    Try : Close() : Catch : End Try
                    System.GC.Collect() 'collect the garbage
                    Return
                End Try
            End Try
            ' For MIS grouped by week of year, the second and third columns are hidden.
            If GFName = "MIS" And gReIncrVal = "WeekOfYear" Then
                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
            End If
        Catch axr As Exception
            Console.WriteLine(axr.Message())
            EndProgressBar()
            Try : Close() : Catch : End Try
            System.GC.Collect() 'collect the garbage
            Return
        End Try

        ' Applied a second time, now with the bound columns present.
        ResultDataGridViewSettings()
        ' TotalRec is captured before UpDateMyStatus so the status can show the row count.
        TotalRec = DataGridView1.RowCount
        UpDateMyStatus()
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        DataGridView1.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCells)

        ' An empty result shows a message and closes the form instead of leaving a blank grid.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
            Try : Close() : Catch : End Try
            System.GC.Collect() 'collect the garbage
            Return
        Else
            DataGridView1.AutoResizeColumnHeadersHeight()
            DataGridView1.AllowUserToResizeRows = True
            DataGridView1.AutoFilter = True
            Ribbon1.Visible = True
            Dim dr As DataGridViewColumn
            For Each dr In DataGridView1.Columns
                ' Any column named range gets up to three decimals with no leading zero. For
                ' example, 0.5 shows as ".5" and 12.3456 shows as "12.346".
                If LCase(dr.Name) = "range" Then
                    Try : DataGridView1.Columns(dr.Index).DefaultCellStyle.Format = "#########.###" : Catch : End Try
                End If
            Next

            ' Sampling is offered only for the three random-sampling analyses.
            If GFName = "StraRandomNumeric" Or GFName = "SRSDate" Or GFName = "SRSCharacter" Then
                RP_Sampling.Enabled = True
                MenuSampling.Enabled = True
            Else
                RP_Sampling.Enabled = False
                MenuSampling.Enabled = False
            End If
            Me.Text = ResultFormName & " Results"
            ' In demo mode the title warns that only the first 5000 records were used.
            If gREeCAATDemo = True Then
                Me.Text = Me.Text & " (Demo Version - Results are shown for First 5000 Records Only)"
            End If

            If GFName = "CompareFiles" Or GFName = "JoinAndCompute2Files" Or GFName = "JoinAndComputeMultipleFiles" Then
            End If
            Try
                ' Extract is enabled for the listed analyses and then disabled again by
                ' sub-option. For example, TopLastRecords with gCFTopLastOptions "Summary" stays
                ' enabled, and any other value disables it. SoundEx stays enabled only with
                ' "Default_Appr_Dup_Sum". Errors here are swallowed.
                If GFName = "SummarizeDuplicatesSingle" Or GFName = "SummariseDuplicates" Or GFName = "Total" Or GFName = "Count" Or GFName = "KeySummarise" Or GFName = "QuickSummarise" Or GFName = "MIS" Or GFName = "Aging" Or GFName = "Aging_TwoFld" Or GFName = "SDate" Or GFName = "SCharacter" Or GFName = "SNumeric" Or GFName = "SKeyfield" Or GFName = "Classify" Or GFName = "TopLastRecord" Or GFName = "TopLastRecords" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "Duplicates In Same Rows" Or GFName = "SameSimilarity" Or GFName = "SoundEx" Or GFName = "Compute_Compare" Then
                    Mnu_Extract.Enabled = True
                    If GFName = "SoundEx" Then
                        If gRePeriodType <> "Default_Appr_Dup_Sum" Then
                            Mnu_Extract.Enabled = False
                        End If
                    End If
                    If GFName = "TopLastRecord" Then
                        If gCFTopLastOptions <> "Summary" Then
                            Mnu_Extract.Enabled = False
                        End If
                    End If
                    If GFName = "TopLastRecords" Then
                        If gCFTopLastOptions <> "Summary" Then
                            Mnu_Extract.Enabled = False
                        End If
                    End If
                    If GFName = "Duplicates In Same Rows" Then
                        If gRePeriodType <> "Summary" Then
                            Mnu_Extract.Enabled = False
                        End If
                    End If
                    ' SameSimilarity loses Extract only in its Details mode; its other modes keep
                    ' it.
                    If GFName = "SameSimilarity" And gRePeriodType = "Details" Then
                        Mnu_Extract.Enabled = False
                    End If
                Else
                    Mnu_Extract.Enabled = False
                End If
            Catch ex As Exception
            End Try

            Me.BringToFront()
            Me.Activate()
            ' Quoted spaces in the pattern are literal, giving day, abbreviated month and
            ' four-digit year separated by spaces.
            DateSettings("dd' 'MMM' 'yyyy")
            If GFName = "XML-Parser" Then
                ' XML-Parser results right-align the fifth and sixth columns.
                DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Try
                Catch xxt As Exception
                End Try
            End If
        End If
    End Sub

#End Region


End Class
