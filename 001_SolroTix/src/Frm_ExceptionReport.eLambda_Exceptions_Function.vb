' Builds a SQL SELECT over a worksheet table from up to three filter rows on the form, then runs
' it on each chosen sheet of each chosen open workbook. The first row makes the full statement in
' res. The second and third rows, when their and/or buttons are checked, make fragments in res1
' and res2 that begin with " and " or " or ". Each row compares by value, by date or against
' another column, and the text ConvertConditionVal returns for the chosen action is spliced in
' where the operator goes. Missing input marks its control in ErrorProvider1 and leaves before
' Excel is touched. Otherwise the joined query goes to gREQryStr, audit globals are copied, and
' each matching sheet gets its own table name before FrmResultsEarlyBinding is called and any rows
' are exported.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Data.SqlClient
Imports PRISAREX_PF

Partial Public Class Frm_ExceptionReport
    Inherits Form

    ''' <summary>
    ''' Works in three stages: validate and build res, res1 and res2; join them into QryString with
    ''' brackets that depend on the and/or mix; then loop over workbooks and sheets. Each failed
    ''' check marks one control and uses Exit Sub, so QryString and gREQryStr are never set from
    ''' half-built fragments. Only the jump to Final, or reaching the end, restores DisplayAlerts
    ''' and ScreenUpdating.
    ''' </summary>
    Private Sub eLambda_Exceptions_Function()
        ' Runs before any fragment is built. The date-list branch of the first row appends to res
        ' instead of assigning it, so whatever res holds after this call ends up in front of that
        ' query.
        EmptyGlobalVariables()
        ' Clears markers left from an earlier attempt. Each check exits on its first failure, so
        ' at most one control is marked per run.
        ErrorProvider1.Clear()
        ' The first row's mode is chosen by rbtn_Value1, rbtn_Dates1 or rbtn_Column1. If none is
        ' checked, res is left as EmptyGlobalVariables left it.
        If rbtn_Value1.Checked = True Then
CheckValueTab:
            ' SelectedItem is Nothing when no action is picked in the combo, so the condition must
            ' be chosen before any value box is looked at.
            If cmb_Action1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action1, "Please Specify the Condition")
                Exit Sub
            Else
                ' Option Compare Text makes these = comparisons case-insensitive, so an item
                ' reading "is BETWEEN" takes the same branch as "Is between".
                If cmb_Action1.SelectedItem.ToString = "Is between" Or cmb_Action1.SelectedItem.ToString = "Is not between" Then
                    ' In Visual Basic, a String compared = Nothing is True for the empty string.
                    ' The Len(Trim) test also rejects text that is only spaces, such as "   ",
                    ' which the first test lets through.
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    End If
                    If tb_Between1.Text = Nothing Or Len(tb_Between1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Between1, "Please Specify the Value")
                        Exit Sub
                    End If
                    ' In the first row, every value and date branch builds res only while
                    ' Svr_sCAAT_Active is False. When it is True, validation still runs, but res
                    ' keeps its earlier value.
                    If Not Svr_sCAAT_Active Then
                        ' gCFStr decides quoting. A listed column gets each bound in single quotes
                        ' with embedded quotes doubled; any other column gets the raw text, so
                        ' "100" and "500" give [col] <op> 100 and 500.
                        If gCFStr.Contains(cmb_column1.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            ' For tb_Con1 "O'Brien", Replace gives 'O''Brien', which the SQL
                            ' parser reads back as O'Brien inside the literal. The second bound
                            ' follows " and ", completing the between form.
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & "'" & tb_Con1.Text.Replace("'", "''") & "'" & " and " & "'" & tb_Between1.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            ' Both bounds go in unquoted and untouched, so they must already be
                            ' valid SQL literals for the column's type.
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & tb_Con1.Text & " and " & tb_Between1.Text & ""
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Begins" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    Else
                        ' For Begins, ConvertConditionVal's text is placed after the value inside
                        ' the quotes. For "abc", the result is [col] like 'abc' followed by that
                        ' text and the closing quote.
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] like '" & tb_Con1.Text.Replace("'", "''") & Condition & "'"
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Ends" Then
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    Else
                        ' Ends mirrors Begins: the text from ConvertConditionVal comes before the
                        ' escaped value, inside the same quotes.
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] like '" & Condition & tb_Con1.Text.Replace("'", "''") & "'"
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Is blank" Or cmb_Action1.SelectedItem.ToString = "Is not blank" Then
                    ' No value box is read here, so tb_Con1 may be empty. Everything after the
                    ' column name comes from ConvertConditionVal's result for the blank action.
                    Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                    If Not Svr_sCAAT_Active Then
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & ""
                    End If
                Else
                    ' Any other action is a single comparison, so one value is required. The same
                    ' gCFStr test then chooses between quoted and raw forms.
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    Else
                        If Not Svr_sCAAT_Active Then
                            If gCFStr.Contains(cmb_column1.SelectedItem.ToString) Then
                                Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                                ' For column [Name], value Smith and the operator text returned
                                ' for the action, this yields Select * from [T$] where [Name] <op>
                                ' 'Smith'.
                                res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & "'" & tb_Con1.Text.Replace("'", "''") & "'"
                            Else
                                Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                                res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & tb_Con1.Text & ""
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf rbtn_Dates1.Checked = True Then
' The date mode keeps the value-mode structure, but wraps each value as cdate('...') so the text
' is converted to a date by the query engine rather than compared as a string.
CheckDateTab:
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
                        ' The between form is built only for columns listed in gCFDate. For any
                        ' other column, res keeps the value it already had.
                        If gCFDate.Contains(cmb_column1.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con1.Text.Replace("'", "''") & "')" & " and " & "cdate('" & tb_Between1.Text.Replace("'", "''") & "')"
                        End If
                    End If
                ElseIf cmb_Action1.SelectedItem.ToString = "Is blank" Or cmb_Action1.SelectedItem.ToString = "Is not blank" Then
                    If Not Svr_sCAAT_Active Then
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "] " & Condition & ""
                    End If
                ElseIf tb_Con1.Text.Contains(",") Then

                    ' This branch is reached only when tb_Con1 contains a comma, which is checked
                    ' after the between and blank actions. "Is between" with commas therefore
                    ' still uses the between form.
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    Else
                        Dim _n As Integer
                        ' Split(",") does not trim the parts, so "d1, d2" gives a second part that
                        ' starts with a space, and that space is kept inside cdate(' d2'). A
                        ' trailing comma gives an empty last part.
                        DateLst = tb_Con1.Text.Split(",")
                        ' Each part in the list is compared with "=", whatever action was chosen,
                        ' so the list means "equals any of these dates".
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            ' res is appended to here instead of being assigned. For "x,y" on
                            ' column D the text ends "where ([D] = (cdate('x'))or [D] =
                            ' (cdate('y')))", the list in brackets of its own.
                            res = res + "Select * from [" & tabname & "] where ([" & cmb_column1.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(0).Replace("'", "''") + "'" + "))"
                            ' Starts at 1 because part 0 was written above. The branch needs a
                            ' comma, so Split returns at least two parts and the loop runs at
                            ' least once.
                            For _n = 1 To DateLst.Count - 1
                                res = res + "or [" & cmb_column1.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(_n).Replace("'", "''") + "'" + "))"

                            Next
                            ' Closes the bracket opened after "where", so a later " and " or " or
                            ' " fragment applies to the whole list.
                            res = res + ")"
                        End If

                    End If
                Else
                    If tb_Con1.Text = Nothing Or Len(tb_Con1.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con1, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            ' A single date gives Select * from [T$] where [D] <op>
                            ' cdate('value'). Quotes in the value are doubled first, as in the
                            ' value mode.
                            res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con1.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        ElseIf rbtn_Column1.Checked = True Then
            ' Column mode compares against the column picked in cmb_Con1, so no text box is read.
            ' Both combos must have a selection.
            If cmb_Action1.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action1, "Please Select the Condition")
                Exit Sub
            End If
            If cmb_Con1.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cmb_Con1, "Please select the Condition Field")
                Exit Sub
            End If
            Condition = ConvertConditionVal(cmb_Action1.SelectedItem.ToString)
            If Not Svr_sCAAT_Active Then
                ' The operator text follows the closing bracket with no space added, so the gap
                ' between [column] and the operator comes only from ConvertConditionVal's result.
                res = "Select * from [" & tabname & "] where [" & cmb_column1.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con1.SelectedItem.ToString & "]"
            End If
        End If

        '--------------------And Condition---------------------------------------------------

        If rbtn_and1.Checked = True Then
            ' The second row is read only when rbtn_and1 is checked. Every res1 built here starts
            ' with " and " so it can be appended straight after res.
            If rbtn_Value2.Checked = True Then
CheckAndTab:
                ' Unlike the first row, the value and column branches of this row build res1
                ' whatever Svr_sCAAT_Active holds. Only the date branches test it.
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
                        ' Same quoting rule as the first row, tested against cmb_column2. Here the
                        ' operator text is appended right after the closing bracket, without the
                        ' separating space the first row adds.
                        If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con2.Text.Replace("'", "''") & "'" & " and " & "'" & tb_Between2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & " and " & tb_Between2.Text & ""
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Begins" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            ' Begins for the second row: the escaped value comes first and the
                            ' action's text follows it inside the quotes.
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "] like " & "'" & tb_Con2.Text.Replace("'", "''") & Condition & "'"
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Ends" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "] like " & "'" & Condition & tb_Con2.Text.Replace("'", "''") & "'"
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        ' No value is needed for blank tests, so an empty tb_Con2 is accepted
                        ' here.
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                                Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                                res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con2.Text.Replace("'", "''") & "'"
                            Else
                                Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                                res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & ""
                            End If
                        End If
                    End If
                End If
            ElseIf rbtn_Column2.Checked = True Then
                ' Column-to-column comparison for the second row. Action and target column are
                ' checked in that order, and res1 becomes " and [col2]<op> [target]".
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                Else
                    If cmb_Con2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con2, "Please Select the Condition Field")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con2.SelectedItem.ToString & "]"
                    End If
                End If
            ElseIf rbtn_Dates2.Checked = True Then
                ' The date mode of the second row checks the action first, because the between,
                ' blank and comma tests below all read cmb_Action2.
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                    If cmb_Action2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                        Exit Sub
                    Else
                        ' As in the first row, the date range is built only for columns in
                        ' gCFDate. For other columns, res1 keeps its earlier value and the bound
                        ' boxes are not checked.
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
                                res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con2.Text.Replace("'", "''") & "')" & " and " & "cdate('" & tb_Between2.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    End If
                ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    ' Blank test on a date column needs no value and is built even when
                    ' Svr_sCAAT_Active is True.
                    res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & ""
                ElseIf tb_Con2.Text.Contains(",") Then

                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    Else
                        Dim _n As Integer
                        ' In a comma list, the first part opens res1 with " and (", each
                        ' later part adds " or [column] = ..." and ")" closes the list.
                        DateLst = tb_Con2.Text.Split(",")
                        ' As in the first row, the parts are joined with "=" and the operator text
                        ' from the action is not placed in the fragment.
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            res1 = " and ([" & cmb_column2.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(0).Replace("'", "''") + "'" + "))"
                            ' For "d1,d2,d3" on column D, this yields " and ([D] = (cdate('d1'))
                            ' or [D] = (cdate('d2')) or [D] = (cdate('d3')))".
                            For _n = 1 To DateLst.Count - 1
                                res1 = res1 + " or [" & cmb_column2.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(_n).Replace("'", "''") + "'" + "))"

                            Next
                            res1 = res1 + ")"
                        End If

                    End If
                Else
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            ' Single date for the second row, with a leading " and " so it follows
                            ' res directly.
                            res1 = " and [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con2.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        End If

        '--------------------or Condition---------------------------------------------------

        If rbtn_or1.Checked = True Then
            ' The or block mirrors the and block, with " or " prefixes. It runs after the and
            ' block, so if rbtn_and1 were also checked, res1 from the and block would be replaced
            ' here.
            If rbtn_Value2.Checked = True Then
CheckOrTab:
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
                            ' For string column [S], bounds A and M give " or [S]<op> 'A' and
                            ' 'M'". The " and " inside is part of the between syntax, not a new
                            ' condition.
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con2.Text.Replace("'", "''") & "'" & " and " & "'" & tb_Between2.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & " and " & tb_Between2.Text & ""
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Begins" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            ' The action's text is placed after the value, as in the other Begins
                            ' branches.
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "] like " & "'" & tb_Con2.Text.Replace("'", "''") & Condition & "'"
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Ends" Then
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "] like " & "'" & Condition & tb_Con2.Text.Replace("'", "''") & "'"
                        End If
                    ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        ' Blank test for the or row, built with no value box.
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                            Exit Sub
                        Else
                            If gCFStr.Contains(cmb_column2.SelectedItem.ToString) Then
                                Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                                res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con2.Text.Replace("'", "''") & "'"
                            Else
                                Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                                res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " " & tb_Con2.Text & ""
                            End If
                        End If
                    End If
                End If
            ElseIf rbtn_Column2.Checked = True Then
                ' Or form of the column comparison: " or [col2]<op> [target]".
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                Else
                    If cmb_Con2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con2, "Please Select the Condition Field")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con2.SelectedItem.ToString & "]"
                    End If
                End If
            ElseIf rbtn_Dates2.Checked = True Then
                If cmb_Action2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                    Exit Sub
                End If
                If cmb_Action2.SelectedItem.ToString = "Is between" Or cmb_Action2.SelectedItem.ToString = "Is not between" Then
                    If cmb_Action2.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Action2, "Please Select the Condition")
                        Exit Sub
                    Else
                        ' The date range for the or row is built only when the column is in
                        ' gCFDate and Svr_sCAAT_Active is False.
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
                                res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con2.Text.Replace("'", "''") & "')" & " and " & "cdate('" & tb_Between2.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    End If
                ElseIf cmb_Action2.SelectedItem.ToString = "Is blank" Or cmb_Action2.SelectedItem.ToString = "Is not blank" Then
                    Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                    res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & ""
                ElseIf tb_Con2.Text.Contains(",") Then

                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    Else
                        Dim _n As Integer
                        ' Same split as the other comma branches: untrimmed parts, each compared
                        ' with "=".
                        DateLst = tb_Con2.Text.Split(",")
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            ' Opens " or (" so the whole list is one alternative. Parts after the
                            ' first are added as "or [" with no leading space, so the text reads
                            ' "...))or [D] = ...".
                            res1 = " or ([" & cmb_column2.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(0).Replace("'", "''") + "'" + "))"
                            For _n = 1 To DateLst.Count - 1
                                res1 = res1 + "or [" & cmb_column2.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(_n).Replace("'", "''") + "'" + "))"

                            Next
                            ' Closing bracket for the list opened above.
                            res1 = res1 + ")"
                        End If

                    End If
                Else
                    If tb_Con2.Text = Nothing Or Len(tb_Con2.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_Con2, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action2.SelectedItem.ToString)
                        If Not Svr_sCAAT_Active Then
                            ' Single date for the or row: " or [D] <op> cdate('value')".
                            res1 = " or [" & cmb_column2.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con2.Text.Replace("'", "''") & "')"
                        End If
                    End If
                End If
            End If
        End If

        '--------------------and condition Between---------------------------------------------------

        If rbtn_and2.Checked = True Then
AndConditionTab:
            ' The third row checks its action before its mode. So with rbtn_and2 checked, an empty
            ' cmb_Action3 is reported even when no mode button for the row is checked.
            If cmb_Action3.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action3, "Please Specify the condition")
                Exit Sub
            Else
                ' res2 is built the same way as res1, from cmb_column3, tb_Con3 and tb_Between3,
                ' and always starts with " and " in this block.
                If rbtn_Value3.Checked = True Then
CheckAndTabBetween:
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        ' gCFStr again decides between quoted and escaped bounds and raw text for
                        ' the third row's column.
                        If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con3.Text.Replace("'", "''") & "'" & " and " & "'" & tb_Between3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & " and " & tb_Between3.Text & ""
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Begins" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            ' Begins for the third row: value first, then the action's text, both
                            ' inside one pair of quotes.
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "] like " & "'" & tb_Con3.Text.Replace("'", "''") & Condition & "'"
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Ends" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " and [" & cmb_column3.SelectedItem.ToString & "] like " & "'" & Condition & tb_Con3.Text.Replace("'", "''") & "'"
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        ' Blank test for the third row, built with no value box.
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                                Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                                res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con3.Text.Replace("'", "''") & "'"
                            Else
                                Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                                res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & ""
                            End If
                        End If
                    End If
                ElseIf rbtn_Column3.Checked = True Then
                    ' Column mode for the third row checks only cmb_Con3 here, because the action
                    ' was checked before the mode was read.
                    If cmb_Con3.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con3, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con3.SelectedItem.ToString & "]"
                    End If
                ElseIf rbtn_Dates3.Checked = True Then
                    If cmb_Action3.SelectedItem.ToString = "Is between" Or cmb_Action3.SelectedItem.ToString = "Is not between" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        End If
                        If tb_Between3.Text = Nothing Or Len(tb_Between3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Between3, "Please Specify the Value")
                            Exit Sub
                        End If
                        ' The date range for the third row needs the column in gCFDate and
                        ' Svr_sCAAT_Active False. Otherwise res2 is not set here.
                        If gCFDate.Contains(cmb_column3.SelectedItem.ToString) Then
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con3.Text.Replace("'", "''") & "')" & " and " & "cdate('" & tb_Between3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & ""
                    ElseIf tb_Con3.Text.Contains(",") Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Dim _n As Integer
                            ' Comma list for the third row: parts are split on "," without
                            ' trimming and joined as " and ([D] = ... or [D] = ...)".
                            DateLst = tb_Con3.Text.Split(",")
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                res2 = " and ([" & cmb_column3.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(0).Replace("'", "''") + "'" + "))"
                                For _n = 1 To DateLst.Count - 1
                                    res2 = res2 + " or [" & cmb_column3.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(_n).Replace("'", "''") + "'" + "))"

                                Next
                                res2 = res2 + ")"
                            End If

                        End If
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                ' Single date for the third row, appended after res and res1 when
                                ' QryString is joined.
                                res2 = " and [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    End If
                End If
            End If
        End If
CheckOrTabBetween:
        ' The or block for the third row mirrors the and block above with " or " prefixes. It runs
        ' after it, so its res2 would replace the and block's if both buttons were checked.
        If rbtn_or2.Checked = True Then
            If cmb_Action3.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cmb_Action3, "Please Specify the condition")
                Exit Sub
            Else
                If rbtn_Value3.Checked = True Then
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
                            ' Quoted between for a gCFStr column, combined by " or " with what
                            ' comes before.
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con3.Text.Replace("'", "''") & "'" & " and " & "'" & tb_Between3.Text.Replace("'", "''") & "'"
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & " and " & tb_Between3.Text & ""
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Begins" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "] like " & "'" & tb_Con3.Text.Replace("'", "''") & Condition & "'"
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Ends" Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            res2 = " or [" & cmb_column3.SelectedItem.ToString & "] like " & "'" & Condition & tb_Con3.Text.Replace("'", "''") & "'"
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        ' Blank test for the or form of the third row.
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "] " & Condition & ""
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            If gCFStr.Contains(cmb_column3.SelectedItem.ToString) Then
                                Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                                res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & "'" & tb_Con3.Text.Replace("'", "''") & "'"
                            Else
                                Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                                res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " " & tb_Con3.Text & ""
                            End If
                        End If
                    End If
                ElseIf rbtn_Column3.Checked = True Then
                    If cmb_Con3.SelectedItem = Nothing Then
                        ErrorProvider1.SetError(cmb_Con3, "Please Specify the Value")
                        Exit Sub
                    Else
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        ' Or form of the column comparison for the third row: " or [col3]<op>
                        ' [target]".
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & Condition & " [" & cmb_Con3.SelectedItem.ToString & "]"
                    End If
                ElseIf rbtn_Dates3.Checked = True Then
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
                                ' Date range for the or form, built only when the column is in
                                ' gCFDate and Svr_sCAAT_Active is False.
                                res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con3.Text.Replace("'", "''") & "')" & " and " & "cdate('" & tb_Between3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    ElseIf cmb_Action3.SelectedItem.ToString = "Is blank" Or cmb_Action3.SelectedItem.ToString = "Is not blank" Then
                        Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                        res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & ""
                    ElseIf tb_Con3.Text.Contains(",") Then
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Dim _n As Integer
                            DateLst = tb_Con3.Text.Split(",")
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                ' Opens " or (" for the list. Later parts are joined with "or ["
                                ' and the bracket is closed after the loop.
                                res2 = " or ([" & cmb_column3.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(0).Replace("'", "''") + "'" + "))"
                                For _n = 1 To DateLst.Count - 1
                                    res2 = res2 + "or [" & cmb_column3.SelectedItem.ToString & "]" & " " & "=" & " " & "(cdate(" + "'" + DateLst(_n).Replace("'", "''") + "'" + "))"

                                Next
                                res2 = res2 + ")"
                            End If

                        End If
                    Else
                        If tb_Con3.Text = Nothing Or Len(tb_Con3.Text.Trim) = 0 Then
                            ErrorProvider1.SetError(tb_Con3, "Please Specify the Value")
                            Exit Sub
                        Else
                            Condition = ConvertConditionVal(cmb_Action3.SelectedItem.ToString)
                            If Not Svr_sCAAT_Active Then
                                ' Single date for the or form of the third row.
                                res2 = " or [" & cmb_column3.SelectedItem.ToString & "]" & " " & Condition & " " & "cdate('" & tb_Con3.Text.Replace("'", "''") & "')"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Mixing and with or needs brackets, or SQL would bind "and" before "or". The first mix
        ' groups the second and third rows; the next groups the first two.
        If rbtn_and1.Checked = True And rbtn_or2.Checked = True Then
            ' The bracket is added only when res1 contains "and". String.Contains is
            ' case-sensitive. Otherwise the conditions are joined as they are.
            If res1 IsNot Nothing AndAlso res1.Contains("and") Then
                Str = res1
                ' res1 from the and block starts " and [", so index 4 is right after " and". With
                ' res "...where [A] = 1", res1 " and [B] = 2" and res2 " or [C] = 3", the result
                ' is "...where [A] = 1 and ([B] = 2 or [C] = 3)".
                Str = Str.Insert(4, "(")
                QryString = res + Str + res2 + ")"
            Else
                QryString = res + res1 + res2
            End If
        ElseIf rbtn_or1.Checked = True And rbtn_and2.Checked = True Then
            Dim _n As Integer = 0
            ' Finds the first "where" in res, then puts "(" just after it, so the first two rows
            ' are grouped ahead of the third row's " and".
            _n = res.IndexOf("where")
            Str = res
            Str = Str.Insert(_n + 5, "(")
            ' For res "...where [A] = 1", res1 " or [B] = 2" and res2 " and [C] = 3", Str becomes
            ' "...where( [A] = 1", giving "...where( [A] = 1 or [B] = 2) and [C] = 3".
            QryString = Str + res1 + ")" + res2
        Else
            ' When both joins are and, or both are or, or when a row is not joined, the fragments
            ' are simply concatenated and no grouping is added.
            QryString = res + res1 + res2
        End If

        Me.Close()
        ' GFName is set before the audit copies below, which read it into two ALg fields.
        GFName = "ExceptionReport"
        ' The finished query is kept in gREQryStr. QryString is not rebuilt later in this
        ' method; each sheet's pass puts its own table in place of QryTab, the one it was built on.
        Dim QryTab As String = tabname
        gREQryStr = QryString
        ' Runs before the ALg fields are set, so the copies below are the values left for the
        ' audit log after this call.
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

        ' Each name is used as a window caption to activate that workbook. Every later call in the
        ' loop works on ActiveWorkbook, so this activation is what points them at the right file.
        For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim wb As String
            wb = eLambda_WorkbookNames(i).ToString

            ' If Activate fails, this workbook is skipped.
            Try
                Globals.ThisAddIn.Application.Windows(wb).Activate()
            Catch ex As Exception
                Continue For
            End Try


            ' s keeps the full path of the workbook just activated.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            ' The list holds this workbook's sheet names, so chosen sheets absent from this
            ' workbook are skipped. If listing the sheets throws, the list keeps the names
            ' gathered so far.
            Dim list As New ArrayList
            'Adds Worksheet Names that already exist in the Workbook to list
            Try
                For Each Worksheetz In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    list.Add(Worksheetz.Name())
                Next
            Catch ex As Exception

            End Try

            For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim ws As String
                ws = eLambda_WorksheetNames(j).ToString
                ' ArrayList.Contains compares with Equals, which is case-sensitive and not
                ' affected by Option Compare Text, so a chosen name must match the sheet name's
                ' case.
                If list.Contains(ws) Then

                    processThread.Show("Loading """ + ws.ToString + """ Results...Please Wait")
                    ' The "$" suffix names the sheet as a table. For sheet "Jan", tabname is
                    ' "Jan$".
                    tabname = ws.ToString + "$"
                    ' If the query was built on "Data$", then "[Data$]" is replaced with "[Jan$]".
                    ' The replacement starts from QryString each time, so earlier sheets' names
                    ' never build up.
                    gREQryStr = QryString.Replace("[" & QryTab & "]", "[" & tabname & "]")
                    ' A new FrmNavigate is made for each sheet and disposed on every path out of
                    ' this block, including the two early exits below.
                    Dim frm As New FrmNavigate
                    STartProgressBar()
                    With frm
                        If Not Svr_sCAAT_Active Then
                            ' A False result shows PRISAREX_Err_Msg and leaves the method at
                            ' once, so later sheets and workbooks are not run.
                            If FrmResultsEarlyBinding() Then
                                ' When this status is "HarmonisedTrue", the form is closed and the
                                ' rest of the sheets and workbooks are skipped. The jump to Final
                                ' still restores the Excel settings.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    frm.Dispose()
                                    GoTo Final
                                End If
                                ' After a True result, cDs.Tables(0) is read as the result set, so
                                ' the call is expected to leave a table there. With zero rows, the
                                ' user is told and the loop goes on to the next sheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ExcelSheet.Checked Then
                                        ' Alerts and screen redraw stay off during export and
                                        ' pivot work, and Final turns them back on.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        ' LoadClassify is called on the same frm before
                                        ' ExportToExcel, keeping this order for each sheet.
                                        .LoadClassify()
                                        .ExportToExcel()
                                        ' The 3D report steps run only after an Excel export, and
                                        ' the workbook is saved right after the pivot is made.
                                        If Chk_3DReports.Checked Then
                                            EmpCol()
                                            PivotTableMacro()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                                        End If
                                    End If

                                End If

                            Else
                                ' A False result ends the whole run here: the message from
                                ' PRISAREX_Err_Msg is shown and the progress bar ended before the
                                ' form is disposed.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                frm.Dispose()
                                Exit Sub
                            End If

                        End If
                    End With
                    frm.Dispose()
                End If
                ' Runs for every chosen sheet name, whether or not the sheet was in this workbook,
                ' and the workbook is saved after each one.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' A last save once all chosen sheets of this workbook have been handled.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        Me.Close()

' Reached after the workbook loop ends or from the harmonised jump. Both paths restore the Excel
' settings that the export turned off.
Final:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
