Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' The one-field cluster result that Frm_Cluster opens.
''' Each interval of gReFirstFld set in Frm_Cluster (Perc_Ary_StartVal/EndVal) is a cluster with a tab of its own,
''' Cluster-1 to Cluster-9, and Cluster-All joins them. Details lists each value of the field in the cluster with its
''' count and sum; Summary gives the count and sum of the cluster. Both are split by the group-by field when one is chosen.
''' </summary>
Public Class Frm_ClusterResult
    Inherits Form

    Friend WithEvents TabControl1 As New TabControl With {.Name = "TabControl1", .Dock = DockStyle.Fill}
    Friend WithEvents Btn_Sampling As New Button With {.Name = "Btn_Sampling", .Text = "Sampling", .Dock = DockStyle.Bottom, .Visible = False}
    Friend DataGridView1, DataGridView2, DataGridView3, DataGridView4, DataGridView5, DataGridView6, DataGridView7, DataGridView8, DataGridView9, DataGridView10 As DataGridView
    Private ReadOnly Grids(9) As DataGridView
    Private ReadOnly Pages(9) As TabPage
    Private ReadOnly Tables(9) As DataTable

    Public Sub New()
        Text = "Cluster"
        Size = New Drawing.Size(900, 600)
        For i = 0 To 9
            Grids(i) = New DataGridView With {.Name = "DataGridView" & (i + 1), .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
            Pages(i) = New TabPage(If(i = 9, "Cluster-All", "Cluster-" & (i + 1))) With {.Name = "TabPage_Rule" & (i + 1)}
            Pages(i).Controls.Add(Grids(i))
        Next
        DataGridView1 = Grids(0) : DataGridView2 = Grids(1) : DataGridView3 = Grids(2) : DataGridView4 = Grids(3) : DataGridView5 = Grids(4)
        DataGridView6 = Grids(5) : DataGridView7 = Grids(6) : DataGridView8 = Grids(7) : DataGridView9 = Grids(8) : DataGridView10 = Grids(9)
        Controls.Add(TabControl1)
        Controls.Add(Btn_Sampling)
    End Sub

    Public Sub Frm_ClusterResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Event_Code()
    End Sub

    ''' <summary>Runs one query per interval and shows the clusters that have rows.</summary>
    Public Sub Load_Event_Code()
        Btn_Sampling.Visible = Sampling_Status
        Dim Fld As String = "[" & gReFirstFld & "]"
        Dim Grp As String = Nothing
        If gReGroupBy <> Nothing AndAlso gReGroupBy <> "None" Then Grp = "[" & gReGroupBy & "],"
        Tables(9) = New DataTable
        TabControl1.TabPages.Clear()
        For i = 0 To 8
            Tables(i) = New DataTable
            If i < Perc_Ary_StartVal.Count AndAlso i < Perc_Ary_EndVal.Count Then
                Dim Keys As String = If(gCFClusterOptions = "Details", Grp & Fld, Grp)
                If Keys <> Nothing Then Keys = Keys.TrimEnd(","c)
                Dim Sql As String = "Select " & If(Keys = Nothing, "", Keys & ",") & "Count(" & Fld & ") As Count_PS,Round(Sum(" & Fld & "),2) As Sum_Pri_Fld,'C " & (i + 1) & "' As C_Identifier From [" & tabname & "] Where " & Fld & " >= ? And " & Fld & " <= ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1) &
                    If(Keys = Nothing, "", " Group By " & Keys) & " Having Count(" & Fld & ") > 0" & If(Keys = Nothing, "", " Order By " & If(gCFClusterOptions = "Details", Fld, Keys))
                Tables(i) = FillDataset(Sql, CommandType.Text, {New OleDbParameter("@Lower", CDbl(Perc_Ary_StartVal(i))), New OleDbParameter("@Upper", CDbl(Perc_Ary_EndVal(i)))}).Tables(0)
                If Tables(i).Rows.Count > 0 Then Tables(9).Merge(Tables(i))
            End If
        Next
        For i = 0 To 9
            If Tables(i).Rows.Count > 0 Then TabControl1.TabPages.Add(Pages(i))
            Grids(i).DataSource = Tables(i)
        Next
        EndProgressBar()
    End Sub

    ''' <summary>Fills C1_cDs to C9_cDs and CA_cDs, which Frm_Cluster reads for the trend line.</summary>
    Public Sub Cluster_TrendLine()
        Load_Event_Code()
        C1_cDs = New DataSet : C1_cDs.Tables.Add(Tables(0).Copy)
        C2_cDs = New DataSet : C2_cDs.Tables.Add(Tables(1).Copy)
        C3_cDs = New DataSet : C3_cDs.Tables.Add(Tables(2).Copy)
        C4_cDs = New DataSet : C4_cDs.Tables.Add(Tables(3).Copy)
        C5_cDs = New DataSet : C5_cDs.Tables.Add(Tables(4).Copy)
        C6_cDs = New DataSet : C6_cDs.Tables.Add(Tables(5).Copy)
        C7_cDs = New DataSet : C7_cDs.Tables.Add(Tables(6).Copy)
        C8_cDs = New DataSet : C8_cDs.Tables.Add(Tables(7).Copy)
        C9_cDs = New DataSet : C9_cDs.Tables.Add(Tables(8).Copy)
        CA_cDs = New DataSet : CA_cDs.Tables.Add(Tables(9).Copy)
    End Sub

    ''' <summary>Writes each cluster to a sheet of its own and lists the sheets for Frm_Cluster to copy and delete.</summary>
    Public Sub ExportToExcel()
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>Template run (GlobalVariable1.CallCluster_Template_Function): each cluster goes to a sheet of its own.</summary>
    Public Sub Btn_Export1()
        ResultFormShared.ExportTabGrids(TabControl1, False)
    End Sub

    ''' <summary>Hands the cluster on view to the sampling dialog.</summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        Dim Sampling As New FrmExtractSamplingSize
        Sampling.DataGridView1.DataSource = Tables(Array.IndexOf(Pages, TabControl1.SelectedTab))
        Sampling.ShowDialog()
        Sampling.Dispose()
    End Sub
End Class
