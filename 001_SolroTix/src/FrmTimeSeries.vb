' Builds a time-series request and hands it to the result form FrmResultNew1. The form lists
' numeric fields to trend and fields to group by. Picking a group-by field fills dgvGrpUnits. Each
' checkbox click rebuilds the Values and Records lists from the checked rows, and Records sets the
' forecast limit. On OK, the desktop version reads the chosen field from a database or workbook
' into Xaxsis, Yaxsis, CountNo and FrmResultDataSet, then closes and shows the result form
' modally.
Option Compare Text

Public Class FrmTimeSeries

#Region "Variables"
    ''' <summary>
    ''' Records holds the column 2 text of each checked grid row, and Values holds column 1 in the
    ''' same order; the forecast limit in chkForecast_CheckedChanged is read from Records.
    ''' </summary>
    Public Records As New ArrayList()
#End Region

    Public Sub New()
        InitializeComponent()
        ' The handler is attached here rather than through a Handles clause; it fires on every
        ' later change of the group-by selection.
        AddHandler cbogrpbyFld.SelectedIndexChanged, AddressOf cbogrpbyFld_SelectedIndexChanged
    End Sub

#Region "Form Load"
    Private Sub FrmTimeSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SS-5588-QD
        QuickTip = "Time Series"
        ' The outer Try swallows any failure during load, so a missing global list leaves the
        ' combo boxes partly filled with no message.
        Try
            Try
                AcceptButton = cmdOK
                CancelButton = cmdCancel
                ' When the form is shown with ShowDialog, these results let Enter and Esc end it
                ' as OK or Cancel; the inner Try keeps a failure here from stopping the lists
                ' loading.
                CancelButton.DialogResult = DialogResult.Cancel
                AcceptButton.DialogResult = DialogResult.OK
            Catch

            End Try
            Dim index As Integer
            For index = 0 To gCFNum.Count - 1
                cboTrendFld.Items.Add(gCFNum(index))
            Next
            '   Code added so that the order of fields stored in the collection is retained SS-1386
            If gCFAllFields.Count = gCFOrderFields.Count Then
                Dim i As Integer
                For i = 0 To gCFOrderFields.Count - 1
                    cbogrpbyFld.Items.Add(gCFOrderFields(i))
                Next
            Else
                '  End of changes SS-1386
                Dim k As Integer
                For k = 0 To gCFAllFields.Count - 1
                    cbogrpbyFld.Items.Add(gCFAllFields(k))
                Next
            End If

            ' Selecting the first numeric field means cmdOK_Click can read SelectedItem; with no
            ' numeric fields it stays Nothing.
            If cboTrendFld.Items.Count > 0 Then
                cboTrendFld.SelectedIndex = 0
            End If

            ' Only chkForecast_CheckedChanged enables ForecastNum.
            ForecastNum.Enabled = False
            chkForecast.Enabled = False

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "DGV Cell Content Click"
    Private Sub dgvGrpUnits_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGrpUnits.CellContentClick
        Dim d As Integer = dgvGrpUnits.CurrentRow.Index
        Dim Current_Column As Integer = dgvGrpUnits.CurrentCell.ColumnIndex
        ' Column 0 is the check cell, and its value is flipped here directly, so each click in
        ' that column toggles the row.
        If Current_Column = 0 And dgvGrpUnits.Rows(d).Cells(0).Value = True Then
            dgvGrpUnits.Rows(d).Cells(0).Value = False
        ElseIf Current_Column = 0 And dgvGrpUnits.Rows(d).Cells(0).Value = False Then
            dgvGrpUnits.Rows(d).Cells(0).Value = True
        End If
        ' The lists are rebuilt from every row in grid order, so cells 1 and 2 of checked rows
        ' must hold values for ToString to succeed.
        Values.Clear()
        Records.Clear()
        For i As Integer = 0 To dgvGrpUnits.Rows.Count - 1 Step 1
            If dgvGrpUnits.Rows(i).Cells(0).Value = True Then
                Values.Add(dgvGrpUnits.Rows(i).Cells(1).Value.ToString)
                Records.Add(dgvGrpUnits.Rows(i).Cells(2).Value.ToString)
            End If
        Next
    End Sub
#End Region

#Region "Cancel Button Click"
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        System.GC.Collect()
    End Sub
#End Region

