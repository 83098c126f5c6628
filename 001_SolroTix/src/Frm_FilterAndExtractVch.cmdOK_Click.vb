' Filters the active worksheet on one chosen field and collects the values of the ticked common
' fields from every matching row. It then hands control to one of two extraction routines and
' formats the resulting columns. The handler builds a SELECT whose WHERE clause comes from the
' entered values, using = for exact match or Like with % for contains, and runs it through the ACE
' OLE DB provider against the workbook file. Each returned column goes into one of the form-level
' lists Ary_SelectedFld1 to Ary_SelectedFld10 before either extraction routine is called: numbers
' as they are, text as quoted SQL literals. Excel alerts and screen updating are off for the whole
' run and are switched back on at the end, or when the query stage fails.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two checks can end the handler before Excel is touched. After that, a failure while building
    ''' or running the query restores Excel settings and exits. Failures in the extraction,
    ''' formatting and transpose stages are caught and ignored, so the progress bar is still ended
    ''' and the form still closes.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Option Compare Text makes this = comparison case-insensitive, so the placeholder item is
        ' caught in any casing.
        If Cbo_SelectFldToFilter.SelectedItem.ToString = "--Please select field--" Then
            MessageBox.Show("Please select valid field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End If
        Dim AryCommonFlds As New ArrayList
        ' CheckedItems lists the ticked fields in list order. That order fixes the column order of
        ' the SELECT, and so which Ary_SelectedFld list each field fills.
        For i As Integer = 0 To Chlb_SelectCommonFlds.CheckedItems.Count - 1
            AryCommonFlds.Add(Chlb_SelectCommonFlds.CheckedItems(i).ToString)
        Next
        ' ArrayList.Contains compares with Equals, which Option Compare does not affect, so this
        ' check is case-sensitive. It refuses a filter field that is also ticked as a common
        ' field.
        If AryCommonFlds.Contains(Cbo_SelectFldToFilter.SelectedItem.ToString) Then
            MessageBox.Show("Select common fields already available in field to filter option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End If
        ' Both settings stay off until the query-stage Catch or the end of the handler turns them
        ' back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The progress bar started here is ended either in the query-stage Catch or just before
        ' the form closes.
        STartProgressBar()
        ' The ten lists are fields of the form, not locals, so each run empties them before
        ' appending the rows of its own query.
        Ary_SelectedFld1.Clear()
        Ary_SelectedFld2.Clear()
        Ary_SelectedFld3.Clear()
        Ary_SelectedFld4.Clear()
        Ary_SelectedFld5.Clear()
        Ary_SelectedFld6.Clear()
        Ary_SelectedFld7.Clear()
        Ary_SelectedFld8.Clear()
        Ary_SelectedFld9.Clear()
        Ary_SelectedFld10.Clear()

        ' ActShtName names the sheet table in the query, and s is the workbook path the OLE DB
        ' connection opens. Both are form-level fields.
        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Try
            Dim table As New DataTable
            Dim selstr As String = Nothing

            ' HDR=YES makes the first sheet row the column names, so each bracketed field name
            ' must match the text of a header cell. The provider reads the workbook file found at
            ' path s.
            Using con As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            con.Open()
            Dim Cmd As New OleDb.OleDbCommand
            Dim FilterFld As String = Nothing
            Dim CriteriaFld As String = Nothing
            FilterFld = Cbo_SelectFldToFilter.SelectedItem.ToString
            ' If neither option is checked, CriteriaFld stays Nothing and the WHERE clause is left
            ' empty.
            If Rb_ExactMatch.Checked = True Then
                For j As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                    Dim tempFilterArg As String = Lst_SelectEnterValue.Items(j).ToString
                    ' Numeric entries go in unquoted, formatted with the invariant culture so the
                    ' decimal point is always a dot. Text is quoted with any ' doubled. For field
                    ' Amount and values 100 and ABC, the loop builds "[Amount] = 100 Or [Amount] =
                    ' 'ABC' Or ".
                    If IsNumeric(tempFilterArg) Then
                        CriteriaFld = CriteriaFld & "[" & FilterFld & "]" & " = " & CDbl(tempFilterArg).ToString(System.Globalization.CultureInfo.InvariantCulture) & " Or "
                    Else
                        CriteriaFld = CriteriaFld & "[" & FilterFld & "]" & " = '" & tempFilterArg.Replace("'", "''") & "' Or "
                    End If
                Next
                ' The four TrimEnd calls peel off the trailing " Or " one piece at a time:
                ' "[Amount] = 100 Or " loses the space, then "r", then "O", then the space,
                ' leaving "[Amount] = 100". With an empty value list CriteriaFld is Nothing, so
                ' the first call throws and the outer Catch reports it.
                CriteriaFld = CriteriaFld.TrimEnd(" ")
                CriteriaFld = CriteriaFld.TrimEnd("r")
                CriteriaFld = CriteriaFld.TrimEnd("O")
                CriteriaFld = CriteriaFld.TrimEnd(" ")
            ElseIf Rb_Contains.Checked = True Then
                For j As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                    Dim tempFilterArg As String = Lst_SelectEnterValue.Items(j).ToString
                    ' % is the ACE wildcard for any run of characters, so value abc gives "[Party]
                    ' Like '%abc%' Or " and matches cells containing abc anywhere. Every value,
                    ' numbers included, is treated as text in this branch.
                    CriteriaFld = CriteriaFld & "[" & FilterFld & "]" & " Like" & " '" & "%" & tempFilterArg.Replace("'", "''") & "%" & "' Or "
                Next
                ' This strips the trailing " Or " the same way as the exact-match branch. If the
                ' value list is empty, CriteriaFld is still Nothing, so TrimEnd throws. The outer
                ' Catch then reports it and no rows are read.
                CriteriaFld = CriteriaFld.TrimEnd(" ")
                CriteriaFld = CriteriaFld.TrimEnd("r")
                CriteriaFld = CriteriaFld.TrimEnd("O")
                CriteriaFld = CriteriaFld.TrimEnd(" ")
            End If
            Dim FieldsToDisplay As String = Nothing
            ' Builds the column list in checked order, e.g. "[VchNo],[Party],", before the
            ' trailing comma is trimmed. With no common field ticked, FieldsToDisplay is Nothing,
            ' so TrimEnd throws and the outer Catch shows the message.
            For i As Integer = 0 To AryCommonFlds.Count - 1
                FieldsToDisplay = FieldsToDisplay & "[" & AryCommonFlds(i).ToString & "]" & ","
            Next
            FieldsToDisplay = FieldsToDisplay.TrimEnd(",")
            ' With the examples above, selstr reads "Select [VchNo],[Party] From  [Sheet1$] Where
            ' [Party] = 'ABC' Or [Party] = 'XYZ'". The $ suffix makes the provider read the whole
            ' named sheet as a table.
            selstr = "Select" & " " & FieldsToDisplay & " " & "From" & " " & " [" & ActShtName & "$" & "]" & " " & "Where" & " " & CriteriaFld & ""
            Cmd.Connection = con
            Cmd.CommandText = selstr

            Dim dr As OleDb.OleDbDataReader
            dr = Cmd.ExecuteReader()
            ' The adapter runs selstr with its own command on the open connection and copies every
            ' returned row into table. The loop below reads only table.
            Dim da As New OleDb.OleDbDataAdapter(selstr, con)
            da.Fill(table)
            ' Columns in table follow the checked order, so er(0) goes to Ary_SelectedFld1, er(1)
            ' to Ary_SelectedFld2 and so on. The branch is chosen by how many fields were ticked.
            ' Numeric values are stored unchanged and others are wrapped in single quotes, so a
            ' row with VchNo 1023 and Party ABC adds 1023 and "'ABC'". More than ten common fields
            ' match no branch, and nothing is added.
            For Each er As DataRow In table.Rows

                If AryCommonFlds.Count = 1 Then
                    ' Every branch repeats this same pattern for one more column, so a change to
                    ' how values are stored has to be made in each branch and for each column
                    ' inside it.
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 2 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 3 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 4 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 5 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 6 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                    If IsNumeric(er(5)) Then
                        Ary_SelectedFld6.Add(er(5))
                    Else
                        Ary_SelectedFld6.Add("'" & er(5) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 7 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                    If IsNumeric(er(5)) Then
                        Ary_SelectedFld6.Add(er(5))
                    Else
                        Ary_SelectedFld6.Add("'" & er(5) & "'")
                    End If
                    If IsNumeric(er(6)) Then
                        Ary_SelectedFld7.Add(er(6))
                    Else
                        Ary_SelectedFld7.Add("'" & er(6) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 8 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                    If IsNumeric(er(5)) Then
                        Ary_SelectedFld6.Add(er(5))
                    Else
                        Ary_SelectedFld6.Add("'" & er(5) & "'")
                    End If
                    If IsNumeric(er(6)) Then
                        Ary_SelectedFld7.Add(er(6))
                    Else
                        Ary_SelectedFld7.Add("'" & er(6) & "'")
                    End If
                    If IsNumeric(er(7)) Then
                        Ary_SelectedFld8.Add(er(7))
                    Else
                        Ary_SelectedFld8.Add("'" & er(7) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 9 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                    If IsNumeric(er(5)) Then
                        Ary_SelectedFld6.Add(er(5))
                    Else
                        Ary_SelectedFld6.Add("'" & er(5) & "'")
                    End If
                    If IsNumeric(er(6)) Then
                        Ary_SelectedFld7.Add(er(6))
                    Else
                        Ary_SelectedFld7.Add("'" & er(6) & "'")
                    End If
                    If IsNumeric(er(7)) Then
                        Ary_SelectedFld8.Add(er(7))
                    Else
                        Ary_SelectedFld8.Add("'" & er(7) & "'")
                    End If
                    If IsNumeric(er(8)) Then
                        Ary_SelectedFld9.Add(er(8))
                    Else
                        Ary_SelectedFld9.Add("'" & er(8) & "'")
                    End If
                ElseIf AryCommonFlds.Count = 10 Then
                    If IsNumeric(er(0)) Then
                        Ary_SelectedFld1.Add(er(0))
                    Else
                        Ary_SelectedFld1.Add("'" & er(0) & "'")
                    End If
                    If IsNumeric(er(1)) Then
                        Ary_SelectedFld2.Add(er(1))
                    Else
                        Ary_SelectedFld2.Add("'" & er(1) & "'")
                    End If
                    If IsNumeric(er(2)) Then
                        Ary_SelectedFld3.Add(er(2))
                    Else
                        Ary_SelectedFld3.Add("'" & er(2) & "'")
                    End If
                    If IsNumeric(er(3)) Then
                        Ary_SelectedFld4.Add(er(3))
                    Else
                        Ary_SelectedFld4.Add("'" & er(3) & "'")
                    End If
                    If IsNumeric(er(4)) Then
                        Ary_SelectedFld5.Add(er(4))
                    Else
                        Ary_SelectedFld5.Add("'" & er(4) & "'")
                    End If
                    If IsNumeric(er(5)) Then
                        Ary_SelectedFld6.Add(er(5))
                    Else
                        Ary_SelectedFld6.Add("'" & er(5) & "'")
                    End If
                    If IsNumeric(er(6)) Then
                        Ary_SelectedFld7.Add(er(6))
                    Else
                        Ary_SelectedFld7.Add("'" & er(6) & "'")
                    End If
                    If IsNumeric(er(7)) Then
                        Ary_SelectedFld8.Add(er(7))
                    Else
                        Ary_SelectedFld8.Add("'" & er(7) & "'")
                    End If
                    If IsNumeric(er(8)) Then
                        Ary_SelectedFld9.Add(er(8))
                    Else
                        Ary_SelectedFld9.Add("'" & er(8) & "'")
                    End If
                    If IsNumeric(er(9)) Then
                        Ary_SelectedFld10.Add(er(9))
                    Else
                        Ary_SelectedFld10.Add("'" & er(9) & "'")
                    End If
                End If
            Next
            ' Single quotes inside a quoted text value are doubled so the literal stays closed in
            ' the second query: 'O'Neil' becomes 'O''Neil'.
            For Each fl As ArrayList In New ArrayList() {Ary_SelectedFld1, Ary_SelectedFld2, Ary_SelectedFld3, Ary_SelectedFld4, Ary_SelectedFld5, Ary_SelectedFld6, Ary_SelectedFld7, Ary_SelectedFld8, Ary_SelectedFld9, Ary_SelectedFld10}
                For k As Integer = 0 To fl.Count - 1
                    ' TryCast gives Nothing for values held as numbers, so those pass untouched.
                    ' Only string entries that start and end with a quote are rewritten.
                    Dim v As String = TryCast(fl(k), String)
                    If v IsNot Nothing AndAlso v.Length >= 2 AndAlso v.StartsWith("'", StringComparison.Ordinal) AndAlso v.EndsWith("'", StringComparison.Ordinal) Then
                        fl(k) = "'" & v.Substring(1, v.Length - 2).Replace("'", "''") & "'"
                    End If
                Next
            Next
            ' Cancel and Close run before End Using disposes the connection. They are skipped if
            ' anything above throws, and End Using still disposes it.
            Cmd.Cancel()
            con.Close()
            End Using
        Catch ex As Exception
            ' On any failure in the query stage, the progress bar is ended and Excel settings are
            ' restored before the message. Exit Sub then skips extraction, formatting and closing,
            ' so the form stays open for another attempt.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End Try
        ' Any exception from either extraction routine is swallowed here, so the formatting steps
        ' and the form close still run when extraction fails.
        Try
            ' A first list holding 40 or fewer entries goes to one routine, and 41 or more goes to
            ' the other. The lists were cleared above, so only rows from this query are counted.
            If Ary_SelectedFld1.Count < 41 Then
                FilterAndExtractFor40Conditions()
            Else
                FilterAndExtractForMoreThen40Conditions()
            End If
        Catch ex As Exception

        End Try

        Dim addres As String
        Try

            ' Each block below searches header row 1 of the sheet active at this point for a
            ' header text, then selects and formats that whole column. With xlPart the text can
            ' sit anywhere in a cell, so "Debit" also finds "Total Debit", and only the first
            ' match after the active cell is used. If no header matches, Find returns Nothing,
            ' .Select throws, and the Catch just reselects A1.
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            Globals.ThisAddIn.Application.Selection.Find(What:="Debit", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                    , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            ' The address from Selection.Address goes through REMOVEALPHA, and the result is used
            ' as both ends of a Columns("X:X") reference. It therefore has to come back as a
            ' column reference Excel accepts.
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            ' The built-in Comma style shows thousands separators and two decimals on the found
            ' amount column.
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            ' AutoFit here resizes every column of the sheet, not just the formatted one, so each
            ' block refits all columns again.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            ' Repeats the Debit steps for the first row-1 cell containing Credit, giving that
            ' column the Comma style.
            Globals.ThisAddIn.Application.Selection.Find(What:="Credit", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                    , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            Globals.ThisAddIn.Application.Selection.Find(What:="VchNumber", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                   , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            ' NumberFormat "0" shows whole numbers in full, so a voucher number such as
            ' 123456789012 is not shown as 1.23457E+11. Any decimals are rounded in display only.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            ' This block and the next two repeat the VchNumber steps for the headers VchNo,
            ' Vch_Number and Vch_No. Each runs on its own, so every one of them present in row 1
            ' gets the "0" format, and a missing one is skipped by its Catch.
            Globals.ThisAddIn.Application.Selection.Find(What:="VchNo", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                   , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            Globals.ThisAddIn.Application.Selection.Find(What:="Vch_Number", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                    , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
            Globals.ThisAddIn.Application.Selection.Find(What:="Vch_No", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlValues, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart _
                 , SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            addres = Globals.ThisAddIn.Application.Selection.Address
            addres = REMOVEALPHA(addres)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(addres & ":" & addres & "").Select
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try


        Try
            ' Transposing runs only when the checkbox is ticked, after all formatting, on the
            ' sheet active at that point. Any error from it is ignored.
            If Chk_TransposeRows2Columns.Checked = True Then
                Dim ActShtName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                TransposeRowsToColumns()
            End If
        Catch ex As Exception

        End Try
        ' On the success path, the progress bar is ended here and the form closes. Only then are
        ' Excel alerts and screen updating switched back on.
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Switches Excel to batch mode while the result sheet is written: no alerts, no redraw.
    ''' </summary>
    Private Sub Application_Setting()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Sets the same two Excel settings the click handler switches off, and adds a wait cursor
        ' that covers this form only.
        Me.Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Turns the rows of the result sheet into columns as chosen in Frm_TransposeRowsToColumns
    ''' (ResultFormShared.TransposeRowsToColumns).
    ''' </summary>
    Private Sub TransposeRowsToColumns()
        ' No sheet or argument is passed, so the shared routine works from whatever Excel state is
        ' current. In cmdOK_Click, that is the state after the header formatting.
        ResultFormShared.TransposeRowsToColumns()
    End Sub
End Class
