Option Compare Text
Imports SolroTix.ExtensionMethods
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    Private Sub btn_Ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Ok.Click
        If eLambda_Status = "True" Then
            eLambda_Exceptions_Function()
            Exit Sub
        End If
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        If rbtn_Value1.Checked Then
            If cmb_Action1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action1, "Please Specify the Condition")
                Exit Sub
            Else
                If cmb_Action1.SelectedItem.ToString = "Is between" Or cmb_Action1.SelectedItem.ToString = "Is not between" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If tb_Between1.Text = Nothing Or Len(tb_Between1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Between1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If Not Svr_sCAAT_Active Then
                        If gCFStr.Contains(cmb_column1.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " '" & tb_Con1.Text.Replace("'", "''") & "' and '" & tb_Between1.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " " & tb_Con1.Text & " and " & tb_Between1.Text & ""
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Begins" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] like '" & tb_Con1.Text.Replace("'", "''") & Condition & "'"
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Ends" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] like '" & Condition & tb_Con1.Text.Replace("'", "''") & "'"
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Is blank" Or cmb_Action1.SelectedItem.ToString = "Is not blank" Then
                    Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & ""
                    End If
                Else
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If Not Svr_sCAAT_Active Then
                        If gCFStr.Contains(cmb_column1.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " '" & tb_Con1.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " " & tb_Con1.Text & ""
                        End If
                    End If
                End If
            End If
        ElseIf rbtn_Dates1.Checked Then
            If cmb_Action1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action1, "Please Specify the Condition")
                Exit Sub
            Else
                If cmb_Action1.SelectedItem.ToString = "Is between" Or cmb_Action1.SelectedItem.ToString = "Is not between" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If tb_Between1.Text = Nothing Or Len(tb_Between1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Between1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If Not Svr_sCAAT_Active Then
                        If gCFDate.Contains(cmb_column1.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con1.Text.Replace("'", "''") & "') and cdate('" & tb_Between1.Text.Replace("'", "''") & "')"
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Is blank" Or cmb_Action1.SelectedItem.ToString = "Is not blank" Then
                    If Not Svr_sCAAT_Active Then
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & ""
                    End If
                Else
                    If tb_Con1.Text.Contains(",") Then
                        If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                            Exit Sub
                        End If
                        DateLst = tb_Con1.Text.Split(",")
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res = res & "Select * from [" & tabname & "] where ([" & cmb_column1.SelectedItem.ToString & "] = (cdate('" & DateLst(0).Replace("'", "''") & "'))"
                            Dim i As Integer
                            For i = 1 To DateLst.Count - 1
                                res = res & "or [" & cmb_column1.SelectedItem.ToString & "] = (cdate('" & DateLst(i).Replace("'", "''") & "'))"
                            Next
                            res = res & ")"
                        End If
                    Else
                        If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con1.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        ElseIf rbtn_Column1.Checked Then
            If cmb_Action1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action1, "Please Select the Condition")
                Exit Sub
            End If
            If cmb_Con1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Con1, "Please select the Condition Field")
                Exit Sub
            Else
                Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                If Not Svr_sCAAT_Active Then
                    res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con1.SelectedItem.ToString & "]"
                End If
            End If
        End If
        If rbtn_and1.Checked Then
            If rbtn_Value2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Specify the Condition")
                    Exit Sub
                Else
                    If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between2.Text = Nothing Or Len(tb_Between2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " '" & tb_Con2.Text.Replace("'", "''") & "' and '" & tb_Between2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & " and " & tb_Between2.Text & ""
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Begins" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "] like '" & tb_Con2.Text.Replace("'", "''") & Condition & "'"
                    ElseIf cmb_Action2.SelectedItem.ToString = "Ends" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "] like '" & Condition & tb_Con2.Text.Replace("'", "''") & "'"
                    ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " '" & tb_Con2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & ""
                        End If
                    End If
                End If
            ElseIf rbtn_Column2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Con2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Con2, "Please Select the Condition Field")
                    Exit Sub
                Else
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con2.SelectedItem.ToString & "]"
                End If
            ElseIf rbtn_Dates2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                    If cmb_Action2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                        Exit Sub
                    End If
                    If gCFDate.Contains(cmb_column2.SelectedItem.ToString) Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between2.Text = Nothing Or Len(tb_Between2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con2.Text.Replace("'", "''") & "') and cdate('" & tb_Between2.Text.Replace("'", "''") & "')"
                        End If
                    End If
                ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    res1 = " and [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                ElseIf tb_Con2.Text.Contains(",") Then
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    End If
                    DateLst = tb_Con2.Text.Split(",")
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res1 = " and ([" & cmb_column2.SelectedItem.ToString & "] = (cdate('" & DateLst(0).Replace("'", "''") & "'))"
                        Dim i As Integer
                        For i = 1 To DateLst.Count - 1
                            res1 = res1 & " or [" & cmb_column2.SelectedItem.ToString & "] = (cdate('" & DateLst(i).Replace("'", "''") & "'))"
                        Next
                        res1 = res1 & ")"
                    End If
                Else
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    End If
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con2.Text.Replace("'", "''") & "')"
                    End If
                End If
            End If
        End If
        If rbtn_or1.Checked Then
            If rbtn_Value2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Specify the Condition")
                    Exit Sub
                Else
                    If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between2.Text = Nothing Or Len(tb_Between2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " '" & tb_Con2.Text.Replace("'", "''") & "' and '" & tb_Between2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & " and " & tb_Between2.Text & ""
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Begins" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "] like '" & tb_Con2.Text.Replace("'", "''") & Condition & "'"
                    ElseIf cmb_Action2.SelectedItem.ToString = "Ends" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "] like '" & Condition & tb_Con2.Text.Replace("'", "''") & "'"
                    ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " '" & tb_Con2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & ""
                        End If
                    End If
                End If
            ElseIf rbtn_Column2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Con2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Con2, "Please Select the Condition Field")
                    Exit Sub
                Else
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con2.SelectedItem.ToString & "]"
                End If
            ElseIf rbtn_Dates2.Checked Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                    If cmb_Action2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                        Exit Sub
                    End If
                    If gCFDate.Contains(cmb_column2.SelectedItem.ToString) Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between2.Text = Nothing Or Len(tb_Between2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between2, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con2.Text.Replace("'", "''") & "') and cdate('" & tb_Between2.Text.Replace("'", "''") & "')"
                        End If
                    End If
                ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    res1 = " or [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                ElseIf tb_Con2.Text.Contains(",") Then
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    End If
                    DateLst = tb_Con2.Text.Split(",")
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res1 = " or ([" & cmb_column2.SelectedItem.ToString & "] = (cdate('" & DateLst(0).Replace("'", "''") & "'))"
                        Dim i As Integer
                        For i = 1 To DateLst.Count - 1
                            res1 = res1 & "or [" & cmb_column2.SelectedItem.ToString & "] = (cdate('" & DateLst(i).Replace("'", "''") & "'))"
                        Next
                        res1 = res1 & ")"
                    End If
                Else
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    End If
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con2.Text.Replace("'", "''") & "')"
                    End If
                End If
            End If
        End If

        If rbtn_and2.Checked Then
            If cmb_Action3.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action3, "Please Specify the condition")
                Exit Sub
            Else
                If rbtn_Value3.Checked Then
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " '" & tb_Con3.Text.Replace("'", "''") & "' and '" & tb_Between3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & " and " & tb_Between3.Text & ""
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Begins" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "] like '" & tb_Con3.Text.Replace("'", "''") & Condition & "'"
                    ElseIf cmb_Action3.SelectedItem.ToString = "Ends" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "] like '" & Condition & tb_Con3.Text.Replace("'", "''") & "'"
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " '" & tb_Con3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & ""
                        End If
                    End If
                ElseIf rbtn_Column3.Checked Then
                    If cmb_Con3.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con3, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con3.SelectedItem.ToString & "]"
                    End If
                ElseIf rbtn_Dates3.Checked Then
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFDate.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                res2 = " and [" & cmb_column3.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con3.Text.Replace("'", "''") & "') and cdate('" & tb_Between3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    ElseIf tb_Con3.Text.Contains(",") Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        DateLst = tb_Con3.Text.Split(",")
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res2 = " and ([" & cmb_column3.SelectedItem.ToString & "] = (cdate('" & DateLst(0).Replace("'", "''") & "'))"
                            Dim i As Integer
                            For i = 1 To DateLst.Count - 1
                                res2 = res2 & " or [" & cmb_column3.SelectedItem.ToString & "] = (cdate('" & DateLst(i).Replace("'", "''") & "'))"
                            Next
                            res2 = res2 & ")"
                        End If
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con3.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        End If
        If rbtn_or2.Checked Then
            If cmb_Action3.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action3, "Please Specify the condition")
                Exit Sub
            Else
                If rbtn_Value3.Checked Then
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " '" & tb_Con3.Text.Replace("'", "''") & "' and '" & tb_Between3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & " and " & tb_Between3.Text & ""
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Begins" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "] like '" & tb_Con3.Text.Replace("'", "''") & Condition & "'"
                    ElseIf cmb_Action3.SelectedItem.ToString = "Ends" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "] like '" & Condition & tb_Con3.Text.Replace("'", "''") & "'"
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " '" & tb_Con3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & ""
                        End If
                    End If
                ElseIf rbtn_Column3.Checked Then
                    If cmb_Con3.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con3, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con3.SelectedItem.ToString & "]"
                    End If
                ElseIf rbtn_Dates3.Checked Then
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If gCFDate.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                res2 = " or [" & cmb_column3.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con3.Text.Replace("'", "''") & "') and cdate('" & tb_Between3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    ElseIf tb_Con3.Text.Contains(",") Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        DateLst = tb_Con3.Text.Split(",")
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res2 = " or ([" & cmb_column3.SelectedItem.ToString & "] = (cdate('" & DateLst(0).Replace("'", "''") & "'))"
                            Dim i As Integer
                            For i = 1 To DateLst.Count - 1
                                res2 = res2 & "or [" & cmb_column3.SelectedItem.ToString & "] = (cdate('" & DateLst(i).Replace("'", "''") & "'))"
                            Next
                            res2 = res2 & ")"
                        End If
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "] " & Condition & " cdate('" & tb_Con3.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        End If
        Try
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        If rbtn_and1.Checked And rbtn_or2.Checked Then
            If res1 IsNot Nothing AndAlso res1.Contains("and") Then
                Str = res1
                Str = Str.Insert(4, "(")
                QryString = res & Str & res2 & ")"
            Else
                QryString = res & res1 & res2
            End If
        ElseIf rbtn_or1.Checked And rbtn_and2.Checked Then
            Dim loc As Integer = 0
            loc = res.IndexOf("where")
            Str = res
            Str = Str.Insert(loc + 5, "(")
            QryString = Str & res1 & ")" & res2
        Else
            QryString = res & res1 & res2
        End If


        Me.Close()
        GFName = "ExceptionReport"
        gREQryStr = QryString
        EmptyAuditLogVariables()
        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        ALgReIncrVal = gReIncrVal
        ALgRePeriodType = gRePeriodType
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReRngFrom = gReRngFrom
        ALgReRngTo = gReRngTo
        ALgReintFld = gReintFld

        Dim NF As New FrmNavigate
        STartProgressBar()

        With NF
            If Svr_sCAAT_Active = False Then
                If FrmResultsEarlyBinding() = True Then
                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                        Me.Close()
                        NF.Dispose()
                        GoTo Last
                    End If
                    If (cDs.Tables(0).Rows.Count = 0) Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        NF.Dispose()
                        Exit Sub
                    End If
                    If Rb_ExcelSheet.Checked = True Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        .LoadClassify()
                        .ExportToExcel()

                        If Chk_3DReports.Checked = True Then
                            EmpCol()
                            PivotTableMacro()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        NF.Dispose()
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    NF.Dispose()
                    Exit Sub
                End If
            End If
            EndProgressBar()
            If Svr_sCAAT_Active = False Then AddToAuditLog(cDs.Tables(0).Rows.Count)
            .DataGridView1.DoubleBuffered(True)
            If Sampling_Status = True Then
                .ExportToExcel()
            Else
                NF.ShowDialog()
            End If
            NF.Dispose()
            NF = Nothing
            Me.Close()
        End With
Last:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
