' Builds a grouped comparison between one primary worksheet and one or more secondary worksheets
' of the active workbook, matched on a chosen compare-by column. Each successful Add click runs a
' SELECT INTO over the chosen secondary sheet. It groups by the compare-by column and sums the
' checked fields into a numbered table Com_N, then appends that table's alias, total columns and
' join condition to form-level strings. OK does the same for the primary sheet into Com_1, adds
' computed columns built from the operator combo, and assembles the final query in gREQryStr. That
' query goes either to the template log or to the result display. A secondary sheet must be picked
' before Add, and Add must succeed before OK, because each step reads lists and strings the
' earlier one fills.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Public Class Frm_JoinAndComputeMultipleFiles
    Dim Cp As String = Nothing
    Dim RemainingFlds As New ArrayList
    ''' <summary>
    ''' Every column name the schema reports for the secondary sheet with one of the listed
    ''' DATA_TYPE codes; OK checks that the compare-by field is among them.
    ''' </summary>
    Dim SecLstFld As New ArrayList
    ''' <summary>
    ''' Non-empty header cells of row 1 of the secondary sheet, in left-to-right order; used to
    ''' order CheckedListBox2 and to build gReIncrVal.
    ''' </summary>
    Dim SecFileFldOrder As New ArrayList
    ''' <summary>
    ''' The subset of secondary columns whose type codes make them eligible as total fields in
    ''' CheckedListBox2.
    ''' </summary>
    Dim DisplayFlds As New ArrayList
    ''' <summary>
    ''' ComputeCond1, 2 and 3 are kept parallel to lstDifferenceFlds: entry i of each belongs to
    ''' list item i, which is why btnRemove removes the same index from all of them.
    ''' </summary>
    Dim ComputeCond1 As New ArrayList
    Dim ComputeCond2 As New ArrayList
    Dim ComputeCond3 As New ArrayList
    ''' <summary>
    ''' Its count decides the alias number of the next secondary table: Load puts in one entry, and
    ''' each Add puts in another before reading the count, so the first Add uses [2] and Com_2.
    ''' </summary>
    Dim Ary_SelectedFlds As New ArrayList
    ''' <summary>
    ''' Accumulates, over all successful Adds, the "[N].[Total_X] As [N_X]," select items for the
    ''' final query.
    ''' </summary>
    Dim TotalQry2 As String = Nothing
    Dim TotalQryZero As String = Nothing
    ''' <summary>
    ''' Accumulates "[Com_N] As [N]," for the FROM list of the final query.
    ''' </summary>
    Dim Tot_TableName As String = Nothing
    ''' <summary>
    ''' Accumulates "[1].[key] = [N].[key] And " for each added table; OK trims the last " And " and
    ''' uses the result as the WHERE clause.
    ''' </summary>
    Dim Final_Condition As String = Nothing
    ''' <summary>
    ''' Alias number shown in front of secondary fields in ListBox1 and ListBox2. It starts at 2 and
    ''' rises only after a successful Add, while a failed Add removes its Ary_SelectedFlds entry, so
    ''' it matches the number the next Add will use.
    ''' </summary>
    Dim TabCount As Integer = 2

    ''' <summary>
    ''' Fills the controls from globals prepared before the form opens: the primary sheet name, its
    ''' ordered fields, its numeric and money fields, and the other sheets of the workbook.
    ''' </summary>
    Private Sub Frm_JoinAndComputeMultipleFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (eCAAT_BI_SelectState = True) Then
            QuickTip = "Join & Compute Multiple"
        Else
            QuickTip = "Join & Compute Multiple"
        End If

        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Try

            Stylize(Me)
            cboPrimarySheet.Items.Clear()
            cboSecondarySheet.Items.Clear()
            CboGroupBy.Items.Clear()
            ' The stored sheet name may carry the provider's "$" suffix and quotes, e.g. "'My
            ' Sheet$'" becomes "My Sheet" for display.
            Dim Rp As String = tabname
            Rp = Rp.Replace("$", "")
            Rp = Rp.Replace("'", "")

            cboPrimarySheet.Items.Add(Rp)
            cboPrimarySheet.Focus()
            cboPrimarySheet.SelectedIndex = 0

            ' Leaving here exits the whole Sub from inside the Try, so the compare-by selection,
            ' operator list and Ary_SelectedFlds seed further down are skipped too.
            If (gCFAllFields.Count = 0) Then

                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            End If

            ' The compare-by combo offers every ordered field, while the loop below only offers
            ' fields found in gCFNum or gCFMoney as primary total fields.
            For i = 0 To gCFOrderFields.Count - 1

                CboGroupBy.Items.Add(gCFOrderFields(i))
            Next

            For j = 0 To gCFOrderFields.Count - 1
                If (gCFNum.Contains(gCFOrderFields(j).ToString()) = True) Then
                    CheckedListBox1.Items.Add(gCFOrderFields(j))
                End If
                If (gCFMoney.Contains(gCFOrderFields(j).ToString()) = True) Then
                    CheckedListBox1.Items.Add(gCFOrderFields(j))
                End If
            Next

            ' Each sheet name is cleaned the same way as the primary name so that the Remove below
            ' can match it by text.
            For rI As Integer = 0 To AvailableSheets.Count - 1
                Dim TmpSheet As String = AvailableSheets(rI)
                TmpSheet = TmpSheet.Replace("$", "")
                TmpSheet = TmpSheet.Replace("'", "")

                cboSecondarySheet.Items.Add(TmpSheet)
            Next

            'Remove primary sheet from combo box
            cboSecondarySheet.Items.Remove(AVSheet)
        Catch ex As Exception
        End Try
        ' Any exception while filling the lists is ignored, and the code from here on still runs.
        CboGroupBy.SelectedIndex = 0
        ' Index 0 is a blank entry; Cbo_ComputeCond_SelectedIndexChanged exits on it, so resetting
        ' to 0 never adds a computation.
        Cbo_ComputeCond.Items.Add("")
        Cbo_ComputeCond.Items.Add("+")
        Cbo_ComputeCond.Items.Add("-")
        Cbo_ComputeCond.Items.Add("*")
        Cbo_ComputeCond.Items.Add("/")
        Cbo_ComputeCond.SelectedIndex = 0

        ' Seeds the counter so that the primary table is [1] and secondary tables are numbered
        ' from 2.
        Ary_SelectedFlds.Add("File Added Done")
    End Sub

    ''' <summary>
    ''' When one item becomes checked, every other item is unchecked, so at most one secondary sheet
    ''' is checked at a time.
    ''' </summary>
    Private Sub cboSecondarySheet_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles cboSecondarySheet.ItemCheck

        If e.NewValue = CheckState.Checked Then
            Dim i As Integer
            For i = 0 To cboSecondarySheet.Items.Count - 1
                If Not i = e.Index Then
                    cboSecondarySheet.SetItemChecked(i, False)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen secondary sheet's columns into CheckedListBox2 and resets the three
    ''' secondary field lists, so they always describe the sheet currently selected.
    ''' </summary>
    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged

        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList
        DisplayFlds = New ArrayList

        Try
            ' Reads row 1 through Excel interop for as many columns as UsedRange spans, skipping
            ' empty cells; any failure here leaves SecFileFldOrder partly filled or empty.
            For FO = 1 To Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).UsedRange.Columns.Count
                If ((Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).Cells(1, FO)).value IsNot Nothing) Then
                    SecFileFldOrder.Add((Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).Cells(1, FO)).value)
                End If
            Next
        Catch ex As Exception

        End Try

        Dim Cnn5 As New OleDb.OleDbConnection
        Try
            ' s receives the active workbook's full path here, and the connections in
            ' Btn_Add_Click and Btn_OK_Click reuse it, so a sheet must be chosen before either
            ' runs.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            CheckedListBox2.Items.Clear()
            Dim dtTables5 As New DataTable
            Dim dtColumns5 As New DataTable
            Dim tabcnt1 As Integer
            ' HDR=YES makes row 1 the column names, so the schema's COLUMN_NAME values line up
            ' with the header texts read above.
            Cnn5 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Cnn5.Open()
            'Read structure of each database object
            dtTables5 = Cnn5.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            Try
                Dim read As String = Nothing
                Dim FirstVal As String = Nothing

                FirstVal = cboSecondarySheet.SelectedItem
                ' A name that is wholly numeric is accepted and quoted below; a name that only
                ' starts with a digit is refused.
                If IsNumeric(FirstVal) Then
                    setabname = cboSecondarySheet.SelectedItem
                Else
                    read = cboSecondarySheet.SelectedItem.Substring(0, 1)

                    'Read the 1st character of the selected sheet name
                    If read = "0" Or read = "1" Or read = "2" Or read = "3" Or read = "4" Or read = "5" Or read = "6" Or read = "7" Or read = "8" Or read = "9" Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The refusal saves the workbook and closes the whole form, so any
                        ' secondary tables already added are lost.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                        Exit Sub
                    Else
                        setabname = cboSecondarySheet.SelectedItem
                    End If

                End If

            Catch ex As Exception

            End Try

            ' Builds the provider's table name: "Sales 2" becomes "'Sales 2$'", "2023" becomes
            ' "'2023$'", and "Data" becomes "Data$".
            If setabname.Contains(" ") Then
                setabname = "'" + setabname + "$" + "'"
            ElseIf IsNumeric(setabname) Then
                setabname = "'" + setabname + "$" + "'"
            Else
                setabname = setabname + "$"
            End If


            ' The schema query is restricted to this one table name, so dtColumns5 holds only the
            ' secondary sheet's columns.
            dtColumns5 = Cnn5.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For tabcnt1 = 0 To dtTables5.Rows.Count - 1
                ' Quotes are trimmed on both sides so that "'Sales 2$'" and "Sales 2$" compare
                ' equal; the loop leaves tabcnt1 on the matching row.
                If dtTables5.Rows(tabcnt1)("TABLE_NAME").ToString().Trim("'"c) = setabname.Trim("'"c) Then Exit For
            Next
            For j As Integer = 0 To dtColumns5.Rows.Count - 1
                If dtTables5.Rows(tabcnt1)("TABLE_TYPE").ToString() = "TABLE" Then
                    ' Codes in the first group and 6 are listed as total fields and marked
                    ' displayable; the next two groups are only recorded in SecLstFld. Code 131
                    ' appears in two groups, and Select Case takes the first, so it is listed.
                    Select Case dtColumns5.Rows(j)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            CheckedListBox2.Items.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                            SecLstFld.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                            DisplayFlds.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                        Case 6
                            CheckedListBox2.Items.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                            SecLstFld.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                            DisplayFlds.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                        Case 130, 201, 129, 202
                            SecLstFld.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())

                        Case 7, 133, 135, 131
                            SecLstFld.Add(dtColumns5.Rows(j)("COLUMN_NAME").ToString())
                    End Select
                End If
            Next
            Cnn5.Close()

            ' When every header has a matching schema column, the list is rebuilt in the sheet's
            ' left-to-right order, still keeping only the displayable columns.
            If SecLstFld.Count = SecFileFldOrder.Count Then

                CheckedListBox2.Items.Clear()

                For O = 0 To SecFileFldOrder.Count - 1

                    If DisplayFlds.Contains(SecFileFldOrder(O).ToString()) = True Then
                        CheckedListBox2.Items.Add(SecFileFldOrder(O).ToString())
                    End If
                Next
            End If

        Catch ex As Exception

        Finally
            Cnn5.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one secondary sheet as a grouped table and records how the final query joins it. Each
    ''' click can add the same or another sheet under a new alias number.
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click

        If CboGroupBy.SelectedItem = vbNullString Then

            MessageBox.Show("Please select column to compare", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If CheckedListBox2.CheckedItems.Count = 0 Then

            MessageBox.Show("Please select at least one field from secondary sheet Total Fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        For i As Integer = 0 To CheckedListBox2.CheckedItems.Count - 1
            Dim ret As String = CheckedListBox2.CheckedItems(i).ToString
            RemainingFlds.Add(ret)
        Next

        ' The count is raised before it is read, so NV_TabCount is the new table's number; the
        ' Catch below takes the entry back if the query fails.
        Ary_SelectedFlds.Add("File Added Done")

        Dim Selected_FldOrder As New ArrayList
        Dim s_FldCnt As Integer = 0
        Dim NV_TabCount As Integer = Ary_SelectedFlds.Count

        ' Walks all items rather than CheckedItems so the chosen fields keep the list's display
        ' order.
        For j As Integer = 0 To CheckedListBox2.Items.Count - 1

            If CheckedListBox2.GetItemChecked(j) Then

                Selected_FldOrder.Add(CheckedListBox2.Items(j).ToString())
                s_FldCnt = s_FldCnt + 1

            End If

        Next

        Dim Qry As String = Nothing
        Dim Total_Flds As String = Nothing
        Dim CompCriteria_FldName As String = CboGroupBy.SelectedItem.ToString()

        ' Example with compare-by "Cust", checked "Fee" and N = 2: "[2].[Cust] as [Cust],
        ' count([2].[Cust]) as [Count_Cust],Sum([2].[Fee]) as [Total_Fee]".
        Total_Flds = " [" & NV_TabCount & "]" & ".[" & CompCriteria_FldName & "] as [" & CompCriteria_FldName & "], count([" & NV_TabCount & "].[" & CompCriteria_FldName & "]) as [Count_" & CompCriteria_FldName & "],"

        For i As Integer = 0 To Selected_FldOrder.Count - 1
            Total_Flds = Total_Flds & "Sum([" & NV_TabCount & "].[" & Selected_FldOrder(i) & "]) as [Total_" & Selected_FldOrder(i).ToString & "],"
        Next
        Total_Flds = Total_Flds.TrimEnd(",")

        ' SELECT INTO writes the grouped result as table Com_N in the fixed Access database;
        ' gReActualcond is inserted between FROM and GROUP BY.
        Qry = "Select " + Total_Flds + " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_" & NV_TabCount & "] from [" + cboSecondarySheet.SelectedItem.ToString() & "$] [" & NV_TabCount & "] " & gReActualcond & " group by [" & NV_TabCount & "].[" & CompCriteria_FldName & "]"

        ' SELECT INTO needs a table name not already in use, so the name is passed to DropIfExists
        ' first.
        DropIfExists("Com_" & NV_TabCount & "")

        Dim Cnn1 As OleDb.OleDbConnection
        Cnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Dim command10 As OleDb.OleDbCommand = Nothing
        Dim adapter10 As OleDb.OleDbDataAdapter = Nothing
        Try
            Cnn1.Open()
            command10 = New OleDb.OleDbCommand(Qry, Cnn1)
            command10.ExecuteNonQuery()
            command10.Cancel()
        Catch ex As Exception
            ' On failure the counter entry is removed and none of the accumulating strings are
            ' touched, so the next Add reuses the same number.
            Ary_SelectedFlds.RemoveAt(Ary_SelectedFlds.Count - 1)
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            Cnn1.Close()
        End Try
        ' These appends run only after the table was created, so the final query never names a
        ' Com_N table that was not built.
        Tot_TableName = Tot_TableName + "[Com_" & NV_TabCount & "] As [" & NV_TabCount & "],"


        For i As Integer = 0 To Selected_FldOrder.Count - 1
            ' Renames each total to "N_Field", e.g. "[2].[Total_Fee] As [2_Fee],", so same-named
            ' fields from different tables stay distinct in the result.
            TotalQry2 = TotalQry2 & "[" & NV_TabCount & "].[Total_" + Selected_FldOrder(i).ToString() + "] As [" + NV_TabCount.ToString() + "_" + Selected_FldOrder(i).ToString() + "],"
            TotalQryZero = TotalQryZero & "0 As [" + NV_TabCount.ToString() + "_" + Selected_FldOrder(i).ToString() + "],"
        Next

        ' Every secondary table is joined to the primary table [1] on the compare-by column, never
        ' to another secondary table.
        Final_Condition = Final_Condition & "[1].[" & CompCriteria_FldName & "] = [" & NV_TabCount & "].[" & CompCriteria_FldName & "] And "

        ' Keeps TabCount equal to the number the next Add will take, so secondary fields checked
        ' after this show the new prefix.
        TabCount = TabCount + 1

        MessageBox.Show("Fields added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Checks the inputs, builds the primary table Com_1, assembles the joined query from the
    ''' strings the Add clicks collected, and then either logs it as a template step or runs it and
    ''' exports the result.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables() 'Empty all the global variables in Global1 module.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If cboPrimarySheet.SelectedItem.ToString() Is vbNullString Then
            MessageBox.Show("Select Primary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf cboSecondarySheet.SelectedItem Is vbNullString Then
            MessageBox.Show("Select Secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf CboGroupBy.SelectedItem Is vbNullString Then
            MessageBox.Show("Select Compare by field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf CheckedListBox1.CheckedItems.Count = 0 Then

            MessageBox.Show("Select Primary Sheet Total Fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf SecLstFld.Contains(CboGroupBy.SelectedItem.ToString()) = False Then

            MessageBox.Show("Selected compare by field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        ElseIf Final_Condition = "" Then
            ' Final_Condition stays Nothing until an Add succeeds; VB's = treats Nothing as equal
            ' to "", so this branch catches a form with no secondary table.
            MessageBox.Show("Please add secondary sheet total fields using " & Chr(34) & "Add" & Chr(34) & " button, then perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            Dim NumTotFld As New ArrayList
            Dim ArySelecFld As New ArrayList
            Dim srVMNumb As Integer = 0
            Dim srV_Num As Integer = 0
            ' Collects checked primary fields in list order; srVMNumb counts them and guards the
            ' branch below.
            For TS As Integer = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(TS) Then
                    NumTotFld.Add(CheckedListBox1.Items(TS).ToString())
                    srVMNumb = srVMNumb + 1
                End If
            Next

            If srVMNumb = 0 Then
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                Try
                    ' When updating a saved template, its old row is deleted once the input is checked, so that the new step
                    ' replaces it.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                ' Alerts and screen updating are switched off here and switched back on at each
                ' exit path below.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                STartProgressBar()
                Try
                    Dim Qry As String = Nothing
                    Dim Total_Flds As String = Nothing
                    Dim CompCriteria_FldName As String = CboGroupBy.SelectedItem.ToString()
                    ' Built like the Add query with alias [1], but every sum is rounded to two
                    ' decimals.
                    Total_Flds = " [1].[" & CompCriteria_FldName & "] as [" & CompCriteria_FldName & "], count([1].[" & CompCriteria_FldName & "]) as [Count_" & CompCriteria_FldName & "],"

                    For i As Integer = 0 To NumTotFld.Count - 1
                        Total_Flds = Total_Flds & "Round(Sum([1].[" & NumTotFld(i) & "]),2) as [Total_" & NumTotFld(i).ToString & "],"
                    Next
                    Total_Flds = Total_Flds.TrimEnd(",")

                    ' The primary sheet is read by its stored name, which already carries the "$"
                    ' and any quotes the provider needs.
                    Qry = "Select " + Total_Flds + " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & GlobalVariable1.tabname & "] [1] " & gReActualcond & " group by [1].[" & CompCriteria_FldName & "]"

                    DropIfExists("Com_1")

                    Dim Cnn1 As OleDb.OleDbConnection
                    Cnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Dim command10 As OleDb.OleDbCommand = Nothing
                    Dim adapter10 As OleDb.OleDbDataAdapter = Nothing
                    Try
                        Cnn1.Open()
                        command10 = New OleDb.OleDbCommand(Qry, Cnn1)
                        command10.ExecuteNonQuery()
                        command10.Cancel()
                    Finally
                        Cnn1.Close()
                    End Try

                    Dim Total_Flds2 As String = Nothing
                    Dim TotZero As String = Nothing
                    Try
                        For i As Integer = 0 To NumTotFld.Count - 1
                            ' Gives primary totals the same "N_Field" names as the secondary ones,
                            ' e.g. "[1].[Total_Amt] As [1_Amt],".
                            Total_Flds2 = Total_Flds2 & "[1].[" & "Total_" & NumTotFld(i).ToString & "]" & " As [" + "1_" + NumTotFld(i).ToString() + "],"
                            TotZero = TotZero + "0 As [" + "1_" + NumTotFld(i).ToString() + "],"
                        Next

                        ' Total_Flds2 keeps its trailing comma, which then separates it from
                        ' TotalQry2 in the final SELECT.
                        If Total_Flds2 Is Nothing = False Then
                            Total_Flds2 = "," & Total_Flds2
                            TotZero = "," & TotZero
                        End If

                        TotalQry2 = TotalQry2.TrimEnd(",")
                        TotalQryZero = TotalQryZero.TrimEnd(",")

                    Catch ex As Exception

                    End Try

                    Dim Qry2 As String = Nothing
                    Dim Qry3 As String = Nothing
                    Dim Qry4 As String = Nothing
                    Try
                        For i As Integer = 0 To ComputeCond1.Count - 1
                            ' The column name comes from the list text, e.g. "[1].Amt - [2].Fee"
                            ' becomes "1_Amt-2_Fee" after the replacements and the removal of
                            ' spaces; only prefixes [1] to [10] are rewritten.
                            Dim TParam As String = Me.lstDifferenceFlds.Items(i).ToString()
                            Try
                                TParam = TParam.Replace("[1].", "1_")
                                TParam = TParam.Replace("[2].", "2_")
                                TParam = TParam.Replace("[3].", "3_")
                                TParam = TParam.Replace("[4].", "4_")
                                TParam = TParam.Replace("[5].", "5_")
                                TParam = TParam.Replace("[6].", "6_")
                                TParam = TParam.Replace("[7].", "7_")
                                TParam = TParam.Replace("[8].", "8_")
                                TParam = TParam.Replace("[9].", "9_")
                                TParam = TParam.Replace("[10].", "10_")
                                TParam = TParam.Replace(" ", "")
                            Catch ex As Exception

                            End Try
                            TParam = Trim(TParam)
                            ' Each computation becomes a column such as "iif(...) - iif(...) As
                            ' [Computed_1_Amt-2_Fee]".
                            Qry2 = Qry2 & ComputeCond1(i).ToString() & " As [" + "Computed_" & TParam & "" + "],"
                            Qry3 = Qry3 & ComputeCond2(i).ToString() & " As [" + "Computed_" & TParam & "" + "],"
                            Qry4 = Qry4 & ComputeCond3(i).ToString() & " As [" + "Computed_" & TParam & "" + "],"
                        Next

                        Qry2 = Qry2.TrimEnd(",")
                        Qry3 = Qry3.TrimEnd(",")
                        Qry4 = Qry4.TrimEnd(",")

                        ' A leading comma is added only when at least one computation exists, so
                        ' the SELECT has no empty item.
                        If Qry2 Is Nothing = False Then
                            Qry2 = "," & Qry2
                            Qry3 = "," & Qry3
                            Qry4 = "," & Qry4
                        End If

                    Catch ex As Exception

                    End Try

                    Try
                        Tot_TableName = Tot_TableName.TrimEnd(",")
                        ' Trims one " And " off the end one character class at a time: "[1].[Cust]
                        ' = [2].[Cust] And " becomes "[1].[Cust] = [2].[Cust]". TrimEnd compares
                        ' characters exactly, and the text before " And " ends in "]", so nothing
                        ' more is removed.
                        Final_Condition = Final_Condition.TrimEnd(" ")
                        Final_Condition = Final_Condition.TrimEnd("d")
                        Final_Condition = Final_Condition.TrimEnd("n")
                        Final_Condition = Final_Condition.TrimEnd("A")
                        Final_Condition = Final_Condition.TrimEnd(" ")
                    Catch ex As Exception

                    End Try

                    ' Example result: "SELECT [1].[Cust] as [Cust] ,[1].[Total_Amt] As [1_Amt],
                    ' [2].[Total_Fee] As [2_Fee],iif(...) As [Computed_...] from [Com_1] as
                    ' [1],[Com_2] As [2] where [1].[Cust] = [2].[Cust]".
                    gREQryStr = "SELECT [1].[" & CompCriteria_FldName & "] as [" & CompCriteria_FldName & "] " & Total_Flds2 & " "
                    ' Tables listed with commas and matched in WHERE give only compare-by values
                    ' present in Com_1 and in every added table.
                    gREQryStr = gREQryStr & TotalQry2 + Qry2 & " from [Com_1] as [1]," & Tot_TableName & " where " & Final_Condition
                    gReFirstFld = Nothing
                    gReFirstFld = "[" + CompCriteria_FldName + "]"
                    ' Uses the bare sheet name with "$", not the quoted setabname.
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString() + "$"
                    gReIncrVal = Nothing

                    Try
                        ' Produces the secondary sheet's header list as "[A],[B],[C]".
                        For ki As Integer = 0 To SecFileFldOrder.Count - 1
                            gReIncrVal = gReIncrVal & "[" + SecFileFldOrder(ki).ToString + "],"
                        Next
                        gReIncrVal = gReIncrVal.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ' setabname holds the provider-style secondary table name, e.g. "'Sales 2$'".
                    ALgRePeriodType = setabname
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    Try
                        GFName = "JoinAndComputeMultipleFiles"
                        ' In template mode the query is only recorded, with single quotes doubled
                        ' so it can sit inside a quoted SQL string; no result is produced.
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Relate- JoinAndComputeMultipleFiles"
                            gReintFld = gREQryStr.Replace("'", "''")
                            AddTo_TemplateLog(1)
                        Else

                            Dim Fr As New FrmNavigate()
                            STartProgressBar()
                            With Fr
                                ' FrmResultsEarlyBinding decides success; on success the row count
                                ' of cDs.Tables(0) decides between the "No Records Found" message
                                ' and exporting.
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    Else

                                        .LoadClassify()
                                        .ExportToExcel()
                                        Alignment()
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub

                                End If
                                ' The audit log receives the number of result rows.
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                            End With


                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                    ' The form closes after either path, including after an error message from the
                    ' inner Catch.
                    Me.Close()
                Catch ex5 As Exception
                    MessageBox.Show(ex5.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Me.Close()
                ' Restores the Excel settings switched off before the queries ran.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If

        End If

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancelling marks the saved template as not modified and restores the Excel settings that
        ' OK may have switched off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        If eCAAT_BI_SelectState = True Then
            ' The same topic page is opened in whichever help file matches the current mode.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "JoinAndComputeMultiple.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "JoinAndComputeMultiple.html")
        End If


    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frmTipOftheDay As New Frm_TipOftheDay
            frmTipOftheDay.ShowDialog()
        End Using
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' When nothing is selected, SelectedItem is Nothing, which VB's = treats as equal to
            ' an empty string.
            If lstDifferenceFlds.SelectedItem = vbNullString Then

                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            Dim selindex As Integer = lstDifferenceFlds.SelectedIndex

            lstDifferenceFlds.Items.RemoveAt(selindex)

            ' Removing by the same index keeps the three ComputeCond lists aligned with
            ' lstDifferenceFlds.
            If selindex < ComputeCond1.Count Then
                ComputeCond1.RemoveAt(selindex)
                ComputeCond2.RemoveAt(selindex)
                ComputeCond3.RemoveAt(selindex)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged

        Try

            ' Choosing an operator is what adds a computation; the blank entry, including the
            ' reset at the end of this handler, does nothing.
            If Cbo_ComputeCond.SelectedItem.ToString() = "" Then
                Exit Sub
            End If

            ' Each early exit puts the combo back to the blank entry so the same operator can be
            ' picked again.
            If ListBox1.SelectedItem = "" Then

                MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Cbo_ComputeCond.SelectedIndex = 0
                Exit Sub

            End If

            If ListBox2.SelectedItem = "" Then

                MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Cbo_ComputeCond.SelectedIndex = 0
                Exit Sub

            End If

            For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1

                ' With Option Compare Text this text comparison ignores case, so pairs differing
                ' only in case count as duplicates.
                If Me.lstDifferenceFlds.Items(i).ToString() = ListBox1.SelectedItem.ToString() + " " + Cbo_ComputeCond.SelectedItem.ToString() + " " + ListBox2.SelectedItem.ToString() Then

                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Cbo_ComputeCond.SelectedIndex = 0

                    Exit Sub

                End If

            Next

            ' The list text "[1].Amt - [2].Fee" is later turned into the computed column's name in
            ' Btn_OK_Click.
            lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString() + " " + Cbo_ComputeCond.SelectedItem.ToString() + " " + ListBox2.SelectedItem.ToString())

            ' Splits "[1].Amt" on "." into the table alias "[1]" and the field "Amt".
            Dim substrings() As String = ListBox1.SelectedItem.ToString().Split(Char.Parse("."))
            Dim PrimTab As String
            PrimTab = substrings(0).ToString()
            If PrimTab Is Nothing Then

                PrimTab = ""

            End If

            If PrimTab Is Nothing = True Then

                PrimTab = ""

            End If

            Dim PrimTab_WOQuote As String = PrimTab
            Dim Primfld As String = substrings(1).ToString()

            If Primfld Is Nothing Then

                Primfld = ""

            End If

            If Primfld Is Nothing = True Then

                Primfld = ""

            End If

            Dim Secsubstrings() As String = ListBox2.SelectedItem.ToString().Split(Char.Parse("."))
            Dim SecTab As String
            SecTab = Secsubstrings(0).ToString()
            If SecTab Is Nothing Then

                SecTab = ""

            End If

            If SecTab Is Nothing = True Then

                SecTab = ""

            End If

            Dim SecTab_WQuote As String = SecTab
            Dim Secfld As String = Secsubstrings(1).ToString()

            If Secfld Is Nothing Then

                Secfld = ""

            End If

            If Secfld Is Nothing = True Then

                Secfld = ""

            End If

            ' Refers to the "Total_" columns of the Com tables, with a null total counted as 0.
            ' For "[1].Amt", "-" and "[2].Fee" it gives "iif([1].[Total_Amt] Is
            ' Null,0,[1].[Total_Amt]) - iif([2].[Total_Fee] Is Null,0,[2].[Total_Fee]) ".
            ComputeCond1.Add("iif(" & PrimTab_WOQuote & ".[Total_" & Primfld & "] Is Null,0," & PrimTab_WOQuote & ".[Total_" & Primfld & "]) " & Cbo_ComputeCond.SelectedItem & " iif(" & SecTab_WQuote & ".[Total_" & Secfld & "] Is Null,0," & SecTab_WQuote & ".[Total_" & Secfld & "]) ")
            ComputeCond2.Add("iif(" & PrimTab_WOQuote & ".[Total_" & Primfld & "] Is Null,0," & PrimTab_WOQuote & ".[Total_" & Primfld & "]) " & Cbo_ComputeCond.SelectedItem.ToString() + " 0 ")

            ComputeCond3.Add("0 " & Cbo_ComputeCond.SelectedItem.ToString() + " " + "iif(" & SecTab & ".[Total_" & Secfld & "] Is Null,0," & SecTab & ".[Total_" & Secfld & "]) ")

            ' This reset fires the handler again, which exits on the blank entry.
            Cbo_ComputeCond.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Alignment()

        ' Selects from A1 to the last filled cell on its right in the row of whatever sheet is
        ' active after the export, i.e. the header row.
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlBoth
            .VerticalAlignment = Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With

        ' This second block runs after the first, so its horizontal centering is what stays on the
        ' header row.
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

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        ' Leaves the cursor on the first data row.
        Globals.ThisAddIn.Application.Range("A2").Select()

    End Sub

    ''' <summary>
    ''' Each checked primary field is offered in both match lists as "[1].Field"; entries already
    ''' present are skipped, and unchecking does not remove any.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        For j As Integer = 0 To CheckedListBox1.Items.Count - 1

            If CheckedListBox1.GetItemChecked(j) Then
                ' Both lists get the same entries, so a primary or secondary field may stand on
                ' either side of a computation.
                If ListBox1.Items.Contains("[1]." & CheckedListBox1.Items(j).ToString()) = True Then
                Else
                    ListBox1.Items.Add("[1]." & CheckedListBox1.Items(j).ToString())
                End If

                If ListBox2.Items.Contains("[1]." & CheckedListBox1.Items(j).ToString()) = True Then
                Else
                    ListBox2.Items.Add("[1]." & CheckedListBox1.Items(j).ToString())
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Secondary fields get the prefix of the table number the next Add will assign, e.g. "[2].Fee"
    ''' before the first Add.
    ''' </summary>
    Private Sub CheckedListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox2.SelectedIndexChanged
        For j As Integer = 0 To CheckedListBox2.Items.Count - 1

            If CheckedListBox2.GetItemChecked(j) Then
                If ListBox1.Items.Contains("[" & TabCount & "]." & CheckedListBox2.Items(j).ToString()) = True Then
                Else
                    ListBox1.Items.Add("[" & TabCount & "]." & CheckedListBox2.Items(j).ToString())
                End If

                If ListBox2.Items.Contains("[" & TabCount & "]." & CheckedListBox2.Items(j).ToString()) = True Then
                Else
                    ListBox2.Items.Add("[" & TabCount & "]." & CheckedListBox2.Items(j).ToString())
                End If

            End If
        Next
    End Sub

End Class