#Region "OK Button Click"
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Globals are cleared first, and then the chart name and trend field are set for the
        ' result form.
        EmptyGlobalVariables()

        GFName = "Time"
        gReFirstFld = cboTrendFld.SelectedItem.ToString

        Dim strSelect As String = Nothing


        '18032009
        If Server_Connection.Svr_sCAAT_Active = False Then 'to check whether the Server version is running.

            Dim myDbCon As OleDb.OleDbConnection
            Dim myExlCmd As OleDb.OleDbCommand
            Dim myDTReader As IDataReader
            Dim myExlDA As OleDb.OleDbDataAdapter
            Dim mydbset As DataSet
            ' The demo flag selects a fixed Access database; otherwise the workbook in s is opened
            ' with HDR=YES, so column names come from its first row.
            If gREeCAATDemo Then
                myDbCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Else
                myDbCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myDbCon.Open()
            Try
                strSelect = "select count([" & gReFirstFld & "]) from [" & tabname & "]"
                myExlCmd = New OleDb.OleDbCommand(strSelect, myDbCon)
                myDTReader = myExlCmd.ExecuteReader()

                Dim i As Integer

                ' COUNT returns a single row, so CountNo gets the number of non-null values in the
                ' field.
                While myDTReader.Read
                    CountNo = CLng(myDTReader(0).ToString)

                End While

                myDTReader.Close()

                Try
                    myExlCmd.Cancel()
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

                Xaxsis.Clear()
                Yaxsis.Clear()
                ' x-axis part
                For i = 0 To gCFTotalRows
                    Xaxsis.Add(i + 1)
                Next

                Try
                    myExlCmd.Cancel()
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

                strSelect = "select [" & gReFirstFld & "] from [" & tabname & "]"

                myExlCmd = New OleDb.OleDbCommand(strSelect, myDbCon)

                myDTReader = myExlCmd.ExecuteReader()

                ' Y-values are stored as text in reader order, and a null cell becomes an empty
                ' string.
                While myDTReader.Read()
                    Yaxsis.Add(myDTReader(0).ToString)

                End While

                myDTReader.Close()

                myExlCmd.Cancel()
            Finally
                myDbCon.Close()
            End Try

            MaxForecast = 0
            ' The spinner value is taken whether or not forecasting was checked.
            MaxForecast = CInt(ForecastNum.Value)


            ' gReGroupBy is written only when a group-by field has been chosen.
            If cbogrpbyFld.SelectedItem <> Nothing Then
                gReGroupBy = cbogrpbyFld.SelectedItem.ToString
            End If

            ' The same column is read again into a DataSet on a new connection, since the first
            ' connection is closed.
            strSelect = "select [" & gReFirstFld & "] from [" & tabname & "]"


            If gREeCAATDemo Then
                myDbCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                myDbCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myExlDA = New OleDb.OleDbDataAdapter(strSelect, myDbCon)
            mydbset = New DataSet()
            myDbCon.Open()
            myExlDA.Fill(mydbset)
            FrmResultDataSet = New DataSet()
            ' The empty DataSet created just above is replaced by the filled one.
            FrmResultDataSet = mydbset
            myDbCon.Close()
        End If

        ' This form closes before the result dialog opens, and any error from that dialog is shown
        ' in a message box.
        Me.Close()

        Try
            Dim sender1 As New FrmResultNew1
            sender1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region

#Region "Checked Changed"
    Private Sub chkForecast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForecast.CheckedChanged
        If chkForecast.Checked = True Then
            Try
                Dim rpc As Integer = 0
                Dim mc As Integer = 0
                rpc = CInt(0)
                ' The forecast maximum comes from the checked units' counts and is capped at 10.
                ' Example: counts 5, 12, 3 give 3; no checked units give 0. A count that cannot be
                ' parsed leaves the maximum unchanged.
                For i As Integer = 0 To Records.Count - 1 Step 1
                    If CInt(rpc) > Records(i) Then
                        mc = rpc
                    Else
                        rpc = CInt(Records(i))
                    End If
                Next
                ForecastNum.Enabled = True
                For i As Integer = 0 To Records.Count - 1 Step 1
                    If CInt(rpc) <= Records(i) Then
                        mc = rpc
                    Else
                        rpc = CInt(Records(i))
                    End If
                Next
                mc = rpc
                If mc > 10 Then
                    mc = 10
                End If
                ' cmdOK_Click copies ForecastNum.Value into MaxForecast, so this maximum bounds
                ' the forecast length; an error above leaves ForecastNum enabled with its previous
                ' maximum.
                ForecastNum.Maximum = mc
            Catch ex As Exception
            End Try

        End If
    End Sub
#End Region

#Region "Help Button"
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        If Server_Connection.Svr_sCAAT_Active = False Then 'to check whether the Server version is running.
            ' Help opens the TimeSeries topic in gReHelpFile, and only in the desktop version.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TimeSeries.html")
        End If
    End Sub
#End Region


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its dialog closes.
        Using Tipfrm As New Frm_TipOftheDay
            Tipfrm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' A new group-by field lists its values as audit units in dgvGrpUnits; the units picked
    ''' before are dropped.
    ''' </summary>
    Private Sub cbogrpbyFld_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Values.Clear()
        Records.Clear()
        ResultFormShared.FillGroupUnits(dgvGrpUnits, cbogrpbyFld.SelectedItem)
    End Sub
End Class
