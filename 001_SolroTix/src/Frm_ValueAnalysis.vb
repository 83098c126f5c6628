' Compares the value columns of a primary sheet with those of a secondary sheet in the active
' workbook, reading both through the ACE OLE DB provider. Loading the form fills the primary value
' lists and the key-column checklist from global field lists. Choosing a secondary sheet reads
' that sheet's header row and its numeric columns. btnEquals_Click adds type-checked
' primary/secondary value pairs to several index-aligned lists and strings, and btnRemove_Click
' keeps them aligned. Btn_OK_Click joins the checked key columns with those pairs into four
' queries: fully matched, not matched, only in primary and only in secondary. For each query it
' either logs a template step or runs it and writes the rows to a new sheet. Option Compare Text
' makes the = and Select Case string tests below case-insensitive.
Option Compare Text

Imports System.Management
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Collections
Imports System.Windows.Forms

''' <summary>
''' Dialog that pairs key columns and value columns of a primary and a secondary sheet. Condition,
''' Condition1 and Ary_Diff grow with each accepted pair and shrink when a pair is removed. Btn_OK_Click
''' turns them into four OLE DB queries, or logs them as template steps.
''' </summary>
Public Class Frm_ValueAnalysis
    ''' <summary>
    ''' Holds the sheet names collected at load, in workbook order, so they can become the
    ''' autocomplete source of the secondary-sheet combo.
    ''' </summary>
    Dim lst As New List(Of String)
    ''' <summary>
    ''' Autocomplete list fed from lst at load; it keeps every sheet name, including the one removed
    ''' from the combo's items.
    ''' </summary>
    Dim MySource As New AutoCompleteStringCollection
    ''' <summary>
    ''' Gets one "pf.[a] &lt;&gt; sf.[b] And " clause for each accepted pair, and the trailing "And
    ''' " is left in place.
    ''' </summary>
    Dim Unique_Cond As String = Nothing
    ''' <summary>
    ''' Holds the non-empty row-1 values of the selected secondary sheet in left-to-right order. It
    ''' is rebuilt on every selection change and becomes the column list of the OnlyInSecondary
    ''' query.
    ''' </summary>
    Private SecFileFldOrder As New ArrayList
    ''' <summary>
    ''' ShtName is the sheet name wanted for the current query stage; SheetFileName is the name
    ''' actually given after any collision fallback. Condition and Condition1 are the concatenations
    ''' of CondParts and Cond1Parts.
    ''' </summary>
    Dim ShtName As String = Nothing, SheetFileName As String = Nothing, Condition As String = Nothing, Condition1 As String = Nothing
    ''' <summary>
    ''' Holds one "Diff_&lt;name&gt;" alias per accepted pair, at the same index as that pair's row
    ''' in lstJoinMatchingFlds.
    ''' </summary>
    Dim Ary_Diff As New ArrayList
    ''' <summary>
    ''' Per-pair fragments kept separately so that removing a pair can rebuild Condition and
    ''' Condition1 from the survivors.
    ''' </summary>
    Dim CondParts As New ArrayList, Cond1Parts As New ArrayList
    ''' <summary>
    ''' Declared without As, so each is an Object holding an ArrayList. They are parallel
    ''' name/category lists filled by RelPriFlds and RelSecFlds.
    ''' </summary>
    Public PriRelType = New ArrayList, PriRelName = New ArrayList, SecRelType = New ArrayList, SecRelName = New ArrayList
    ''' <summary>
    ''' Validation1 receives the used-range row count of the selected secondary sheet, header row
    ''' included.
    ''' </summary>
    Dim Validation As Integer = 0, Validation1 As Integer = 0

    Private Sub Frm_ValueAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tip text depends on the edition flags; the BI branch and the default branch assign
        ' the same text.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Values"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "By Value"
        Else
            QuickTip = "By Value"
        End If

        ' All list filling runs in one Try with an empty Catch, so an error stops the filling
        ' silently and the form still opens with whatever was added.
        Try
            Stylize(Me)
            Ary_Diff.Clear()
            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()
            ' tabname holds the primary sheet in OLE DB form. Removing "$" and quotes gives the
            ' plain name, e.g. "'My Sheet$'" becomes "My Sheet", and that name is the only item of
            ' the combo.
            Dim SecPri_TableName As String = tabname
            SecPri_TableName = SecPri_TableName.Replace("$", "")
            SecPri_TableName = SecPri_TableName.Replace("'", "")
            cboJoinPriFiles.Items.Add(SecPri_TableName)
            cboJoinPriFiles.Focus()
            cboJoinPriFiles.SelectedIndex = 0
            lstJoinPriFlds.Items.Clear()
            ' Walks gCFOrderFields so the lists follow the primary column order. A field present
            ' in both gCFNum and gCFMoney is added twice.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                    lstJoinPriFlds.Items.Add(gCFOrderFields(i))

                    ' ListBox1 mirrors lstJoinPriFlds and serves as the primary side of the
                    ' difference pairs.
                    ListBox1.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                    lstJoinPriFlds.Items.Add(gCFOrderFields(i))
                    ListBox1.Items.Add(gCFOrderFields(i))
                End If
            Next
            ' Key-column choices come only from the string fields in gCFStr.
            Chlb_SelectColumns.Items.Clear()
            For j As Integer = 0 To gCFStr.Count - 1
                Chlb_SelectColumns.Items.Add(gCFStr(j))
            Next

            lst.Clear()
            MySource.Clear()
            Dim Sec_sheet As Integer
            ' The Sheets collection is 1-based, hence the loop from 1 to Count.
            Sec_sheet = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

            For i As Integer = 1 To Sec_sheet
                Dim TT As String = Nothing
                TT = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString()
                TT = TT.Replace("$", "")
                TT = TT.Replace("'", "")
                cboJoinSecFiles.Items.Add(TT) : lst.Add(TT)
            Next

            ' The sheet named by AVSheet is dropped from the combo items but stays in lst and the
            ' autocomplete source.
            cboJoinSecFiles.Items.Remove(AVSheet)
            ' A separate Try, so an autocomplete setup error still lets the first secondary sheet
            ' be selected.
            Try
                MySource.AddRange(lst.ToArray)
                cboJoinSecFiles.AutoCompleteCustomSource = MySource
                cboJoinSecFiles.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cboJoinSecFiles.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception
            End Try

            ' The combo was cleared above, so going from -1 to 0 raises SelectedIndexChanged,
            ' which loads the first secondary sheet's columns. An empty combo throws here, and the
            ' outer Catch absorbs it.
            cboJoinSecFiles.SelectedIndex = 0

        Catch ex As Exception
        End Try
        ' Runs outside the Try on every load and removes the tab page at index 1, whatever earlier
        ' steps did.
        Tab_Main.TabPages.RemoveAt(1)

    End Sub

#Region "Secondary Sheets to Compare"

    ''' <summary>
    ''' Works in two phases. First it reads the header cells through Excel interop. Then it reads
    ''' the column types through the OLE DB schema and fills the secondary value lists. Each phase
    ''' has its own Try.
    ''' </summary>
    Private Sub cboJoinSecFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged
        ' Cleared before the read, so headers from a previously selected sheet never survive a
        ' failed read.
        SecFileFldOrder.Clear()
        Try
            Dim v As Object
            Dim Z As Object
            ' v is the used range's column count, and row 1 is scanned from column 1 to v.
            ' Example: headers in A1 and C1 with B1 empty give two entries.
            v = Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Columns.Count
            Validation1 = Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Rows.Count

            For Z = 1 To v
                If Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, Z).value IsNot Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets.Item(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, Z).value)
                End If
            Next Z
        Catch ex As Exception
        End Try

        ' From here the column list comes from the provider's schema, not from the cells.
        Try

            Dim al As New ArrayList
            lstJoinSecFlds.Items.Clear()
            Dim conStr As OleDbConnection = New OleDbConnection
            Dim sxD As DataTable = New DataTable
            Dim sxC As DataTable = New DataTable
            Dim Row As Integer

            ' HDR=YES makes the provider take row 1 as column names, so the schema names match the
            ' header text read above.
            conStr = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            conStr.Open()
            sxD = conStr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' Builds the provider's sheet name. "Ledger" becomes "Ledger$" and "My Data" becomes
            ' "'My Data$'".
            setabname = cboJoinSecFiles.SelectedItem

            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            Try
                Dim str As String = cboJoinSecFiles.SelectedItem
                ' A numeric sheet name is wrapped in quotes as well, so "123" becomes "'123$'".
                If IsNumeric(str) Then
                    setabname = "'" & setabname & "'"

                End If
            Catch ex As Exception
            End Try

            ' The restriction array is catalog, schema, table, column, so only the columns of
            ' setabname are returned.
            sxC = conStr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For i As Integer = 0 To sxC.Rows.Count - 1
                If sxD.Rows.Item(Row)("TABLE_TYPE").ToString() = "TABLE" Then
                    ' DATA_TYPE is the provider's type code. Only the codes grouped as number or
                    ' currency add entries; text and date codes add nothing. Code 131 appears in
                    ' two Case lists, and Select Case takes the first match, so it counts as a
                    ' number.
                    Select Case sxC.Rows.Item(i)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            'text field
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lstJoinSecFlds.Items.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString()) 'for number field
                            ListBox2.Items.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString())
                            al.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString())
                        Case 7, 133, 135, 131
                            'date field
                        Case 6
                            lstJoinSecFlds.Items.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString()) 'for currency field
                            ListBox2.Items.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString())
                            al.Add(sxC.Rows.Item(i)("COLUMN_NAME").ToString())
                    End Select
                End If
            Next

            conStr.Close()
            ' al counts the numeric and currency columns. When that count equals the header count,
            ' every header is numeric, and the list is rebuilt in the sheet's left-to-right header
            ' order.
            If al.Count = SecFileFldOrder.Count Then
                lstJoinSecFlds.Items.Clear()
                For c As Integer = 0 To SecFileFldOrder.Count - 1
                    lstJoinSecFlds.Items.Add(SecFileFldOrder(c).ToString)
                    ListBox2.Items.Add(SecFileFldOrder(c).ToString())
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts one primary/secondary value pair. Only when both columns have the same type category
    ''' does it append that pair's fragments to every parallel list and string.
    ''' </summary>
    Private Sub btnEquals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquals.Click
        Dim Temp As ArrayList = New ArrayList
        Dim lAlSelectedTables As ArrayList = New ArrayList
        Dim lAlSelectedTablesPro As ArrayList = New ArrayList
        Dim lAlSelectedTablesGro As ArrayList = New ArrayList
        Dim lAlOrno As ArrayList = New ArrayList
        Dim lAlOrCnt As ArrayList = New ArrayList
        Dim lAlOrTN As ArrayList = New ArrayList
        Dim lAlOrCN As ArrayList = New ArrayList
        ' SelectedItem is Nothing when nothing is selected, and in VB Nothing = "" is True, so
        ' this catches an empty selection.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        ' Each lookup opens its own OLE DB connection and returns "Number", "Currency", "text",
        ' "Date" or Nothing. RelSecFlds also resets setabname to the current secondary sheet, and
        ' the message text below uses that value.
        Dim Sec As Object = RelSecFlds(lstJoinSecFlds.SelectedItem)

        Dim Pri As Object = RelPriFlds(CStr(lstJoinPriFlds.SelectedItem))
        ' TyrpReturn gives back the category text, so the test compares categories. A Number
        ' column cannot pair with a Currency column. When both lookups fail, both values are
        ' Nothing and the pair is accepted.
        Sec = TyrpReturn(CStr(Sec))
        Pri = TyrpReturn(CStr(Pri))
        If Pri = Sec Then
            ' The displayed condition uses both sheet names in provider form, e.g. "[Sales$].[Amt]
            ' = [Ledger$].[Amount]".
            Dim MessageText = "[" + tabname + "].[" + CStr(lstJoinPriFlds.SelectedItem) + "] = [" + setabname + "].[" + CStr(lstJoinSecFlds.SelectedItem) + "]"
            ' A pair already listed makes the handler return before anything is appended. The
            ' comparison is case-insensitive under Option Compare Text.
            For mydata As Integer = 0 To lstJoinMatchingFlds.Items.Count - 1
                Try
                    If MessageText = lstJoinMatchingFlds.Items(mydata) Then
                        Return
                    End If
                Catch

                End Try
            Next
            lstJoinMatchingFlds.Items.Add(MessageText)
            Try
                Unique_Cond = Unique_Cond & "pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "] <> sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "] And "
            Catch ex As Exception

            End Try
            Dim ColmName As String = Nothing
            Dim LastName As String = Nothing
            Dim MyString As String = lstJoinPriFlds.SelectedItem
            Try
                ' Only the second "_" segment names the alias: "pf_Amount" gives "Diff_Amount",
                ' and "Net_Sales_Value" gives "Diff_Sales". A name without "_" makes result(1)
                ' throw, and the Catch then uses the whole name.
                Dim result As String() = MyString.Split("_")
                LastName = result(1)
                ColmName = "Diff_" & LastName
            Catch ex As Exception
                ColmName = "Diff_" & MyString
                LastName = MyString
            End Try
            ' Appended at the same point as the list row, CondParts and Cond1Parts, so one index
            ' addresses the same pair in all four.
            Ary_Diff.Add(ColmName)

            ' Each missing value counts as 0 before subtracting. Example for Amt/Amount: "pf.[Amt]
            ' As [pf_Amt],sf.[Amount] As [sf_Amount], (IIF(...) - IIF(...)) As [Diff_Amt],". The
            ' trailing comma is removed in Btn_OK_Click.
            Dim CondPart As String = "pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "] As [pf_" & CStr(lstJoinPriFlds.SelectedItem) & "],sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "] As [sf_" & CStr(lstJoinSecFlds.SelectedItem) & "], " & "(IIF(ISNULL(pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "]), 0, pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "]) - " & "IIF(ISNULL(sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "]), 0, sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "])) As [Diff_" & LastName & "],"
            ' Condition always equals CondParts joined in order, and btnRemove_Click relies on
            ' this when it rebuilds.
            CondParts.Add(CondPart)
            Condition = Condition & CondPart

            ' Each pair appends "difference = 0 AND ", and the trailing " AND " is stripped in
            ' Btn_OK_Click.
            Dim Cond1Part As String = "(IIF(ISNULL(pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "]), 0, pf.[" & CStr(lstJoinPriFlds.SelectedItem) & "]) - " & "IIF(ISNULL(sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "]), 0, sf.[" & CStr(lstJoinSecFlds.SelectedItem) & "])) = 0 AND "
            ' Cond1Parts keeps the same index as CondParts and Ary_Diff.
            Cond1Parts.Add(Cond1Part)
            Condition1 = Condition1 & Cond1Part

        Else
            ' A category mismatch leaves every list and string unchanged.
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Removes one accepted pair. The same index is removed from the list box, Ary_Diff, CondParts
    ''' and Cond1Parts, which keeps them aligned.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try

            ' An unselected list returns Nothing, which compares equal to Nothing here and shows
            ' the prompt.
            If lstJoinMatchingFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim nIndex As Integer

                ' The shared index only works because btnEquals_Click appends to all four lists
                ' together. Any error is swallowed by the Catch below.
                nIndex = lstJoinMatchingFlds.SelectedIndex
                lstJoinMatchingFlds.Items.RemoveAt(nIndex)
                Ary_Diff.RemoveAt(nIndex)
                CondParts.RemoveAt(nIndex)
                Cond1Parts.RemoveAt(nIndex)
                ' Both strings are rebuilt from the remaining parts in their original order.
                ' Removing pair 1 of three leaves parts 2 and 3, and removing the last pair leaves
                ' both strings Nothing.
                Condition = Nothing
                Condition1 = Nothing
                For k As Integer = 0 To CondParts.Count - 1
                    Condition = Condition & CStr(CondParts(k))
                    Condition1 = Condition1 & CStr(Cond1Parts(k))
                Next
            End If


        Catch
        End Try
    End Sub

    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click

        ' Click fires after the box has toggled, so Checked already holds the new state.
        If Chk_SelectAll.Checked Then
            SelectAll(Chlb_SelectColumns)

        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chlb_SelectColumns)
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Validates the inputs, then builds and runs, or logs, four queries in a fixed order. The
    ''' first two need the pair fragments, the last two need only the key columns. A stage that
    ''' finds no records ends the whole handler.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' Alerts and screen updating stay off for the run. Each "No Records Found" exit and the
        ' normal end turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try

            ' The progress bar starts before validation, so every validation failure ends it
            ' before showing its message.
            STartProgressBar()
            EmptyGlobalVariables()
            gReActualcond = Nothing

            Try
                ' Checks run in order: primary sheet, secondary sheet, at least one key column,
                ' primary field, secondary field, at least one accepted pair. A field must be
                ' selected in both value lists even when pairs already exist.
                If cboJoinPriFiles.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the primary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                ElseIf cboJoinSecFiles.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                ElseIf Chlb_SelectColumns.CheckedItems.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                ElseIf lstJoinPriFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                ElseIf lstJoinSecFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                ElseIf lstJoinMatchingFlds.Items.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If
                Try
                    ' Runs after the input checks above have passed.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        ' An update of a saved template first marks it modified and calls
                        ' Delete_SavedTemplate_SelectedRow.
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                Try

                    Dim incrementvalue As String = Nothing
                    Try
                        ' Each entry has the form "Primary--->Secondary". Example: "Amt--->Amount"
                        ' yields "IIF(IsNull([Amt]),0,[Amt]) - IIF(IsNull([Amount]),0,[Amount]) As
                        ' Difference1". The split is at the arrow, so a field name containing ","
                        ' stays whole.
                        For n As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                            Dim strings As String = lstDifferenceFlds.Items(n).ToString
                            Dim Diffe As String() = strings.Split(New String() {"--->"}, StringSplitOptions.None)
                            Dim Diff1 As String = "[" & Diffe(0).ToString() & "]"
                            Dim Diff2 As String = "[" & Diffe(1).ToString() & "]"
                            incrementvalue = incrementvalue & "IIF(IsNull(" & Diff1 & "),0," & Diff1 & ") - IIF(IsNull(" & Diff2 & "),0," & Diff2 & ") As Difference" & (n + 1) & ","

                        Next
                        ' With no difference pairs, incrementvalue is still Nothing and TrimEnd
                        ' throws. The empty Catch then leaves ClassifyDiff as Nothing.
                        incrementvalue = incrementvalue.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    ' The result is only published to ClassifyDiff; none of the four queries built
                    ' below includes it.
                    ClassifyDiff = incrementvalue
                Catch ex As Exception

                End Try


                ' Sheet names are bracketed with a "$" suffix, e.g. "[Sales$]". Brackets allow
                ' spaces in the name.
                gReFirstFld = "[" & cboJoinPriFiles.SelectedItem & "$]"

                gReSecFld = "[" & cboJoinSecFiles.SelectedItem & "$]"
                ' gReMinVal and gReMinVal1 are built by appending, so they must start empty.
                ' Example with Code and Region checked: "pf.[Code] = sf.[Code] AND pf.[Region] =
                ' sf.[Region] AND ".
                For i As Integer = 0 To Chlb_SelectColumns.CheckedItems.Count - 1
                    gReMinVal = gReMinVal & "pf.[" & Chlb_SelectColumns.CheckedItems(i) & "] As pf_" & Chlb_SelectColumns.CheckedItems(i) & ",sf.[" & Chlb_SelectColumns.CheckedItems(i) & "] As sf_" & Chlb_SelectColumns.CheckedItems(i) & ","
                    gReMinVal1 = gReMinVal1 & "pf.[" & Chlb_SelectColumns.CheckedItems(i) & "] = sf.[" & Chlb_SelectColumns.CheckedItems(i) & "] AND "
                Next


                gReMinVal = gReMinVal.TrimEnd(",")
                ' Each TrimEnd removes every trailing copy of one character. The chain space, D,
                ' N, A, space strips the final " AND ", and the "]" before it stops further
                ' trimming.
                gReMinVal1 = gReMinVal1.TrimEnd(" ")
                gReMinVal1 = gReMinVal1.TrimEnd("D")
                gReMinVal1 = gReMinVal1.TrimEnd("N")
                gReMinVal1 = gReMinVal1.TrimEnd("A")
                gReMinVal1 = gReMinVal1.TrimEnd(" ")
                ' The value-pair select fragments follow the key columns in the select list; the
                ' trailing comma from the last pair is removed next.
                gReMaxVal = Condition

                gReMaxVal1 = Condition1

                gReMaxVal = gReMaxVal.TrimEnd(",")
                ' Strips the trailing " AND " left by Condition1. With two value pairs,
                ' "d1 = 0 AND d2 = 0 AND " becomes "d1 = 0 AND d2 = 0". A fully matched row is then
                ' one where every primary-minus-secondary difference is zero.
                gReMaxVal1 = gReMaxVal1.TrimEnd(" ")
                gReMaxVal1 = gReMaxVal1.TrimEnd("D")
                gReMaxVal1 = gReMaxVal1.TrimEnd("N")
                gReMaxVal1 = gReMaxVal1.TrimEnd("A")
                gReMaxVal1 = gReMaxVal1.TrimEnd(" ")
                ' Only the first two pair aliases are used, e.g. "IIF(Diff_Amt = Diff_Tax, 'FM',
                ' IIF(Diff_Amt <> Diff_Tax, 'BNF')) As Remarks". With fewer than two pairs,
                ' Ary_Diff(1) throws and gReIncrVal is not assigned here.
                Try
                    gReIncrVal = "IIF(" & Ary_Diff(0) & " = " & Ary_Diff(1) & ", " & "'FM', IIF(" & Ary_Diff(0) & " <> " & Ary_Diff(1) & ", 'BNF')) As Remarks"
                Catch ex As Exception

                End Try
                ' The table number recorded with each audit snapshot below comes from
                ' gCurrentFileNo.
                gReTblNo = gCurrentFileNo

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True

                ' Every control value the queries need has been read by now. The later stages use
                ' only form fields such as SecFileFldOrder and globals.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GFName = "ValueAnalysis"

                ' Load_to_Excel_Sheet names the new sheet from ShtName, so it is set before each
                ' stage runs.
                ShtName = "VA_FullyMatched"

                Dim strSQL As String = Nothing
                ' Example with key Code: "Select pf.[Code] As pf_Code,sf.[Code] As sf_Code,<pair
                ' columns>,'FullyMatched' As Remarks From [P$] As pf,[S$] As sf Where pf.[Code] =
                ' sf.[Code] And d1 = 0 AND d2 = 0".
                strSQL = "Select " & gReMinVal & "," & gReMaxVal & ",'FullyMatched' As Remarks From " & gReFirstFld & " As pf," & gReSecFld & " As sf Where " & gReMinVal1 & " And " & gReMaxVal1


                ' gREQryStr carries the current stage's SQL and is overwritten by each later
                ' stage.
                gREQryStr = strSQL

                Try
                    ' Each stage takes a fresh audit snapshot of the gRe* values. All four
                    ' snapshots hold the same values; only the query text differs.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReintFld = gReintFld
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = CStr(gReTblNo)

                    ' In template mode the stage is only logged under its own name; nothing is
                    ' queried or written.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "ValueAnaly-FullyMatched"
                        AddTo_TemplateLog(1)
                    Else
                        Dim obFrm As New FrmNavigate
                        STartProgressBar()
                        With obFrm
                            ' The query's result is read from cDs.Tables(0). Zero rows produce a
                            ' "No Record Found" sheet, other rows are written to a sheet, and a
                            ' False result ends the whole handler.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count() = 0 Then
                                    EndProgressBar()
                                    Load_To_Empty()
                                Else
                                    Load_to_Excel_Sheet()
                                End If

                            Else
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' Exit Sub skips the later stages and the normal clean-up, so
                                ' alerts and screen updating are turned back on just before it.
                                Exit Sub
                            End If

                        End With
                    End If
                Catch ex As Exception
                    ' An error in this stage is shown, but the handler goes on to the NotMatched
                    ' stage. The later stages have empty Catch blocks instead.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ShtName = "VA_NotMatched"

                ' Negates the value test for the NotMatched stage, so "d1 = 0 AND d2 = 0" becomes
                ' "NOT (d1 = 0 AND d2 = 0)". gReMinVal1 is left alone. Rows
                ' still have to agree on all key columns.
                gReMaxVal1 = "NOT (" & gReMaxVal1 & ")"
                Dim strSQL1 As String = Nothing
                ' The select list matches the fully matched query; only the label and the negated
                ' value test differ. Each difference already replaces missing values with 0, so
                ' the expression inside NOT is never Null.
                strSQL1 = "Select " & gReMinVal & "," & gReMaxVal & ",'Not Matched' As Remarks From " & gReFirstFld & " As pf," & gReSecFld & " As sf Where " & gReMinVal1 & " And " & gReMaxVal1


                gREQryStr = strSQL1

                Try
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReintFld = gReintFld
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = CStr(gReTblNo)

                    If eCTemp = "Yes" Then
                        temp_GFunName = "ValueAnaly-NotMatched"
                        AddTo_TemplateLog(1)

                    Else


                        Dim obFrm As New FrmNavigate
                        STartProgressBar()
                        With obFrm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count() = 0 Then
                                    EndProgressBar()

                                    Load_To_Empty()
                                Else

                                    Load_to_Excel_Sheet()


                                End If
                            Else
                                EndProgressBar()

                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If

                        End With
                    End If
                Catch ex As Exception
                End Try

                Dim Pri_str1 As String = Nothing
                ' The select list holds every primary column in order, e.g. "pf.[Code],pf.[Amt]".
                ' With no columns the list is Nothing, TrimEnd throws, and the outer Catch closes
                ' the run.
                For Pri_fields As Integer = 0 To gCFOrderFields.Count - 1
                    Pri_str1 = Pri_str1 & "pf.[" & gCFOrderFields(Pri_fields) & "],"
                Next
                Pri_str1 = Pri_str1.TrimEnd(",")

                ShtName = "VA_OnlyInPrimary"


                ' Selects primary rows that no secondary row matches on all key columns. Value
                ' columns play no part here.
                strSQL = "Select " & Pri_str1 & ",'OnlyInPrimary' As Remarks" & " From " & gReFirstFld & " As pf Where Not Exists" & "(Select * From " & gReSecFld & " As sf Where " & gReMinVal1 & ")"

                gREQryStr = strSQL

                Try
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReintFld = gReintFld
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = CStr(gReTblNo)

                    If eCTemp = "Yes" Then
                        temp_GFunName = "ValueAnalysis-OnlyInPrimary"
                        AddTo_TemplateLog(1)
                    Else
                        Dim obFrm As New FrmNavigate
                        STartProgressBar()
                        With obFrm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count() = 0 Then
                                    EndProgressBar()
                                    Load_To_Empty()
                                Else
                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                EndProgressBar()

                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If

                        End With
                    End If

                Catch ex As Exception
                End Try

                Dim Sec_str1 As String = Nothing
                ' Uses the header order of the sheet last chosen in the secondary combo. With no
                ' headers read, the TrimEnd below throws and the outer Catch takes over.
                For Sec_fields As Integer = 0 To SecFileFldOrder.Count - 1
                    Sec_str1 = Sec_str1 & "pf.[" & SecFileFldOrder(Sec_fields) & "],"
                Next
                Sec_str1 = Sec_str1.TrimEnd(",")

                ShtName = "VA_OnlyInSecondary"
                ' The roles are swapped: the secondary sheet is aliased pf and the primary sf. The
                ' same key condition "pf.[Code] = sf.[Code]" then finds secondary rows that have
                ' no primary match.
                strSQL = "Select " & Sec_str1 & ",'OnlyInSecondary' As Remarks" & " From " & gReSecFld & " As pf Where Not Exists" & "(Select * From " & gReFirstFld & " As sf Where " & gReMinVal1 & ")"

                gREQryStr = strSQL

                Try
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReintFld = gReintFld
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = CStr(gReTblNo)

                    If eCTemp = "Yes" Then
                        temp_GFunName = "ValueAnalysis-OnlyInSecondary"
                        AddTo_TemplateLog(1)
                    Else
                        Dim obFrm As New FrmNavigate

                        STartProgressBar()
                        With obFrm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count() = 0 Then
                                    EndProgressBar()
                                    Load_To_Empty()
                                Else
                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                EndProgressBar()

                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If

                        End With
                    End If

                Catch ex As Exception

                End Try

                ' Normal end after all four stages: the progress bar ends and Excel's display
                ' settings return to normal.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Catch
                ' Any error outside the per-stage Try blocks lands here. It closes the form and
                ' restores the settings the normal path would have restored.
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End Try

        Catch ex As Exception

        End Try
        ' Runs after every path that reaches the end of the outer Try, so display settings are
        ' also restored after an error.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Marks the saved template as unmodified and turns the Excel display settings back on,
    ''' mirroring the end of Btn_OK_Click.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Every edition opens the same topic; only the help file chosen by the edition flags differs.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        Try
            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ByValuesComparitive.html")
            ElseIf eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ByValuesComparitive.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByValuesComparitive.html")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the type category of SelCol in the selected secondary sheet, or Nothing when the
    ''' column is not found or any step fails. It also resets setabname and refills SecRelName and
    ''' SecRelType.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim SecRelT As String = Nothing, SecRelN As String = Nothing
        Try
            Dim FileOrTN As String, i As Integer
            ' setabname is formatted the same way as in cboJoinSecFiles_SelectedIndexChanged,
            ' which keeps btnEquals_Click's message text in step with the schema lookup.
            setabname = Nothing

            setabname = cboJoinSecFiles.SelectedItem

            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            FileOrTN = cboJoinSecFiles.SelectedItem

            If IsNumeric(FileOrTN) Then
                setabname = "'" & setabname & "'"

            End If
            Dim constr As OleDb.OleDbConnection
            Dim Row As Integer
            Dim swD As DataTable
            Dim swC As DataTable
            Dim ftype As Object
            Dim dtypeFlag As Boolean
            ' Each call opens a new connection to read the table and column schemas.
            constr = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            constr.Open()
            swD = constr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            swC = constr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim searchrel As New FrmJoinFiles

            SecRelName.Clear()
            SecRelType.Clear()
            For i = 0 To swC.Rows.Count - 1
                If swD.Rows.Item(Row)("TABLE_TYPE").ToString() = "TABLE" Then
                    ftype = swC.Rows.Item(i)("DATA_TYPE")

                    ' The categories are tried in order: text, number, date, currency. Code 131
                    ' sits in both the number and date lists and ends up as Number. Columns with
                    ' any other code are not listed.
                    dtypeFlag = ftype = 130 Or ftype = 201 Or ftype = 129 Or ftype = 202
                    If dtypeFlag Then
                        SecRelName.Add(swC.Rows.Item(i)("COLUMN_NAME").ToString())
                        SecRelType.Add("text")
                    Else
                        dtypeFlag = ftype = 3 Or ftype = 4 Or ftype = 2 Or ftype = 14 Or ftype = 5 Or ftype = 131 Or ftype = 16 Or ftype = 21 Or ftype = 19 Or ftype = 18 Or ftype = 17 Or ftype = 20
                        If dtypeFlag Then
                            SecRelName.Add(swC.Rows.Item(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Number")
                        Else
                            dtypeFlag = ftype = 7 Or ftype = 133 Or ftype = 135 Or ftype = 131
                            If dtypeFlag Then
                                SecRelName.Add(swC.Rows.Item(i)("COLUMN_NAME").ToString())
                                SecRelType.Add("Date")
                            Else
                                dtypeFlag = ftype = 6
                                If dtypeFlag Then
                                    SecRelName.Add(swC.Rows.Item(i)("COLUMN_NAME").ToString())
                                    SecRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' A linear first-match search, case-insensitive under Option Compare Text, so "amount"
            ' finds "Amount".
            For i = 0 To SecRelName.Count - 1
                If SecRelName(i) = SelCol Then
                    SecRelN = SecRelName(i)
                    SecRelT = SecRelType(i)
                    Exit For
                End If
            Next
            constr.Close()
        Catch ex As Exception
        End Try
        Return SecRelT
    End Function

    ''' <summary>
    ''' Same lookup as RelSecFlds for the primary sheet, with tabname used as given for the
    ''' restriction.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim PriRelT As String = Nothing, PriRelN As String = Nothing
        Try
            Dim i As Integer
            Dim constr As OleDb.OleDbConnection

            constr = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            constr.Open()

            Dim Row As Integer
            Dim smD As DataTable
            Dim smC As DataTable
            Dim ftype As Object
            Dim dtypeFlag As Boolean
            smD = constr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            smC = constr.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim searchrel As New FrmJoinFiles


            ' PriRelName and PriRelType are appended to without clearing, so each call adds
            ' another copy of the primary columns. The first-match search returns the category
            ' from the earliest copy.
            For i = 0 To smC.Rows.Count - 1
                If smD.Rows.Item(Row)("TABLE_TYPE").ToString() = "TABLE" Then
                    ftype = smC.Rows.Item(i)("DATA_TYPE")

                    dtypeFlag = ftype = 130 Or ftype = 201 Or ftype = 129 Or ftype = 202
                    If dtypeFlag Then
                        PriRelName.Add(smC.Rows.Item(i)("COLUMN_NAME").ToString())
                        PriRelType.Add("text")
                    Else
                        dtypeFlag = ftype = 3 Or ftype = 4 Or ftype = 2 Or ftype = 14 Or ftype = 5 Or ftype = 131 Or ftype = 16 Or ftype = 21 Or ftype = 19 Or ftype = 18 Or ftype = 17 Or ftype = 20
                        If dtypeFlag Then
                            PriRelName.Add(smC.Rows.Item(i)("COLUMN_NAME").ToString())
                            PriRelType.Add("Number")
                        Else
                            dtypeFlag = ftype = 7 Or ftype = 133 Or ftype = 135 Or ftype = 131
                            If dtypeFlag Then
                                PriRelName.Add(smC.Rows.Item(i)("COLUMN_NAME").ToString())
                                PriRelType.Add("Date")
                            Else
                                dtypeFlag = ftype = 6
                                If dtypeFlag Then
                                    PriRelName.Add(smC.Rows.Item(i)("COLUMN_NAME").ToString())
                                    PriRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            For i = 0 To PriRelName.Count - 1
                If PriRelName(i) = SelCol Then
                    PriRelN = PriRelName(i)
                    PriRelT = PriRelType(i)
                    Exit For
                End If
            Next
            constr.Close()
        Catch ex As Exception
        End Try
        Return PriRelT
    End Function

    ''' <summary>
    ''' Under Option Compare Text, "number" matches Case "Number" and comes back spelled "Number".
    ''' Anything else, including Nothing, is returned unchanged. No As clause is given, so the
    ''' return type is Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject lowers the runtime-callable wrapper's reference count. Setting obj
            ' to Nothing only clears the local ByVal copy. The Finally block runs GC.Collect
            ' either way.
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Writes a one-cell "No Record Found" sheet for a stage whose query returned no rows. It
    ''' closes the form on the way out, as Load_to_Excel_Sheet does.
    ''' </summary>
    Private Sub Load_To_Empty()

        Dim objjFrmOutput As New FrmNavigate

        With objjFrmOutput


            If .DataGridView1.RowCount() = 0 Then

                ' The empty first argument is Before; the second places the new sheet after the
                ' last sheet, and the new sheet becomes active.
                Dim wbTVI As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))

                'Give it a nice name so we can find it later (unless workbook in question already has a sheet with that name).
                Try

                    ' Renaming to an existing name throws, so the fallback appends the current
                    ' millisecond, e.g. "Value_Analysis347". An error in the fallback goes to the
                    ' caller's Catch.
                    SheetFileName = "Value_Analysis"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                Catch
                    SheetFileName = "Value_Analysis" & Now.Millisecond

                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                End Try
                Globals.ThisAddIn.Application.Sheets(SheetFileName).Select()

                Globals.ThisAddIn.Application.Range("A1").Select()

                'Make Headings Bold.
                Globals.ThisAddIn.Application.Selection.Font.Bold = True

                ' A1 was made bold just above, so the message shows as a bold heading.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                'Now we can autofit the columns as we wish.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()


            End If


        End With
        Me.Close()
        objjFrmOutput.Hide()
        objjFrmOutput.Dispose()
        objjFrmOutput = Nothing
        Me.Cursor = Cursors.Default ' Change cursor to normal type
    End Sub



    ''' <summary>
    ''' Copies cDs.Tables(0) onto a new sheet named after ShtName. It pastes through a grid and the
    ''' clipboard, then formats number, debit and credit columns.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Try


            Dim objjFrmOutput As New FrmNavigate

            With objjFrmOutput

                ' The table is bound to the grid only when it has rows, and the grid's row count
                ' then decides whether there is anything to write.
                If cDs.Tables(0).Rows.Count <> 0 Then

                    .DataGridView1.DataSource = cDs.Tables(0)

                End If

                ' With an empty grid the method returns after the message, before any sheet is
                ' added.
                If .DataGridView1.RowCount() = 0 Then

                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If


                ' The new sheet goes after the active sheet and becomes active, so the stages'
                ' sheets line up in the order they were run.
                Dim wbTVI As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                'Give it a nice name so we can find it later (unless workbook in question already has a sheet with that name).
                Try
                    ' A name collision falls back to ShtName plus the current millisecond, e.g.
                    ' "VA_NotMatched512".
                    SheetFileName = ShtName
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                Catch
                    SheetFileName = ShtName & Now.Millisecond

                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                End Try

                ' Collects the names of Double columns so that their columns can be given Comma
                ' style after the paste.
                Dim dgv1 As New ArrayList()


                ' Header update
                For numcol As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                    ' Headers go into row 1 one cell at a time; the grid copy leaves them out, so
                    ' the data lands from row 2.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, numcol + 1) = cDs.Tables(0).Columns(numcol).ToString

                    Dim sType As String = cDs.Tables(0).Columns(numcol).DataType.Name.ToString

                    If sType = "Double" Then
                        dgv1.Add(cDs.Tables(0).Columns(numcol).ToString)
                    End If
                Next
                Dim wbTVIRange As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim ImportRange2 As Object = CType(wbTVIRange, Excel.Worksheet).Range("A1", missing)
                ImportRange2.EntireRow.Font.Bold = True

                ' here it pastes
                .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                .DataGridView1.SelectAll()
                Dim dataObj As DataObject = .DataGridView1.GetClipboardContent()
                Dim sText As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                Clipboard.SetText(sText, TextDataFormat.UnicodeText)

                ' The paste range starts at A2 and ends at row RowCount + 1 because of the header
                ' row; 10 rows end in row 11.
                Dim ImportRange5 As Object = CType(wbTVIRange, Excel.Worksheet).Range("A2:" + ConvertToLetter(.DataGridView1.ColumnCount) + CStr(.DataGridView1.RowCount + 1), missing)
                ImportRange5.Select()

                CType(wbTVIRange, Excel.Worksheet).Paste()
                Clipboard.Clear()
                ' The worksheet wrapper is released here, and all later work reaches the sheet
                ' through ActiveSheet.
                releaseObject1(wbTVIRange)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before FreezePanes keeps row 1 fixed when scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Dim v As Integer
                ' For each Double column the header is found in row 1 by whole-value, case-blind
                ' search, and that column is right-aligned with Comma style. A header that cannot
                ' be found only skips its own column.
                For v = 0 To dgv1.Count - 1

                    Dim AlphaAddr As String = dgv1(v).ToString
                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()

                        With Globals.ThisAddIn.Application.Selection
                            .Find(What:=AlphaAddr, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:= _
                                    Excel.XlLookAt.xlWhole, SearchOrder:= _
                                    Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                                    SearchFormat:=False).Select()
                        End With

                        Dim rngs As String
                        rngs = Globals.ThisAddIn.Application.Selection.Address

                        ' REMOVEALPHA's result is joined with "2" to form the cell address of that
                        ' column's first data row.
                        rngs = REMOVEALPHA(rngs)


                        Globals.ThisAddIn.Application.ActiveSheet.Range(rngs & "2").Select()

                        Globals.ThisAddIn.Application.Selection.EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

                    Catch ex As Exception

                    End Try

                Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Try


                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Dim RngRowCon As String = Nothing

                    ' rowCnt is a column index: header cells are scanned from column 50 down to
                    ' column 1, and later columns are not examined.
                    Dim rowCnt As Integer = 50

                    Do
                        RngRowCon = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowCnt).Value
                        Try

                            ' The Cnt tests come first, so a count column gets General format
                            ' instead of Comma style. String.Contains is case-sensitive regardless
                            ' of Option Compare Text, and an empty header makes Contains throw,
                            ' which only skips that column.
                            If RngRowCon.Contains("Debit") And RngRowCon.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowCnt).Select()

                                Dim AlphaAddr1 As String = Globals.ThisAddIn.Application.Selection.Address

                                AlphaAddr1 = REMOVEALPHA(AlphaAddr1)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & AlphaAddr1 & "" & "").EntireColumn.Select()

                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf RngRowCon.Contains("Credit") And RngRowCon.Contains("Cnt") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowCnt).Select()

                                Dim AlphaAddr1 As String = Globals.ThisAddIn.Application.Selection.Address

                                AlphaAddr1 = REMOVEALPHA(AlphaAddr1)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & AlphaAddr1 & "" & "").EntireColumn.Select()


                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf RngRowCon.Contains("Debit") Or RngRowCon.Contains("Credit") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, rowCnt).Select()

                                Dim AlphaAddr1 As String = Globals.ThisAddIn.Application.Selection.Address

                                AlphaAddr1 = REMOVEALPHA(AlphaAddr1)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & AlphaAddr1 & "" & "").EntireColumn.Select()


                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If

                        Catch ex As Exception

                        End Try

                        rowCnt = rowCnt - 1
                    Loop While rowCnt >= 1

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()


                Catch ex As Exception

                End Try
                ' Row 1 is centered after the whole used range was left-aligned, so the headers
                ' end up centered while the data stays left or right as set above.
                With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                    .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                End With

                With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
                    .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                End With

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True

                ' Autofit runs last, after the number styles are set, so the widths fit the
                ' formatted values.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Me.Close()
                objjFrmOutput.Hide()
                objjFrmOutput.Dispose()
                objjFrmOutput = Nothing
                Me.Cursor = Cursors.Default ' Change cursor to normal type
            End With

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a "Primary---&gt;Secondary" entry for Btn_OK_Click's difference list. Unlike
    ''' btnEquals_Click it does not compare the two columns' types.
    ''' </summary>
    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Difference.Click
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
        ElseIf ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
        Else
            ' The duplicate check compares the whole entry text, case-insensitively under Option
            ' Compare Text.
            For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                If lstDifferenceFlds.Items(i).ToString = ListBox1.SelectedItem.ToString() & "--->" & ListBox2.SelectedItem.ToString Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Return
                End If
            Next
            lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString() & "--->" & ListBox2.SelectedItem.ToString)

        End If
    End Sub

    ''' <summary>
    ''' Difference entries have no parallel lists, so removing the list row is enough.
    ''' </summary>
    Private Sub Btn_Remove_Diff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove_Diff.Click
        Try

            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim nIndex As Integer

                ' Errors such as a stale index are swallowed by the empty Catch.
                nIndex = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(nIndex)
            End If


        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Using disposes the tip dialog once ShowDialog returns.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using FrmQucTip As New Frm_TipOftheDay()
            FrmQucTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Any key press closes the drop-down list, and typed text is then matched through the
    ''' autocomplete source set at load.
    ''' </summary>
    Private Sub cboJoinSecFiles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboJoinSecFiles.KeyDown
        cboJoinSecFiles.DroppedDown = False
    End Sub
End Class
