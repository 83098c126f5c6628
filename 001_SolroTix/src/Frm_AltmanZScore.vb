' Collects nine financial figures, turns them into five ratios plus an alternate fourth ratio
' (X4A), and combines those into three weighted Z-scores that a separate result dialog displays as
' labels and two tables. The figures can be typed (digits only), imported from the active Excel
' worksheet by finding each row label, or pasted from the clipboard as a single column. Import and
' paste fill the boxes in the same fixed order. OK calls ValidateTextBoxes first and computes only
' when no box is empty. ErrorProvider1 is shared state: validation marks the first empty box, and
' keystrokes, import and paste clear that mark.
Option Compare Text
Option Explicit On
Public Class Frm_AltmanZScore

    Private Sub Frm_AltmanZScore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Altman Z-Score"
        Else
            QuickTip = "Altman Z-Score"
        End If
    End Sub

    ''' <summary>
    ''' Validates, computes every ratio and score, fills the result form's labels and both grids,
    ''' shows it modally, then closes this form. Example: current assets 500, current liabilities
    ''' 300, total assets 1000 give X1 = 0.2. Retained earnings 100 gives X2 = 0.1, and operating
    ''' income 50 gives X3 = 0.05. Market value 600 over total liabilities 400 gives X4 = 1.5, and
    ''' sales 1200 gives X5 = 1.2. The public score is 0.24 + 0.14 + 0.165 + 0.9 + 1.2 = 2.645
    ''' before formatting.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Try
            Dim l_bResult As Boolean = ValidateTextBoxes()
            If l_bResult = False Then
                Exit Sub
            Else
                Dim fx1, fx2, fx3, fx4, fx4A, fx5 As Single
                Dim ZScorePublic, ZScorePRivate, ZscoreGeneral As Single
                ' The boxes hold digits only after validation, so CSng parses them. A divisor of 0
                ' does not throw: Single division yields infinity or NaN, which then flows into
                ' the labels and tables.
                fx1 = (CSng(txt_CurrentAssets.Text) - CSng(txt_currentLiabilities.Text)) / CSng(txt_TotalAssets.Text)
                fx2 = CSng(txt_retainedEarnings.Text) / CSng(txt_TotalAssets.Text)
                fx3 = CSng(txt_OperatingIncome.Text) / CSng(txt_TotalAssets.Text)
                fx4 = CSng(txt_MarketValue.Text) / CSng(txt_TotalLiabilities.Text)
                fx4A = CSng(txt_BookValue.Text) / CSng(txt_TotalLiabilities.Text)
                fx5 = CSng(txt_Netsales.Text) / CSng(txt_TotalAssets.Text)
                ' The public score uses the market-value ratio fx4. The private and general scores
                ' use the book-value ratio fx4A instead, and the general score leaves out fx5
                ' entirely.
                ZScorePublic = (fx1 * 1.2) + (fx2 * 1.4) + (fx3 * 3.3) + (fx4 * 0.6) + (fx5 * 1)
                ZScorePRivate = (fx1 * 0.717) + (fx2 * 0.847) + (fx3 * 3.107) + (fx4A * 0.420) + (fx5 * 0.998)
                ZscoreGeneral = (fx1 * 6.56) + (fx2 * 3.26) + (fx3 * 6.72) + (fx4A * 1.05)

                Dim getinput As New Frm_AltmanZScoreResult
                ' Ratios are shown to four decimals and scores to two, and the same formatting is
                ' repeated in the table rows below.
                getinput.lbl_FX1.Text = FormatNumber(fx1, 4)
                getinput.lbl_FX2.Text = FormatNumber(fx2, 4)
                getinput.lbl_FX3.Text = FormatNumber(fx3, 4)
                getinput.lbl_FX4.Text = FormatNumber(fx4, 4)
                getinput.lbl_FX4A.Text = FormatNumber(fx4A, 4)
                getinput.lbl_FX5.Text = FormatNumber(fx5, 4)
                getinput.lbl_ZScorePublic.Text = FormatNumber(ZScorePublic, 2)
                getinput.lbl_ZScorePRivate.Text = FormatNumber(ZScorePRivate, 2)
                getinput.lbl_ZScoreGeneral.Text = FormatNumber(ZscoreGeneral, 2)

                'prepare data for description tbs-Table 1: For result sheet
                Dim dt As New DataTable
                ' All six columns are unnamed, so the table's first two rows act as its header
                ' lines.
                dt.Columns.Add("")
                dt.Columns.Add("")
                dt.Columns.Add("")
                dt.Columns.Add("")
                dt.Columns.Add("")
                dt.Columns.Add("")
                dt.Rows.Add(New String() {"", "", "", "Z", "Z1", "Z2"})
                dt.Rows.Add(New String() {"", "", "Factor", "Public Mfg", "Private Mfg", "General Use"})
                ' Each row holds a description, the ratio's tag, its value and its weight in each
                ' of the three scores. These weights must stay in step with the formulas above.
                dt.Rows.Add(New String() {"Working capital/Total assets", "X1", FormatNumber(fx1, 4), "1.2", "0.717", "6.56"})
                dt.Rows.Add(New String() {"Retained earning /Total assets", "X2", FormatNumber(fx2, 4), "1.4", "0.847", "3.26"})
                dt.Rows.Add(New String() {"EBIT/Total assets", "X3", FormatNumber(fx3, 4), "3.3", "3.107", "6.72"})
                ' The blank cells mark where a ratio has no weight in a score: X4 feeds only the
                ' public score, while X4A feeds the other two.
                dt.Rows.Add(New String() {"Market value of equity/Total liabilities", "X4", FormatNumber(fx4, 4), "0.6", "", ""})
                dt.Rows.Add(New String() {"Book value of equity/Total liabilities", "X4A", FormatNumber(fx4A, 4), "", "0.42", "1.05"})
                ' The general-use column is blank because the general formula has no X5 term.
                dt.Rows.Add(New String() {"Net sales/Total assets", "X5", FormatNumber(fx5, 4), "1", "0.998", ""})
                dt.Rows.Add(New String() {" ", " ", " ", " ", " ", " "})
                dt.Rows.Add(New String() {"", "", "Z-Score", FormatNumber(ZScorePublic, 2), FormatNumber(ZScorePRivate, 2), FormatNumber(ZscoreGeneral, 2)})
                getinput.Dgv_results.DataSource = dt

                ' The second table echoes the raw text of the inputs, grouped under section rows
                ' whose value cell is empty.
                Dim dt2 As New DataTable
                dt2.Columns.Add("")
                dt2.Columns.Add("")
                dt2.Rows.Add(New String() {"Income Statement", ""})
                dt2.Rows.Add(New String() {"Net sales", txt_Netsales.Text})
                dt2.Rows.Add(New String() {"Operating income", txt_OperatingIncome.Text})
                dt2.Rows.Add(New String() {"Balance sheet", ""})
                dt2.Rows.Add(New String() {"Current assets", txt_CurrentAssets.Text})
                dt2.Rows.Add(New String() {"Total assets", txt_TotalAssets.Text})
                dt2.Rows.Add(New String() {"Current liabilities", txt_currentLiabilities.Text})
                dt2.Rows.Add(New String() {"Total liabilities", txt_TotalLiabilities.Text})
                dt2.Rows.Add(New String() {"Retained earnings", txt_retainedEarnings.Text})
                dt2.Rows.Add(New String() {"Public companies", ""})
                dt2.Rows.Add(New String() {"Market value of equity", txt_MarketValue.Text})
                dt2.Rows.Add(New String() {"Private companies", ""})
                dt2.Rows.Add(New String() {"Book value of equity", txt_BookValue.Text})
                getinput.dgv_Input.DataSource = dt2

                ' ShowDialog blocks until the result form closes, and only then does this input
                ' form close.
                getinput.ShowDialog()
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the nine boxes in a fixed order and stops at the first empty one, so at most one
    ''' error icon shows at a time. Exit Try skips to the final Return with l_Result False, and the
    ''' method returns True only when every box has text.
    ''' </summary>
    Protected Function ValidateTextBoxes() As Boolean
        Dim l_Result As Boolean
        Try
            ' Removes the mark left by an earlier failed attempt before checking again.
            ErrorProvider1.Clear()
            l_Result = True

            If txt_Netsales.Text = "" Then
                ErrorProvider1.SetError(txt_Netsales, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_OperatingIncome.Text = "" Then
                ErrorProvider1.SetError(txt_OperatingIncome, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_CurrentAssets.Text = "" Then
                ErrorProvider1.SetError(txt_CurrentAssets, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_TotalAssets.Text = "" Then
                ErrorProvider1.SetError(txt_TotalAssets, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_currentLiabilities.Text = "" Then
                ErrorProvider1.SetError(txt_currentLiabilities, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_TotalLiabilities.Text = "" Then
                ErrorProvider1.SetError(txt_TotalLiabilities, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_retainedEarnings.Text = "" Then
                ErrorProvider1.SetError(txt_retainedEarnings, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_MarketValue.Text = "" Then
                ErrorProvider1.SetError(txt_MarketValue, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            If txt_BookValue.Text = "" Then
                ErrorProvider1.SetError(txt_BookValue, "Field cannot be empty")
                l_Result = False
                Exit Try
            End If

            Return l_Result

        Catch ex As Exception

        End Try

        Return l_Result
    End Function


    ''' <summary>
    ''' Clears any validation mark on each keystroke. It lets through only backspace (code 8) and
    ''' the digits '0' to '9' (codes 48 to 57), so no sign or decimal point can be typed. Every
    ''' other figure box repeats this filter.
    ''' </summary>
    Private Sub txt_BookValue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_BookValue.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus along a chain: net sales, operating income, current assets, total assets,
    ''' current liabilities, total liabilities, retained earnings, market value, then book value.
    ''' Book value has no KeyDown handler, so the chain ends there.
    ''' </summary>
    Private Sub txt_CurrentAssets_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_CurrentAssets.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_TotalAssets.Focus()
        End If
    End Sub

    Private Sub txt_CurrentAssets_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_CurrentAssets.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txt_currentLiabilities_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_currentLiabilities.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_TotalLiabilities.Focus()
        End If
    End Sub

    Private Sub txt_currentLiabilities_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_currentLiabilities.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txt_MarketValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_MarketValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_BookValue.Focus()
        End If
    End Sub

    Private Sub txt_MarketValue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_MarketValue.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub


    Private Sub txt_Netsales_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Netsales.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_OperatingIncome.Focus()
        End If
    End Sub

    Private Sub txt_Netsales_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Netsales.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txt_OperatingIncome_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_OperatingIncome.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_CurrentAssets.Focus()
        End If
    End Sub

    Private Sub txt_OperatingIncome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_OperatingIncome.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub


    Private Sub txt_retainedEarnings_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_retainedEarnings.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_MarketValue.Focus()
        End If
    End Sub

    Private Sub txt_retainedEarnings_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_retainedEarnings.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub


    Private Sub txt_TotalAssets_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_TotalAssets.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_currentLiabilities.Focus()
        End If
    End Sub

    Private Sub txt_TotalAssets_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_TotalAssets.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txt_TotalLiabilities_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_TotalLiabilities.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_retainedEarnings.Focus()
        End If
    End Sub

    Private Sub txt_TotalLiabilities_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_TotalLiabilities.KeyPress
        ErrorProvider1.Clear()

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the boxes from the active worksheet. It finds each label's row, then reads the value
    ''' in the column the user typed into txt_FirstValues, such as "D".
    ''' </summary>
    Private Sub btn_ImportValues_Click_1(sender As Object, e As EventArgs) Handles btn_ImportValues.Click
        Try
            ErrorProvider1.Clear()
            If txt_FirstValues.Text = "" Then
                MessageBox.Show("Please input the range to import values.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim i As Integer
            Dim rows, iFirstColumns As UInteger
            rows = 1
            Dim sheetname As String = Nothing
            ' The active sheet's name is captured once, so every lookup below goes to the same
            ' sheet.
            sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim values As New List(Of String)
            Dim listOfColumnName As New List(Of String)

            ' These positions are Byte. A row or column past 255 makes the assignment throw, and
            ' the inner Catch then skips that label.
            Dim icolumnPos As Byte = 1
            Dim currentPos As Byte = 1
            Dim firstValuesPos As Char = Nothing
            Dim rs As Microsoft.Office.Interop.Excel.Range
            Dim iColumnstartValues As Byte = 1

            ' The order of these labels sets the order of entries in values, which the fill steps
            ' below read by index 0 to 8.
            listOfColumnName.Add("Net sales")
            listOfColumnName.Add("Operating income")

            listOfColumnName.Add("Current assets")
            listOfColumnName.Add("Total assets")

            listOfColumnName.Add("Current liabilities")
            listOfColumnName.Add("Total liabilities")

            listOfColumnName.Add("Retained earnings")

            listOfColumnName.Add("Market value of equity")
            listOfColumnName.Add("Book value of equity")

            For index As Integer = 0 To listOfColumnName.Count - 1

                Try
                    ' The label is found anywhere in A1:Z10000 by partial match, and the first hit
                    ' wins. If it is not found, rs is Nothing and the next line throws, so no
                    ' value is added and every later value moves up one index.
                    rs = Globals.ThisAddIn.Application.Worksheets(sheetname).Range("A1:Z10000").Find(listOfColumnName(index), lookat:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart)
                    ' An address such as "$B$7" splits into "", "B" and "7", so index 1 is the
                    ' label's column letter.
                    firstValuesPos = Split(rs.Address(), "$")(1)

                    icolumnPos = Globals.ThisAddIn.Application.Sheets(sheetname).Range(firstValuesPos & 1).Column
                    ' Match with 0 means an exact match, and it returns the 1-based row of the
                    ' first cell in that whole column equal to the label.
                    currentPos = Globals.ThisAddIn.Application.WorksheetFunction.Match(listOfColumnName(index), Globals.ThisAddIn.Application.Sheets(sheetname).Columns(icolumnPos), 0)

                    ' Turns the user's column letter into a number, e.g. "D" and row 1 give column
                    ' 4.
                    iColumnstartValues = Globals.ThisAddIn.Application.Sheets(sheetname).Range(Trim(Me.txt_FirstValues.Text) & 1).Column
                    values.Add(Globals.ThisAddIn.Application.Sheets(sheetname).Cells(currentPos, iColumnstartValues).Value)

                Catch ex As Exception

                End Try
            Next

            ' CInt rounds to a whole number, so 1234.6 becomes 1235. A zero leaves the box as it
            ' was. A non-numeric cell or a missing index throws, and the Catch leaves that box
            ' unchanged.
            Try
                If CInt(values(0)) = 0 Then Else Me.txt_Netsales.Text = CInt(values(0))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(1)) = 0 Then Else Me.txt_OperatingIncome.Text = CInt(values(1))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(2)) = 0 Then Else Me.txt_CurrentAssets.Text = CInt(values(2))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(3)) = 0 Then Else Me.txt_TotalAssets.Text = CInt(values(3))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(4)) = 0 Then Else Me.txt_currentLiabilities.Text = CInt(values(4))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(5)) = 0 Then Else Me.txt_TotalLiabilities.Text = CInt(values(5))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(6)) = 0 Then Else Me.txt_retainedEarnings.Text = CInt(values(6))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(7)) = 0 Then Else Me.txt_MarketValue.Text = CInt(values(7))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(8)) = 0 Then Else Me.txt_BookValue.Text = CInt(values(8))
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets through only letters and backspace, so the box can hold only a column letter for the
    ''' import.
    ''' </summary>
    Private Sub txt_FirstValues_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_FirstValues.KeyPress

        If Asc(e.KeyChar) <> 8 Then
            If Not ((Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z")) Or (Asc(e.KeyChar) >= Asc("A") And Asc(e.KeyChar) <= Asc("Z"))) Then
                e.KeyChar = ""
                e.Handled = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reads the clipboard as a single column of values, one per line, and maps the first nine
    ''' non-empty lines to the boxes in the same order as the import.
    ''' </summary>
    Private Sub btn_PasteFromClipboard_Click(sender As Object, e As EventArgs) Handles btn_PasteFromClipboard.Click
        ErrorProvider1.Clear()
        Try
            Dim values As New List(Of String)
            Dim vals() As String = Clipboard.GetText().Split(vbCrLf)
            For Each row As String In vals
                ' Trim strips stray line-break and space characters before the row is split on
                ' tabs.
                Dim strValues() As String = row.Trim.Split(vbTab)
                For Each val As String In strValues
                    If val.ToString = "" Then
                        Continue For
                    End If
                    ' A row with more than one tab-separated cell, such as "Net sales<tab>1200",
                    ' stops the paste with a message before any box has been changed.
                    If strValues.Length <> 1 Then
                        MessageBox.Show("The copied values doesn't match")
                        Exit Sub
                    Else
                        values.Add(val)
                    End If
                Next
            Next

            Try
                ' Same rules as the import: CInt rounds, zero is skipped, and a missing or
                ' non-numeric entry leaves the box untouched.
                If CInt(values(0)) = 0 Then Else Me.txt_Netsales.Text = CInt(values(0))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(1)) = 0 Then Else Me.txt_OperatingIncome.Text = CInt(values(1))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(2)) = 0 Then Else Me.txt_CurrentAssets.Text = CInt(values(2))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(3)) = 0 Then Else Me.txt_TotalAssets.Text = CInt(values(3))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(4)) = 0 Then Else Me.txt_currentLiabilities.Text = CInt(values(4))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(5)) = 0 Then Else Me.txt_TotalLiabilities.Text = CInt(values(5))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(6)) = 0 Then Else Me.txt_retainedEarnings.Text = CInt(values(6))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(7)) = 0 Then Else Me.txt_MarketValue.Text = CInt(values(7))
            Catch ex As Exception
            End Try

            Try
                If CInt(values(8)) = 0 Then Else Me.txt_BookValue.Text = CInt(values(8))
            Catch ex As Exception
            End Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The BI flag chooses which help file opens, and the topic page is the same in both cases.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AltmanZscore.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AltmanZscore.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog as soon as it closes.
        Using getResult As New Frm_TipOftheDay
            getResult.ShowDialog()
        End Using
    End Sub
End Class
