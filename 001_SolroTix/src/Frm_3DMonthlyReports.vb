' Collects a monthly report's settings: three field pickers, three total/pivot checkboxes and a
' period choice. The results go into shared module-level variables, not a return value. Load fills
' each picker from global field lists and puts a placeholder entry first, which stays selected
' until the user picks. OK refuses to continue while any placeholder is still chosen, then writes
' every setting and closes. Text comparison mode makes the placeholder and QuickTip checks
' case-insensitive.
Option Compare Text

Public Class Frm_3DMonthlyReports
    Private Sub Frm_3DMonthlyReports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cbo_DateFlds.Items.Clear()
        Cbo_CharacterFlds.Items.Clear()
        Cbo_NumericFld.Items.Clear()

        Cbo_DateFlds.Items.Add("-Select Date Field-")
        Cbo_CharacterFlds.Items.Add("-Select Character Field-")
        Cbo_NumericFld.Items.Add("-Select Numeric Field-")

        For i = 0 To gCFDate.Count - 1
            Cbo_DateFlds.Items.Add(gCFDate(i))
        Next
        Cbo_DateFlds.SelectedIndex = 0

        ' Only fields found in both the ordered field list and the character-field list are
        ' offered, kept in the ordered list's sequence. The numeric loop below filters the same
        ' way against the numeric list.
        For i = 0 To gCFOrderFields.Count - 1
            If gCFStr.Contains(gCFOrderFields(i).ToString) Then
                Cbo_CharacterFlds.Items.Add(gCFOrderFields(i))
            End If
        Next
        Cbo_CharacterFlds.SelectedIndex = 0

        For i = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                Cbo_NumericFld.Items.Add(gCFOrderFields(i))
            End If
        Next


        ' Extra numeric columns are offered depending on the calling mode. Any other QuickTip
        ' value adds none.
        If QuickTip = "By Number" Then
            Cbo_NumericFld.Items.Add("No_Of_Times")
            Cbo_NumericFld.Items.Add("Difference")
        ElseIf QuickTip = "DateSequence" Then
            Cbo_NumericFld.Items.Add("DateDiffcol")
        End If
        Cbo_NumericFld.SelectedIndex = 0
    End Sub

    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click

        If Cbo_DateFlds.SelectedItem = "-Select Date Field-" Then
            MessageBox.Show("Please select date field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Cbo_CharacterFlds.SelectedItem = "-Select Character Field-" Then
            MessageBox.Show("Please select character field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Cbo_NumericFld.SelectedItem = "-Select Numeric Field-" Then
            MessageBox.Show("Please select numeric field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            MonthlyReportDateFld = Cbo_DateFlds.SelectedItem.ToString
            MonthlyReportCharFld = Cbo_CharacterFlds.SelectedItem.ToString
            MonthlyReportNumFld = Cbo_NumericFld.SelectedItem.ToString

            ' Each flag is stored as the string "True" or "False" rather than a Boolean.
            If Chk_RowTotal.Checked = True Then
                MonthlyReportRowTotal = "True"
            Else
                MonthlyReportRowTotal = "False"
            End If

            If Chk_ColumnTotal.Checked = True Then
                MonthlyReportColumnTotal = "True"
            Else
                MonthlyReportColumnTotal = "False"
            End If

            If Chk_PivotResults.Checked = True Then
                MonthlyReportPivotResult = "True"
            Else
                MonthlyReportPivotResult = "False"
            End If

            ' If no period button is checked, MonthlyReportResultOption keeps its earlier value.
            ' The day count is captured only for Sum of Days, trimmed but not checked to be
            ' numeric.
            If Rb_DayOfYear.Checked Then
                MonthlyReportResultOption = "Day of Year"
            ElseIf Rb_Weekly.Checked Then
                MonthlyReportResultOption = "Weekly"
            ElseIf Rb_Monthly.Checked Then
                MonthlyReportResultOption = "Months"
            ElseIf Rb_Quarter.Checked Then
                MonthlyReportResultOption = "Quarter"
            ElseIf Rb_Year.Checked Then
                MonthlyReportResultOption = "Year"
            ElseIf Rb_SumOfDays.Checked Then
                MonthlyReportResultOption = "Sum of Days"
                MonthlyReportSumOfDays = Trim(Txt_SumOfDays.Text)
            End If

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closing without writing leaves the shared report settings as they were.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As System.Object, e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    Private Sub Rb_SumOfDays_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SumOfDays.CheckedChanged
        ' Runs on both checking and unchecking, so the day-count box shows only while Sum of Days
        ' is chosen.
        If Rb_SumOfDays.Checked = True Then
            Txt_SumOfDays.Visible = True
        ElseIf Rb_SumOfDays.Checked = False Then
            Txt_SumOfDays.Visible = False
        End If
    End Sub
End Class
