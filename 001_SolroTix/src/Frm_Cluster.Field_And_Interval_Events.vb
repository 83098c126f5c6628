' Lets the user pick a field, read its minimum and maximum through OLE DB, and split that range
' into a chosen number of whole-number bands. The bands are shown in dgIntervals and mirrored by
' index into the shared gLowerBound and gUpperBound lists. The usual path is: choosing a field
' fills the min and max boxes, the count box is limited to 10, and Fill calls FillPrimary to build
' the bands and then trims the trend-line combo to match the count. A free-interval mode instead
' lets the user type bands straight into the grid, and the string flag Clus_Result records which
' mode is active. Option Compare Text makes the string comparisons below ignore case, so a field
' item "none" also counts as "None".
Option Compare Text

Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the host application's screen updating and alerts back on before closing, and marks
    ''' the saved template unmodified using the string "False" rather than a Boolean.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Help opens only when Svr_sCAAT_Active is False; otherwise the button does nothing. The BI
    ''' state selects gReHelpFile_BI, and any other state uses gReHelpFile. In that non-BI branch,
    ''' Sampling_Status wins over TrendLineStatus when choosing the topic.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        '''''' Change for trend line  '''''
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLClusters.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Clusters.html")

                End If
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ClustersSampling.html")
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLClusters.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Clusters.html")
                    End If
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Any item other than "None" clears the band grid first. In server mode the grid is cleared
    ''' but the min and max boxes keep their old values. With "None", both the grid and the boxes
    ''' are left untouched.
    ''' </summary>
    Private Sub cboAnalysisField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnalysisField.SelectedIndexChanged

        ' Any failure is swallowed and empties the min/max boxes, so no bands are filled from
        ' the previous field's range.
        Try
            If cboAnalysisField.SelectedItem = "None" Then
            Else
                dgIntervals.Rows.Clear()

                If Svr_sCAAT_Active = False Then
                    Dim gSelectedFld As String
                    gSelectedFld = cboAnalysisField.SelectedItem.ToString
                    ' Doubling each "]" keeps it inside the bracketed name, so a field a]b becomes
                    ' [a]]b] instead of ending the identifier early.
                    Dim dbconn As String = "select min([" & Replace(gSelectedFld, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]"
                    Dim consmall As OleDb.OleDbConnection
                    ' Demo mode reads a fixed Access database; otherwise the workbook at path s is
                    ' opened with HDR=YES, so its first row supplies the column names used as
                    ' field names.
                    If gREeCAATDemo = True Then
                        consmall = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        consmall = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    End If
                    consmall.Open()
                    Try
                        Dim cmd_consmall As New OleDb.OleDbCommand(dbconn, consmall)
                        cmd_consmall.CommandType = CommandType.Text
                        Dim myreader1 As OleDb.OleDbDataReader = cmd_consmall.ExecuteReader()
                        ' An aggregate without GROUP BY returns a single row, so the loop leaves
                        ' that one value in the shared resultqry. A NULL result, for example from
                        ' an empty table, becomes an empty string through ToString.
                        While myreader1.Read
                            resultqry = myreader1.Item(0).ToString()
                        End While
                        myreader1.Close()

                        txtResultMinValue.Text = resultqry


                        Dim dbconn_max As String = "select max([" & Replace(gSelectedFld, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]"
                        Dim cmd_consmall_max As New OleDb.OleDbCommand(dbconn_max, consmall)
                        cmd_consmall_max.CommandType = CommandType.Text

                        Dim myreader2 As OleDb.OleDbDataReader = cmd_consmall_max.ExecuteReader()
                        While myreader2.Read
                            resultqry = myreader2.Item(0).ToString()
                        End While
                        myreader2.Close()
                        consmall.Close()
                        txtResultMaxValue.Text = resultqry
                    Finally
                        ' Closing here as well releases the connection even when a query throws
                        ' before the close inside the Try.
                        consmall.Close()
                    End Try
                End If
            End If
        Catch ex As Exception
            txtResultMinValue.Text = ""
            txtResultMaxValue.Text = ""
        End Try
    End Sub


    ''' <summary>
    ''' Errors that FillPrimary does not catch itself arrive here. For example, a non-numeric count
    ''' makes Val return 0, the division gives infinity, and storing that in a Long throws an
    ''' overflow, which the user sees as a request for the count.
    ''' </summary>
    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Try

            FillPrimary()
        Catch ex As Exception
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' For a count N from 1 to 8, the entries from "Clusters-9" down to "Clusters-(N+1)" are
        ' removed, so "3" removes 9 through 4. A count of "9" or any other text removes nothing,
        ' and the trim runs whether or not the fill succeeded.
        If txtResultIncrementValue.Text = "9" Then

        ElseIf txtResultIncrementValue.Text = "8" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
        ElseIf txtResultIncrementValue.Text = "7" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
        ElseIf txtResultIncrementValue.Text = "6" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
        ElseIf txtResultIncrementValue.Text = "5" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
            cbo_TrendLineValue.Items.Remove("Clusters-6")
        ElseIf txtResultIncrementValue.Text = "4" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
            cbo_TrendLineValue.Items.Remove("Clusters-6")
            cbo_TrendLineValue.Items.Remove("Clusters-5")
        ElseIf txtResultIncrementValue.Text = "3" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
            cbo_TrendLineValue.Items.Remove("Clusters-6")
            cbo_TrendLineValue.Items.Remove("Clusters-5")
            cbo_TrendLineValue.Items.Remove("Clusters-4")
        ElseIf txtResultIncrementValue.Text = "2" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
            cbo_TrendLineValue.Items.Remove("Clusters-6")
            cbo_TrendLineValue.Items.Remove("Clusters-5")
            cbo_TrendLineValue.Items.Remove("Clusters-4")
            cbo_TrendLineValue.Items.Remove("Clusters-3")
        ElseIf txtResultIncrementValue.Text = "1" Then

            cbo_TrendLineValue.Items.Remove("Clusters-9")
            cbo_TrendLineValue.Items.Remove("Clusters-8")
            cbo_TrendLineValue.Items.Remove("Clusters-7")
            cbo_TrendLineValue.Items.Remove("Clusters-6")
            cbo_TrendLineValue.Items.Remove("Clusters-5")
            cbo_TrendLineValue.Items.Remove("Clusters-4")
            cbo_TrendLineValue.Items.Remove("Clusters-3")
            cbo_TrendLineValue.Items.Remove("Clusters-2")
        End If

    End Sub


    ''' <summary>
    ''' The increment box holds the number of bands, not a step size. Each band is an inclusive
    ''' integer range, and the last band is stretched to the maximum.
    ''' </summary>
    Private Sub FillPrimary()
        Dim nCount As Long
        Dim counter As Integer
        Dim iRow As Integer
        Dim iLowerBound As Integer
        Dim iUpperBound As Integer

        Dim gSetUpperBound As Integer
        If txtResultIncrementValue.Text = vbNullString Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Band width is (max − min) / count, rounded when stored in the Long; for example min 0,
        ' max 100 and count 4 give a width of 25.
        nCount = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / Val(txtResultIncrementValue.Text)
        ' Both lists are emptied before rebuilding so that their indexes keep lining up with the
        ' grid rows.
        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            Dim iCount As Integer
            iCount = 0
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()
            ' CInt throws on a blank or non-numeric min or max, and that error lands in the Catch
            ' below.
            iLowerBound = CInt(txtResultMinValue.Text)
            iUpperBound = CInt(txtResultMaxValue.Text)
            Dim intMinValue As Integer = Val(txtResultMinValue.Text)
            Dim intMaxValue As Integer = Val(txtResultMaxValue.Text)
            Dim increment As Integer = nCount
            ' Start values walk up from the minimum in steps of the width, and each row spans
            ' start to start+width−1. With 0, 100 and 4 this gives 0–24, 25–49, 50–74 and 75–99.
            ' At start 100 the next line exits the loop.
            For iCount = intMinValue To intMaxValue Step increment
                If Val(txtResultMaxValue.Text) = iCount Then Exit For
                iRow = dgIntervals.Rows.Add
                counter = counter + 1
                ' Once more rows than requested have been added, the previous row's upper bound is
                ' set to the maximum, both in the grid and in gUpperBound, the extra row is removed
                ' and filling stops.
                If counter > Val(txtResultIncrementValue.Text) Then
                    ' Example: min 0, max 10 and count 3 give width 3. Starts 0, 3 and 6 fill
                    ' three rows; start 9 adds a fourth row, which is removed while row 6–8
                    ' becomes 6–10.
                    dgIntervals.Rows(iRow - 1).Cells(1).Value = iUpperBound
                    gSetUpperBound = (gUpperBound.Count - 1)
                    gUpperBound.Item(gSetUpperBound) = iUpperBound
                    dgIntervals.Rows.RemoveAt(iRow)
                    iRow = iRow - 1
                    Exit For
                End If

                ' Caps the grid at 50 rows by clearing it and stopping without filling any bands.
                If counter >= 50 Then
                    dgIntervals.Rows.Clear()
                    Call MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                With dgIntervals
                    ' iCount is an Integer, so its text never contains a point, and the cell
                    ' always receives the whole start value.
                    .Rows(iRow).Cells(0).Value = CInt(IIf(InStr(CStr(iCount), ".", CompareMethod.Text) > 0, Format(iCount, "###################0.00"), iCount))

                    ' Each bound is appended right after its row is written, so entry i of each
                    ' list describes grid row i.
                    gLowerBound.Add(.Rows(iRow).Cells(0).Value)
                    .Rows(iRow).Cells(1).Value = CInt(IIf(InStr(CStr(iCount + Val(nCount) - 1), ".", CompareMethod.Text) > 0, Format(iCount + Val(nCount) - 1, "###################0.00"), iCount + Val(nCount) - 1))
                    gUpperBound.Add(.Rows(iRow).Cells(1).Value)

                End With

            Next
            ' Forces the last row and the last list entry to the maximum so the top of the range
            ' is included despite width rounding; in the 0–100 example, 99 becomes 100.
            dgIntervals.Rows(iRow).Cells(1).Value = iUpperBound

            gSetUpperBound = (gUpperBound.Count - 1)
            gUpperBound.Item(gSetUpperBound) = iUpperBound
        Catch
            ' Any failure, such as a non-integer min or max, ends here, leaving whatever rows and
            ' list entries were already added.
            Call MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    'Clear all intervals.
    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        ' Only the grid rows are removed; gLowerBound and gUpperBound keep the bounds from the
        ' last fill.
        dgIntervals.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Acts only when the box becomes checked, because CheckedChanged also fires on uncheck. It
    ''' switches to auto mode, with a read-only grid filled only by the Fill button.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            Clus_Result = "True"
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            dgIntervals.Rows.Clear()
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.ReadOnly = True
            Label3.Text = "STEP 3:"
        End If
    End Sub

    ''' <summary>
    ''' Runs on Click rather than CheckedChanged. It switches to free mode: the grid becomes
    ''' editable on a keystroke, the user can add rows, and the auto-fill inputs are disabled.
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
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
            Label3.Text = "(CUSTOMIZE)"
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the check state onto every entry of Lst_SelInputFld through the SelectAll and
    ''' UnSelectAll helpers.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' The string "10" is converted to a number for the comparison, so 10 is accepted while 11 is
    ''' cleared and flagged. Clearing the text raises the event again with an empty box, which Val
    ''' reads as 0 and lets pass.
    ''' </summary>
    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        If (txtResultIncrementValue.Text = "0") Then txtResultIncrementValue.Text = ""
        If (Val(txtResultIncrementValue.Text) > "10") Then
            txtResultIncrementValue.Text = ""
            ErrorProvider1.SetError(txtResultIncrementValue, "Please enter the value lesser then 10")
            Exit Sub
        Else
        End If
    End Sub
    ''' <summary>
    ''' ShowDialog blocks until the filter form closes, and only then is gSoAPAnalyticalFilter
    ''' copied into the condition box. The form is disposed after that copy.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frm As New FrmAnaliticalFilter()
        frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Sets all six aggregate check boxes to match Select All, and ignores any exception.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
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
    ''' Has no Handles clause, so this declaration alone does not attach it to the text box's event.
    ''' When it runs, any text that is not numeric as a whole is wiped.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) Then

        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub
End Class
