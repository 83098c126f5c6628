' Drives the condition rows of the exception report form: each row's operator choice and
' value/column mode decide which input boxes are shown or enabled, and ConvertConditionVal turns
' the chosen caption into an SQL operator. Option Compare Text makes every string comparison in
' the file case-insensitive, including the Select Case and the SelectedItem checks. Choosing
' column mode in row 1 replaces the operator list with one that fits the column's type, and falls
' back to value mode when there is no column to compare against. The rest of the file covers help
' topics, the tip dialog, the switch for 3D monthly reports, and removing empty columns from the
' active Excel sheet.
Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports WINCER_PF
Imports Microsoft
Imports Newtonsoft.Json


Partial Public Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a condition caption shown in the operator combos to SQL text. Because of Option Compare
    ''' Text, "is equal" also gives "=". Captions that are not listed come back unchanged, so
    ''' "Matches" returns "Matches".
    ''' </summary>
    Public Function ConvertConditionVal(ByVal convert As String) As String
        Select Case convert
            Case "Is between"
                Return "between"
            Case "Is not between"
                Return "not between"
            Case "Is equal"
                Return "="
            Case "Is not equal"
                Return "<>"
            Case "Is greater than"
                Return ">"
            Case "Is less than"
                Return "<"
            Case "Is greater than or equal"
                Return ">="
            Case "Is less than or equal"
                Return "<="
            Case "Is like"
                Return "like"
            Case "Is not like"
                Return "not like"
            Case "Is blank"
                Return "IS NULL"
            Case "Is not blank"
                Return "IS NOT NULL"

            ' "Begins" and "Ends" both give the same "%" wildcard, so the result alone cannot tell
            ' them apart.
            Case "Begins"
                Return "%"

            Case "Ends"
                Return "%"
            ' "Contains" keeps its caption when Svr_sCAAT_Active is set and becomes "=" otherwise.
            Case "Contains"
                If Server_Connection.Svr_sCAAT_Active = True Then
                    Return convert
                Else
                    Return "="
                End If
            Case Else
                Return convert
        End Select

    End Function

    Private Sub cmb_Action1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Action1.SelectedIndexChanged
        ' These are re-enabled on every change so that leaving "Is blank" or "Is not blank" makes them
        ' editable again.
        tb_Con1.Enabled = True
        tb_Between1.Enabled = True
        ' The second ("between") box and its two labels appear only when the row compares against
        ' a typed value or a date, not a column.
        If cmb_Action1.SelectedItem = "Is between" Or cmb_Action1.SelectedItem = "Is not between" Then
            If rbtn_Value1.Checked = True Or rbtn_Dates1.Checked = True Then
                tb_Between1.Visible = True
                Lb_Con1Value1.Visible = True
                Lb_Con1Value2.Visible = True
            Else
                tb_Between1.Visible = False
                Lb_Con1Value1.Visible = False
                Lb_Con1Value2.Visible = False
            End If
        ElseIf cmb_Action1.SelectedItem = "Is blank" Or cmb_Action1.SelectedItem = "Is not blank" Then
            tb_Con1.Enabled = False
            tb_Between1.Enabled = False
        Else
            tb_Between1.Visible = False
            Lb_Con1Value1.Visible = False
            Lb_Con1Value2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors cmb_Action1_SelectedIndexChanged for condition row 2, including re-enabling the
    ''' boxes first so that leaving a blank test makes them editable again.
    ''' </summary>
    Private Sub cmb_Action2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Action2.SelectedIndexChanged
        tb_Con2.Enabled = True
        tb_Between2.Enabled = True
        If cmb_Action2.SelectedItem = "Is between" Or cmb_Action2.SelectedItem = "Is not between" Then
            If rbtn_Value2.Checked = True Or rbtn_Dates2.Checked = True Then
                tb_Between2.Visible = True
                Lb_Con2_Value1.Visible = True
                Lb_Con2_Value2.Visible = True
            Else
                tb_Between2.Visible = False
                Lb_Con2_Value1.Visible = False
                Lb_Con2_Value2.Visible = False
            End If
        ElseIf cmb_Action2.SelectedItem = "Is blank" Or cmb_Action2.SelectedItem = "Is not blank" Then
            tb_Con2.Enabled = False
            tb_Between2.Enabled = False
        Else
            tb_Between2.Visible = False
            Lb_Con2_Value1.Visible = False
            Lb_Con2_Value2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors cmb_Action1_SelectedIndexChanged for condition row 3.
    ''' </summary>
    Private Sub cmb_Action3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Action3.SelectedIndexChanged
        tb_Con3.Enabled = True
        tb_Between3.Enabled = True
        If cmb_Action3.SelectedItem = "Is between" Or cmb_Action3.SelectedItem = "Is not between" Then
            If rbtn_Value3.Checked = True Or rbtn_Dates3.Checked = True Then
                tb_Between3.Visible = True
                Lb_Con3_Value1.Visible = True
                Lb_Con3_Value2.Visible = True
            Else
                tb_Between3.Visible = False
                Lb_Con3_Value1.Visible = False
                Lb_Con3_Value2.Visible = False
            End If
        ElseIf cmb_Action3.SelectedItem = "Is blank" Or cmb_Action3.SelectedItem = "Is not blank" Then
            tb_Con3.Enabled = False
            tb_Between3.Enabled = False
        Else
            tb_Between3.Visible = False
            Lb_Con3_Value1.Visible = False
            Lb_Con3_Value2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked. Only the checked case acts: it swaps
    ''' the column combo for the free-text box, and shows the between box only for the two between
    ''' operators.
    ''' </summary>
    Private Sub rbtn_Value1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_Value1.CheckedChanged
        If rbtn_Value1.Checked = True Then
            cmb_Con1.Visible = False
            tb_Con1.Visible = True
            If cmb_Action1.SelectedItem = "Is between" Or cmb_Action1.SelectedItem = "Is not between" Then
                If rbtn_Value1.Checked = True Then
                    tb_Between1.Visible = True
                Else
                    tb_Between1.Visible = False
                End If
            Else
                tb_Between1.Visible = False
            End If
        End If
    End Sub

    Private Sub rbtn_Column1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_Column1.CheckedChanged
        If rbtn_Column1.Checked = True Then
            ' Nothing more is done until a column is selected in cmb_column1.
            If cmb_column1.SelectedItem Is Nothing Then Exit Sub
            ' selected_item is a form-level field, so it is overwritten here and carries this
            ' column name beyond this handler.
            selected_item = cmb_column1.SelectedItem.ToString
            ' A date column gets only the six plain comparison operators. Items.Clear also removes
            ' the current selection, so the user must choose an operator again.
            If gCFDate.Contains(selected_item) = True Then
                ' An empty cmb_Con1 means there is no other column to compare against. Checking
                ' rbtn_Value1 then returns the row to value mode through
                ' rbtn_Value1_CheckedChanged, which shows tb_Con1 again.
                If cmb_Con1.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Date field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value1.Checked = True
                    Exit Sub
                Else
                    tb_Between1.Visible = False
                    If rbtn_Column1.Checked = True Then
                        cmb_Con1.Visible = True
                        tb_Con1.Visible = False
                    End If
                    cmb_Action1.Items.Clear()
                    cmb_Action1.Items.Add("Is equal")
                    cmb_Action1.Items.Add("Is not equal")
                    cmb_Action1.Items.Add("Is greater than")
                    cmb_Action1.Items.Add("Is less than")
                    cmb_Action1.Items.Add("Is greater than or equal")
                    cmb_Action1.Items.Add("Is less than or equal")
                End If
            End If
            ' Numeric columns get the same six-operator list as date columns.
            If gCFNum.Contains(selected_item) = True Then
                If cmb_Con1.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Numeric field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value1.Checked = True
                    Exit Sub
                Else
                    tb_Between1.Visible = False
                    If rbtn_Column1.Checked = True Then
                        cmb_Con1.Visible = True
                        tb_Con1.Visible = False
                    End If
                    cmb_Action1.Items.Clear()
                    cmb_Action1.Items.Add("Is equal")
                    cmb_Action1.Items.Add("Is not equal")
                    cmb_Action1.Items.Add("Is greater than")
                    cmb_Action1.Items.Add("Is less than")
                    cmb_Action1.Items.Add("Is greater than or equal")
                    cmb_Action1.Items.Add("Is less than or equal")
                End If
            End If
            ' Text columns get the pattern operators instead. ConvertConditionVal turns "Begins"
            ' and "Ends" into "%".
            If gCFStr.Contains(selected_item) = True Then
                If cmb_Con1.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Text field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value1.Checked = True
                    Exit Sub
                Else

                    tb_Between1.Visible = False

                    If rbtn_Column1.Checked = True Then
                        cmb_Con1.Visible = True
                        tb_Con1.Visible = False
                    End If
                    cmb_Action1.Items.Clear()
                    cmb_Action1.Items.Add("Is like")
                    cmb_Action1.Items.Add("Is not like")
                    cmb_Action1.Items.Add("Begins")
                    cmb_Action1.Items.Add("Ends")
                End If
            End If
        End If
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' No help is shown when Svr_sCAAT_Active is set. Otherwise the BI state is checked before
        ' Sampling_Status, so BI mode always uses gReHelpFile_BI.
        If Server_Connection.Svr_sCAAT_Active = False Then
            If (eCAAT_BI_SelectState = True) Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ExceptionReport.html")
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Exceptions.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExceptionsReport.html")
                End If
            End If
        End If
    End Sub


    Private Sub rbtn_and1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_and1.CheckedChanged

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it is closed.
        Using frm As New Frm_TipOftheDay()
            frm.ShowDialog()
        End Using

    End Sub

    Private Sub Chk_3DReports_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked Then
            ' Monthly 3D reports need a date field. Without one, the box is unchecked again.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            Else
                ' 3D reports can only go to an Excel sheet, so both output options are locked on
                ' that choice, and an existing workbook is chosen through ExcelSheetLoc_NewWB
                ' before the monthly-report dialog opens modally.
                Rb_ResultForm.Checked = False
                Rb_ResultForm.Enabled = False
                Rb_ExcelSheet.Checked = True
                Rb_ExcelSheet.Enabled = False
                ExcelSheetLoc_NewWB = "Old_WB"
                Dim _3DMonthlyReports As New Frm_3DMonthlyReports
                _3DMonthlyReports.ShowDialog()
            End If
        ElseIf Chk_3DReports.Checked = False Then
            ' Unchecking returns to the default result-form output and unlocks both options.
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the empty columns of the active Excel sheet. Any error is caught and ignored, so a
    ''' failure partway through leaves the columns already deleted gone and the rest untouched.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim lastcolumn As Long
            ' UsedRange.Columns.Count is the width of the used range, not the index of its last
            ' column. So if the used range starts after column A, columns at its right end are
            ' never reached.
            lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' The loop runs right to left so that deleting a column does not shift the columns
            ' still to be checked. For example, with 5 columns and column 3 deleted, columns 2 and
            ' 1 keep their indexes.
            For kount2 As Long = lastcolumn To 1 Step -1
                ' CountA returns 0 only when no cell in the whole column holds anything, including
                ' formulas that return empty text.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(kount2)) = 0 Then 'column is empty

                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, kount2).value Is DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(kount2).EntireColumn.Delete()
                    End If
                End If
            Next kount2
        Catch ex As Exception

        End Try


    End Sub

End Class
