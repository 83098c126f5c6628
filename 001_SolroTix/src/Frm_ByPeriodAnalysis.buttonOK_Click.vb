' Runs the by-period comparison dialog over an Excel workbook. OK either hands off to
' eLambda_ByPeriod_Function or does the work itself: it merges every sheet in Ary_SheetName into
' Org_SheetName, deletes those sheets, runs the Cond routine that matches the period count and
' formats the header columns. The interval buttons fill dgIntervals with lower bounds built from
' the min, max and increment boxes. Choosing an aging field queries that field's min and max dates
' and puts the day span between them in the max box. Option Compare Text makes string = tests such
' as eLambda_Status = "True" ignore case.
Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports System.Windows.Forms.ToolStripButton
Imports System.Windows.Forms.ToolStripComboBox
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' The eLambda path skips every check, merge and formatting step below.
        If eLambda_Status = "True" Then
            eLambda_ByPeriod_Function()
            Exit Sub
        End If


        HeaderName = CboAgNumFlds.SelectedItem.ToString
        ' An empty period list stops the run before the workbook is touched, so nothing is copied
        ' or deleted.
        If Ary_AddPeriod.Count = 0 Then
            MessageBox.Show("Please add same period value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' Errors while deleting the saved template row are swallowed, so the run still goes
            ' on.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If

        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()

        Globals.ThisAddIn.Application.Sheets(Me.Org_SheetName).Select()

        Globals.ThisAddIn.Application.Range("A1").Select()

        Dim i As Integer
        Dim CName As String
        CName = vbNullString
        Dim k As Integer
        k = 0
        ' Each listed sheet's block is the range that End(xlToRight) and then End(xlDown) reach
        ' from A1. A blank header or a blank cell in the column cuts the block short.
        For i = 0 To Ary_SheetName.Count - 1
            CName = vbNullString
            CName = Ary_SheetName(i).ToString

            Globals.ThisAddIn.Application.Sheets(CName).Select()

            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets(Me.Org_SheetName).Select()
            k = 0
            ' The paste goes one column past the used range. For example, if the sheet uses A:D,
            ' the count is 4 and the paste starts at column 5 (E). If that block has 3 columns,
            ' the next one starts at H. This lines up only when the used range starts at column A.
            k = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            k = k + 1
            Globals.ThisAddIn.Application.Cells(1, k).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()
        Next
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' Sheets are deleted only after every copy is done. DisplayAlerts is off, so Excel does
        ' not ask to confirm each delete, and clearing CutCopyMode drops the pending copy first.
        For i = 0 To Ary_SheetName.Count - 1
            CName = vbNullString
            CName = Ary_SheetName(i).ToString
            Globals.ThisAddIn.Application.Sheets(CName).Select()
            Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
        Next

        Globals.ThisAddIn.Application.Sheets(Me.Org_SheetName).Select()

        Globals.ThisAddIn.Application.Range("A1").Select()
        Try
            Try
                ' Only 2 to 5 periods have a routine. A count of 1 or more than 5 goes straight to
                ' formatting, and errors inside the Cond routines are swallowed.
                If Ary_AddPeriod.Count = 5 Then
                    Cond5()
                ElseIf Ary_AddPeriod.Count = 4 Then
                    Cond4()
                ElseIf Ary_AddPeriod.Count = 3 Then
                    Cond3()
                ElseIf Ary_AddPeriod.Count = 2 Then
                    Cond2()
                End If
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Dim Cellvalue As String = Nothing
            ' Walks header columns 50 down to 1, so columns past 50 are left unformatted. An empty
            ' header leaves Cellvalue as Nothing, so Contains throws and the catch skips that
            ' column. String.Contains is case-sensitive whatever Option Compare is set to.
            For iCellrow = 50 To 1 Step -1
                ' Using row and colunn to get active cell. 

                Cellvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iCellrow).Value
                Try

                    If Cellvalue.Contains("Period_Analysis") Then


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iCellrow).Select()
                        Dim Act_name As Object
                        ' The header cell's address goes through REMOVEALPHA, and the result names
                        ' the whole column that gets formatted.
                        Act_name = Globals.ThisAddIn.Application.Selection.Address
                        Act_name = REMOVEALPHA(Act_name)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Act_name & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    Else

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iCellrow).Select()
                        Dim Act_name As Object
                        Act_name = Globals.ThisAddIn.Application.Selection.Address
                        Act_name = REMOVEALPHA(Act_name)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Act_name & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Right-aligned columns whose header contains "Cnt" keep their number
                        ' format. Every other non-period column gets the Comma style.
                        If Cellvalue.Contains("Cnt") Then
                        Else
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    End If

                Catch ex As Exception

                End Try

            Next
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter


            EmpCol()
            EmpRow()
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception

        End Try
        ' Reached even when the Cond or formatting steps fail, because the outer Try swallows
        ' their errors. Alerts and screen updating are switched back on only after the form
        ' closes.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
