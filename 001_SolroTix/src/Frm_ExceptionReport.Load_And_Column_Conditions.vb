' Drives the condition part of the exception report form. On load it resets the monthly report
' settings, fills the first column picker from the global field lists and selects its first entry,
' which cascades through the column 1, 2 and 3 change handlers. Each column handler passes every
' other field on to the next column picker, fills the condition picker with the other fields of
' the same type (date, numeric, text or money), and gives the action picker the comparisons for
' that type. The handlers share the fields Sel_index and Fieldslst and overwrite them, so their
' values reflect whichever handler ran last. The radio button handlers switch each condition
' between a typed value in a text box and another column in a combo box. Option Compare Text makes
' the string = comparisons here ignore case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Core

Partial Public Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the quick tip, clears earlier report state and pickers, and fills the column pickers
    ''' through the selection cascade. Only sampling outside BI select mode gives "Sampling -
    ''' Exceptions". BI select mode gives "Exceptions" even while sampling is on.
    ''' </summary>
    Private Sub Frm_ExceptionReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState Then
            QuickTip = "Exceptions"
        Else
            If Sampling_Status = True Then
                QuickTip = "Sampling - Exceptions"
            Else
                QuickTip = "Exceptions"
            End If
        End If
        ' Resets the monthly report globals so a previous run's choices do not carry into this
        ' form. The three totals and pivot flags are held as the strings "False" and "True", not
        ' as Booleans.
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"
        cmb_column1.Items.Clear()
        cmb_column3.Items.Clear()
        cmb_column3.Items.Clear()
        cmb_Con1.Items.Clear()
        cmb_Con2.Items.Clear()
        cmb_Con3.Items.Clear()

        ' The second between boxes and the value labels stay hidden until a radio handler shows
        ' them for a between action.
        tb_Between1.Visible = False
        tb_Between2.Visible = False
        tb_Between3.Visible = False
        Lb_Con1Value1.Visible = False
        Lb_Con1Value2.Visible = False

        Lb_Con2_Value1.Visible = False
        Lb_Con2_Value2.Visible = False
        Lb_Con3_Value1.Visible = False
        Lb_Con3_Value2.Visible = False
        Try

            cmb_column1.Items.Clear()
            ' The ordered field list is used only when it has as many entries as the full list.
            ' For example, 5 fields with 5 ordered use the ordered names, while 5 fields with 4
            ' ordered fall back to gCFAllFields in its own order.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i As Integer = 0 To gCFAllFields.Count - 1
                    cmb_column1.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1
                    cmb_column1.Items.Add(gCFAllFields(i))
                Next
            End If

            ' Selecting index 0 raises cmb_column1_SelectedIndexChanged, which selects index 0 in
            ' column 2, which in turn fills column 3. All three levels are populated here. With no
            ' fields, or fewer than two columns, one step throws, and the empty Catch leaves the
            ' form with whatever was already filled.
            cmb_column1.SelectedIndex = 0
        Catch ex As Exception

        End Try
        ' Value mode is the default. It is switched to dates only when the first selected column
        ' is a date field.
        rbtn_Value1.Checked = True
        Try
            ' With no fields, SelectedItem is Nothing and ToString throws. The Catch then leaves
            ' value mode checked.
            If gCFDate.Contains(cmb_column1.SelectedItem.ToString()) = True Then
                rbtn_Dates1.Checked = True
                rbtn_Value1.Checked = False
                rbtn_Column1.Checked = False
            End If
        Catch ex As Exception

        End Try

        ' Sampling runs must write to an Excel sheet, so the result form option is both unchecked
        ' and disabled. Otherwise it becomes the default and is enabled again.
        If Sampling_Status = True Then
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
        Else
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Checked = False
        End If
        ' Cp takes the active workbook's name. This line is outside any Try, so it throws if Excel
        ' has no active workbook.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' eLambda_Status is compared as a string. It forces Excel sheet output even when not
        ' sampling, but leaves Rb_ResultForm enabled.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the modified-template flag and closes the form. It then turns Excel alerts and screen
    ''' updating back on, whatever state they were left in.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Builds column 2 from every column 1 item except the selection. For example, items A, B and C
    ''' with B selected give column 2 the items A and C. Because of Option Compare Text, an item
    ''' that differs from the selection only in case is dropped as well.
    ''' </summary>
    Private Sub cmb_column1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_column1.SelectedIndexChanged

        cmb_column2.Items.Clear()
        Fieldslst.Clear()
        cmb_Con1.Items.Clear()

        ' Sel_index is shared with the column 2 and 3 handlers, which overwrite it when the
        ' cascade reaches them.
        Sel_index = cmb_column1.SelectedItem.ToString()
        For i As Integer = 0 To cmb_column1.Items.Count - 1
            If cmb_column1.Items(i) = Sel_index Then
            Else
                Fieldslst.Add(cmb_column1.Items(i))
            End If
        Next
        cmb_column2.Items.Clear()
        For i As Integer = 0 To Fieldslst.Count - 1
            cmb_column2.Items.Add(Fieldslst(i))
        Next


        ' The four type lists are checked one after another, not as alternatives. If a field is in
        ' more than one list, the last matching block decides the pickers, because each block
        ' clears them first. A field in no list leaves cmb_Con1 empty and cmb_Action1 holding its
        ' previous actions.
        If gCFDate.Contains(Sel_index) Then
            ' Setting Checked runs rbtn_Dates1_CheckedChanged at once. That handler swaps the
            ' condition combo for the text box.
            Try
                rbtn_Dates1.Checked = True
            Catch ex As Exception

            End Try
            ' Holds the other date fields that can be compared against. For example, with dates
            ' OrderDate and ShipDate and OrderDate selected, only ShipDate is listed.
            cmb_Con1.Items.Clear()
            For i As Integer = 0 To gCFDate.Count - 1
                If gCFDate(i) = Sel_index Then
                    Continue For
                End If

                cmb_Con1.Items.Add(gCFDate(i))
            Next
            cmb_Action1.Items.Clear()
            cmb_Action1.Items.Add("Is between")
            cmb_Action1.Items.Add("Is not between")
            cmb_Action1.Items.Add("Is equal")
            cmb_Action1.Items.Add("Is greater than")
            cmb_Action1.Items.Add("Is less than")
            cmb_Action1.Items.Add("Is greater than or equal")
            cmb_Action1.Items.Add("Is less than or equal")
            cmb_Action1.Items.Add("Is blank")
            cmb_Action1.Items.Add("Is not blank")
        End If

        If gCFNum.Contains(Sel_index) Then
            Try
                rbtn_Value1.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con1.Items.Clear()
            For i As Integer = 0 To gCFNum.Count - 1
                If gCFNum(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con1.Items.Add(gCFNum(i))
            Next
            cmb_Action1.Items.Clear()
            cmb_Action1.Items.Add("Is between")
            cmb_Action1.Items.Add("Is not between")
            cmb_Action1.Items.Add("Is equal")
            cmb_Action1.Items.Add("Is not equal")
            cmb_Action1.Items.Add("Is greater than")
            cmb_Action1.Items.Add("Is less than")
            cmb_Action1.Items.Add("Is greater than or equal")
            cmb_Action1.Items.Add("Is less than or equal")
            cmb_Action1.Items.Add("Is blank")
            cmb_Action1.Items.Add("Is not blank")
        End If

        If gCFStr.Contains(Sel_index) Then
            Try
                rbtn_Value1.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con1.Items.Clear()
            For i As Integer = 0 To gCFStr.Count - 1
                If gCFStr(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con1.Items.Add(gCFStr(i))
            Next
            cmb_Action1.Items.Clear()
            cmb_Action1.Items.Add("Is like")
            cmb_Action1.Items.Add("Is not like")
            cmb_Action1.Items.Add("Is blank")
            cmb_Action1.Items.Add("Is not blank")
            cmb_Action1.Items.Add("Begins")
            cmb_Action1.Items.Add("Ends")
            cmb_Action1.Items.Add("Contains")
        End If

        ' The money block leaves the radio buttons as they were. It only rebuilds the condition
        ' and action lists.
        If gCFMoney.Contains(Sel_index) Then
            cmb_Con1.Items.Clear()

            For i As Integer = 0 To gCFMoney.Count - 1
                If gCFMoney(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con1.Items.Add(gCFMoney(i))
            Next
            cmb_Action1.Items.Clear()
            cmb_Action1.Items.Add("Is between")
            cmb_Action1.Items.Add("Is not between")
            cmb_Action1.Items.Add("Is equal")
            cmb_Action1.Items.Add("Is not equal")
            cmb_Action1.Items.Add("Is greater than")
            cmb_Action1.Items.Add("Is less than")
            cmb_Action1.Items.Add("Is greater than or equal")
            cmb_Action1.Items.Add("Is less than or equal")
            cmb_Action1.Items.Add("Is blank")
            cmb_Action1.Items.Add("Is not blank")
        End If
        ' This continues the cascade into cmb_column2_SelectedIndexChanged. With only one field,
        ' column 2 is empty and this throws; during load, the Try in Frm_ExceptionReport_Load
        ' catches it.
        cmb_column2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same pattern one level down: column 3 gets column 2's items minus the selection. For
    ''' example, fields A, B and C with A in column 1 and B in column 2 leave only C for column 3.
    ''' </summary>
    Private Sub cmb_column2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_column2.SelectedIndexChanged

        cmb_column3.Items.Clear()
        Fieldslst.Clear()
        cmb_Con2.Items.Clear()

        ' The text taken from column 2 replaces column 1's value in Sel_index. Anything that reads
        ' Sel_index later sees the most recently changed column.
        Sel_index = cmb_column2.SelectedItem.ToString()
        For i As Integer = 0 To cmb_column2.Items.Count - 1
            If cmb_column2.Items(i) = Sel_index Then
            Else
                Fieldslst.Add(cmb_column2.Items(i))
            End If
        Next
        cmb_column3.Items.Clear()
        For i As Integer = 0 To Fieldslst.Count - 1
            cmb_column3.Items.Add(Fieldslst(i))
        Next
        If gCFDate.Contains(Sel_index) Then
            Try
                rbtn_Dates2.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con2.Items.Clear()
            For i As Integer = 0 To gCFDate.Count - 1
                If gCFDate(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con2.Items.Add(gCFDate(i))
            Next
            cmb_Action2.Items.Clear()
            cmb_Action2.Items.Add("Is between")
            cmb_Action2.Items.Add("Is not between")
            cmb_Action2.Items.Add("Is equal")
            cmb_Action2.Items.Add("Is not equal")
            cmb_Action2.Items.Add("Is greater than")
            cmb_Action2.Items.Add("Is less than")
            cmb_Action2.Items.Add("Is greater than or equal")
            cmb_Action2.Items.Add("Is less than or equal")
            cmb_Action2.Items.Add("Is blank")
            cmb_Action2.Items.Add("Is not blank")
        End If

        If gCFNum.Contains(Sel_index) Then
            Try
                rbtn_Value2.Checked = True

            Catch ex As Exception

            End Try
            cmb_Con2.Items.Clear()
            For i As Integer = 0 To gCFNum.Count - 1
                If gCFNum(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con2.Items.Add(gCFNum(i))
            Next
            cmb_Action2.Items.Clear()
            cmb_Action2.Items.Add("Is between")
            cmb_Action2.Items.Add("Is not between")
            cmb_Action2.Items.Add("Is equal")
            cmb_Action2.Items.Add("Is not equal")
            cmb_Action2.Items.Add("Is greater than")
            cmb_Action2.Items.Add("Is less than")
            cmb_Action2.Items.Add("Is greater than or equal")
            cmb_Action2.Items.Add("Is less than or equal")
            ' Numeric fields in column 2 and column 3 are also offered the text-style actions
            ' like, begins, ends and contains, on top of the numeric comparisons.
            cmb_Action2.Items.Add("Is like")
            cmb_Action2.Items.Add("Is not like")
            cmb_Action2.Items.Add("Is blank")
            cmb_Action2.Items.Add("Is not blank")
            cmb_Action2.Items.Add("Begins")
            cmb_Action2.Items.Add("Ends")
            cmb_Action2.Items.Add("Contains")
        End If

        If gCFStr.Contains(Sel_index) Then
            Try
                rbtn_Value2.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con2.Items.Clear()
            For i As Integer = 0 To gCFStr.Count - 1
                If gCFStr(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con2.Items.Add(gCFStr(i))
            Next
            cmb_Action2.Items.Clear()
            cmb_Action2.Items.Add("Is equal")
            cmb_Action2.Items.Add("Is not equal")
            cmb_Action2.Items.Add("Is like")
            cmb_Action2.Items.Add("Is not like")
            cmb_Action2.Items.Add("Is blank")
            cmb_Action2.Items.Add("Is not blank")
            cmb_Action2.Items.Add("Begins")
            cmb_Action2.Items.Add("Ends")
            cmb_Action2.Items.Add("Contains")
        End If

        ' For a money column the action list is rebuilt with the numeric comparisons. Column 3
        ' behaves the same way.
        If gCFMoney.Contains(Sel_index) Then
            Try
                rbtn_Value2.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con2.Items.Clear()

            For i As Integer = 0 To gCFMoney.Count - 1
                If gCFMoney(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con2.Items.Add(gCFMoney(i))
            Next
            cmb_Action2.Items.Clear()
            cmb_Action2.Items.Add("Is between")
            cmb_Action2.Items.Add("Is not between")
            cmb_Action2.Items.Add("Is equal")
            cmb_Action2.Items.Add("Is not equal")
            cmb_Action2.Items.Add("Is greater than")
            cmb_Action2.Items.Add("Is less than")
            cmb_Action2.Items.Add("Is greater than or equal")
            cmb_Action2.Items.Add("Is less than or equal")
            cmb_Action2.Items.Add("Is blank")
            cmb_Action2.Items.Add("Is not blank")
        End If
        ' The count check stops the cascade cleanly when there are only two fields. Column 3 is
        ' then empty and its handler never runs.
        If cmb_column3.Items.Count > 0 Then
            cmb_column3.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The last level has no further column to fill. Fieldslst is emptied here and not refilled,
    ''' while only the condition and action pickers for column 3 are rebuilt.
    ''' </summary>
    Private Sub cmb_column3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_column3.SelectedIndexChanged
        cmb_Con3.Items.Clear()
        Fieldslst.Clear()
        ' Throws if the column 3 selection is cleared to Nothing. During load this is covered by
        ' the Try in Frm_ExceptionReport_Load.
        Sel_index = cmb_column3.SelectedItem.ToString()

        If gCFDate.Contains(Sel_index) Then
            Try
                rbtn_Dates3.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con3.Items.Clear()
            For i As Integer = 0 To gCFDate.Count - 1
                If gCFDate(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con3.Items.Add(gCFDate(i))
            Next
            cmb_Action3.Items.Clear()
            cmb_Action3.Items.Add("Is between")
            cmb_Action3.Items.Add("Is not between")
            cmb_Action3.Items.Add("Is equal")
            cmb_Action3.Items.Add("Is not equal")
            cmb_Action3.Items.Add("Is greater than")
            cmb_Action3.Items.Add("Is less than")
            cmb_Action3.Items.Add("Is greater than or equal")
            cmb_Action3.Items.Add("Is less than or equal")
            cmb_Action3.Items.Add("Is blank")
            cmb_Action3.Items.Add("Is not blank")
        End If

        If gCFNum.Contains(Sel_index) Then
            Try
                rbtn_Value3.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con3.Items.Clear()
            For i As Integer = 0 To gCFNum.Count - 1
                If gCFNum(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con3.Items.Add(gCFNum(i))
            Next
            cmb_Action3.Items.Clear()
            cmb_Action3.Items.Add("Is between")
            cmb_Action3.Items.Add("Is not between")
            cmb_Action3.Items.Add("Is equal")
            cmb_Action3.Items.Add("Is not equal")
            cmb_Action3.Items.Add("Is greater than")
            cmb_Action3.Items.Add("Is less than")
            cmb_Action3.Items.Add("Is greater than or equal")
            cmb_Action3.Items.Add("Is less than or equal")
            ' As with column 2, numeric fields get both the numeric comparisons and the text-style
            ' actions.
            cmb_Action3.Items.Add("Is like")
            cmb_Action3.Items.Add("Is not like")
            cmb_Action3.Items.Add("Is blank")
            cmb_Action3.Items.Add("Is not blank")
            cmb_Action3.Items.Add("Begins")
            cmb_Action3.Items.Add("Ends")
            cmb_Action3.Items.Add("Contains")
        End If

        If gCFStr.Contains(Sel_index) Then
            Try
                rbtn_Value3.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con3.Items.Clear()
            For i As Integer = 0 To gCFStr.Count - 1
                If gCFStr(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con3.Items.Add(gCFStr(i))
            Next
            cmb_Action3.Items.Clear()
            cmb_Action3.Items.Add("Is equal")
            cmb_Action3.Items.Add("Is not equal")
            cmb_Action3.Items.Add("Is like")
            cmb_Action3.Items.Add("Is not like")
            cmb_Action3.Items.Add("Is blank")
            cmb_Action3.Items.Add("Is not blank")
            cmb_Action3.Items.Add("Begins")
            cmb_Action3.Items.Add("Ends")
            cmb_Action3.Items.Add("Contains")
        End If

        If gCFMoney.Contains(Sel_index) Then
            Try
                rbtn_Value3.Checked = True
            Catch ex As Exception

            End Try
            cmb_Con3.Items.Clear()

            For i As Integer = 0 To gCFMoney.Count - 1
                If gCFMoney(i) = Sel_index Then
                    Continue For
                End If
                cmb_Con3.Items.Add(gCFMoney(i))
            Next
            cmb_Action3.Items.Clear()
            cmb_Action3.Items.Add("Is between")
            cmb_Action3.Items.Add("Is not between")
            cmb_Action3.Items.Add("Is equal")
            cmb_Action3.Items.Add("Is not equal")
            cmb_Action3.Items.Add("Is greater than")
            cmb_Action3.Items.Add("Is less than")
            cmb_Action3.Items.Add("Is greater than or equal")
            cmb_Action3.Items.Add("Is less than or equal")
            cmb_Action3.Items.Add("Is blank")
            cmb_Action3.Items.Add("Is not blank")
        End If
    End Sub

    ''' <summary>
    ''' When dates mode is turned on, condition 1 takes a typed date in the text box instead of
    ''' another column. The unchecking call leaves visibility to the handler of the button that
    ''' became checked.
    ''' </summary>
    Private Sub rbtn_Dates1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Dates1.CheckedChanged

        If rbtn_Dates1.Checked = True Then
            cmb_Con1.Visible = False
            tb_Con1.Visible = True
        End If
        ' Against Nothing this comparison is False, so with no action chosen the second between
        ' box is hidden. It is shown only when a between action is chosen and dates mode is
        ' checked.
        If cmb_Action1.SelectedItem = "Is between" Or cmb_Action1.SelectedItem = "Is not between" Then
            If rbtn_Dates1.Checked = True Then

                tb_Between1.Visible = True
            Else
                tb_Between1.Visible = False
            End If

        Else
            tb_Between1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switches condition 2 to compare against another column of the same type. That needs at least
    ''' one other field of the type in cmb_Con2. Money fields match none of the three branches, so
    ''' for them this changes no visibility.
    ''' </summary>
    Private Sub rbtn_Column2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Column2.CheckedChanged

        If rbtn_Column2.Checked = True Then
            ' Guards the ToString below for when column 2 has no selection, such as when only one
            ' field exists.
            If cmb_column2.SelectedItem Is Nothing Then Exit Sub
            selected_item = cmb_column2.SelectedItem.ToString
            If gCFDate.Contains(selected_item) = True Then
                If cmb_Con2.Items.Count = 0 Then
                    ' Checking the dates button unchecks this one. This handler runs again with
                    ' Checked False and does nothing, and rbtn_Dates2_CheckedChanged restores the
                    ' text box.
                    MessageBox.Show("This operation cannot be performed as there is only one Date field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Dates2.Checked = True
                    Exit Sub
                Else
                    ' Comparing against a column needs a single target, so the between box is
                    ' hidden whatever action is chosen.
                    tb_Between2.Visible = False
                    If rbtn_Column2.Checked Then
                        cmb_Con2.Visible = True
                        tb_Con2.Visible = False
                    End If
                End If
            End If

            If gCFNum.Contains(selected_item) = True Then
                If cmb_Con2.Items.Count = 0 Then
                    ' Falls back to value mode, whose handler shows tb_Con2 again and rechecks the
                    ' between box against the chosen action.
                    MessageBox.Show("This operation cannot be performed as there is only one Numeric field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value2.Checked = True
                    Exit Sub
                Else
                    tb_Between2.Visible = False
                    If rbtn_Column2.Checked Then
                        cmb_Con2.Visible = True
                        tb_Con2.Visible = False
                    End If
                End If
            End If

            If gCFStr.Contains(selected_item) Then
                If cmb_Con2.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Text field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value2.Checked = True
                    Exit Sub
                Else
                    tb_Between2.Visible = False
                    If rbtn_Column2.Checked Then
                        cmb_Con2.Visible = True
                        tb_Con2.Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the dates handler for value mode on condition 2. It shows the text box and shows
    ''' tb_Between2 only for between actions while value mode is checked.
    ''' </summary>
    Private Sub rbtn_Value2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Value2.CheckedChanged
        If rbtn_Value2.Checked = True Then
            cmb_Con2.Visible = False
            tb_Con2.Visible = True
        End If
        ' When this button is being unchecked, the between box is hidden here. If the newly
        ' checked button is dates mode, its own handler may show the box again.
        If cmb_Action2.SelectedItem = "Is between" Or cmb_Action2.SelectedItem = "Is not between" Then
            If rbtn_Value2.Checked = True Then

                tb_Between2.Visible = True
            Else
                tb_Between2.Visible = False
            End If
        Else
            tb_Between2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Dates mode for condition 2 uses the same text box as value mode. The two differ only in
    ''' which button drives the between box.
    ''' </summary>
    Private Sub rbtn_Dates2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Dates2.CheckedChanged
        If rbtn_Dates2.Checked = True Then
            cmb_Con2.Visible = False
            tb_Con2.Visible = True
        End If
        If cmb_Action2.SelectedItem = "Is between" Or cmb_Action2.SelectedItem = "Is not between" Then
            If rbtn_Dates2.Checked = True Then
                tb_Between2.Visible = True
            Else
                tb_Between2.Visible = False
            End If
        Else
            tb_Between2.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Same rules as rbtn_Column2_CheckedChanged, applied to condition 3. It needs another field of
    ''' the same type in cmb_Con3, or it shows a message and reverts to dates or value mode.
    ''' </summary>
    Private Sub rbtn_Column3_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Column3.CheckedChanged

        If rbtn_Column3.Checked = True Then
            If cmb_column3.SelectedItem Is Nothing Then Exit Sub
            selected_item = cmb_column3.SelectedItem.ToString
            If gCFDate.Contains(selected_item) = True Then
                If cmb_Con3.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Date field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Rechecking dates mode raises this handler again with Checked False, which
                    ' does nothing, so the message box is not repeated.
                    rbtn_Dates3.Checked = True
                    Exit Sub
                Else
                    tb_Between3.Visible = False
                    If rbtn_Column3.Checked Then
                        cmb_Con3.Visible = True
                        tb_Con3.Visible = False
                    End If
                End If
            End If

            If gCFNum.Contains(selected_item) = True Then
                If cmb_Con3.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Numeric field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value3.Checked = True
                    Exit Sub
                Else
                    tb_Between3.Visible = False
                    If rbtn_Column3.Checked Then
                        cmb_Con3.Visible = True
                        tb_Con3.Visible = False
                    End If
                End If
            End If

            ' Text fields fall back to value mode, like numeric ones, because there is no
            ' text-specific radio button.
            If gCFStr.Contains(selected_item) Then
                If cmb_Con3.Items.Count = 0 Then
                    MessageBox.Show("This operation cannot be performed as there is only one Text field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rbtn_Value3.Checked = True
                    Exit Sub
                Else
                    tb_Between3.Visible = False
                    If rbtn_Column3.Checked Then
                        cmb_Con3.Visible = True
                        tb_Con3.Visible = False
                    End If
                End If
            End If
        End If

    End Sub


End Class
