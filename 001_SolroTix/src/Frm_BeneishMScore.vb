' Collects two consecutive years of twelve financial figures plus a year label in 26 text boxes,
' and turns them into the eight Beneish indices and the five- and eight-variable M-scores. The
' boxes are the only state the handlers share. Typing, btn_ImportValues (which reads the active
' Excel worksheet by row caption) and btn_PasteFromClipboard (which reads two tab-separated
' columns) all write into them, and buttonOK_Click reads them back once ValidateTextboxes has
' passed. The results go to a new Frm_BeneishMScore_result as labels and three grids, and this
' form closes after that dialog does. Exceptions raised during import, paste or calculation are
' caught without any message.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_BeneishMScore
    Public checkedvalue As Integer = 1
    Private Sub Frm_BeneishMScore_Load(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both branches assign the same caption, so eCAAT_BI_SelectState makes no difference to
        ' what QuickTip receives here.
        If eCAAT_BI_SelectState Then
            QuickTip = "Beneish M-Score"
        Else
            QuickTip = "Beneish M-Score"
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole calculation in four steps: it validates, parses every box with CSng, derives
    ''' the indices and both scores, then fills a fresh result form and shows it modally. Any
    ''' exception along the way is caught by the empty Catch at the end, so the form simply stays
    ''' open with no message and no result. Examples are CSng failing on a bare "-" or on
    ''' non-numeric text pasted through a box's context menu.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        Try

            ' ValidateTextboxes only tests for empty text, so non-numeric content still gets
            ' through here and fails later in CSng, inside the Try.
            If ValidateTextboxes() = False Then Exit Sub
            ErrorProvider1.Clear()

            ' Other long-term assets are total assets less PPE less current assets, for example
            ' 1000 − 400 − 300 = 300. Both years feed AQI below and also appear unrounded in the
            ' result labels and the detail grid.
            Dim OtherLongtermAssets_1 As Single = CSng(txt_TotalAssets_1.Text) - CSng(txt_Property_1.Text) - CSng(txt_CurrentAssets_1.Text)
            ' The result goes negative when PPE plus current assets exceed total assets, and that
            ' sign passes straight into AQI.
            Dim OtherLongtermAssets_2 As Single = CSng(txt_TotalAssets_2.Text) - CSng(txt_Property_2.Text) - CSng(txt_CurrentAssets_2.Text)
            ' Year 2 is the year scored and year 1 the year before. Each index divides the year 2
            ' ratio by the year 1 ratio, except GMI and DEPI, which divide year 1 by year 2.
            ' Receivables of 200 on sales of 2000 (0.10) over 150 on 1875 (0.08) give 1.25. Single
            ' division by zero yields Infinity or NaN rather than an exception, so a zero
            ' denominator still produces a figure.
            Dim Var_DSRI As Single = (CSng(txt_NetReceivables_2.Text) / CSng(txt_netSales_2.Text)) / (CSng(txt_NetReceivables_1.Text) / CSng(txt_Netsales_1.Text))
            ' Gross margin of year 1 over year 2: (1000 − 500)/1000 = 0.50 against (2000 −
            ' 1200)/2000 = 0.40 gives 1.25.
            Dim Var_GMI As Single = ((CSng(txt_Netsales_1.Text) - CSng(txt_CostOfgoods_1.Text)) / CSng(txt_Netsales_1.Text)) / ((CSng(txt_netSales_2.Text) - CSng(txt_CostOfGoods_2.Text)) / CSng(txt_netSales_2.Text))
            ' AQI compares the share of other long-term assets in total assets, year 2 over year
            ' 1: 300/1000 = 0.30 against 250/1000 = 0.25 gives 1.20. It depends on the two values
            ' computed at the top, so those must stay declared before it.
            Dim Var_AQI As Single = (OtherLongtermAssets_2 / CSng(txt_TotalAssets_2.Text)) / (OtherLongtermAssets_1 / CSng(txt_TotalAssets_1.Text))
            ' SGI is plain sales growth, year 2 over year 1: 2000/1875 ≈ 1.0667.
            Dim Var_SGI As Single = CSng(txt_netSales_2.Text) / CSng(txt_Netsales_1.Text)
            ' The rate is depreciation over depreciation plus PPE. 40/(40 + 400) ≈ 0.0909 in year 1
            ' against 50/(50 + 450) = 0.10 in year 2 gives about 0.9091.
            Dim Var_DEPI As Single = (CSng(txt_Depreciation_1.Text) / (CSng(txt_Depreciation_1.Text) + CSng(txt_Property_1.Text))) / (CSng(txt_Depreciation_2.Text) / (CSng(txt_Depreciation_2.Text) + CSng(txt_Property_2.Text)))
            ' SGAI compares SGA as a share of sales: 300/2000 = 0.15 over 250/1875 ≈ 0.1333 gives
            ' 1.125.
            Dim Var_SGAI As Single = (CSng(txt_SGA_2.Text) / CSng(txt_netSales_2.Text)) / (CSng(txt_SGA_1.Text) / CSng(txt_Netsales_1.Text))
            ' TATA uses year 2 figures only. The year 1 net income and cash flow appear in the
            ' input table but in no ratio. Example: (100 − 60)/1000 = 0.04.
            Dim Var_TATA As Single = (CSng(txt_NetIncome_2.Text) - CSng(txt_CashFlow_2.Text)) / CSng(txt_TotalAssets_2.Text)
            ' LVGI compares long-term debt plus current liabilities as a share of total assets:
            ' (200 + 100)/1000 = 0.30 over (150 + 100)/1000 = 0.25 gives 1.20.
            Dim Var_LVGI As Single = ((CSng(txt_LongTermDebt_2.Text) + CSng(txt_CurrentLiabilities_2.Text)) / CSng(txt_TotalAssets_2.Text)) / ((CSng(txt_LongTermDebt_1.Text) + CSng(txt_CurrentLiabilities_1.Text)) / CSng(txt_TotalAssets_1.Text))
            ' The coefficients are Double literals, so each weighted sum is evaluated in Double
            ' and narrowed to Single on assignment. With all five indices at 1 the score is −6.065
            ' + 3.146 = −2.919.
            Dim Var_5Var_Result As Single = -6.065 + 0.823 * Var_DSRI + 0.906 * Var_GMI + 0.593 * Var_AQI + 0.717 * Var_SGI + 0.107 * Var_DEPI
            ' With the seven ratio indices at 1 and TATA at 0 the score is −4.84 + 2.859 − 0.499 =
            ' −2.48. SGAI and LVGI are the only terms subtracted, and TATA carries by far the
            ' largest weight.
            Dim Var_8Var_Result As Single = -4.84 + 0.92 * Var_DSRI + 0.528 * Var_GMI + 0.404 * Var_AQI + 0.892 * Var_SGI + 0.115 * Var_DEPI _
                                            - 0.172 * Var_SGAI + 4.679 * Var_TATA - 0.327 * Var_LVGI

            ' Both scores are always computed, whatever boxes are ticked; the check boxes only
            ' decide what is shown. A new result form is created on each successful click.
            Dim dgv As New Frm_BeneishMScore_result
            ' CType gives the default Single-to-string text with no fixed number of decimals,
            ' unlike the indices below, which FormatNumber rounds to four places.
            dgv.Lbl_OtherLT_1.Text = CType(OtherLongtermAssets_1, String)
            dgv.Lbl_OtherLT_2.Text = CType(OtherLongtermAssets_2, String)
            ' FormatNumber rounds to four decimals and applies the current culture's digit
            ' grouping, so 1.23456 shows as 1.2346.
            dgv.Lbl_DSRI_1.Text = FormatNumber(CSng(Var_DSRI), 4)
            dgv.Lbl_GMI.Text = FormatNumber(CSng(Var_GMI), 4)
            dgv.Lbl_AQI.Text = FormatNumber(CSng(Var_AQI), 4)
            dgv.Lbl_SGI.Text = FormatNumber(CSng(Var_SGI), 4)
            dgv.Lbl_DEPI.Text = FormatNumber(CSng(Var_DEPI), 4)
            dgv.Lbl_SGAI.Text = FormatNumber(CSng(Var_SGAI), 4)
            dgv.Lbl_TATA.Text = FormatNumber(CSng(Var_TATA), 4)
            dgv.Lbl_LVGI.Text = FormatNumber(CSng(Var_LVGI), 4)
            ' Formatting to four places, parsing back with CSng and converting to String drops
            ' trailing zeros and grouping, so −2.919 shows as −2.919 rather than −2.9190.
            dgv.Lbl_5Var_Value.Text = CType(CSng(FormatNumber(CSng(Var_5Var_Result), 4)), String)
            dgv.Lbl_8Var_Value.Text = CType(CSng(FormatNumber(CSng(Var_8Var_Result), 4)), String)

            ' These blocks only ever make a score's label pair visible and never hide it, so an
            ' unticked model keeps whatever visibility the result form itself gives it.
            If chk_5Variable.Checked = True Then
                dgv.Lbl_5Var_Label.Visible = True
                dgv.Lbl_5Var_Value.Visible = True
            End If

            If chk_8Variable.Checked = True Then
                dgv.lbl_8Var_label.Visible = True
                dgv.Lbl_8Var_Value.Visible = True
            End If

            ' Ticking chk_Both also ticks both single boxes through chk_Both_CheckedChanged, but a
            ' single box can be unticked afterwards. This block keeps chk_Both showing both scores
            ' even then.
            If chk_Both.Checked = True Then
                dgv.Lbl_5Var_Label.Visible = True
                dgv.Lbl_5Var_Value.Visible = True
                dgv.lbl_8Var_label.Visible = True
                dgv.Lbl_8Var_Value.Visible = True
            End If

            ' This is the input grid, with one row per line item holding the caption, the year 1
            ' text and the year 2 text. It copies the box text as typed rather than the parsed
            ' numbers, so the grid repeats exactly what was entered.
            Dim dt As New DataTable
            dt.Columns.Add("")
            dt.Columns.Add("")
            dt.Columns.Add("")
            ' The captions follow the same order as list3 in btn_ImportValues and differ from it
            ' only in capitalisation.
            dt.Rows.Add(New String() {"Year", txt_year_1.Text, txt_Year_2.Text})
            dt.Rows.Add(New String() {"Net Sales", txt_Netsales_1.Text, txt_netSales_2.Text})
            dt.Rows.Add(New String() {"Cost of Goods", txt_CostOfgoods_1.Text, txt_CostOfGoods_2.Text})
            dt.Rows.Add(New String() {"Net Receivables", txt_NetReceivables_1.Text, txt_NetReceivables_2.Text})
            dt.Rows.Add(New String() {"Current assets", txt_CurrentAssets_1.Text, txt_CurrentAssets_2.Text})
            dt.Rows.Add(New String() {"Property, Plant and Equipment", txt_Property_1.Text, txt_Property_2.Text})
            dt.Rows.Add(New String() {"Depreciation", txt_Depreciation_1.Text, txt_Depreciation_2.Text})
            dt.Rows.Add(New String() {"Total Assets", txt_TotalAssets_1.Text, txt_TotalAssets_2.Text})
            dt.Rows.Add(New String() {"SGA Expense", txt_SGA_1.Text, txt_SGA_2.Text})
            dt.Rows.Add(New String() {"Net Income", txt_NetIncome_1.Text, txt_NetIncome_2.Text})
            dt.Rows.Add(New String() {"Cash Flow from Operations", txt_CashFlow_1.Text, txt_CashFlow_2.Text})
            dt.Rows.Add(New String() {"Current Liabilities", txt_CurrentLiabilities_1.Text, txt_CurrentLiabilities_2.Text})
            dt.Rows.Add(New String() {"Long-term Debt", txt_LongTermDebt_1.Text, txt_LongTermDebt_2.Text})

            ' This is the detail grid: other long-term assets for both years, then each index in
            ' the second column with the third column blank, and finally a row of empty strings.
            Dim dtDetails As New DataTable
            dtDetails.Columns.Add("")
            dtDetails.Columns.Add("")
            dtDetails.Columns.Add("")
            dtDetails.Rows.Add(New String() {"Other L/T Assets [TA-(CA+PPE)]", CType(OtherLongtermAssets_1, String), CType(OtherLongtermAssets_2, String)})
            ' These carry the same four-place rounding as the index labels set above, so grid and
            ' labels agree.
            dtDetails.Rows.Add(New String() {"DSRI", FormatNumber(CSng(Var_DSRI), 4), ""})
            dtDetails.Rows.Add(New String() {"GMI", FormatNumber(CSng(Var_GMI), 4), ""})
            dtDetails.Rows.Add(New String() {"AQI", FormatNumber(CSng(Var_AQI), 4), ""})
            dtDetails.Rows.Add(New String() {"SGI", FormatNumber(CSng(Var_SGI), 4), ""})
            dtDetails.Rows.Add(New String() {"DEPI", FormatNumber(CSng(Var_DEPI), 4), ""})
            dtDetails.Rows.Add(New String() {"SGAI", FormatNumber(CSng(Var_SGAI), 4), ""})
            dtDetails.Rows.Add(New String() {"TATA", FormatNumber(CSng(Var_TATA), 4), ""})
            dtDetails.Rows.Add(New String() {"LVGI", FormatNumber(CSng(Var_LVGI), 4), ""})
            dtDetails.Rows.Add(New String() {"", "", ""})

            ' Score rows follow the same precedence as the labels. chk_Both adds both models;
            ' otherwise each ticked box adds its own. With nothing ticked the table has its
            ' columns but no rows.
            Dim dtResult As New DataTable
            dtResult.Columns.Add("")
            dtResult.Columns.Add("")
            dtResult.Columns.Add("")

            If chk_Both.Checked = True Then
                dtResult.Rows.Add(New String() {"5 Variable model", FormatNumber(CSng(Var_5Var_Result), 4), ""})
                dtResult.Rows.Add(New String() {"8 Variable model", FormatNumber(CSng(Var_8Var_Result), 4), ""})
            Else

                If chk_5Variable.Checked = True Then
                    dtResult.Rows.Add(New String() {"5 Variable model", FormatNumber(CSng(Var_5Var_Result), 4), ""})
                End If

                If chk_8Variable.Checked = True Then
                    dtResult.Rows.Add(New String() {"8 Variable model", FormatNumber(CSng(Var_8Var_Result), 4), ""})
                End If

            End If

            dgv.Dgv_Results.DataSource = dtDetails
            dgv.dgv_SecondResults.DataSource = dtResult
            dgv.DGV_Input.DataSource = dt
            ' ShowDialog blocks until the result form is closed. Only then does this input form
            ' close, discarding the entered values.
            dgv.ShowDialog()
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Checks the 26 boxes in on-screen order and stops at the first empty one. It sets the "Field
    ''' cannot be empty" icon on that box alone and returns False. Only a truly empty string fails:
    ''' a space, a bare minus or any other text passes. Because the ElseIf chain ends at the first
    ''' hit, the user meets one flagged box per press of OK.
    ''' </summary>
    Protected Function ValidateTextboxes() As Boolean

        ' Clearing first removes an icon left by an earlier failed check, so after this method at
        ' most one box shows an icon.
        ErrorProvider1.Clear()

        Dim IsValid As Boolean = True

        If txt_year_1.Text = "" Then

            ErrorProvider1.SetError(txt_year_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Year_2.Text = "" Then

            ErrorProvider1.SetError(txt_Year_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Netsales_1.Text = "" Then

            ErrorProvider1.SetError(txt_Netsales_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_netSales_2.Text = "" Then

            ErrorProvider1.SetError(txt_netSales_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CostOfgoods_1.Text = "" Then

            ErrorProvider1.SetError(txt_CostOfgoods_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CostOfGoods_2.Text = "" Then

            ErrorProvider1.SetError(txt_CostOfGoods_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_NetReceivables_1.Text = "" Then

            ErrorProvider1.SetError(txt_NetReceivables_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_NetReceivables_2.Text = "" Then

            ErrorProvider1.SetError(txt_NetReceivables_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CurrentAssets_1.Text = "" Then

            ErrorProvider1.SetError(txt_CurrentAssets_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CurrentAssets_2.Text = "" Then

            ErrorProvider1.SetError(txt_CurrentAssets_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Property_1.Text = "" Then

            ErrorProvider1.SetError(txt_Property_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Property_2.Text = "" Then

            ErrorProvider1.SetError(txt_Property_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Depreciation_1.Text = "" Then

            ErrorProvider1.SetError(txt_Depreciation_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_Depreciation_2.Text = "" Then

            ErrorProvider1.SetError(txt_Depreciation_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_TotalAssets_1.Text = "" Then

            ErrorProvider1.SetError(txt_TotalAssets_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_TotalAssets_2.Text = "" Then

            ErrorProvider1.SetError(txt_TotalAssets_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_SGA_1.Text = "" Then

            ErrorProvider1.SetError(txt_SGA_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_SGA_2.Text = "" Then

            ErrorProvider1.SetError(txt_SGA_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_NetIncome_1.Text = "" Then

            ErrorProvider1.SetError(txt_NetIncome_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_NetIncome_2.Text = "" Then

            ErrorProvider1.SetError(txt_NetIncome_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CashFlow_1.Text = "" Then

            ErrorProvider1.SetError(txt_CashFlow_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CashFlow_2.Text = "" Then

            ErrorProvider1.SetError(txt_CashFlow_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CurrentLiabilities_1.Text = "" Then

            ErrorProvider1.SetError(txt_CurrentLiabilities_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_CurrentLiabilities_2.Text = "" Then

            ErrorProvider1.SetError(txt_CurrentLiabilities_2, "Field cannot be empty")
            IsValid = False

        ElseIf txt_LongTermDebt_1.Text = "" Then

            ErrorProvider1.SetError(txt_LongTermDebt_1, "Field cannot be empty")
            IsValid = False

        ElseIf txt_LongTermDebt_2.Text = "" Then

            ErrorProvider1.SetError(txt_LongTermDebt_2, "Field cannot be empty")
            IsValid = False

        End If

        ' True only when every branch above was skipped, that is, when all 26 boxes hold some
        ' text.
        Return IsValid


    End Function

    ''' <summary>
    ''' Enter moves focus along a fixed chain that follows the grid. Each year 1 box hands on to its
    ''' year 2 box, and each year 2 box hands on to the next item's year 1 box.
    ''' </summary>
    Private Sub txt_CashFlow_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CashFlow_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CashFlow_2.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Every numeric box uses this same filter. Backspace, character code 8, always passes. Any
    ''' other character outside "0" to "9" is marked handled, which stops the TextBox inserting it.
    ''' A decimal point or a digit separator therefore cannot be typed, and decimals reach the boxes
    ''' only by other routes such as the box's own context-menu paste, which raises no KeyPress.
    ''' </summary>
    Private Sub txt_CashFlow_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CashFlow_1.KeyPress

        ' Clear removes every icon the provider shows, not just this box's, so a flag set by
        ' ValidateTextboxes disappears as soon as the user types in any numeric box.
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            ' This test runs after the range test and overrides it for the minus sign only, so "-"
            ' can be typed anywhere and more than once. A box holding just "-" passes validation
            ' and then makes CSng throw in buttonOK_Click.
            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CashFlow_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CashFlow_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Cash flow of year 2 hands on to current liabilities of year 1, in line with the
            ' order of the input grid.
            txt_CurrentLiabilities_1.Focus()

        End If
    End Sub

    Private Sub txt_CashFlow_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CashFlow_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CostOfgoods_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CostOfgoods_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CostOfGoods_2.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Same filter as the other numeric boxes: digits, minus and backspace pass, and every
    ''' keystroke clears all provider icons.
    ''' </summary>
    Private Sub txt_CostOfgoods_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CostOfgoods_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CostOfGoods_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CostOfGoods_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' The cost of goods pair hands on to net receivables, year 1.
            txt_NetReceivables_1.Focus()

        End If
    End Sub

    Private Sub txt_CostOfGoods_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CostOfGoods_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CurrentAssets_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CurrentAssets_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CurrentAssets_2.Focus()

        End If
    End Sub

    Private Sub txt_CurrentAssets_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CurrentAssets_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CurrentAssets_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CurrentAssets_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Property_1.Focus()

        End If
    End Sub

    Private Sub txt_CurrentAssets_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CurrentAssets_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CurrentLiabilities_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CurrentLiabilities_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CurrentLiabilities_2.Focus()

        End If
    End Sub

    Private Sub txt_CurrentLiabilities_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CurrentLiabilities_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_CurrentLiabilities_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_CurrentLiabilities_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_LongTermDebt_1.Focus()

        End If
    End Sub

    Private Sub txt_CurrentLiabilities_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CurrentLiabilities_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_Depreciation_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Depreciation_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Depreciation_2.Focus()

        End If
    End Sub

    Private Sub txt_Depreciation_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Depreciation_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_Depreciation_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Depreciation_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' From the depreciation pair Enter moves to total assets, year 1, matching the row
            ' order used by ValidateTextboxes and the input grid.
            txt_TotalAssets_1.Focus()

        End If
    End Sub

    Private Sub txt_Depreciation_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Depreciation_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter here reaches txt_LongTermDebt_2, the final box of the entry chain.
    ''' </summary>
    Private Sub txt_LongTermDebt_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_LongTermDebt_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_LongTermDebt_2.Focus()

        End If
    End Sub

    Private Sub txt_LongTermDebt_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_LongTermDebt_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' The final box uses the same character filter as all the others.
    ''' </summary>
    Private Sub txt_LongTermDebt_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_LongTermDebt_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_NetIncome_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_NetIncome_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_NetIncome_2.Focus()

        End If
    End Sub

    Private Sub txt_NetIncome_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NetIncome_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_NetIncome_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_NetIncome_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CashFlow_1.Focus()

        End If
    End Sub

    Private Sub txt_NetIncome_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NetIncome_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_NetReceivables_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_NetReceivables_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_NetReceivables_2.Focus()

        End If
    End Sub

    Private Sub txt_NetReceivables_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NetReceivables_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_NetReceivables_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_NetReceivables_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CurrentAssets_1.Focus()

        End If
    End Sub

    Private Sub txt_NetReceivables_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NetReceivables_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_Netsales_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Netsales_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_netSales_2.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Net sales is a divisor in DSRI, GMI, SGI and SGAI. Because the filter allows "0", a zero
    ''' typed here produces the non-finite results described at the top of buttonOK_Click rather
    ''' than an error.
    ''' </summary>
    Private Sub txt_Netsales_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Netsales_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_netSales_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_netSales_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_CostOfgoods_1.Focus()

        End If
    End Sub

    Private Sub txt_netSales_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_netSales_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_Property_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Property_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Property_2.Focus()

        End If
    End Sub

    Private Sub txt_Property_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Property_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_Property_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Property_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Depreciation_1.Focus()

        End If
    End Sub

    Private Sub txt_Property_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Property_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_SGA_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_SGA_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_SGA_2.Focus()

        End If
    End Sub

    Private Sub txt_SGA_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SGA_1.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_SGA_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_SGA_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_NetIncome_1.Focus()

        End If
    End Sub

    Private Sub txt_SGA_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SGA_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_TotalAssets_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TotalAssets_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_TotalAssets_2.Focus()

        End If
    End Sub

    Private Sub txt_TotalAssets_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_TotalAssets_1.KeyPress

        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_TotalAssets_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TotalAssets_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_SGA_1.Focus()

        End If
    End Sub

    Private Sub txt_TotalAssets_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_TotalAssets_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    Private Sub txt_year_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_year_1.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Year_2.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The year boxes share the numeric filter, so a label such as FY19 cannot be typed.
    ''' buttonOK_Click never parses the year text; it only copies it into the first row of the input
    ''' grid.
    ''' </summary>
    Private Sub txt_year_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_year_1.KeyPress

        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' From the year row Enter jumps to the first figure, net sales of year 1.
    ''' </summary>
    Private Sub txt_Year_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Year_2.KeyDown

        If e.KeyCode = Keys.Enter Then

            txt_Netsales_1.Focus()

        End If
    End Sub

    Private Sub txt_Year_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Year_2.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) = 8 Then
        Else
            If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then

                e.Handled = True

            End If

            If e.KeyChar = "-" Then

                e.Handled = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Accepts only ASCII letters and backspace, because btn_ImportValues appends "1" to this text
    ''' to form a cell reference such as "C1". Setting KeyChar to Chr(0) as well as Handled keeps
    ''' the character out of the box. Digits, "$" and ":" are rejected, so the box can name one
    ''' column and nothing more.
    ''' </summary>
    Private Sub txt_FirstValues_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_FirstValues.KeyPress

        If Asc(e.KeyChar) = 8 Then
        Else
            If ((Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z")) Or _
                (Asc(e.KeyChar) >= Asc("A") And Asc(e.KeyChar) <= Asc("Z"))) Then
            Else
                e.KeyChar = Chr(0)
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same letter filter for the year 2 column. Nothing stops both boxes naming the same column,
    ''' in which case both years receive the same figures.
    ''' </summary>
    Private Sub txt_SecondValues_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SecondValues.KeyPress

        If Asc(e.KeyChar) = 8 Then
        Else
            If ((Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z")) Or _
                (Asc(e.KeyChar) >= Asc("A") And Asc(e.KeyChar) <= Asc("Z"))) Then
            Else
                e.KeyChar = Chr(0)
                e.Handled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows the full name of SGA beside the label each time the pointer rests on it.
    ''' </summary>
    Private Sub lbl_SGA_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_SGA.MouseHover
        Me.ToolTip1.Show("Selling, General and Administrative Expenses", lbl_SGA)
    End Sub

    ''' <summary>
    ''' Keeps the single boxes in step with chk_Both. Ticking it ticks both, and unticking it
    ''' unticks both, even if one had been ticked on its own before.
    ''' </summary>
    Private Sub chk_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Both.CheckedChanged

        If chk_Both.Checked = True Then
            chk_5Variable.Checked = True
            chk_8Variable.Checked = True
        Else
            chk_5Variable.Checked = False
            chk_8Variable.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Closes without validating or computing, so everything entered is discarded.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the boxes from the active worksheet. For each caption in list3 it finds the caption's
    ''' row, then reads that row in the year 1 column named by txt_FirstValues into list1, and in
    ''' the year 2 column named by txt_SecondValues into list2. After the loop both lists are copied
    ''' into the boxes by position.
    ''' </summary>
    Private Sub btn_ImportValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ImportValues.Click

        Try
            ErrorProvider1.Clear()

            ' Both column letters are required. Whether they name real columns is not checked
            ' here; a bad letter only shows up as a Range error inside the loop, which is
            ' swallowed per caption.
            If txt_FirstValues.Text = "" Or txt_SecondValues.Text = "" Then

                MessageBox.Show("Please input the range to import values.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else

                ' x, col1, col2 and col3 are Byte, so a caption row or column number above 255
                ' raises an overflow. The per-caption Catch swallows it and skips that caption.
                Dim x As Byte = 1
                Dim sheetname As String = Nothing
                ' The sheet name is taken once, so every caption is looked up on the sheet that
                ' was active when the button was clicked.
                sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim list1 As New List(Of String)
                Dim list2 As New List(Of String)
                Dim list3 As New List(Of String)
                Dim col1 As Byte = 1
                Dim col2 As Byte = 1
                Dim col3 As Byte = 1
                ' A Char holds one character. That is enough because the Find range below covers
                ' columns A to Z only.
                Dim sColumnLetter As Char = Nothing

                ' Order matters: caption i here becomes index i in list1 and list2. The
                ' assignments after the loop map those indices to fixed boxes, from 0 for Year
                ' through 12 for long-term debt.
                list3.Add("Year")
                list3.Add("Net sales")
                list3.Add("Cost of goods")
                list3.Add("Net receivables")
                list3.Add("Current assets")
                list3.Add("Property, Plant and Equipment")
                list3.Add("Depreciation")
                list3.Add("Total Assets")
                list3.Add("SGA Expense")
                list3.Add("Net Income")
                list3.Add("Cash Flow from Operations")
                list3.Add("Current Liabilities")
                list3.Add("Long-term Debt")

                Dim rgStart As Excel.Range

                ' Each caption runs in its own Try, so an error on one caption leaves the loop
                ' going for the rest.
                For i As Integer = 0 To list3.Count - 1

                    Try
                        ' Find with xlPart matches any cell in A1:Z10000 whose text contains the
                        ' caption, so "Current assets" can also land on a longer caption that
                        ' contains it. If nothing matches, rgStart is Nothing and the next line
                        ' throws.
                        rgStart = Globals.ThisAddIn.Application.Worksheets(sheetname).Range("A1:Z10000").Find(list3(i), lookat:=Excel.XlLookAt.xlPart)
                        ' Address() returns an absolute reference such as "$C$5". Splitting on "$"
                        ' gives "", "C" and "5", so element 1 is the column letter.
                        sColumnLetter = Split(rgStart.Address(), "$")(1)
                        ' Turns the letter back into a number by reading Column of that letter's
                        ' row-1 cell, so "C" gives 3.
                        col1 = Globals.ThisAddIn.Application.Sheets(sheetname).Range(sColumnLetter & 1).Column()
                        ' Match with 0 needs an exact, case-insensitive match of the whole caption
                        ' and returns the first such row in the column. When Find landed on a cell
                        ' that only contains the caption, Match either finds an exact caption
                        ' elsewhere in that column or throws, which skips the caption.
                        x = Globals.ThisAddIn.Application.WorksheetFunction.Match(list3(i), Globals.ThisAddIn.Application.Sheets(sheetname).Columns(col1), 0)
                        ' The typed column letters become numbers the same way, for example "D"
                        ' gives "D1" and column 4. They are recomputed on every pass but never
                        ' change.
                        col2 = Globals.ThisAddIn.Application.Sheets(sheetname).Range(Trim(txt_FirstValues.Text) & 1).Column()
                        col3 = Globals.ThisAddIn.Application.Sheets(sheetname).Range(Trim(txt_SecondValues.Text) & 1).Column()

                        ' Value is an Object converted to String on Add, and an empty cell gives
                        ' Nothing. A caption that fails anywhere above adds to neither list. Every
                        ' later caption's values then move down one index and fill the box meant
                        ' for the caption before them.
                        list1.Add(Globals.ThisAddIn.Application.Sheets(sheetname).Cells(x, col2).Value)
                        list2.Add(Globals.ThisAddIn.Application.Sheets(sheetname).Cells(x, col3).Value)

                    Catch ex As Exception

                    End Try

                Next

                ' Each box is filled in its own Try, so one bad value does not stop the rest.
                ' Integer = Nothing means zero, so a zero cell leaves the box's current text
                ' unchanged. A blank cell either converts to 0 or throws, and the box keeps its
                ' text either way. Non-numeric text, or an index past the end of a short list,
                ' throws and is skipped. CInt rounds halves to even, so 2.5 becomes 2 and 1234.7
                ' becomes 1235.
                Try

                    If CInt(list1(0)) = Nothing Then

                    Else
                        ' Assigning the Integer to Text writes plain digits with no grouping,
                        ' which CSng later reads back unchanged.
                        txt_year_1.Text = CInt(list1(0))
                    End If

                Catch ex As Exception

                End Try

                Try

                    ' Year 2 comes from list2, the txt_SecondValues column of the same caption
                    ' row.
                    If CInt(list2(0)) = Nothing Then

                    Else
                        txt_Year_2.Text = CInt(list2(0))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(1)) = Nothing Then

                    Else
                        txt_Netsales_1.Text = CInt(list1(1))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(1)) = Nothing Then

                    Else
                        txt_netSales_2.Text = CInt(list2(1))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(2)) = Nothing Then

                    Else
                        txt_CostOfgoods_1.Text = CInt(list1(2))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(2)) = Nothing Then

                    Else
                        txt_CostOfGoods_2.Text = CInt(list2(2))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(3)) = Nothing Then

                    Else
                        txt_NetReceivables_1.Text = CInt(list1(3))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(3)) = Nothing Then

                    Else
                        txt_NetReceivables_2.Text = CInt(list2(3))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(4)) = Nothing Then

                    Else
                        txt_CurrentAssets_1.Text = CInt(list1(4))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(4)) = Nothing Then

                    Else
                        txt_CurrentAssets_2.Text = CInt(list2(4))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(5)) = Nothing Then

                    Else
                        txt_Property_1.Text = CInt(list1(5))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(5)) = Nothing Then

                    Else
                        txt_Property_2.Text = CInt(list2(5))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(6)) = Nothing Then

                    Else
                        txt_Depreciation_1.Text = CInt(list1(6))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(6)) = Nothing Then

                    Else
                        txt_Depreciation_2.Text = CInt(list2(6))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(7)) = Nothing Then

                    Else
                        txt_TotalAssets_1.Text = CInt(list1(7))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(7)) = Nothing Then

                    Else
                        txt_TotalAssets_2.Text = CInt(list2(7))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(8)) = Nothing Then

                    Else
                        txt_SGA_1.Text = CInt(list1(8))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(8)) = Nothing Then

                    Else
                        txt_SGA_2.Text = CInt(list2(8))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(9)) = Nothing Then

                    Else
                        txt_NetIncome_1.Text = CInt(list1(9))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(9)) = Nothing Then

                    Else
                        txt_NetIncome_2.Text = CInt(list2(9))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(10)) = Nothing Then

                    Else
                        txt_CashFlow_1.Text = CInt(list1(10))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(10)) = Nothing Then

                    Else
                        txt_CashFlow_2.Text = CInt(list2(10))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(11)) = Nothing Then

                    Else
                        txt_CurrentLiabilities_1.Text = CInt(list1(11))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list2(11)) = Nothing Then

                    Else
                        txt_CurrentLiabilities_2.Text = CInt(list2(11))
                    End If

                Catch ex As Exception

                End Try

                Try

                    If CInt(list1(12)) = Nothing Then

                    Else
                        txt_LongTermDebt_1.Text = CInt(list1(12))
                    End If

                Catch ex As Exception

                End Try

                Try

                    ' Long-term Debt is caption 12, the last of the thirteen, so no index beyond
                    ' it is read.
                    If CInt(list2(12)) = Nothing Then

                    Else
                        txt_LongTermDebt_2.Text = CInt(list2(12))
                    End If

                Catch ex As Exception

                End Try


            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The global flag only chooses which help file opens; the topic is the same in both cases.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "BeneishMScore.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "BeneishMScore.html")
        End If
    End Sub

    ''' <summary>
    ''' Fills the boxes from text copied out of a sheet as exactly two columns, year 1 and year 2,
    ''' one row per line item in the order of the input grid. Values are placed purely by position:
    ''' no row caption is read. The copy therefore has to hold the rows in that order, with no label
    ''' column.
    ''' </summary>
    Private Sub btn_PasteFromClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_PasteFromClipboard.Click

        Try

            ErrorProvider1.Clear()
            Dim list1 As New List(Of String)
            ' Splitting on the line break gives one string per copied row, and a trailing line
            ' break adds a final empty string.
            Dim cb As String() = Clipboard.GetText().Split(vbCrLf) ''' splitiing into No of Rows 
            For Each row As String In cb
                ' Trim also strips tabs at either end, so a row with an empty first or last cell
                ' drops to one part and is rejected below.
                Dim sr As String() = row.Trim().Split(Chr(9))
                For Each ch As String In sr
                    ' Empty parts are skipped, so a blank row passes silently. Any non-blank row
                    ' that does not split into exactly two parts ends the paste with a message. No
                    ' box has been changed at that point, so a rejected paste leaves every box as
                    ' it was.
                    If ch.ToString() = ("") Then
                    Else
                        If sr.Length <> 2 Then
                            MessageBox.Show("The copied values doesn't match")
                            Exit Sub
                        End If
                        ' Values accumulate row by row, year 1 then year 2, so list1 alternates
                        ' years. Item 2k is year 1 and item 2k+1 is year 2 of row k, where row 0
                        ' is the year row.
                        list1.Add(ch)
                    End If
                Next

            Next

            ' Same per-box pattern as the import: zero leaves a box as it is, non-numeric text or
            ' a list too short is swallowed, and CInt rounds to a whole number. Copying fewer than
            ' 13 rows fills only the leading boxes.
            Try

                If CInt(list1(0)) = Nothing Then

                Else
                    txt_year_1.Text = CInt(list1(0))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(1)) = Nothing Then

                Else
                    txt_Year_2.Text = CInt(list1(1))
                End If

            Catch ex As Exception

            End Try

            Try

                ' Row 1 of the copy holds net sales: year 1 at index 2 and year 2 at index 3.
                If CInt(list1(2)) = Nothing Then

                Else
                    txt_Netsales_1.Text = CInt(list1(2))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(3)) = Nothing Then

                Else
                    txt_netSales_2.Text = CInt(list1(3))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(4)) = Nothing Then

                Else
                    txt_CostOfgoods_1.Text = CInt(list1(4))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(5)) = Nothing Then

                Else
                    txt_CostOfGoods_2.Text = CInt(list1(5))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(6)) = Nothing Then

                Else
                    txt_NetReceivables_1.Text = CInt(list1(6))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(7)) = Nothing Then

                Else
                    txt_NetReceivables_2.Text = CInt(list1(7))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(8)) = Nothing Then

                Else
                    txt_CurrentAssets_1.Text = CInt(list1(8))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(9)) = Nothing Then

                Else
                    txt_CurrentAssets_2.Text = CInt(list1(9))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(10)) = Nothing Then

                Else
                    txt_Property_1.Text = CInt(list1(10))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(11)) = Nothing Then

                Else
                    txt_Property_2.Text = CInt(list1(11))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(12)) = Nothing Then

                Else
                    txt_Depreciation_1.Text = CInt(list1(12))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(13)) = Nothing Then

                Else
                    txt_Depreciation_2.Text = CInt(list1(13))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(14)) = Nothing Then

                Else
                    txt_TotalAssets_1.Text = CInt(list1(14))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(15)) = Nothing Then

                Else
                    txt_TotalAssets_2.Text = CInt(list1(15))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(16)) = Nothing Then

                Else
                    txt_SGA_1.Text = CInt(list1(16))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(17)) = Nothing Then

                Else
                    txt_SGA_2.Text = CInt(list1(17))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(18)) = Nothing Then

                Else
                    txt_NetIncome_1.Text = CInt(list1(18))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(19)) = Nothing Then

                Else
                    txt_NetIncome_2.Text = CInt(list1(19))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(20)) = Nothing Then

                Else
                    txt_CashFlow_1.Text = CInt(list1(20))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(21)) = Nothing Then

                Else
                    txt_CashFlow_2.Text = CInt(list1(21))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(22)) = Nothing Then

                Else
                    txt_CurrentLiabilities_1.Text = CInt(list1(22))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(23)) = Nothing Then

                Else
                    txt_CurrentLiabilities_2.Text = CInt(list1(23))
                End If

            Catch ex As Exception

            End Try

            Try

                If CInt(list1(24)) = Nothing Then

                Else
                    txt_LongTermDebt_1.Text = CInt(list1(24))
                End If

            Catch ex As Exception

            End Try

            Try

                ' Index 25 is the year 2 value of the thirteenth row. Any further copied rows are
                ' read into list1 but never used.
                If CInt(list1(25)) = Nothing Then

                Else
                    txt_LongTermDebt_2.Text = CInt(list1(25))
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog has closed.
        Using objQuickTip As New Frm_TipOftheDay
            objQuickTip.ShowDialog()
        End Using
    End Sub
End Class
