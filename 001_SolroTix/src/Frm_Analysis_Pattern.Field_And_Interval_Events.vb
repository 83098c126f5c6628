' Lets the analysis pattern form build two stratification grids, a primary one from the band field
' and a secondary one from the summary field, either auto-filled from a min, max and count or
' typed freely. Picking either field queries its minimum and maximum from the demo database or the
' workbook at path s, and writes them into that grid's min and max boxes. The Fill button then
' splits each range into equal bands and fills the grid and the shared gLowerBound and gUpperBound
' lists. Other handlers wire up help, select-all check boxes, the filter dialog and closing.
' Option Compare Text makes the string equality tests in this file, such as those against "None",
' ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports eCAATConnection

Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the template's modified flag before closing, then turns the host application's alerts
    ''' and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Chooses a help topic from the module-level mode flags, and from the BI help file when
    ''' eCAAT_BI_SelectState is set. When Svr_sCAAT_Active is True no help is shown at all.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click

        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TrendlineClassifierPattern.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AnalysisPattern.html")
                End If
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SamplingPattern.html")

                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrendlineClassifierPattern.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AnalysisPattern.html")
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills the primary grid, then the secondary one, then reloads the trend line drop-downs.
    ''' Every exception is swallowed, so a failure in one step skips the steps after it without any
    ''' message.
    ''' </summary>
    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Try

            FillPrimary()
            FillSecondary()
            Try
                Load_DropDownValue_For_TrendLine()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
        dgIntervals1.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Splits the range from txtResultMinValue to txtResultMaxValue into bands whose count is taken
    ''' from txtResultIncrementValue. The rows go into dgIntervals and the bounds into gLowerBound
    ''' and gUpperBound. Example: min 0, max 100, count 4 gives a width of 25 and the rows [0,24],
    ''' [25,49], [50,74], and [75,99]. The last row's upper bound is then raised to 100.
    ''' </summary>
    Private Sub FillPrimary()

        Dim Inc As Long
        Dim iRowIndex As Integer
        Dim iLowerBoundIndex As Integer
        Dim iUpperBoundIndex As Integer
        Dim iActualBoundCounter As Integer
        Dim iCrrLBound As Integer
        Dim iCrrUBound As Integer
        Dim i As Integer
        '-----Checking the trapp bug------------

        If txtResultIncrementValue.Text = vbNullString Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '-----Checking the trapp bug------------

        Inc = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / Val(txtResultIncrementValue.Text)

        ' The bound lists are shared with FillSecondary, which clears them again. After a full
        ' Fill they therefore hold the secondary grid's bands, unless FillSecondary returns before
        ' clearing them.
        gLowerBound.Clear()
        gUpperBound.Clear()

        Try
            i = 0
            dgIntervals.AllowUserToAddRows = True

            dgIntervals.Rows.Clear()
            iCrrLBound = CInt(txtResultMinValue.Text)
            iCrrUBound = CInt(txtResultMaxValue.Text)
            ' Stops before adding a row that would start exactly at the maximum. A width that does
            ' not divide the range evenly can leave one row more than the requested count.
            For i = CInt(Val(txtResultMinValue.Text)) To CInt(Val(txtResultMaxValue.Text)) Step CInt(Inc)
                If Val(txtResultMaxValue.Text) = i Then
                    Exit For
                End If
                iRowIndex = dgIntervals.Rows.Add
                iActualBoundCounter = iRowIndex
                iUpperBoundIndex = iUpperBoundIndex + 1
                ' Handles the row beyond the requested count. Example, 0 to 10 in 3 bands: the
                ' rows so far are [0,2], [3,5] and [6,8], and the fourth row starts at 9. The
                ' third row's upper bound, in the grid and in gUpperBound, is raised to 10, so the
                ' extra range is folded into it.
                If iUpperBoundIndex > Val(txtResultIncrementValue.Text) Then
                    dgIntervals.Rows(iActualBoundCounter - 1).Cells(1).Value = iCrrUBound
                    iLowerBoundIndex = gUpperBound.Count - 1
                    gUpperBound.Item(iLowerBoundIndex) = iCrrUBound
                End If
                ' When the 50th row is added, the grid is emptied and the method stops, so at most
                ' 49 rows are ever kept.
                If iUpperBoundIndex >= 50 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                With dgIntervals
                    ' Both cells are stored as integers through CInt. The upper bound is the start
                    ' plus the width minus one, so adjacent bands do not overlap.
                    .Rows(iActualBoundCounter).Cells(0).Value = CInt(IIf(InStr(i, ".") > 0, Format(i, "###################0.00"), i))
                    gLowerBound.Add(.Rows(iActualBoundCounter).Cells(0).Value)
                    .Rows(iActualBoundCounter).Cells(1).Value = CInt(IIf(InStr(i + Val(Inc) - 1, ".") > 0, Format(i + Val(Inc) - 1, "###################0.00"), i + Val(Inc) - 1))
                    gUpperBound.Add(.Rows(iActualBoundCounter).Cells(1).Value)
                End With
            Next
            ' Whatever the width, the last row filled and the last gUpperBound entry always end at
            ' the entered maximum.
            dgIntervals.Rows(iActualBoundCounter).Cells(1).Value = iCrrUBound
            iLowerBoundIndex = gUpperBound.Count - 1
            gUpperBound.Item(iLowerBoundIndex) = iCrrUBound
            Try
                ' If an extra row was added, its cells are blanked after its range has been folded
                ' into the row before. This compares with the secondary count box, which
                ' txtResultIncrementValue_TextChanged keeps equal to the primary one.
                If iUpperBoundIndex > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals.Rows(iActualBoundCounter).Cells(0).Value = ""
                    dgIntervals.Rows(iActualBoundCounter).Cells(1).Value = ""
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any failure, such as non-numeric min or max text that CInt rejects, ends in this
            ' generic prompt.
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as FillPrimary, but on the secondary min, max and count boxes and on
    ''' dgIntervals1. Because it clears gLowerBound and gUpperBound first, the shared lists end up
    ''' describing this grid.
    ''' </summary>
    Private Sub FillSecondary()
        Dim Inc As Long
        Dim iRowIndex As Integer
        Dim iLowerBoundIndex As Integer
        Dim iUpperBoundIndex As Integer
        Dim iActualBoundCounter As Integer
        Dim iCrrLBound As Integer
        Dim iCrrUBound As Integer
        Dim i As Integer
        '-----Checking the trapp bug------------

        If txtResultIncrementValue1.Text = vbNullString Or Len(txtResultIncrementValue1.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '-----Checking the trapp bug------------

        Inc = Val(Val(txtResultMaxValue1.Text) - Val(txtResultMinValue1.Text)) / Val(txtResultIncrementValue1.Text)

        gLowerBound.Clear()
        gUpperBound.Clear()

        Try
            i = 0
            dgIntervals1.AllowUserToAddRows = True

            dgIntervals1.Rows.Clear()
            iCrrLBound = CInt(txtResultMinValue1.Text)
            iCrrUBound = CInt(txtResultMaxValue1.Text)
            For i = CInt(Val(txtResultMinValue1.Text)) To CInt(Val(txtResultMaxValue1.Text)) Step CInt(Inc)
                If Val(txtResultMaxValue1.Text) = i Then
                    Exit For
                End If
                iRowIndex = dgIntervals1.Rows.Add
                iActualBoundCounter = iRowIndex
                iUpperBoundIndex = iUpperBoundIndex + 1
                If iUpperBoundIndex > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals1.Rows(iActualBoundCounter - 1).Cells(1).Value = iCrrUBound
                    iLowerBoundIndex = gUpperBound.Count - 1
                    gUpperBound.Item(iLowerBoundIndex) = iCrrUBound
                End If
                If iUpperBoundIndex >= 50 Then
                    dgIntervals1.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                With dgIntervals1
                    .Rows(iActualBoundCounter).Cells(0).Value = CInt(IIf(InStr(i, ".") > 0, Format(i, "###################0.00"), i))
                    gLowerBound.Add(.Rows(iActualBoundCounter).Cells(0).Value)
                    .Rows(iActualBoundCounter).Cells(1).Value = CInt(IIf(InStr(i + Val(Inc) - 1, ".") > 0, Format(i + Val(Inc) - 1, "###################0.00"), i + Val(Inc) - 1))
                    gUpperBound.Add(.Rows(iActualBoundCounter).Cells(1).Value)
                End With
            Next
            dgIntervals1.Rows(iActualBoundCounter).Cells(1).Value = iCrrUBound
            iLowerBoundIndex = gUpperBound.Count - 1
            gUpperBound.Item(iLowerBoundIndex) = iCrrUBound
            Try
                If iUpperBoundIndex > Val(txtResultIncrementValue1.Text) Then
                    dgIntervals1.Rows(iActualBoundCounter).Cells(0).Value = ""
                    dgIntervals1.Rows(iActualBoundCounter).Cells(1).Value = ""
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    Private Sub cboAnalysisField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim strText As String = Nothing
        ' Reads the band field name to query its range.
        strText = cboAnalysisField.SelectedItem.ToString
        ' The chosen band field is removed from the extra display fields so it is not listed
        ' twice, and the one its earlier choice removed is put back. This runs outside the Try,
        ' so an empty selection throws from the handler.
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedBandFld, strText)
        Try
            ' "None" means there is no band field, so no range is looked up. The display-field
            ' swap above has already run by this point.
            If cboAnalysisField.SelectedItem = "None" Then
                Exit Sub
            End If
            dgIntervals.Rows.Clear()
            Dim FieldName As String = cboAnalysisField.SelectedItem.ToString
            If Svr_sCAAT_Active = False Then
                ' Names are wrapped in square brackets in the SQL. A name that contains "]" would
                ' end the bracket early, so no query is built for it.
                If InStr(FieldName, "]") > 0 Or InStr(tabname, "]") > 0 Then
                    Exit Sub
                End If
                Dim strQry As String = "select min([" & FieldName & "]) from [" & tabname & "]"
                Dim strConnect As OleDbConnection
                ' Demo mode reads the bundled Access database. Otherwise the workbook at path s is
                ' opened through the ACE provider, with HDR=YES so the first row supplies the
                ' column names.
                If gREeCAATDemo = True Then
                    strConnect = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    strConnect = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                End If

                strConnect.Open()
                Dim strCmdTitle As OleDbCommand = New OleDbCommand(strQry, strConnect)
                strCmdTitle.CommandType = CommandType.Text

                Dim Rs_Title As OleDbDataReader = strCmdTitle.ExecuteReader
                ' The aggregate returns a single row. The loop keeps the last value read in the
                ' shared resultqry, which the max query below then reuses.
                While Rs_Title.Read
                    resultqry = Rs_Title(0).ToString
                End While
                Rs_Title.Close()
                txtResultMinValue.Text = resultqry
                Dim strQry1 As String = "select max([" & FieldName & "]) from [" & tabname & "]"
                Dim strCmdTitle1 As OleDbCommand = New OleDbCommand(strQry1, strConnect)
                strCmdTitle1.CommandType = CommandType.Text
                Dim Rs_Title1 As OleDbDataReader = strCmdTitle1.ExecuteReader
                While Rs_Title1.Read
                    resultqry = Rs_Title1(0).ToString
                End While
                Rs_Title1.Close()
                strConnect.Close()
                txtResultMaxValue.Text = resultqry
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Auto-fill locks the primary grid as read-only and enables the min, max and count boxes for
    ''' both grids. Only dgIntervals is cleared and changed here, so dgIntervals1 keeps whatever
    ''' edit settings it had.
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
            Label15.Text = "STEP 7:"
            txtResultIncrementValue1.Enabled = True
            txtResultMaxValue1.Enabled = True
            txtResultMinValue1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Free interval mode empties both grids, makes them editable on keystroke, disables the Fill
    ''' button and the range boxes, and stores "False" in Clus_Result as a string.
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
            Label15.Text = "(CUSTOMIZE)"
        End If
    End Sub
    ''' <summary>
    ''' Keeps the band count between 1 and 10 and copies it to the secondary count box, so both
    ''' grids are split into the same number of bands.
    ''' </summary>
    Private Sub txtResultIncrementValue_TextChanged(sender As Object, e As EventArgs) Handles txtResultIncrementValue.TextChanged
        If txtResultIncrementValue.Text = "0" Then txtResultIncrementValue.Text = ""
        ' Val gives a number and "10" is converted for a numeric comparison, so 12 is rejected but
        ' 9.5 passes. Setting Text to empty raises this handler again, and that nested run copies
        ' the empty text to the secondary box.
        If Val(txtResultIncrementValue.Text) > "10" Then
            txtResultIncrementValue.Text = ""
            ErrorProvider1.SetError(txtResultIncrementValue, "Please enter the value lesser then 10")
        Else
            txtResultIncrementValue1.Text = txtResultIncrementValue.Text
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every entry in Lst_SelInputFld to follow the select-all box.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            Call SelectAll(Lst_SelInputFld)
        Else
            Call UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the band field handler, but for the summary field. It fills the secondary
    ''' grid's min and max boxes, yet it clears the primary grid dgIntervals.
    ''' </summary>
    Private Sub Cbo_SummaryField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim strText As String = Nothing
        strText = Cbo_SummaryField.SelectedItem.ToString
        ' Takes the summary field out of the extra display fields and puts back the one its
        ' earlier choice removed. This runs outside the Try, so an empty selection throws from the
        ' handler.
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, strText)
        Try
            If Cbo_SummaryField.SelectedItem = "None" Then
                Exit Sub
            End If
            dgIntervals.Rows.Clear()
            Dim FieldName As String = Cbo_SummaryField.SelectedItem.ToString
            If Svr_sCAAT_Active = False Then
                If InStr(FieldName, "]") > 0 Or InStr(tabname, "]") > 0 Then
                    Exit Sub
                End If
                Dim strQry As String = "select min([" & FieldName & "]) from [" & tabname & "]"
                Dim strConnect As OleDbConnection
                If gREeCAATDemo = True Then
                    strConnect = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    strConnect = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                End If
                strConnect.Open()
                Dim strCmdTitle As OleDbCommand = New OleDbCommand(strQry, strConnect)
                strCmdTitle.CommandType = CommandType.Text
                Dim Rs_Title As OleDbDataReader = strCmdTitle.ExecuteReader
                While Rs_Title.Read
                    resultqry = Rs_Title(0).ToString
                End While
                Rs_Title.Close()
                txtResultMinValue1.Text = resultqry
                Dim strQry1 As String = "select max([" & FieldName & "]) from [" & tabname & "]"
                Dim strCmdTitle1 As OleDbCommand = New OleDbCommand(strQry1, strConnect)
                strCmdTitle1.CommandType = CommandType.Text
                Dim Rs_Title1 As OleDbDataReader = strCmdTitle1.ExecuteReader
                While Rs_Title1.Read
                    resultqry = Rs_Title1(0).ToString
                End While
                Rs_Title1.Close()
                strConnect.Close()
                txtResultMaxValue1.Text = resultqry
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The filter dialog returns its result through the global gSoAPAnalyticalFilter. That value is
    ''' read after ShowDialog returns and before the dialog is disposed.
    ''' </summary>
    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim AnalyticalFilter_Frm As FrmAnaliticalFilter = New FrmAnaliticalFilter()
        AnalyticalFilter_Frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        AnalyticalFilter_Frm.Dispose()
    End Sub
    ''' <summary>
    ''' Sets all six aggregate check boxes to match the select-all box. It handles Click rather than
    ''' CheckedChanged, so it reacts only when the user toggles the box.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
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
    ''' Clears any text that IsNumeric rejects, so the box holds either a number or nothing. Empty
    ''' text is also non-numeric and is just set to empty again.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) Then
        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub

End Class