SetNewwidth:

    End Sub


    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Cancel clears the modified flag that OK may have set. It also turns alerts and screen
        ' updating back on in case they were left off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        Try
            ' The BI state wins over the TS state, and with both off the default help file is
            ' used. Every branch opens the same topic.
            If eCAAT_BI_SelectState Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ByPeriodComparitive.html")
            ElseIf eCAAT_TS_SelectState Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ByPeriodComparitive.html")

            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByPeriodComparitive.html")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Try

            ' Val reads the leading number and gives 0 for text that is not numeric. For example,
            ' max 5 with increment 10 is refused here.
            If Val(txtResultMaxValue.Text) < Val(txtResultIncrementValue.Text) Then
                MessageBox.Show("Please change the increment interval to lesser than max interval", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try

            ' The trimmed text is converted to a number for the test. Non-numeric text throws, the
            ' catch swallows it and the next check still runs.
            If Trim(txtResultMaxValue.Text) <= 0 Then
                MessageBox.Show("Please change the max interval to >1.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' An empty increment passes the first check, since Val gives 0, and is stopped here
        ' instead.
        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim str As Integer
            str = 0
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()
            ' Direct conversion of the text throws on non-numeric input, which lands in the
            ' "Please set Stratums" catch.
            Dim n As Integer = txtResultMinValue.Text
            Dim X As Integer = txtResultMaxValue.Text 'ResultrangeMax
            Dim rownum As Integer
            Dim j As Integer
            Dim count As Integer = 0
            Dim MinInterval As Integer = Val(txtResultMinValue.Text)
            Dim MaxInterval As Integer = Val(txtResultMaxValue.Text)
            Dim Increment As Integer = Val(txtResultIncrementValue.Text)
            ' Worked example: min 0, max 35, increment 10 gives j = 0, 10, 20 and 30, so four rows
            ' are added. The last row is then overwritten with 35.
            For j = MinInterval To MaxInterval Step Increment
                rownum = dgIntervals.Rows.Add()
                str = rownum
                count = count + 1
                ' The 100th row clears the grid, so at most 99 bounds survive. This limit also
                ' ends a zero increment, which would otherwise repeat the same j without end.
                If count >= 100 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                With dgIntervals
                    .Rows(str).Cells(0).Value = IIf(InStr(j, ".") > 0, Format(j, "###################0.00"), j)
                    ' gLowerBound gets each value as it is added and is not cleared here. Its last
                    ' entry is the last j, not the max written below.
                    gLowerBound.Add(.Rows(str).Cells(0).Value)
                End With
            Next
            ' The final row is set to the max so the top bound equals the max box even when the
            ' step overshoots or falls short of it.
            dgIntervals.Rows(str).Cells(0).Value = X
        Catch ex As Exception
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub cmbAgFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAgFld.SelectedIndexChanged
        dgIntervals.Rows.Clear()
        Dataconn()
        Dim MinAge As String
        Dim MaxAge As String
        ' The field name comes from the combo text, inside brackets. DataExecution leaves its
        ' answer in resultqry, so each result is read straight after its own call, before the next
        ' query replaces it.
        Dim Qry As Object = "select min([" & sender.text & "]) from [" & tabname & "]"
        DataExecution(s, Qry)
        MinAge = resultqry

        Qry = "select max([" & sender.text & "]) from [" & tabname & "]"
        DataExecution(s, Qry)
        MaxAge = resultqry
        txtAgMin.Value = CDate(MinAge) ' Value, not Text: Mono parses Text with the picker's format and throws
        txtAgMax.Value = CDate(MaxAge)
        ' Setting AgingDate.Value raises AgingDate_ValueChanged, which works out the day span once;
        ' the line below then sets it again from the same min and max.
        AgingDate.Value = CDate(MaxAge)

        Dim j As Integer
        ' Worked example: a max 45 days after the min puts 45 in the max box. An empty or non-date
        ' result makes CDate throw, and nothing here catches it.
        j = DateDiff(DateInterval.Day, CDate(MinAge), CDate(MaxAge))
        txtResultMaxValue.Text = j
    End Sub

    Private Sub AgingDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgingDate.ValueChanged
        Dim MinAge As String
        Dim MaxAge As String
        ' Both dates are read from the pickers' display text, so the span depends on the display
        ' format. Text that CDate cannot read goes to the fallback below.
        MinAge = txtAgMin.Text
        MaxAge = AgingDate.Text
        Dim j As Integer
        Try
            j = DateDiff(DateInterval.Day, CDate(MinAge), CDate(MaxAge))
            txtResultMaxValue.Text = j
        Catch ex As Exception
            ' Fallback for day-first text such as dd-MM-yyyy: the hyphens are removed and the
            ' parts rebuilt as MM/dd/yyyy. CDate then reads that with the current culture, so it
            ' only gives the right day where month comes first. Text this cannot read, such as the
            ' empty text of the minimum date before a field is chosen, leaves the span as it was.
            Try
                MinAge = MinAge.Replace("-", "")
                MaxAge = MaxAge.Replace("-", "")
                Dim D As String
                Dim M As String
                Dim Y As String
                Dim FormatDT As String
                ' After the hyphens are removed, ddMMyyyy text has the day at offset 0, the month
                ' at 2 and the year at 4. Text shorter than eight characters makes Substring throw
                ' into the inner catch.
                D = MinAge.Substring(0, 2)
                M = MinAge.Substring(2, 2)
                Y = MinAge.Substring(4, 4)
                FormatDT = M & "/" & D & "/" & Y
                MinAge = FormatDT
                D = MaxAge.Substring(0, 2)
                M = MaxAge.Substring(2, 2)
                Y = MaxAge.Substring(4, 4)
                FormatDT = M & "/" & D & "/" & Y
                MaxAge = FormatDT
                j = DateDiff(DateInterval.Day, CDate(MinAge), CDate(MaxAge))
                txtResultMaxValue.Text = j
            Catch ex1 As Exception
            End Try
        End Try

    End Sub
End Class
