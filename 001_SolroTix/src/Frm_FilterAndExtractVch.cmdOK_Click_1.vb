' Runs a two-pass filter over the active worksheet when OK is clicked, reading the workbook file
' through the ACE OLE DB provider with the sheet as the table [name$]. The first pass selects the
' checked common fields from rows whose chosen filter field equals, or contains, any entered
' value, and stores each row's values as SQL literals in the parallel lists f1 to f10. The second
' pass selects the columns listed in gCFOrderFields from every row whose common fields match one
' of those stored tuples, so rows that share a key with any matched row are pulled in as well. The
' result replaces the tables in cDs and is either shown on a FrmNavigate dialog or exported to a
' sheet, which can then be copied into a new workbook. Option Compare Text makes the = string
' comparisons in this file, such as the placeholder and "New_WB" checks, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_FilterAndExtractVch
    Inherits Form

    ''' <summary>
    ''' Validation failures return before the progress bar starts. The first query phase sits in its
    ''' own Try, so any failure there, including an empty common-field list, shows the message and
    ''' returns before the second phase can run on partial lists. Second-phase failures are caught
    ''' inside it, and the method then falls through to closing the form.
    ''' </summary>
    Private Sub cmdOK_Click_1(sender As Object, e As EventArgs)

        ' Alerts and screen updating stay off while the sheets are read and written. They are
        ' switched back on before this method returns.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Only the placeholder entry is rejected. This return and the one below must restore both
        ' Excel settings themselves, because they leave before the closing steps at the end of the
        ' method.
        If Cbo_SelectFldToFilter.SelectedItem.ToString = "--Please select field--" Then
            MessageBox.Show("Please select valid field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If


        Dim selectedCommonFlds As New ArrayList
        ' CheckedItems lists items in the control's order, not in click order. That order fixes
        ' the column order of the first SELECT, so dr(0) is the first checked field, f1 collects
        ' it, and Q11 names it in the second WHERE clause. All three must stay aligned.
        Dim itemCounter As Integer = Chlb_SelectCommonFlds.CheckedItems.Count - 1
        For i As Integer = 0 To itemCounter
            selectedCommonFlds.Add(Chlb_SelectCommonFlds.CheckedItems(i).ToString)
        Next

        ' ArrayList.Contains compares with Equals, so this test is case-sensitive even under
        ' Option Compare Text. A field cannot be both the filter field and a common field; the
        ' pair is refused and the method returns.
        If selectedCommonFlds.Contains(Cbo_SelectFldToFilter.SelectedItem.ToString) Then
            MessageBox.Show("Select common fields already available in field to filter option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If


        ' Each name in a Dim ... As New list gets its own ArrayList. fN holds the value of the Nth
        ' checked common field for each row of the first result, so index k across f1 to fN is one
        ' row. Only the first selectedCommonFlds.Count lists are filled.
        Dim f1, f2, f3, f4, f5, f6, f7, f8, f9, f10 As New ArrayList




        STartProgressBar()
        ' scn names the table for both queries as [scn$]. s is not local; it carries the workbook
        ' path into the second connection string.
        Dim scn As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Try
            Dim Excel_OleDb_data As New DataTable
            Dim cmd_oleDb_Q As String = Nothing
            ' HDR=YES makes the provider treat the first row of the sheet as column names, so
            ' every bracketed name in the queries must match a header cell. The provider opens the
            ' workbook file found at path s.
            Dim MqOleDb_Query As String() = {
                               "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=",
                                            s,
                                            ";Extended Properties=""Excel 12.0;HDR=YES;"""
                                            }
            ' The Using block disposes the connection if any step inside throws, before the catch
            ' below runs.
            Using Ole_oleDbConnection As New OleDbConnection(String.Concat(MqOleDb_Query))
            Ole_oleDbConnection.Open()


            Dim cmd_OleDb As New OleDbCommand()



            ' wheredataSund4 collects the WHERE predicate of the first query. It starts as
            ' Nothing, and VB string + treats Nothing as empty, so the first append needs no
            ' special case.
            Dim wheredataSund4 As String = Nothing 'Value

            'Create Selct With Function Query

            Dim strLstBx, strLstBx_RadioBtn_Values As String

            strLstBx = Cbo_SelectFldToFilter.SelectedItem.ToString
            ' Exact match adds one equality term per entered value, joined with Or. IsNumeric
            ' decides the quoting, so a text value such as 00123 is written unquoted and compared
            ' as a number. If neither radio button is checked, the predicate stays Nothing and the
            ' query ends in a bare Where; the provider rejects it and the catch below reports the
            ' error.
            If Rb_ExactMatch.Checked = True Then
                For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                    strLstBx_RadioBtn_Values = Lst_SelectEnterValue.Items(i).ToString
                    If IsNumeric(strLstBx_RadioBtn_Values) Then
                        wheredataSund4 = wheredataSund4 + "[" + strLstBx + "] = " + strLstBx_RadioBtn_Values + " Or "
                    Else
                        wheredataSund4 = wheredataSund4 + "[" + strLstBx + "] = '" + strLstBx_RadioBtn_Values.Replace("'", "''") + "' Or "
                    End If
                Next

                ' The loop leaves a trailing " Or ". TrimEnd with a one-character string trims
                ' that character, so the four steps remove a space, "r", "O" and a space in turn.
                ' Example: the values 100 and O'Neil on field Vch give "[Vch] = 100 Or [Vch] =
                ' 'O''Neil'". With no values entered the string stays Nothing and the trim throws,
                ' so the method reports the error and returns.
                wheredataSund4 = wheredataSund4.TrimEnd(" ") : wheredataSund4 = wheredataSund4.TrimEnd("r") : wheredataSund4 = wheredataSund4.TrimEnd("O") : wheredataSund4 = wheredataSund4.TrimEnd(" ")
            ElseIf Rb_Contains.Checked = True Then
                For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                    strLstBx_RadioBtn_Values = Lst_SelectEnterValue.Items(i).ToString
                    ' Contains wraps each value in % wildcards for Like, which the OLE DB provider
                    ' matches as any run of characters. For example, abc on field Vch gives [Vch]
                    ' Like '%abc%'. Every value is quoted here, numeric or not, and apostrophes
                    ' are doubled.
                    wheredataSund4 = wheredataSund4 + "[" + strLstBx + "] Like " + "'%" + strLstBx_RadioBtn_Values.Replace("'", "''") + "%'" + " Or "
                Next

                ' Same trailing " Or " removal as the exact-match branch. With no values entered,
                ' the Nothing string again throws, and the catch below reports it.
                wheredataSund4 = wheredataSund4.TrimEnd(" ") : wheredataSund4 = wheredataSund4.TrimEnd("r") : wheredataSund4 = wheredataSund4.TrimEnd("O") : wheredataSund4 = wheredataSund4.TrimEnd(" ")
            End If

            Dim Selectdata As String = Nothing


            ' Builds the select list in checked order, for example [Vch],[Party], before the
            ' trailing comma is trimmed.
            For i = 0 To selectedCommonFlds.Count - 1
                Selectdata = Selectdata + "[" + selectedCommonFlds(i).ToString + "],"
            Next
            ' With no common field checked, Selectdata is still Nothing and TrimEnd throws, so the
            ' method reports the error and returns.
            Selectdata = Selectdata.TrimEnd(",")

            ''Create Chapter Value Query Q


            cmd_oleDb_Q = "Select " + Selectdata + " From " + "[" + scn + "$]" + " Where " + wheredataSund4 + ""
            cmd_OleDb.Connection = Ole_oleDbConnection
            cmd_OleDb.CommandText = cmd_oleDb_Q
            Dim cmd_oleDbDataReader As OleDbDataReader = cmd_OleDb.ExecuteReader()


            'Insert values in Excel_OleDb_Data Datatable
            Dim Excel_OleDb_data_Ad As New OleDbDataAdapter(cmd_oleDb_Q, Ole_oleDbConnection)
            ' Fill runs the same query text again on the same connection and loads the matching
            ' rows. Its columns come back in select-list order, and the indexed reads below depend
            ' on that order.
            Excel_OleDb_data_Ad.Fill(Excel_OleDb_data)


            'Select Chapter Value
            For Each dr As DataRow In Excel_OleDb_data.Rows

                ' selectedCommonFlds.Count picks the branch, and branch n copies dr(0) to dr(n-1)
                ' into f1 to fn. Numeric values are kept as the original objects and later written
                ' bare; anything else is wrapped in single quotes to form a text literal. For
                ' example, a row holding INV-7 and 250 adds 'INV-7' to f1 and 250 to f2. With more
                ' than ten fields no branch runs and the lists stay empty.
                If selectedCommonFlds.Count = 1 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 2 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 3 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 4 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 5 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 6 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                    If IsNumeric(dr(5)) Then
                        f6.Add(dr(5))
                    Else
                        f6.Add("'" & dr(5) & "'")
                    End If
                ElseIf selectedCommonFlds.Count = 7 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                    If IsNumeric(dr(5)) Then
                        f6.Add(dr(5))
                    Else
                        f6.Add("'" & dr(5) & "'")
                    End If
                    If IsNumeric(dr(6)) Then
                        f7.Add(dr(6))
                    Else
                        f7.Add("'" & dr(6) & "'")
                    End If


                ElseIf selectedCommonFlds.Count = 8 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                    If IsNumeric(dr(5)) Then
                        f6.Add(dr(5))
                    Else
                        f6.Add("'" & dr(5) & "'")
                    End If
                    If IsNumeric(dr(6)) Then
                        f7.Add(dr(6))
                    Else
                        f7.Add("'" & dr(6) & "'")
                    End If
                    If IsNumeric(dr(7)) Then
                        f8.Add(dr(7))
                    Else
                        f8.Add("'" & dr(7) & "'")
                    End If

                ElseIf selectedCommonFlds.Count = 9 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                    If IsNumeric(dr(5)) Then
                        f6.Add(dr(5))
                    Else
                        f6.Add("'" & dr(5) & "'")
                    End If
                    If IsNumeric(dr(6)) Then
                        f7.Add(dr(6))
                    Else
                        f7.Add("'" & dr(6) & "'")
                    End If
                    If IsNumeric(dr(7)) Then
                        f8.Add(dr(7))
                    Else
                        f8.Add("'" & dr(7) & "'")
                    End If
                    If IsNumeric(dr(8)) Then
                        f9.Add(dr(8))
                    Else
                        f9.Add("'" & dr(8) & "'")
                    End If

                ElseIf selectedCommonFlds.Count = 10 Then
                    If IsNumeric(dr(0)) Then
                        f1.Add(dr(0))
                    Else
                        f1.Add("'" & dr(0) & "'")
                    End If
                    If IsNumeric(dr(1)) Then
                        f2.Add(dr(1))
                    Else
                        f2.Add("'" & dr(1) & "'")
                    End If
                    If IsNumeric(dr(2)) Then
                        f3.Add(dr(2))
                    Else
                        f3.Add("'" & dr(2) & "'")
                    End If
                    If IsNumeric(dr(3)) Then
                        f4.Add(dr(3))
                    Else
                        f4.Add("'" & dr(3) & "'")
                    End If
                    If IsNumeric(dr(4)) Then
                        f5.Add(dr(4))
                    Else
                        f5.Add("'" & dr(4) & "'")
                    End If
                    If IsNumeric(dr(5)) Then
                        f6.Add(dr(5))
                    Else
                        f6.Add("'" & dr(5) & "'")
                    End If
                    If IsNumeric(dr(6)) Then
                        f7.Add(dr(6))
                    Else
                        f7.Add("'" & dr(6) & "'")
                    End If
                    If IsNumeric(dr(7)) Then
                        f8.Add(dr(7))
                    Else
                        f8.Add("'" & dr(7) & "'")
                    End If
                    If IsNumeric(dr(8)) Then
                        f9.Add(dr(8))
                    Else
                        f9.Add("'" & dr(8) & "'")
                    End If
                    If IsNumeric(dr(9)) Then
                        f10.Add(dr(9))
                    Else
                        f10.Add("'" & dr(9) & "'")
                    End If

                End If

            Next

            ' Single quotes inside a quoted value are doubled so the literal stays closed.
            For Each fl As ArrayList In New ArrayList() {f1, f2, f3, f4, f5, f6, f7, f8, f9, f10}
                ' TryCast returns Nothing for non-string entries, so numbers kept as objects are
                ' skipped. Numeric strings such as 123, which were added without quotes, are
                ' skipped as well. For example, O'Neil was stored as 'O'Neil' and becomes
                ' 'O''Neil'; only the inner part is escaped, and the outer quotes stay.
                For k As Integer = 0 To fl.Count - 1
                    Dim v As String = TryCast(fl(k), String)
                    If v IsNot Nothing AndAlso v.Length >= 2 AndAlso v.StartsWith("'", StringComparison.Ordinal) AndAlso v.EndsWith("'", StringComparison.Ordinal) Then
                        fl(k) = "'" & v.Substring(1, v.Length - 2).Replace("'", "''") & "'"
                    End If
                Next
            Next

            cmd_OleDb.Cancel()
            Ole_oleDbConnection.Close()
            End Using


        Catch ex As Exception
            ' Any first-phase failure ends the whole action. The error text is shown, Excel
            ' settings are restored, and the method returns without running the second query or
            ' closing this form.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try


        ' Second phase. Its inner catch reports query errors, and this outer catch only stops the
        ' progress bar. In both cases execution continues to the closing steps at the end of the
        ' method.
        Try
            ' Declared outside the inner Try so that the catch there can test whether any
            ' predicate was built.
            Dim WhereChapterQ As String = Nothing

            Try
                ' A second connection to the same workbook file. It stays closed until the
                ' adapter's Fill opens it, because the first connection ended with its own Using
                ' block.
                Using Ole_OleDbConnection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    Dim cmd_OleDb As New OleDbCommand()
                    Dim Select_Column As String = Nothing
                    Dim Excel_OleDb_data As New DataTable
                    Excel_OleDb_data.Rows.Clear()

                    Excel_OleDb_data.Columns.Clear()

                    Dim Excel_OleDb_data_Ad As OleDbDataAdapter

                    Dim Cmd_oleDb_Q As String = Nothing
                    Try 'Select Column Value
                        ' The output columns come from gCFOrderFields in its own order, not from
                        ' the checked common fields. If that list is empty, Select_Column stays
                        ' Nothing and the TrimEnd throw is swallowed here. The query below then
                        ' fails when filled, and the inner catch reports it.
                        For col As Integer = 0 To gCFOrderFields.Count - 1
                            Select_Column = Select_Column + "[" + gCFOrderFields(col).ToString + "],"
                        Next
                        Select_Column = Select_Column.TrimEnd(",")
                    Catch ex As Exception

                    End Try


                    ' Q11 to Q110 hold the names of the first to tenth checked common fields,
                    ' paired by position with f1 to f10.
                    Dim Q11, Q12, Q13, Q14, Q15, Q16, Q17, Q18, Q19, Q110 As String
                    Try
                        Q11 = Nothing : Q12 = Nothing : Q13 = Nothing : Q14 = Nothing : Q15 = Nothing : Q16 = Nothing
                        Q17 = Nothing : Q18 = Nothing : Q19 = Nothing : Q110 = Nothing
                        ' Starting from an empty string rather than Nothing lets the trims below
                        ' run even when no group is added. The query then ends in a bare Where and
                        ' fails, and the inner catch finds WhereChapterQ empty and reports no
                        ' records. This is the path taken when the first pass matched no rows.
                        WhereChapterQ = ""

                        'Where Chapter
                        If Chlb_SelectCommonFlds.CheckedItems.Count = 1 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception
                            End Try

                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 2 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    ' Two fields with rows ('A1', 100) and ('B2', 200) give ([Vch]
                                    ' = 'A1' And [Amt] = 100) Or ([Vch] = 'B2' And [Amt] = 200)
                                    ' once the trailing Or is trimmed. f2 has as many entries as
                                    ' f1 because each first-pass row added one entry to both
                                    ' lists.
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception

                            End Try

                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 3 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception

                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 4 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception

                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 5 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception

                            End Try

                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 6 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Q16 = Chlb_SelectCommonFlds.CheckedItems(5).ToString

                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + " And " + "[" + Q16 + "] = " + f6(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception

                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 7 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Q16 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Q17 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + " And " + "[" + Q16 + "] = " + f6(col).ToString + " And " + "[" + Q17 + "] = " + f7(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception
                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 8 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Q16 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Q17 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Q18 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + " And " + "[" + Q16 + "] = " + f6(col).ToString + " And " + "[" + Q17 + "] = " + f7(col).ToString + " And " + "[" + Q18 + "] = " + f8(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception
                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 9 Then
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Q16 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Q17 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Q18 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Q19 = Chlb_SelectCommonFlds.CheckedItems(8).ToString

                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + " And " + "[" + Q16 + "] = " + f6(col).ToString + " And " + "[" + Q17 + "] = " + f7(col).ToString + " And " + "[" + Q18 + "] = " + f8(col).ToString + " And " + "[" + Q19 + "] = " + f9(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception
                            End Try


                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 10 Then
                            ' Ten is the largest count handled. With more checked fields no branch
                            ' runs, and the empty predicate leads to the no-records message.
                            Q11 = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Q12 = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Q13 = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Q14 = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Q15 = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Q16 = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Q17 = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Q18 = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Q19 = Chlb_SelectCommonFlds.CheckedItems(8).ToString
                            Q110 = Chlb_SelectCommonFlds.CheckedItems(9).ToString
                            Try
                                For col As Integer = 0 To f1.Count - 1
                                    WhereChapterQ = WhereChapterQ + "([" + Q11 + "] = " + f1(col).ToString + " And " + "[" + Q12 + "] = " + f2(col).ToString + " And " + "[" + Q13 + "] = " + f3(col).ToString + " And " + "[" + Q14 + "] = " + f4(col).ToString + " And " + "[" + Q15 + "] = " + f5(col).ToString + " And " + "[" + Q16 + "] = " + f6(col).ToString + " And " + "[" + Q17 + "] = " + f7(col).ToString + " And " + "[" + Q18 + "] = " + f8(col).ToString + " And " + "[" + Q19 + "] = " + f9(col).ToString + " And " + "[" + Q110 + "] = " + f10(col).ToString + ")" + " Or "
                                Next
                            Catch ex As Exception
                            End Try

                        End If

                        ' Same trailing " Or " trim as in the first query. The closing parenthesis
                        ' of the last group stops the trim, and an empty string passes through
                        ' unchanged.
                        WhereChapterQ = WhereChapterQ.TrimEnd(" ") : WhereChapterQ = WhereChapterQ.TrimEnd("r") : WhereChapterQ = WhereChapterQ.TrimEnd("O") : WhereChapterQ = WhereChapterQ.TrimEnd(" ")
                    Catch ex As Exception

                    End Try

                    Cmd_oleDb_Q = "Select " + Select_Column + " From " + "[" + scn + "$]" + " Where " + WhereChapterQ + ""
                    cmd_OleDb = New OleDbCommand(Cmd_oleDb_Q, Ole_OleDbConnection)
                    Excel_OleDb_data_Ad = New OleDbDataAdapter(cmd_OleDb)
                    ' Because the connection is closed, Fill opens it, runs the query and closes
                    ' it again.
                    Excel_OleDb_data_Ad.Fill(Excel_OleDb_data)
                    cmd_OleDb.Cancel()
                    ' A fresh FrmNavigate is created for each run and receives the result table.
                    Dim jj = New FrmNavigate()
                    With jj


                        ' cDs is not local. Its tables are cleared and replaced by this result, so
                        ' cDs.Tables(0) is this query's table for the grid and for any later
                        ' reader of cDs.
                        cDs.Tables.Clear()
                        cDs.Tables.Add(Excel_OleDb_data)
                        If cDs.Tables(0).Rows.Count <> 0 Then
                            jj.DataGridView1.DataSource = cDs.Tables(0)
                        End If

                        ' For an empty result, the progress bar stops, no records is reported, the
                        ' result form is disposed and Excel settings are restored. This return
                        ' skips Me.Close, so this form stays open.
                        If jj.DataGridView1.RowCount = 0 Then
                            EndPrb()
                            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            jj.Dispose()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                        ' The grid is shown in a modal dialog, so execution waits here until the
                        ' dialog is closed, and the form is then disposed.
                        If Rb_ResultForm.Checked = True Then
                            EndProgressBar()
                            Dim dateDataGrid As Windows.Forms.DataGridView = jj.DataGridView1
                            dateDataGrid.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()

                        ElseIf Rb_ExcelSheet.Checked = True Then
                            ' For the Excel sheet option, jj prepares and exports the data through
                            ' LoadClassify and ExportToExcel. The renaming and formatting below
                            ' act on whichever sheet is active afterwards.
                            jj.LoadClassify()

                            jj.ExportToExcel()

                            Try
                                ' Sheet names must be unique within a workbook, so when the plain
                                ' name is taken this rename throws. The name then gets a
                                ' millisecond suffix, for example FilterAndExtract_437. A failure
                                ' of that second rename is not caught here and goes to the inner
                                ' catch.
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract"
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract" & "_" & Now.Millisecond
                            End Try

                            ''Move_Sheet_to_another_Wb
                            Try
                                ' Sheets(array).Copy with no target places copies of the listed
                                ' sheets in a new workbook that becomes active. That workbook is
                                ' then saved as exPth & NewFileName in the .xlsx Open XML format.
                                ' No separator is inserted, so the location must end with one.
                                ' Only one or two names in AryClassifyFld are handled; with any
                                ' other count nothing is copied, and SaveAs applies to whatever
                                ' workbook is active. Errors here are swallowed.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim exPth As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    ' This integer s hides the workbook-path s inside this block
                                    ' only.
                                    Dim s As Integer = 0

                                    s = AryClassifyFld.Count
                                    Select Case s
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    End Select

                                    ChDir(exPth)
                                    CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(exPth & NewFileName,
                                                                                                              Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              False,
                                                                                                              Excel.XlSaveAsAccessMode.xlNoChange,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value,
                                                                                                              System.Reflection.Missing.Value)

                                End If
                            Catch ex As Exception

                            End Try

                            'Delete worksheets

                            Try
                                ' With alerts off, Sheet.Delete does not ask for confirmation. The
                                ' sheets named in AryClassifyDel are deleted from Workbooks(Cp),
                                ' then Workbooks(NewFileName) is activated again so that the
                                ' header formatting below lands in the saved copy. Any failure
                                ' stops the loop and is ignored.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim sw As String = Nothing
                                        sw = AryClassifyDel(i).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(sw).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception

                            End Try


                            Try
                                ' Selects from A1 through the last contiguous non-empty cell to
                                ' its right, which is the header row when the headers have no
                                ' gaps. The selection is then centred with no wrapping, indent or
                                ' merging.
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                                With Globals.ThisAddIn.Application.Selection
                                    .HorizontalAlignment = Excel.Constants.xlCenter
                                    .VerticalAlignment = Excel.Constants.xlCenter
                                    .WrapText = False
                                    .Orientation = 0
                                    .AddIndent = False
                                    .IndentLevel = 0
                                    .ShrinkToFit = False
                                    .ReadingOrder = Excel.Constants.xlContext
                                    .MergeCells = False
                                End With
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                                ' AutoFilter on a single cell applies to the current region around
                                ' A1, which puts filter buttons on the header row. Errors in this
                                ' formatting are ignored, so jj is still disposed below.
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Catch ex As Exception

                            End Try

                            ' Disposes jj once the export steps are done.
                            .Dispose()
                        End If

                    End With

                End Using

            Catch ex As Exception
                ' An empty WhereChapterQ means no match group was built, either because the first
                ' pass found no rows or because more than ten common fields were checked. In that
                ' case the failed bare-Where query is reported as no records; otherwise the
                ' provider's or Excel's message is shown. Execution then continues to the closing
                ' steps.
                EndProgressBar()
                If String.IsNullOrEmpty(WhereChapterQ) Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try

        Catch ex As Exception
            ' Only stops the progress bar; the closing steps below still run.
            EndProgressBar()
        End Try


        ' Normal completion and both second-phase catches end here. The progress bar stops, this
        ' form closes, and Excel alerts and screen updating are switched back on.
        EndProgressBar()
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class
