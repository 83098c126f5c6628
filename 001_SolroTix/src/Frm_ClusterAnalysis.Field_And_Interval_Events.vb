' Holds the event handlers that set up cluster and stratification intervals on this form. Choosing
' a primary or summary field queries that column's minimum and maximum through OLE DB, from the
' workbook in s or from a local database in demo mode. The Fill button turns each min, max and
' increment into interval rows in dgIntervals and dgIntervals1. The radio buttons switch between
' auto-filled read-only grids and hand-edited ones. FillPrimary and FillSecondary both clear and
' refill the shared gLowerBound and gUpperBound lists; FillSecondary runs second, so after Fill
' those lists hold the secondary bounds.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the saved template as unmodified, closes the form, then turns the host application's
    ''' alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Help is shown only in local mode. A BI selection uses the BI help file, and there the
    ''' trendline flag picks the topic. Otherwise sampling takes precedence over trendline, and the
    ''' plain analysis topic is the fallback.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Server_Connection.Svr_sCAAT_Active = False Then

            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                If GlobalVariable1.TrendLineStatus = True Then
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "TrendlineClassifierCluster.html")
                Else
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "AnalysisCluster.html")
                End If
            Else

            If GlobalVariable1.Sampling_Status = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "SamplingCluster.html")
            Else
                If GlobalVariable1.TrendLineStatus = True Then
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "TrendlineClassifierCluster.html")
                Else
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "AnalysisCluster.html")
                End If
            End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Passed to SwapDisplayField on every primary-field change. It is kept apart from
    ''' str_RemovedSummaryFld so the two combo boxes do not share this value.
    ''' </summary>
    Private str_RemovedPrimaryFld As String
    Private Sub cboAnalysisField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim FileName, fld As String
        Dim conObj As OleDb.OleDbConnection = Nothing
        FileName = Nothing
        FileName = cboAnalysisField.SelectedItem.ToString
        ' Runs before the "None" check, so the display-field list is swapped even when "None" is
        ' chosen. Option Compare Text makes that check case-insensitive.
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, FileName)
        Try

            If cboAnalysisField.SelectedItem = "None" Then
                Exit Sub
            End If

            ' The grid is cleared before the new range loads, so old intervals never sit beside a
            ' new min and max. In server mode the grid is cleared but the text boxes keep their
            ' old values.
            dgIntervals.Rows.Clear()

            fld = cboAnalysisField.SelectedItem.ToString

            If Server_Connection.Svr_sCAAT_Active = False Then

                ' Min
                Dim colName As String = "select min([" & fld & "]) from [" & tabname & "]"


                If gREeCAATDemo = True Then
                    conObj = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";" & "Jet OLEDB:Database Password=" & ";")
                Else
                    conObj = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                End If
                conObj.Open()
                Dim command As OleDbCommand = New OleDbCommand(colName, conObj)
                command.CommandType = CommandType.Text
                Dim dataReader As OleDbDataReader = command.ExecuteReader()
                ' The aggregate returns a single row, so the loop leaves that one value in
                ' resultqry. On an empty table the result is NULL, and DBNull's text is empty, so
                ' the box shows nothing.
                While dataReader.Read()
                    resultqry = dataReader(0).ToString
                End While
                dataReader.Close()

                ' The minimum box is filled before the maximum query runs. A failure in the
                ' maximum query clears both boxes below.
                txtResultMinValue.Text = resultqry
                ' Max
                colName = "select max([" & fld & "]) from [" & tabname & "]"

                ' The same open connection is reused for the maximum query; the reader above must
                ' be closed first, because the connection allows only one open reader.
                command = New OleDbCommand(colName, conObj)
                command.CommandType = CommandType.Text
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    resultqry = dataReader(0).ToString
                End While
                dataReader.Close()

                conObj.Close()

                txtResultMaxValue.Text = resultqry

            End If

        Catch ex As Exception
            txtResultMinValue.Text = ""
            txtResultMaxValue.Text = ""
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Closing an already closed OleDbConnection is harmless, so this covers both the
            ' normal path and an exception raised partway through.
            If conObj IsNot Nothing Then conObj.Close()
        End Try
    End Sub

    ''' <summary>
    ''' FillSecondary still runs when FillPrimary exits early after a message, because Exit Sub only
    ''' returns. Any exception from either fill is discarded here.
    ''' </summary>
    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Try
            FillPrimary()
            FillSecondary()
        Catch ex As Exception

        End Try

    End Sub
#Region "Primary Analysis"
    ''' <summary>
    ''' Builds the primary interval rows from min, max and increment. Example with min 0, max 100,
    ''' increment 4: the step is 25, and the rows are 0–24, 25–49, 50–74 and 75–100, the last upper
    ''' bound being forced to the maximum. Each row's bounds are also appended to gLowerBound and
    ''' gUpperBound.
    ''' </summary>
    Private Sub FillPrimary()
        Dim RowIndex As Integer
        Dim tempval As Long
        Dim incstep, updateUpperbound, rc, minVal, maxVal As Integer
        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
        ' The quotient is stored in a Long, so it is rounded. With min 0, max 10 and increment 3,
        ' the result 3.33 becomes a step of 3.
        tempval = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / Val(txtResultIncrementValue.Text)

        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            rc = 0
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()
            ' Assigning the text to an Integer throws on non-numeric text; the outer Catch turns
            ' that into the "Please set Stratums" message.
            minVal = txtResultMinValue.Text
            maxVal = txtResultMaxValue.Text

            For Val1% = Val(txtResultMinValue.Text) To Val(txtResultMaxValue.Text) Step tempval
                ' Stops before a row starts exactly at the maximum, so a range that divides evenly
                ' gets exactly the requested number of rows.
                If Val(txtResultMaxValue.Text) = Val1% Then
                    Exit For
                End If
                RowIndex = dgIntervals.Rows.Add()

                updateUpperbound = RowIndex
                incstep = incstep + 1
                ' Rounding can produce one row more than requested. With min 0, max 10 and step 3,
                ' the fourth row (start 9) pushes incstep to 4 > 3, so the previous row's upper
                ' bound and the last gUpperBound entry become 10.
                If incstep > Val(txtResultIncrementValue.Text) Then
                    dgIntervals.Rows(updateUpperbound - 1).Cells(1).Value = maxVal
                    rc = gUpperBound.Count - 1
                    gUpperBound(rc) = maxVal
                End If
                ' Stops once a 50th row is added. The grid is emptied, but entries already added
                ' to gLowerBound and gUpperBound stay.
                If incstep >= 50 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                With dgIntervals
                    ' Val1% is an Integer, so its text never contains a decimal point; the
                    ' formatted branch is not taken and aa is simply Val1%.
                    Dim aa As Integer = IIf((InStr(Val1%, ".") > 0), Format(Val1%, "###################0.00"), Val1%)

                    .Rows(updateUpperbound).Cells(0).Value = aa
                    gLowerBound.Add(.Rows(updateUpperbound).Cells(0).Value)
                    ' The upper bound is one less than the next start, so with step 25 the row
                    ' starting at 25 ends at 49.
                    Dim ba As Integer = IIf((InStr(Val1% + Val(tempval) - 1, ".") > 0), Format(Val1% + Val(tempval) - 1, "###################0.00"), Val1% + Val(tempval) - 1)
                    .Rows(updateUpperbound).Cells(1).Value = ba
                    gUpperBound.Add(.Rows(updateUpperbound).Cells(1).Value)
                End With
            Next
            ' The last row always ends at the maximum, whatever the step arithmetic gave.
            dgIntervals.Rows(updateUpperbound).Cells(1).Value = maxVal
            rc = gUpperBound.Count - 1
            gUpperBound(rc) = maxVal

            Try
                ' Compares against the secondary increment box, which
                ' txtResultIncrementValue_TextChanged normally keeps equal to the primary one. In
                ' the 0–10, step 3 example, the extra fourth row's cells are blanked, leaving 0–2,
                ' 3–5 and 6–10 visible.
                If incstep > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals.Rows(updateUpperbound).Cells(0).Value = ""
                    dgIntervals.Rows(updateUpperbound).Cells(1).Value = ""
                End If

            Catch ex As Exception
                Exit Sub
            End Try


        Catch ex As Exception
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region
#Region "Secondary Analysis"
    ''' <summary>
    ''' Same procedure as FillPrimary, but it uses the secondary text boxes and dgIntervals1.
    ''' Because it clears gLowerBound and gUpperBound first, the primary bounds are gone from those
    ''' lists once it runs.
    ''' </summary>
    Private Sub FillSecondary()
        Dim RowIndex As Integer
        Dim tempval As Long
        Dim incstep, updateUpperbound, rc, minVal, maxVal As Integer
        If txtResultIncrementValue1.Text = Nothing Or Len(txtResultIncrementValue1.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Rounded into a Long exactly as in FillPrimary.
        tempval = Val(Val(txtResultMaxValue1.Text) - Val(txtResultMinValue1.Text)) / Val(txtResultIncrementValue1.Text)

        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            rc = 0
            dgIntervals1.AllowUserToAddRows = True
            dgIntervals1.Rows.Clear()
            minVal = txtResultMinValue1.Text
            maxVal = txtResultMaxValue1.Text
            For Val1% = Val(txtResultMinValue1.Text) To Val(txtResultMaxValue1.Text) Step tempval
                If Val(txtResultMaxValue1.Text) = Val1% Then
                    Exit For
                End If

                RowIndex = dgIntervals1.Rows.Add()

                updateUpperbound = RowIndex
                incstep = incstep + 1
                ' Folds the maximum into the previous row when rounding yields one row more than
                ' requested, as in FillPrimary.
                If incstep > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals1.Rows(updateUpperbound - 1).Cells(1).Value = maxVal
                    rc = gUpperBound.Count - 1
                    gUpperBound(rc) = maxVal
                End If
                If incstep >= 50 Then
                    dgIntervals1.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                With dgIntervals1
                    Dim aa As Integer = IIf((InStr(Val1%, ".") > 0), Format(Val1%, "###################0.00"), Val1%)
                    .Rows(updateUpperbound).Cells(0).Value = aa
                    gLowerBound.Add(.Rows(updateUpperbound).Cells(0).Value)
                    Dim ba As Integer = IIf((InStr(Val1% + Val(tempval) - 1, ".") > 0), Format(Val1% + Val(tempval) - 1, "###################0.00"), Val1% + Val(tempval) - 1)
                    .Rows(updateUpperbound).Cells(1).Value = ba
                    gUpperBound.Add(.Rows(updateUpperbound).Cells(1).Value)
                End With
            Next

            ' Forces the final secondary row to end at the summary field's maximum.
            dgIntervals1.Rows(updateUpperbound).Cells(1).Value = maxVal
            rc = gUpperBound.Count - 1
            gUpperBound(rc) = maxVal


            Try
                If incstep > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals1.Rows(updateUpperbound).Cells(0).Value = ""
                    dgIntervals1.Rows(updateUpperbound).Cells(1).Value = ""
                End If

            Catch ex As Exception
                Exit Sub
            End Try

        Catch ex As Exception
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Clears both grids only; the min, max and increment boxes and the bound lists stay as they
    ''' are.
    ''' </summary>
    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
        dgIntervals1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Only the primary grid is cleared and made read-only here; for the secondary side just its
    ''' three text boxes are re-enabled. Clus_Result records the mode as the text "True".
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            Clus_Result = "True"
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label17.Text = "STEP 6:"
            txtResultIncrementValue1.Enabled = True
            txtResultMaxValue1.Enabled = True
            txtResultMinValue1.Enabled = True
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Handled on Click rather than CheckedChanged. It switches both grids to hand-entered
    ''' intervals, disables Fill and the range boxes, and sets Clus_Result to "False".
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
        If radioFreeInterval.Checked = True Then
            Clus_Result = "False"
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            dgIntervals1.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals1.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals1.AllowUserToAddRows = True
            dgIntervals1.AllowUserToOrderColumns = True
            txtResultIncrementValue1.Enabled = False
            txtResultMaxValue1.Enabled = False
            txtResultMinValue1.Enabled = False
            dgIntervals1.ReadOnly = False
            Label17.Text = "(CUSTOMIZE)"
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' Passed to SwapDisplayField on every summary-field change, kept apart from
    ''' str_RemovedPrimaryFld.
    ''' </summary>
    Private str_RemovedSummaryFld As String
    ''' <summary>
    ''' Mirrors cboAnalysisField_SelectedIndexChanged, but fills the secondary min and max boxes and
    ''' clears dgIntervals1.
    ''' </summary>
    Private Sub Cbo_SummaryField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim FileName, fld As String
        Dim conObj As OleDb.OleDbConnection = Nothing
        FileName = Nothing
        FileName = Cbo_SummaryField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, FileName)
        Try

            If Cbo_SummaryField.SelectedItem = "None" Then
                Exit Sub
            End If

            dgIntervals1.Rows.Clear()
            fld = Cbo_SummaryField.SelectedItem.ToString

            If Server_Connection.Svr_sCAAT_Active = False Then

                ' Min
                Dim colName As String = "select min([" & fld & "]) from [" & tabname & "]"
                If gREeCAATDemo = True Then
                    conObj = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";" & "Jet OLEDB:Database Password=" & ";")
                Else
                    conObj = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                End If


                conObj.Open()
                Dim command As OleDbCommand = New OleDbCommand(colName, conObj)
                command.CommandType = CommandType.Text
                Dim dataReader As OleDbDataReader = command.ExecuteReader()
                While dataReader.Read()
                    resultqry = dataReader(0).ToString
                End While
                dataReader.Close()
                txtResultMinValue1.Text = resultqry
                ' Max
                colName = "select max([" & fld & "]) from [" & tabname & "]"
                command = New OleDbCommand(colName, conObj)
                command.CommandType = CommandType.Text
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    resultqry = dataReader(0).ToString
                End While
                dataReader.Close()
                conObj.Close()
                txtResultMaxValue1.Text = resultqry

            End If

        Catch ex As Exception
            txtResultMinValue1.Text = ""
            txtResultMaxValue1.Text = ""
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If conObj IsNot Nothing Then conObj.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A zero increment is wiped. With Option Strict off, the "10" literal is converted to a
    ''' number, so this is a numeric comparison. Typing 12 blanks the box and sets the error;
    ''' blanking fires this handler again, and Val("") is 0, so the secondary box then becomes empty
    ''' too.
    ''' </summary>
    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        If txtResultIncrementValue.Text = "0" Then
            txtResultIncrementValue.Text = ""
        End If

        If Val(txtResultIncrementValue.Text) > "10" Then
            txtResultIncrementValue.Text = ""
            ErrorProvider1.SetError(txtResultIncrementValue, "Please enter the value lesser then 10")
        Else
            ' Valid increments are copied to the secondary box, so both fills use the same
            ' increment unless the secondary box is edited afterwards.
            txtResultIncrementValue1.Text = txtResultIncrementValue.Text

        End If

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the filter dialog closes, so gSoAPAnalyticalFilter is read only
    ''' after the dialog has finished. The form is disposed explicitly because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim Frm As New FrmAnaliticalFilter
        Frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Handled on Click, so all six aggregate boxes follow the user's click on Select All.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Blanks the box as soon as its text is not numeric; for example, typing "12a" clears the
    ''' whole entry.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) = True Then
        Else
            txt_TrendCondtion.Text = ""
            Exit Sub
        End If
    End Sub

End Class
