' Event handlers for a numeric stratification form: the user picks a field, the form fills the
' minimum and maximum, suggests an increment, and the Fill button turns these into interval rows
' in dgIntervals. Each interval's bounds also go into the shared gLowerBound and gUpperBound
' lists. Choosing a field runs MIN and MAX queries over OLE DB against the sheet at the path in s,
' or against a local Access database in demo mode. The min and max boxes block typing, so a field
' must be chosen before Fill has values to work with. The mode radio buttons switch between
' auto-fill and customised intervals, and between single-field and combined-field stratification.
Option Compare Text
Imports WinSAAT
Imports Prisarex_PF
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_NumericAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        ' The status is set as the string "False". The Excel alert and screen-update flags are
        ' turned back on after Close returns.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonNumStratHelp_Click(sender As Object, e As EventArgs) Handles buttonNumStratHelp.Click

        ' Help opens only when Svr_sCAAT_Active is False, with the BI help file when
        ' eCAAT_BI_SelectState is set. Otherwise the click does nothing.
        If Svr_sCAAT_Active = False Then

            If eCAAT_BI_SelectState = True Then

                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NumericStratum.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NumericStratum.html")
            End If

            Exit Sub
        End If

    End Sub

    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click

        ' ------------------------------------------------------------------------------------------------------------------------------------
        ' THIS SECTION TEST FOR WHEN FILL BUTTON IS PRESSED WITHOUT FILLING MIN AND MAX VALUE AND INCRMENT VALUE
        ' ------------------------------------------------------------------------------------------------------------------------------------


        If ((txtResultIncrementValue.Text = vbNullString) Or (Len(txtResultIncrementValue.Text.Trim) = 0)) Then

            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Only the increment is checked above. A blank or non-numeric min or max makes the Integer
        ' conversion below throw, which lands in the Catch message.
        Try

            'STEP II. CALCULATE NUMBER OF INTERVALS THAT SHOULD BE FILLED TO THE GRID (DGINTERVALS) BASED ON (VALUE - INCREMENT FROM USER

            Dim tmp As Integer
            Dim stratumCount As Integer
            Dim j As Integer
            Dim tmpmin As Integer
            Dim tmpmax As Integer

            tmp = 0
            dgIntervals.AllowUserToAddRows = True
            ' The grid is emptied before filling, but the gLowerBound and gUpperBound lists are
            ' only added to in this handler, never cleared.
            dgIntervals.Rows.Clear()

            tmpmin = txtResultMinValue.Text
            tmpmax = txtResultMaxValue.Text

            ' Each Integer assignment rounds the Double from Val to even. An increment typed as
            ' 2.5 becomes a loop step of 2, while the upper-bound arithmetic below still uses 2.5.
            Dim num1 As Integer = Val(txtResultMinValue.Text)
            Dim num2 As Integer = Val(txtResultMaxValue.Text)
            Dim stp As Integer = Val(txtResultIncrementValue.Text)
            Dim newRow As Integer
            ' Example: min 0, max 100, increment 20 runs tmp through 0, 20, 40, 60, 80 and 100.
            ' That gives six rows, 0–19 up to 100–119, and the last upper bound is then replaced
            ' by the max. A step of 0 keeps adding rows until the nine-stratum limit clears the
            ' grid.
            For tmp = num1 To num2 Step stp

                newRow = dgIntervals.Rows.Add()
                j = newRow

                stratumCount = stratumCount + 1
                ' The count is checked after the row is added, so a tenth band clears the whole
                ' grid and aborts: the result form has nine strata tabs.
                If stratumCount >= 10 Then

                    dgIntervals.Rows.Clear()

                    MessageBox.Show("Stratification cannot be set for more than 9 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
                With dgIntervals

                    ' tmp is an Integer, so its text has no decimal point and the plain value is
                    ' stored.
                    .Rows(j).Cells(0).Value = IIf(InStr(tmp, ".") > 0, Format(tmp, "###################0.00"), tmp)
                    gLowerBound.Add(.Rows(j).Cells(0).Value)

                    ' The upper bound is tmp plus the typed increment minus one, computed as a
                    ' Double. With increment 2.5 and tmp 0 this is 1.5, which contains a point and
                    ' is shown as 1.50.
                    .Rows(j).Cells(1).Value = IIf(InStr(tmp + Val(txtResultIncrementValue.Text) - 1, ".") > 0, Format(tmp + Val(txtResultIncrementValue.Text) - 1, "###################0.00"), tmp + Val(txtResultIncrementValue.Text) - 1)
                    gUpperBound.Add(.Rows(j).Cells(1).Value)

                End With

            Next         'LOAD STEP II ENDS

            ' j still holds the index of the last row added. The final band is capped at the
            ' field's maximum in both the grid and the last gUpperBound entry.
            dgIntervals.Rows(j).Cells(1).Value = tmpmax

            Dim countgrid As Integer = gUpperBound.Count - 1

            gUpperBound(countgrid) = tmpmax


        Catch
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End Try

    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click

        dgIntervals.Rows.Clear()

    End Sub

    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click

        'IF CUSTOMIZE OPTION IS SELECTED THEN RADIO BUTTON THEN

        If radioFreeInterval.Checked = True Then

            ' Custom mode: the grid becomes freely editable, and the fill button and the three
            ' value boxes are disabled, so intervals come only from typing.
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke ' -- AUTOMATICALLY EDITS THE CELL WHEN KEY IS PRESSED 
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label11.Text = "(CUSTOMIZE)"

        End If

    End Sub

    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged

        ' Auto-fill mode is the reverse of the custom mode. The grid is cleared, made read-only
        ' and refilled only through the Fill button.
        If radioAutoFill.Checked = True Then

            buttonFill.Enabled = True     'BUTTON NAME CHANGED TO "FILL STRATUM"
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label11.Text = "STEP 4:"

        End If
    End Sub

    Private Sub cboFieldToStratify_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFieldToStratify.KeyDown
        ' Blocking every key means the combo's selection can change only through the mouse or the
        ' list.
        e.SuppressKeyPress = True
    End Sub

    Private Sub cboFieldToTotal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFieldToTotal.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultMinValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMinValue.KeyDown
        ' Min and max cannot be typed. Their values come only from the query in
        ' cboFieldToStratify_SelectedIndexChanged.
        e.SuppressKeyPress = True
    End Sub


    Private Sub txtResultMaxValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged

        ' Any text that IsNumeric rejects empties the whole box. For example, typing "1a" clears
        ' it.
        If IsNumeric(txtResultIncrementValue.Text) = True Then

        Else : txtResultIncrementValue.Text = ""

        End If
    End Sub

    Private Sub OptAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged

        txtFrom.Enabled = False
        txtTo.Enabled = False

    End Sub

    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged

        ' Maximum is set before Text, so the default range of 1 to gCFTotalRows is not clamped by
        ' an older maximum.
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows

    End Sub


    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click

        ' The filter dialog leaves its condition in gSoAPAnalyticalFilter. That global is copied
        ' into txtCondition once the modal dialog closes.
        Dim Frm As New FrmAnaliticalFilter
        Frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Frm.Dispose()

    End Sub

    Private Sub dgIntervals_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgIntervals.CellContentClick
        ' This reads the grid control's own Text property, not a cell value.
        If IsNumeric(dgIntervals.Text) = True Then

        Else : dgIntervals.Text = ""

        End If
    End Sub


    Private Sub dgIntervals_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgIntervals.CellParsing
        ' Non-numeric cell input is stored as Nothing instead of being rejected.
        If Not IsNumeric(e.Value) Then
            e.Value = Nothing
        End If

    End Sub


    Private Sub dgIntervals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgIntervals.KeyPress
        If IsNumeric(dgIntervals.Text) = True Then

        Else : dgIntervals.Text = " "

        End If
    End Sub

    Private Sub cboFieldToStratify_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldToStratify.SelectedIndexChanged

        ' The grid is cleared on every selection, even when Svr_sCAAT_Active skips the lookup
        ' below.
        dgIntervals.Rows.Clear()

        If Svr_sCAAT_Active = True Then

            Exit Sub
        End If

        '***** FIND MIN VALUE OF SELECTED FIELD********

        Dim Temp_txt As String = cboFieldToStratify.SelectedItem.ToString

        ' Both names are wrapped in square brackets in the SQL, so a "]" inside either would end
        ' the bracketed identifier early. In that case no query is run.
        If InStr(Temp_txt, "]") > 0 Or InStr(tabname, "]") > 0 Then
            Exit Sub
        End If

        Dim queryText As String = "select min([" & Temp_txt & "]) from [" & tabname & "]"

        Dim conn As OleDb.OleDbConnection

        If (gREeCAATDemo = True) Then

            conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Else

            ' HDR=YES makes the sheet's first row supply the column names used in the brackets.
            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        ' Both queries share one open connection, and Finally closes it even if a query throws.
        ' There is no Catch, so an error leaves this handler before the text boxes below are set.
        Try
        conn.Open()
        Dim cmd As New OleDbCommand(queryText, conn)
        cmd.CommandType = CommandType.Text

        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        While dr.Read
            ' MIN over an empty column returns one row holding DBNull, which ToString turns into
            ' an empty string. Fill then fails its conversion.
            resultqry = dr(0).ToString
        End While
        dr.Close()
        txtResultMinValue.Text = resultqry

        ' ****** FIND MAX VALUE OF SELECTED FIELD

        Dim queryText1 As String = "select max([" & Temp_txt & "]) from [" & tabname & "]"

        Dim cmd1 As New OleDbCommand(queryText1, conn)
        cmd1.CommandType = CommandType.Text

        Dim dr1 As OleDbDataReader
        dr1 = cmd1.ExecuteReader()
        While dr1.Read
            resultqry = dr1(0).ToString
        End While
        dr1.Close()

        Finally
            conn.Close()
        End Try

        txtResultMaxValue.Text = resultqry

        'ONE TENTH OF THE RANGE, ROUNDED
        Dim incValue As Long
        ' Assigning to a Long rounds to even. Example: min 3, max 128 gives 12.5, stored as 12. A
        ' range of 5 or less gives 1, the smallest whole step.
        incValue = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / 10
        ' Empty min and max give Val 0 minus 0, which is 0, raised here to 1.
        If incValue < 1 Then incValue = 1
        txtResultIncrementValue.Text = incValue


    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' The select-all check box drives whole-list selection of Lst_SelInputFld in both
        ' directions.
        If Chk_LstSelFldSelAll.Checked = True Then

            SelectAll(Lst_SelInputFld)

        Else

            UnSelectAll(Lst_SelInputFld)

        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged

        ' The location dialog opens each time Excel-sheet output becomes checked.
        If Rb_ExcelSheet.Checked = True Then
            Dim Frm As New Frm_ExcelSheet_Location
            Frm.ShowDialog()
            Frm.Dispose()

        ElseIf Rb_ResultForm.Checked = True Then


        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click

        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using

    End Sub

    Private Sub Rb_SingleFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleFld.CheckedChanged
        If Rb_SingleFld.Checked = True Then
            Rb_StratifySumOfTwoFlds.Checked = False
            Rb_Sum2Flds.Checked = False
            ' The combos are disabled only after combined-field mode, so this reload replaces the
            ' single combined item with the full field lists.
            If Not cboFieldToStratify.Enabled Then ReloadFieldCombos()
            cboFieldToStratify.Enabled = True
            cboFieldToTotal.Enabled = True
        End If
    End Sub

    Private Sub Rb_StratifySumOfTwoFlds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_StratifySumOfTwoFlds.CheckedChanged

        If Rb_StratifySumOfTwoFlds.Checked = True Then

            Rb_SingleFld.Checked = False
            Rb_Sum2Flds.Checked = False

            ' Errors from the dialog are ignored. If it set no combined field, the form goes back
            ' to a single field.
            Try

                Dim Frm As New Frm_StratifySumOfTwoFlds
                Frm.ShowDialog()

            Catch ex As Exception

            End Try
            ' Checking Rb_SingleFld runs its own handler, which reloads the field lists because
            ' the combos are still enabled here only if they never left single-field mode.
            If StratifySumOfTwoFlds Is Nothing Then
                Rb_SingleFld.Checked = True
                Exit Sub
            End If

            cboFieldToStratify.Items.Clear()
            cboFieldToTotal.Items.Clear()
            cboFieldToStratify.Items.Add(StratifySumOfTwoFlds)
            cboFieldToTotal.Items.Add(StratifySumOfTwoFlds)
            ' Setting SelectedIndex from -1 to 0 raises cboFieldToStratify_SelectedIndexChanged.
            ' That handler clears the grid and, unless Svr_sCAAT_Active is set, queries min and
            ' max for the combined field.
            cboFieldToStratify.SelectedIndex = 0
            cboFieldToTotal.SelectedIndex = 0

            Try

                cboFieldToStratify.SelectedItem = StratifySumOfTwoFlds

            Catch ex As Exception

            End Try

            cboFieldToStratify.Enabled = False
            cboFieldToTotal.Enabled = False

        End If


    End Sub

    Private Sub Rb_Sum2Flds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Sum2Flds.CheckedChanged

        If Rb_Sum2Flds.Checked = True Then
            ' The three mode radio buttons clear one another by hand, which suggests they are not
            ' in one shared container.
            Rb_SingleFld.Checked = False
            Rb_StratifySumOfTwoFlds.Checked = False
            If Not cboFieldToStratify.Enabled Then ReloadFieldCombos()
            cboFieldToStratify.Enabled = True
            cboFieldToTotal.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The lists differ in order. Stratify holds "None", then the money fields, then the numeric
    ''' fields. Total holds the money fields, then "None", then the numeric fields. Index 0 is
    ''' therefore "None" for stratify, but the first money field for total, or "None" when gCFMoney
    ''' is empty.
    ''' </summary>
    Private Sub ReloadFieldCombos()
        cboFieldToStratify.Items.Clear()
        cboFieldToTotal.Items.Clear()
        cboFieldToStratify.Items.Add("None")
        For I As Integer = 0 To gCFMoney.Count - 1
            cboFieldToStratify.Items.Add(gCFMoney.Item(I))
            cboFieldToTotal.Items.Add(gCFMoney.Item(I))
        Next
        cboFieldToTotal.Items.Add("None")
        For I As Integer = 0 To gCFNum.Count - 1
            cboFieldToStratify.Items.Add(gCFNum.Item(I))
            cboFieldToTotal.Items.Add(gCFNum.Item(I))
        Next
        ' Selecting index 0 after Clear raises the stratify field's SelectedIndexChanged handler.
        cboFieldToStratify.SelectedIndex = 0
        cboFieldToTotal.SelectedIndex = 0
    End Sub


End Class
