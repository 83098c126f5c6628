' Stamps the current date, time or both into the Excel workbook hosting the add-in, either into
' the active cell or down a new column after the fields listed in gCFOrderFields. The OK handler
' reads the radio buttons and the two format combo boxes, writes Now and sets each cell's
' NumberFormat. Alerts and screen updating are switched off while writing and back on when done.
' The checkbox and radio handlers only show or hide the format boxes and their labels, and the
' help and tip buttons open support windows chosen by the shared mode flags.
Option Compare Text
Imports System.Reflection
Public Class Frm_InsertTimestamp


    Private Sub Frm_InsertTimestamp_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' QuickTip is shared state outside this form, and every branch sets the same caption
        ' whichever mode flag is on.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Insert Timestamp"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Insert Timestamp"
        Else
            QuickTip = "Insert Timestamp"
        End If
        ' Preselecting the first entry keeps SelectedItem from being Nothing when OK is pressed
        ' before the user picks a format.
        cb_Formats.SelectedIndex = 0
        Cb_TimeFormat.SelectedIndex = 0
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Both settings stay off for the whole write so Excel neither redraws after each cell nor
        ' raises prompts.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim curDateTimeFormat As String = Nothing

            If Rb_SelectedCell.Checked = True Then
                ' A non-Nothing value means the active cell is not empty, so the stamp would
                ' overwrite data and the user is offered a new column instead.
                If Globals.ThisAddIn.Application.ActiveCell.Value(Missing.Value) IsNot Nothing Then
                    Dim ErrMsg As Object = MessageBox.Show("An empty cell has not been selected. Do you want to paste the timestamp in 2nd row of a new column?", _
                   "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If ErrMsg = Windows.Forms.DialogResult.Yes Then

                        Dim l_LastUsed As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                        If gREeCAATDemo = True Then
                            If l_LastUsed > 5000 Then l_LastUsed = 5000
                        End If
                        ' The new column is the first one after the ordered field list, for
                        ' example column 5 (E) when gCFOrderFields holds four entries, and only
                        ' its row 2 is stamped.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, gCFOrderFields.Count + 1).Select()

                        If Rb_date.Checked = True Then

                            curDateTimeFormat = cb_Formats.SelectedItem.ToString

                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Now
                            Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat

                        ElseIf Rb_Time.Checked = True Then

                            curDateTimeFormat = Cb_TimeFormat.SelectedItem.ToString
                            Globals.ThisAddIn.Application.ActiveCell.Value(Missing.Value) = Now
                            Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat

                        ElseIf Rb_Both.Checked = True Then

                            ' The date and time patterns are joined with a space, so for instance
                            ' "dd/mm/yyyy" and "hh:mm" give the format "dd/mm/yyyy hh:mm".
                            curDateTimeFormat = cb_Formats.SelectedItem.ToString & " " & Cb_TimeFormat.SelectedItem.ToString
                            Globals.ThisAddIn.Application.ActiveCell.Value(Missing.Value) = Now
                            Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat
                        End If

                    Else
                        ' After closing, execution still continues to the A1 selection and Dispose
                        ' below.
                        Me.Close()
                    End If

                Else
                    ' An empty active cell is stamped in place with no prompt.
                    If Rb_date.Checked = True Then

                        curDateTimeFormat = cb_Formats.SelectedItem.ToString

                        Globals.ThisAddIn.Application.ActiveCell.value(Missing.Value) = Now
                        Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat

                    ElseIf Rb_Time.Checked = True Then

                        curDateTimeFormat = Cb_TimeFormat.SelectedItem.ToString
                        Globals.ThisAddIn.Application.ActiveCell.value(Missing.Value) = Now
                        Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat

                    ElseIf Rb_Both.Checked = True Then

                        curDateTimeFormat = cb_Formats.SelectedItem.ToString & " " & Cb_TimeFormat.SelectedItem.ToString
                        Globals.ThisAddIn.Application.ActiveCell.value(Missing.Value) = Now
                        Globals.ThisAddIn.Application.ActiveCell.NumberFormat = curDateTimeFormat
                    End If
                End If
            ElseIf Rb_SelectColumn.Checked = True Then
                Dim l_LastUsed As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                ' When the flag is set, the fill stops at row 5000 however many rows are used.
                If gREeCAATDemo = True Then
                    If l_LastUsed > 5000 Then l_LastUsed = 5000
                End If

                Dim i As Integer = 0
                Dim colflag As String

                Dim j As Integer
                ' Because Option Compare Text is on, the match ignores case. i ends as one plus
                ' the index of the last "Timestamp" entry, or 0 when there is none.
                For j = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields.Item(j).ToString = "Timestamp" Then
                        i = j + 1
                    End If
                Next


                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                ' Row 1 of the new column receives whatever header text CheckListOfFieldName
                ' returns for "Timestamp".
                colflag = CheckListOfFieldName("Timestamp")
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1).value = colflag
                Globals.ThisAddIn.Application.Columns(gCFOrderFields.Count + 1).entirecolumn.select()
                ' Rows 2 to l_LastUsed get the stamp, with row 1 left as the header. If fewer than
                ' two rows are used, the loop body never runs and only the header is written.
                For r As Integer = 2 To l_LastUsed
                    If Rb_date.Checked = True Then

                        curDateTimeFormat = cb_Formats.SelectedItem.ToString

                        ' Now is read again for every row, so a long fill can carry slightly
                        ' different times from top to bottom.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).Value = Now
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).NumberFormat = curDateTimeFormat

                    ElseIf Rb_Time.Checked = True Then

                        curDateTimeFormat = Cb_TimeFormat.SelectedItem.ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).Value = Now
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).NumberFormat = curDateTimeFormat

                    ElseIf Rb_Both.Checked = True Then
                        curDateTimeFormat = cb_Formats.SelectedItem.ToString & " " & Cb_TimeFormat.SelectedItem.ToString
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).Value = Now
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r, gCFOrderFields.Count + 1).NumberFormat = curDateTimeFormat
                    End If
                Next

                ' Autofit widens the columns so the formatted stamps show instead of overflow
                ' marks.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            End If

            ' A1 is selected before the form is released so the sheet is not left with the whole
            ' new column selected.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Me.Dispose()
            ' Alerts and screen updating are turned back on here and in the Catch, so Excel is not
            ' left with them off. Any exception is shown to the user once they are restored.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Restoring both settings before the message box means a failure part-way through a
            ' column fill still leaves Excel usable, with any rows already written kept.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel also restores alerts and screen updating, because OK may have switched them off
    ''' before an exception.
    ''' </summary>
    Private Sub Btn_Cancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    Private Sub Chk_Date_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Date.CheckedChanged
        If Chk_Date.Checked = True Then
            cb_Formats.Visible = True
        ElseIf Chk_Date.Checked = False Then
            cb_Formats.Visible = False
        End If
    End Sub

    Private Sub Chk_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Time.CheckedChanged
        If Chk_Time.Checked = True Then
            Cb_TimeFormat.Visible = True
        ElseIf Chk_Time.Checked = False Then
            Cb_TimeFormat.Visible = False
        End If
    End Sub

    Private Sub Chk_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_All.CheckedChanged
        ' Setting Chk_Date and Chk_Time also fires their own CheckedChanged handlers, which set
        ' the same visibility as the lines that follow.
        If Chk_All.Checked = True Then
            Chk_Date.Checked = True
            Chk_Time.Checked = True
            cb_Formats.Visible = True
            Cb_TimeFormat.Visible = True
        ElseIf Chk_All.Checked = False Then
            Chk_Date.Checked = False
            Chk_Time.Checked = False
            cb_Formats.Visible = False
            Cb_TimeFormat.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler hides its controls when its button is unchecked. Label1 and cb_Formats
    ''' are shared with Rb_Both, so both handlers change them when the choice switches.
    ''' </summary>
    Private Sub Rb_date_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_date.CheckedChanged
        If Rb_date.Checked = True Then
            Label1.Visible = True
            cb_Formats.Visible = True
        ElseIf Rb_date.Checked = False Then
            Label1.Visible = False
            cb_Formats.Visible = False
        End If
    End Sub

    Private Sub Rb_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Time.CheckedChanged
        If Rb_Time.Checked = True Then
            Label2.Visible = True
            Cb_TimeFormat.Visible = True
        ElseIf Rb_Time.Checked = False Then
            Label2.Visible = False
            Cb_TimeFormat.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Both format boxes are needed here because the OK handler joins the date and time patterns
    ''' for this option.
    ''' </summary>
    Private Sub Rb_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Both.CheckedChanged
        If Rb_Both.Checked = True Then
            Label1.Visible = True
            cb_Formats.Visible = True
            Label2.Visible = True
            Cb_TimeFormat.Visible = True
        ElseIf Rb_Both.Checked = False Then
            Label1.Visible = False
            cb_Formats.Visible = False
            Label2.Visible = False
            Cb_TimeFormat.Visible = False

        End If
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is checked before the TS flag, so if both are set the BI help file is used.
        ' All three files open the same topic page.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InsertTimeStamp.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "InsertTimeStamp.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "InsertTimeStamp.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog is closed.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class
