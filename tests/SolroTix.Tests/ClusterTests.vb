Imports System.Windows.Forms
Imports Xunit

''' <summary>The one-field cluster jobs (Frm_Cluster and its result form Frm_ClusterResult), run from the ribbon.</summary>
Public Class ClusterTests

    ''' <summary>Ten rows; Amount runs from 10 to 100, so three intervals are 10-39, 40-69 and 70-100.</summary>
    Private Shared Function Book() As AddIn
        Return New AddIn({"Party", "Amount"}, {"Acme", 10}, {"Bolt", 20}, {"Acme", 10}, {"Cyan", 40}, {"Bolt", 50},
                         {"Cyan", 60}, {"Acme", 70}, {"Dyne", 80}, {"Bolt", 90}, {"Acme", 100})
    End Function

    ''' <summary>One answer per form type name, in order; wait windows (plain forms) are passed by, other forms closed.</summary>
    Private Shared Function Answers(name1 As String, act1 As Action(Of Form), Optional name2 As String = Nothing, Optional act2 As Action(Of Form) = Nothing,
                                    Optional name3 As String = Nothing, Optional act3 As Action(Of Form) = Nothing,
                                    Optional name4 As String = Nothing, Optional act4 As Action(Of Form) = Nothing) As Action(Of Form)()
        Dim queue As New Queue(Of Tuple(Of String, Action(Of Form)))
        For Each st In {Tuple.Create(name1, act1), Tuple.Create(name2, act2), Tuple.Create(name3, act3), Tuple.Create(name4, act4)}
            If st.Item1 IsNot Nothing Then queue.Enqueue(st)
        Next
        Dim one As Action(Of Form) = Sub(f)
                                         If f.GetType() Is GetType(Form) Then Return ' the wait window
                                         If queue.Count > 0 AndAlso queue.Peek().Item1 = f.GetType().Name Then
                                             queue.Dequeue().Item2.Invoke(f)
                                         Else
                                             f.Close()
                                         End If
                                     End Sub
        Return Enumerable.Repeat(one, 12).ToArray()
    End Function

    ''' <summary>Presses the button once the answer has returned, so the forms and messages it opens are answered too.</summary>
    Private Shared Sub Click(f As Form, button As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, button).PerformClick()
                                     If f.Visible Then f.Close()
                                 End Sub))
    End Sub

    ''' <summary>The grid's header and rows as "cell|cell|..." lines.</summary>
    Private Shared Function Grid(g As DataGridView) As String
        Dim lines As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
        lines.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return String.Join(" / ", lines)
    End Function

    ''' <summary>Each tab of the result form as "tab: grid".</summary>
    Private Shared Function Tabs(f As Form) As List(Of String)
        Return AddIn.Ctl(Of TabControl)(f, "TabControl1").TabPages.Cast(Of TabPage)().
            Select(Function(p) p.Text & ": " & Grid(p.Controls.OfType(Of DataGridView)().Single())).ToList()
    End Function

    ''' <summary>Amount in three intervals from its minimum to its maximum, grouped by Party.</summary>
    Private Shared Sub ThreeIntervalsByParty(f As Form)
        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
        AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "3"
        AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
        AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "Party"
    End Sub

    <Fact>
    Public Sub Mnu_Data_Cluster_ListsEachValueOfTheFieldPerGroupInItsInterval()
        Dim a = Book()
        Dim got As List(Of String) = Nothing
        a.Press("Mnu_Data_Cluster", Answers(
                "Frm_Cluster", Sub(f)
                                   ThreeIntervalsByParty(f)
                                   Click(f, "Btn_OK")
                               End Sub,
                "Frm_ClusterResult", Sub(f)
                                         got = Tabs(f)
                                         f.Close()
                                     End Sub))
        Assert.True(got IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Min 10, max 100, 3 intervals of width 30: 10-39, 40-69, 70-100 (the last one ends at the maximum).
        Dim head = "Party|Amount|Count_PS|Sum_Pri_Fld|C_Identifier / "
        Assert.Equal({"Cluster-1: " & head & "Acme|10|2|20|C 1 / Bolt|20|1|20|C 1",
                      "Cluster-2: " & head & "Cyan|40|1|40|C 2 / Bolt|50|1|50|C 2 / Cyan|60|1|60|C 2",
                      "Cluster-3: " & head & "Acme|70|1|70|C 3 / Dyne|80|1|80|C 3 / Bolt|90|1|90|C 3 / Acme|100|1|100|C 3",
                      "Cluster-All: " & head & "Acme|10|2|20|C 1 / Bolt|20|1|20|C 1 / Cyan|40|1|40|C 2 / Bolt|50|1|50|C 2 / Cyan|60|1|60|C 2 / " &
                      "Acme|70|1|70|C 3 / Dyne|80|1|80|C 3 / Bolt|90|1|90|C 3 / Acme|100|1|100|C 3"}, got)
    End Sub

    <Fact>
    Public Sub Mnu_Sampling_Data_Cluster_SumsEachGroupPerClusterAndHandsAClusterToSampling()
        Dim a = Book()
        Dim got As List(Of String) = Nothing
        Dim sampled As String = Nothing, sample As String = Nothing
        a.Press("Mnu_Sampling_Data_Cluster", Answers(
                "Frm_Cluster", Sub(f)
                                   ThreeIntervalsByParty(f)
                                   Click(f, "Btn_OK")
                               End Sub,
                "Frm_ClusterResult", Sub(f)
                                         got = Tabs(f)
                                         AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
                                         Click(f, "Btn_Sampling")
                                     End Sub,
                "FrmExtractSamplingSize", Sub(f)
                                              Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                                              sampled = Grid(g)
                                              g.Rows(0).Cells("SamplingSize").Value = "1" ' Acme: 70 and 100 in the third cluster
                                              g.Rows(2).Cells("SamplingSize").Value = "5" ' Dyne: only 80
                                              Click(f, "ExtractButton")
                                          End Sub,
                "FrmDrillDownResult", Sub(f)
                                          sample = Grid(AddIn.Ctl(Of DataGridView)(f, "DataGridView1"))
                                          f.Close()
                                      End Sub))
        Assert.True(got IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Sampling runs the summary: count and sum of Amount per party in each interval.
        Dim head = "Party|Count_PS|Sum_Pri_Fld|C_Identifier / "
        Assert.Equal({"Cluster-1: " & head & "Acme|2|20|C 1 / Bolt|1|20|C 1",
                      "Cluster-2: " & head & "Bolt|1|50|C 2 / Cyan|2|100|C 2",
                      "Cluster-3: " & head & "Acme|2|170|C 3 / Bolt|1|90|C 3 / Dyne|1|80|C 3",
                      "Cluster-All: " & head & "Acme|2|20|C 1 / Bolt|1|20|C 1 / Bolt|1|50|C 2 / Cyan|2|100|C 2 / Acme|2|170|C 3 / Bolt|1|90|C 3 / Dyne|1|80|C 3"}, got)
        ' The third cluster goes to the sampling dialog, with a column for the sample size.
        Assert.Equal("Party|Count_PS|Sum_Pri_Fld|C_Identifier|Sampling Size / Acme|2|170|C 3| / Bolt|1|90|C 3| / Dyne|1|80|C 3|", sampled)
        ' Extract takes each sized row's records: its party's amounts within the cluster's interval 70-100.
        Assert.Equal("Party|Amount / Acme|70 / Dyne|80", sample)
    End Sub
    ''' <summary>To an Excel sheet, with a condition and no group-by field: one sheet per cluster with the count and sum of the rows
    ''' that meet the condition; a cluster none of them falls in gets no sheet.</summary>
    <Fact>
    Public Sub Mnu_Data_Cluster_SummaryWithConditionToExcel_WritesASheetPerCluster()
        Dim a = Book()
        a.Press("Mnu_Data_Cluster", Answers(
                "Frm_Cluster", Sub(f)
                                   f.BeginInvoke(Sub()
                                                     ThreeIntervalsByParty(f)
                                                     AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "None"
                                                     AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                                                     AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] = 'Acme'"
                                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 End Sub)
                               End Sub,
                "Frm_ExcelSheet_Location", Sub(f)
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                           End Sub))
        Dim sheets As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sheets.Add(ws.Name & ": " & String.Join(" / ", Enumerable.Range(1, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).Where(Function(r) r <> "||")))
        Next
        ' Acme has 10 and 10 in 10-39, nothing in 40-69, 70 and 100 in 70-100. Each sheet goes in straight after Sheet1, so the
        ' last written comes first.
        Assert.Equal({"Sheet1: Party|Amount| / Acme|10| / Bolt|20|", "Cluster-All: Count_PS|Sum_Pri_Fld|C_Identifier / 2|20|C 1 / 2|170|C 3",
                      "Cluster-3: Count_PS|Sum_Pri_Fld|C_Identifier / 2|170|C 3", "Cluster-1: Count_PS|Sum_Pri_Fld|C_Identifier / 2|20|C 1"}, sheets)
    End Sub
    ''' <summary>Both cluster jobs check the sheet has a character and a numeric column before the dialog opens.</summary>
    <Fact>
    Public Sub ClusterJobs_SheetWithoutTheNeededType_SayWhichTypeIsMissing()
        Dim numbers As New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2})
        numbers.Press("Mnu_Data_Cluster")
        Dim text As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Bolt", "South"})
        text.Press("Mnu_Data_Cluster")
        text.Press("Mnu_Sampling_Data_Cluster")
        Assert.Equal({"No Character Field Available."}, numbers.Messages)
        Assert.Equal({"No Numeric Field Available.", "No Numeric Field Available."}, text.Messages)
    End Sub

    ''' <summary>The dialog refuses to fill intervals with no count, and to run with the analysis field set back to None.</summary>
    <Fact>
    Public Sub Mnu_Data_Cluster_DialogWithoutCountOrField_IsRefused()
        Dim a = Book()
        a.Press("Mnu_Data_Cluster", Answers("Frm_Cluster", Sub(f)
                                                               AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                                               Click(f, "buttonFill")
                                                           End Sub))
        a.Press("Mnu_Data_Cluster", Answers("Frm_Cluster", Sub(f)
                                                               ThreeIntervalsByParty(f)
                                                               AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "None"
                                                               Click(f, "Btn_OK")
                                                           End Sub))
        Assert.Equal({"Please enter the increment value.", "Please select fields to Perform Cluster Analysis."}, a.Messages)
    End Sub

    ''' <summary>Run from Search and Run with no intervals: refused, and Excel's alerts and screen updating are back on while the
    ''' dialog waits (the command that opens it from there does not restore them).</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_Clusters_NoIntervalsAreRefusedWithExcelRestored()
        Dim a = Book()
        Dim excelOn As Boolean
        Dim messages = a.RunFromSearch("Clusters",
            Sub(f)
                If f.Name = "Frm_Cluster" Then
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    excelOn = CBool(a.Excel.DisplayAlerts) AndAlso CBool(a.Excel.ScreenUpdating)
                End If
                f.Close()
            End Sub)
        Assert.Equal({"Please fill the intervals to Perform Cluster Analysis."}, messages)
        Assert.True(excelOn)
    End Sub

    ''' <summary>To a new workbook in a folder that does not exist: nothing can be saved, and the user is told so.</summary>
    <Fact>
    Public Sub Mnu_Data_Cluster_NewWorkbookInAMissingFolder_SaysItWasNotSaved()
        Dim a = Book()
        a.Press("Mnu_Data_Cluster", Answers(
                "Frm_Cluster", Sub(f)
                                   f.BeginInvoke(Sub()
                                                     ThreeIntervalsByParty(f)
                                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 End Sub)
                               End Sub,
                "Frm_ExcelSheet_Location", Sub(f)
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                                               AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                                               AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "Clusters"
                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                           End Sub))
        Assert.Single(a.Messages)
        Assert.StartsWith("The result workbook could not be saved.", a.Messages(0))
    End Sub
End Class
