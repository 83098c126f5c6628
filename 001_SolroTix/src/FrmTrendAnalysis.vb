' Collects a trend field, an optional reference field and an optional group-by field, then reads
' the chosen columns into shared globals (CountNo, Xaxsis, Yaxsis, RefListTrend, FrmResultDataSet)
' and opens FrmResultNew1 modally. The columns come from either the fixed Access database or the
' workbook at path s. Load fills the three combo boxes from the global field lists. Picking a
' group-by field fills dgvGrpUnits, and each tick there rebuilds Values and Records, which
' chkForecast uses to bound the forecast spinner. Option Compare Text makes string comparisons in
' this file ignore case.
Option Compare Text

Public Class FrmTrendAnalysis

    ''' <summary>
    ''' Holds the column 2 text of each ticked row of dgvGrpUnits, in the same order as the column 1
    ''' text placed in Values.
    ''' </summary>
    Public Records As New ArrayList

    Public Sub New()
        InitializeComponent()
        AddHandler cbogrpbyFld.SelectedIndexChanged, AddressOf cbogrpbyFld_SelectedIndexChanged
    End Sub

    Private Sub FrmTrendAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        QuickTip = "Trend Analysis"

        ' Any failure while wiring the OK and Cancel buttons is swallowed, and loading goes on to
        ' fill the lists.
        Try
            'This sets the form's AcceptButon property to the OK Button on the form.
            Me.AcceptButton = Me.cmdOK
            'This sets the form's CancelButton property to the Cancel Button on the form.
            Me.CancelButton = Me.cmdCancel
            'This gives the CancelButton the same functionality as an Exit Button if you set the form's DialogResult to its respective button on the form.
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            'This gives the OK Button the same functionality as an OK Button if you set the form's DialogResult to its respective button on the form.
            Me.AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch
        End Try

        Dim TrendTotalNum As Integer
        ' The bound is Count - 1, so an empty gCFNum gives -1 and neither combo box gets items.
        TrendTotalNum = gCFNum.Count - 1

        For i As Integer = 0 To TrendTotalNum
            cboTrendFld.Items.Add(gCFNum(i))
            cborefernceFld.Items.Add(gCFNum(i))
        Next

        ' Only the counts are compared: when they match, the group-by list comes from
        ' gCFOrderFields; otherwise it comes from gCFAllFields.
        If gCFAllFields.Count = gCFOrderFields.Count Then
            Dim OrderField As Integer
            OrderField = gCFOrderFields.Count - 1
            For i As Integer = 0 To OrderField
                cbogrpbyFld.Items.Add(gCFOrderFields(i))
            Next
        Else
            Dim AllField As Integer
            AllField = gCFAllFields.Count - 1
            For i As Integer = 0 To AllField
                cbogrpbyFld.Items.Add(gCFAllFields(i))
            Next
        End If

        ' Preselects the first trend field so that cmdOK finds a selected item to read.
        If cboTrendFld.Items.Count > 0 Then
            cboTrendFld.SelectedIndex = 0
        End If
        ' ForecastNum is enabled again only when chkForecast is checked.
        ForecastNum.Enabled = False
        chkForecast.Enabled = False
    End Sub

    Private Sub dgvGrpUnits_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGrpUnits.CellContentClick
        Dim RwIndex As Integer = dgvGrpUnits.CurrentRow.Index
        Dim x As Integer = dgvGrpUnits.CurrentCell.ColumnIndex
        ' Column 0 is the tick box, and its value is flipped here in code. Clicks in other columns
        ' leave the ticks alone but still rebuild the lists below.
        If x = 0 And dgvGrpUnits.Rows(RwIndex).Cells(0).Value = True Then
            dgvGrpUnits.Rows(RwIndex).Cells(0).Value = False
        ElseIf x = 0 And dgvGrpUnits.Rows(RwIndex).Cells(0).Value = False Then
            dgvGrpUnits.Rows(RwIndex).Cells(0).Value = True
        End If

        ' Both lists are rebuilt from scratch in grid order. For example, if only a row holding
        ' "North" and "12" is ticked, the result is Values = ["North"] and Records = ["12"].
        Values.Clear()
        Records.Clear()
        For RwIndex = 0 To dgvGrpUnits.Rows.Count - 1
            If dgvGrpUnits.Rows(RwIndex).Cells(0).Value = True Then
                Values.Add(dgvGrpUnits.Rows(RwIndex).Cells(1).Value.ToString)
                Records.Add(dgvGrpUnits.Rows(RwIndex).Cells(2).Value.ToString)
            End If
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        ' Forces a garbage collection once the form has closed.
        GC.Collect()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Globals are reset before GFName and the trend field are set, so values from an earlier
        ' run do not carry over.
        EmptyGlobalVariables()
        GFName = "Trend"
        gReFirstFld = cboTrendFld.SelectedItem.ToString
        ' When Svr_sCAAT_Active is True, no data is read, and the result form opens with the
        ' globals as they were just reset.
        If Svr_sCAAT_Active = False Then
            Dim mStr As String = Nothing
            Dim Conn_demoData As OleDb.OleDbConnection
            ' In demo mode the fixed Access file is opened. Otherwise the workbook at s is opened
            ' with HDR=YES, so its first row supplies the column names used in brackets below.
            If gREeCAATDemo = True Then
                Conn_demoData = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Conn_demoData = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Conn_demoData.Open()
            Try

                'Get Totoal number of records that Extracted Excel File contains
                mStr = "select count(*) from [" & tabname & "]"
                Dim cmdCountFirst As New OleDb.OleDbCommand(mStr, Conn_demoData)
                Dim DrCountFirst As IDataReader = cmdCountFirst.ExecuteReader()
                While DrCountFirst.Read()
                    ' CountNo receives the row count as text. If the reader returned several rows,
                    ' the last one would win.
                    CountNo = (DrCountFirst.Item(0).ToString())
                End While

                DrCountFirst.Close()
                cmdCountFirst.Cancel()

                Xaxsis.Clear()
                Yaxsis.Clear()

                ' The X axis holds 1 to gCFTotalRows + 1 and does not depend on CountNo. For
                ' example, gCFTotalRows = 4 gives 1, 2, 3, 4, 5.
                For p As Integer = 0 To gCFTotalRows
                    Xaxsis.Add(p + 1)
                Next

                mStr = "select [" & gReFirstFld & "] from [" & tabname & "]"
                Dim cmdCount As New OleDb.OleDbCommand(mStr, Conn_demoData)
                Dim DrCount As IDataReader = cmdCount.ExecuteReader()
                While DrCount.Read()

                    ' Each value of the trend column is added as text in reader order. A DBNull
                    ' becomes an empty string.
                    Yaxsis.Add(DrCount.Item(0).ToString())

                End While

                DrCount.Close()
                cmdCount.Cancel()
                MaxForecast = 0
                ' The spinner's value is taken even when the spinner is disabled.
                MaxForecast = ForecastNum.Value
                ' RefListTrend is refilled only when a reference field is chosen. Otherwise it
                ' stays as EmptyGlobalVariables left it.
                If cborefernceFld.SelectedItem <> Nothing Then
                    gReSecFld = cborefernceFld.SelectedItem.ToString
                    RefListTrend.Clear()
                    mStr = "select [" & gReSecFld & "] from [" & tabname & "]"
                    cmdCount = New OleDb.OleDbCommand(mStr, Conn_demoData)
                    DrCount = cmdCount.ExecuteReader()
                    While DrCount.Read()

                        RefListTrend.Add(DrCount.Item(0).ToString())
                    End While

                    DrCount.Close()
                    cmdCount.Cancel()
                End If
            Finally
                ' The connection is closed even when a query throws. That exception then leaves
                ' cmdOK_Click, since no Catch handles it here.
                Conn_demoData.Close()
            End Try
            If cbogrpbyFld.SelectedItem <> Nothing Then
                gReGroupBy = cbogrpbyFld.SelectedItem.ToString
            End If


            Dim countQueryFirst As String
            ' The trend column is read a second time, this time into a DataSet that becomes
            ' FrmResultDataSet.
            countQueryFirst = "select [" & gReFirstFld & "] from [" & tabname & "]"

            Dim ConncnString As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                ConncnString = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ConncnString = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ConncnString.Open()
            Dim da As OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(countQueryFirst, ConncnString)
            Dim ds As DataSet = New DataSet
            da.Fill(ds)
            FrmResultDataSet = New DataSet
            FrmResultDataSet = ds
            ConncnString.Close()
        End If
        ' This form closes before the result dialog is shown. Only the creation and display of
        ' FrmResultNew1 are guarded, and their errors appear in a message box.
        Me.Close()

        Try
            Dim mForm As New FrmResultNew1
            mForm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub chkForecast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForecast.CheckedChanged
        If chkForecast.Checked = True Then

            Try
                Dim maxRecord As Integer = 0
                Dim maxRecord2 As Integer = 0
                maxRecord = 0
                ' Records holds strings, so each comparison converts the text to a number.
                ' Non-numeric text throws into the empty Catch, which leaves the spinner disabled
                ' and its Maximum unchanged. This loop leaves maxRecord at the largest value.
                For p As Integer = 0 To Records.Count - 1
                    If maxRecord > Records(p) Then
                        maxRecord2 = maxRecord
                    Else
                        maxRecord = Records(p)
                    End If

                Next

                ForecastNum.Enabled = True
                ' This loop drops maxRecord to each smaller value it meets, so it ends at the
                ' smallest ticked value. For example, Records = ["5","12","3"] gives 12 after the
                ' first loop and 3 after this one.
                For p As Integer = 0 To Records.Count - 1
                    If maxRecord <= Records(p) Then
                        maxRecord2 = maxRecord
                    Else
                        maxRecord = Records(p)
                    End If

                Next
                maxRecord2 = maxRecord

                ' The Maximum is capped at 10. With no ticked rows it becomes 0. Lowering Maximum
                ' below the current Value pulls the Value down to it.
                If maxRecord2 > 10 Then
                    maxRecord2 = 10
                End If

                ForecastNum.Maximum = maxRecord2
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Help opens only when Svr_sCAAT_Active is False, showing the TrendAnalysis topic of
        ' gReHelpFile.
        If Svr_sCAAT_Active = False Then
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrendAnalysis.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form after its modal display ends.
        Using objfrmTipOfTheday As New Frm_TipOftheDay
            objfrmTipOfTheday.ShowDialog()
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
