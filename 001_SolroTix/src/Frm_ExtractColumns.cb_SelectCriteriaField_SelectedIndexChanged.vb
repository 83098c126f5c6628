' Drives the extract-columns dialog for an Excel add-in: choosing a criteria field shows the
' matching filter controls, and OK builds an OLE DB SQL query over a worksheet and passes it to
' ExtractFields. For numeric and date criteria fields, the selection handler runs MIN and MAX
' queries to prefill the From/To bounds, which btn_ok_Click later reads back into a BETWEEN
' condition. The two handlers share form state such as the field-type lists, SelectedFields,
' Condition and resultqry. Option Compare Text makes the module's VB string comparisons
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    Private Sub cb_SelectCriteriaField_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_SelectCriteriaField.SelectedIndexChanged
        Try
            ' Range mode returns every row, so the per-field filter groups are hidden and no
            ' bounds are queried. Otherwise the selected field's type is chosen by which list
            ' holds its name, checked in the order numeric or account, then character, then date.
            If Rb_Range.Checked = True Then
                Grp_Numeric.Visible = False
                Grp_DateField.Visible = False
                Grp_Range.Visible = True
                grp_CharSelection.Visible = False
                Rb_Selection.Visible = True
            Else
                Grp_Numeric.Visible = False
                Grp_DateField.Visible = False


                Dim FieldName As String = ""
                ' If nothing is selected this throws, and the empty Catch at the end of the method
                ' leaves every control as it was.
                FieldName = cb_SelectCriteriaField.SelectedItem.ToString
                Dim FieldType As String = ""
                If NumField.Contains(FieldName) = True Or AccField.Contains(FieldName) = True Then
                    FieldType = "N"
                    Grp_Numeric.Visible = True
                    Grp_DateField.Visible = False
                    Grp_Range.Visible = False
                    Rb_Selection.Visible = True
                    grp_CharSelection.Visible = False


                    Dim sql As String = Nothing
                    ' A workbook sheet is addressed as "Name$", which is how the ACE Excel
                    ' provider names a worksheet table. Otherwise the table name held in tabname
                    ' is used.
                    If rb_SelectWorkbook.Checked = True Then
                        sql = "Select Min([" + FieldName + "]) From [" + cb_SelectWorksheet.SelectedItem.ToString + "$]"
                    Else
                        sql = "select min([" + FieldName + "]) from [" + tabname + "]"
                    End If

                    Dim cnExcel As OleDbConnection
                    ' In demo mode the query runs against the local Access database. Otherwise ACE
                    ' opens the Excel file with HDR=YES, so the first row supplies the column
                    ' names that the bracketed field names must match.
                    If gREeCAATDemo = True Then

                        cnExcel = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else

                        If rb_SelectWorkbook.Checked = True Then
                            s = Trim(txt_WorkbookPath.Text)
                            cnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            ' This branch does not read the path box and uses whatever path s
                            ' already holds.
                            cnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                    End If
                    cnExcel.Open()
                    ' Finally closes the connection even when a query throws. The exception then
                    ' reaches the method's silent Catch.
                    Try
                    Dim unicom As New OleDbCommand(sql, cnExcel)
                    unicom.CommandType = CommandType.Text

                    Dim myreader As OleDbDataReader = unicom.ExecuteReader
                    ' An aggregate returns a single row, so resultqry ends up holding that row's
                    ' value. On an empty sheet MIN yields DBNull, whose ToString is an empty
                    ' string.
                    While myreader.Read

                        resultqry = myreader(0).ToString

                    End While
                    myreader.Close()
                    cb_NumberValFrom.Text = resultqry

                    ' The same open connection is reused for the MAX query, so both bounds come
                    ' from one connection.
                    Dim sql1 As String = Nothing

                    If rb_SelectWorkbook.Checked = True Then
                        sql1 = "Select Max([" + FieldName + "]) From [" + cb_SelectWorksheet.SelectedItem.ToString + "$]"
                    Else
                        sql1 = "select max([" + FieldName + "]) from [" + tabname + "]"
                    End If

                    Dim unicom1 As New OleDbCommand(sql1, cnExcel)
                    unicom1.CommandType = CommandType.Text
                    Dim myreader1 As OleDbDataReader = unicom1.ExecuteReader
                    While myreader1.Read
                        resultqry = myreader1(0).ToString

                    End While
                    myreader1.Close()
                    Finally
                    cnExcel.Close()
                    End Try
                    cb_NumberTo.Text = resultqry
                ElseIf charFields.Contains(FieldName) = True Then
                    FieldType = "C"
                    Rb_Selection.Checked = True
                    Rb_Selection.Visible = True
                    Grp_Numeric.Visible = False
                    Grp_DateField.Visible = False
                    grp_CharSelection.Visible = True
                ElseIf DateField.Contains(FieldName) = True Then
                    FieldType = "D"
                    Grp_DateField.Visible = True
                    Grp_Numeric.Visible = False
                    Grp_Range.Visible = False
                    grp_CharSelection.Visible = False
                    Rb_Selection.Visible = True
                    ' Str1 and Str2 keep the MIN and MAX separately because resultqry is
                    ' overwritten by the second query.
                    Dim Str1 As String = ""
                    Dim Str2 As String = ""
                    Dim sql As String = Nothing
                    If rb_SelectWorkbook.Checked = True Then
                        sql = "Select Min([" + FieldName + "]) From [" + cb_SelectWorksheet.SelectedItem.ToString + "$]"
                    Else
                        sql = "Select min([" + FieldName + "]) From [" + tabname + "]"
                    End If
                    Dim cnExcel As OleDbConnection
                    If gREeCAATDemo = True Then

                        cnExcel = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        If rb_SelectWorkbook.Checked = True Then
                            s = Trim(txt_WorkbookPath.Text)
                            cnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            cnExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                    End If
                    cnExcel.Open()
                    Try
                    Dim unicom As New OleDbCommand(sql, cnExcel)
                    unicom.CommandType = CommandType.Text

                    Dim myreader As OleDbDataReader = unicom.ExecuteReader

                    While myreader.Read
                        resultqry = myreader(0).ToString

                    End While
                    myreader.Close()
                    Str1 = resultqry

                    Dim sql1 As String = Nothing
                    If rb_SelectWorkbook.Checked = True Then
                        sql1 = "Select Max([" + FieldName + "]) From [" + cb_SelectWorksheet.SelectedItem.ToString + "$]"
                    Else
                        sql1 = "Select max([" + FieldName + "]) From [" + tabname + "]"
                    End If

                    Dim unicom1 As New OleDbCommand(sql1, cnExcel)
                    unicom1.CommandType = CommandType.Text

                    Dim myreader1 As OleDbDataReader = unicom1.ExecuteReader

                    While myreader1.Read
                        resultqry = myreader1(0).ToString

                    End While
                    myreader1.Close()
                    Str2 = resultqry
                    Finally
                    cnExcel.Close()
                    End Try
                    ' The pickers parse the provider's date text, so the default range spans the
                    ' full range of dates in that field.
                    DateTimePicker1.Text = Str1
                    DateTimePicker2.Text = Str2

                End If
            End If
            'Need to pick the range of values for numeric and a list of values for Char fields, and date range in case of Date fields
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        ' Excel alerts and repainting are switched off while the extract runs. Every exit path
        ' below, including the early return for an empty selection, switches them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            If chkl_SelectFields.CheckedItems.Count <= 0 Then
                System.Windows.Forms.MessageBox.Show("Select Fields to be extracted.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            STartProgressBar()

            ' flds is rebuilt so it lists the output columns in the same order as lb_OrderFields.
            flds.Clear()

            Dim ExtractSQL As String
            ' The loop appends to SelectedFields as it stands. Starting empty with items A and B,
            ' it produces "[A],[B],", and the trailing comma is trimmed below.
            For z As Integer = 0 To lb_OrderFields.Items.Count - 1
                SelectedFields = SelectedFields + "[" & lb_OrderFields.Items(z).ToString & "],"
                flds.Add(lb_OrderFields.Items(z).ToString)
            Next
            ExtractSQL = ""

            SelectedFields = SelectedFields.TrimEnd(",")

            'Find selection according to Selected Criteria Selected
            Dim FieldName As String = Nothing
            ' With no criteria field selected, FieldName stays Nothing and only the range branch
            ' can match.
            Try
                FieldName = cb_SelectCriteriaField.SelectedItem.ToString

            Catch ex As Exception
            End Try

            Try
                If Rb_Range.Checked = True Then

                    ExtractSQL = "select " & SelectedFields & " FROM" & " [" + cb_SelectWorksheet.SelectedItem.ToString + "$]"
                    ExtractFields(ExtractSQL)

                ElseIf charFields.Contains(FieldName) = True And Rb_Selection.Checked = True Then
                    Dim SelectedFields1 As String = Nothing
                    Dim WhereClause As String = Nothing
                    Dim Findval As String = Nothing

                    ' The search value is lowercased to match the lcase() applied to each column.
                    ' Single quotes are doubled so the value stays inside its SQL literal, so
                    ' O'Brien becomes o''brien.
                    Findval = LCase(tb_FindValue.Text.ToString).Replace("'", "''")
                    For i As Integer = 0 To lb_OrderFields.Items.Count - 1
                        SelectedFields1 = SelectedFields1 + ",[" & lb_OrderFields.Items(i) & "]"
                    Next

                    SelectedFields1 = SelectedFields1.TrimStart(",")
                    ' Values should be transformed to lowercase
                    If Rb_Contains.Checked = True Then
                        For k As Integer = 0 To lb_OrderFields.Items.Count - 1
                            ' The filter tests every extracted column, not just the criteria
                            ' field, and any single match keeps the row. For columns A and B with
                            ' value x, this builds " lcase([A]) like '%x%' or  lcase([B]) like
                            ' '%x%' or ".
                            WhereClause = WhereClause + " lcase([" + lb_OrderFields.Items(k).ToString + "]) like '%" + Findval + "%' or "
                        Next
                    ElseIf Rb_EntireContents.Checked = True Then
                        For k As Integer = 0 To lb_OrderFields.Items.Count - 1
                            WhereClause = WhereClause + " lcase([" + lb_OrderFields.Items(k).ToString + "]) = '" + Findval + "' or "
                        Next

                    End If
                    ' seperate it with OR

                    WhereClause = WhereClause.TrimEnd(" ")
                    ' Together with the space trim above, these trims strip the final " or",
                    ' leaving a clean OR-joined clause.
                    WhereClause = WhereClause.TrimEnd("r")
                    WhereClause = WhereClause.TrimEnd("o")

                    ExtractSQL = "SELECT " & SelectedFields1 + " from" + " [" + cb_SelectWorksheet.SelectedItem.ToString + "$] where " + WhereClause + ""
                    ExtractFields(ExtractSQL)

                ElseIf (NumField.Contains(FieldName) = True Or AccField.Contains(FieldName) = True) And Rb_Selection.Checked = True Then
                    ' The From and To text is placed into the SQL as typed, and BETWEEN includes
                    ' both ends. With bounds 10 and 50, it builds "[Amount] BETWEEN 10 AND 50" for
                    ' a field named Amount.
                    Condition = "[" + FieldName + "] BETWEEN " & cb_NumberValFrom.Text & " AND " & cb_NumberTo.Text
                    ExtractSQL = "select " & SelectedFields & " FROM" & " [" + cb_SelectWorksheet.SelectedItem.ToString + "$]" & " Where " & Condition & ""
                    ExtractFields(ExtractSQL)


                ElseIf DateField.Contains(FieldName) = True And Rb_Selection.Checked = True Then
                    ' CDate converts the picker text inside the provider, so the comparison is
                    ' made on date values rather than strings.
                    Condition = "[" + FieldName + "] BETWEEN CDate('" & DateTimePicker1.Text & "') AND " & "CDATE('" & DateTimePicker2.Text & "')"
                    ExtractSQL = "select " & SelectedFields & " FROM" & " [" + cb_SelectWorksheet.SelectedItem.ToString + "$]" & " Where " & Condition & ""
                    ExtractFields(ExtractSQL)

                End If
            Catch ex As Exception
            End Try

            Try
                ' rb_Condition is checked separately from the branches above, so ExtractFields can
                ' run a second time with this query. A blank condition box gives no WHERE clause
                ' at all. Otherwise the typed text is used as the WHERE clause verbatim and is
                ' also saved in gReCondtoDisp for display.
                If rb_Condition.Checked = True Then
                    If Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        Condition = Nothing
                    ElseIf Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        Condition = " WHERE " + Trim(txtCondition.Text)
                    ElseIf Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        Condition = " WHERE " & " sc_no BETWEEN " & Txt_RangeFrom.Text & " AND " & Txt_RangeTo.Text
                    ElseIf Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        Condition = " WHERE " + Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & Txt_RangeFrom.Text & " AND " & Txt_RangeTo.Text

                    End If

                    ExtractSQL = "select " & SelectedFields & " FROM" & " " & "[" + cb_SelectWorksheet.SelectedItem.ToString & "$] " & Condition & ""
                    ExtractFields(ExtractSQL)
                End If
            Catch ex As Exception
                ' Only this condition step reports its error to the user. The progress bar is
                ' stopped first so the message box is not left behind it.
                EndProgressBar()
                System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try
            Catch ex As Exception
            End Try

            EndProgressBar()

            ' Closing the form does not end this method. Execution continues to the lines below,
            ' which stop the progress bar and re-enable Excel alerts and screen updating.
            Me.Close()


        Catch ex As Exception
            ' If anything in the outer block fails, Excel's alert and repaint settings are
            ' restored here. The form then stays open because Me.Close was not reached.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' These lines run after both success and failure, so the progress bar is always stopped
        ' and Excel is always left with alerts and repainting on.
        EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
