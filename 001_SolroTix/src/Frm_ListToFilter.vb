' Filters the active worksheet on one chosen column against a list of values the user builds,
' keeping either the rows that match those values or the rows that do not. Load fills the field
' combo from gCFOrderFields. The chosen field decides which input group (date, numeric or
' character) is shown. The add, paste and delete buttons edit Lst_SelectEnterValue, or the user
' types comma-separated text instead. cmdOK_Click copies the values into Ary_EnteredValue, which
' BasedOnNotSelected later reads, and then either applies an Excel AutoFilter to the used range
' or, for substring matches and for excluding more than two exact values, queries the saved
' workbook through OLE DB, puts the table in cDs and calls FrmNavigate's LoadClassify and
' ExportToExcel. Option Compare Text makes the = and Like operators on strings in this class
' ignore case, including the placeholder check and the field-name lookup.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.Office.Interop

Public Class Frm_ListToFilter
    ''' <summary>
    ''' Refilled from the list or the split text on each OK click, after being cleared.
    ''' BasedOnNotSelected reads it as cmdOK_Click left it, so that call must come after the fill.
    ''' </summary>
    Dim Ary_EnteredValue As ArrayList = New ArrayList
    ''' <summary>
    ''' 1-based position of the chosen field within gCFOrderFields, used as the AutoFilter Field
    ''' number; it stays 0 when the name is not found.
    ''' </summary>
    Dim SelectedColNumber As Integer = 0

    Private Sub Frm_ListToFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        If eCAAT_Pro_SelectState = True Then
            QuickTip = "List to Filters"
        Else
            QuickTip = "List to Filters"
        End If

        Try
            ' Index 0 is a placeholder, so field gCFOrderFields(i) sits at combo index i + 1;
            ' cmdOK_Click refuses to run while the placeholder is selected.
            Cbo_SelectFldToFilter.Items.Clear()
            Cbo_SelectFldToFilter.Items.Add("--Please select field--")
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Cbo_SelectFldToFilter.Items.Add(gCFOrderFields(i).ToString)
            Next
            ' Items.Clear left the index at -1, so setting it to 0 raises SelectedIndexChanged,
            ' which also empties the value list at start.
            Cbo_SelectFldToFilter.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cbo_SelectFldToFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SelectFldToFilter.SelectedIndexChanged

        ' Values gathered for a previous field are dropped whenever the field changes, so the list
        ' never mixes values meant for different columns.
        Lst_SelectEnterValue.Items.Clear()
        Try

            ' The first of gCFDate, gCFNum and gCFStr that holds the name decides which input
            ' group is shown; a name in none of them, like the placeholder, leaves the groups as
            ' they were. If SelectedItem is Nothing, ToString throws and the empty Catch skips the
            ' update.
            Dim TempCurSelctedFld As String = Cbo_SelectFldToFilter.SelectedItem.ToString
            'to identify the field is date field
            If gCFDate.Contains(TempCurSelctedFld) Then
                Grp_Date_RadioUserInput.Visible = True
                Grp_Numeric_RadioUserInput.Visible = False
                Grp_Character_RadioUserInput.Visible = False
            Else
                'to identify the field is numeric field
                If gCFNum.Contains(TempCurSelctedFld) Then
                    Grp_Date_RadioUserInput.Visible = False
                    Grp_Numeric_RadioUserInput.Visible = True
                    Grp_Character_RadioUserInput.Visible = False

                Else
                    'to identify the field is character field
                    If gCFStr.Contains(TempCurSelctedFld) Then
                        Grp_Date_RadioUserInput.Visible = False
                        Grp_Numeric_RadioUserInput.Visible = False
                        Grp_Character_RadioUserInput.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        Lst_SelectEnterValue.Items.Clear()

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        ' Alerts and redraw stay off while the sheet is filtered, copied and renamed; the end of
        ' this handler and cmdCancel_Click turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Saved before any sheet is added, because adding the extract sheet changes ActiveSheet
        ' and the extract step returns to this sheet by name to clear its filter.
        Dim CurWrkSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name

        Dim N As Boolean = Cbo_SelectFldToFilter.SelectedItem.ToString = "--Please select field--"
        If N = True Then
            Dim result As Integer = MessageBox.Show("Please select valid field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Call STartProgressBar()

        Try
            ' Exact mode copies each list item's text into Ary_EnteredValue; date items were added
            ' as Date values, so their text is whatever Date.ToString gives in the current
            ' culture.
            If Rb_Exact.Checked = True Then
                If Lst_SelectEnterValue.Items.Count = 0 Then
                    MessageBox.Show("Please Select / Enter value to filter.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Try
                        Ary_EnteredValue.Clear()
                        For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                            Ary_EnteredValue.Add(Lst_SelectEnterValue.Items.Item(i).ToString)
                        Next
                    Catch ex As Exception
                    End Try
                End If
            ElseIf Rb_Split.Checked = True Then
                If Trim(Txt_DataForSplit.Text) = "" Then
                    MessageBox.Show("Please Enter value to filter.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                Else
                    ' Only the whole text is trimmed, not each piece: "a, b,c" becomes "a", " b"
                    ' and "c", so the leading space stays part of the second value.
                    Dim CurStr As String = Trim(Txt_DataForSplit.Text)
                    Dim substrings As String() = CurStr.Split(","c)
                    Ary_EnteredValue.Clear()
                    For i As Integer = 0 To substrings.Length - 1
                        Ary_EnteredValue.Add(substrings(i))
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

        gFName = "ListToFilter"


        Try

            ' Exact matching goes through Excel AutoFilter on the active sheet; the Contains mode
            ' below goes through an OLE DB query instead.
            If Rb_ExactMatch.Checked = True Then

                Try
                    Dim CurSelectFlg As String = Cbo_SelectFldToFilter.SelectedItem.ToString
                    ' Field numbers start at 1, so picking the second of three fields gives 2; if
                    ' no name matches, the number stays 0.
                    SelectedColNumber = 0
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        If CurSelectFlg = gCFOrderFields(i).ToString Then
                            SelectedColNumber = i + 1
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    Dim ColumnOfWksheet As String = Nothing
                    ' AutoFilter is applied to the block that UsedRange.Address names, and the
                    ' field number counts from that block's first column.
                    ColumnOfWksheet = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                    ' A VB array bound is the last index, so this array holds exactly Count
                    ' elements.
                    Dim ColumnCriteriaAry(Ary_EnteredValue.Count - 1) As String
                    Try

                        ' xlFilterValues with a string array keeps the rows whose cell equals any
                        ' one of the values.
                        If Rb_FilterBasedOnSelection.Checked = True Then
                            For i As Integer = 0 To Ary_EnteredValue.Count - 1
                                ColumnCriteriaAry(i) = Ary_EnteredValue.Item(i)
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColumnOfWksheet).AutoFilter(Field:=SelectedColNumber, Criteria1:=ColumnCriteriaAry, Operator:=Excel.XlAutoFilterOperator.xlFilterValues)
                        ElseIf Rb_FilterBasedOnNotSelection.Checked = True Then
                            ' Each excluded value becomes a "<>" criterion, and two are joined
                            ' with xlAnd so a row must differ from both. AutoFilter takes at most
                            ' two such criteria, so three or more values go to the OLE DB query in
                            ' BasedOnNotSelected, and Exit Sub then returns without the extract
                            ' step below.
                            If Ary_EnteredValue.Count = 1 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range(ColumnOfWksheet).AutoFilter(Field:=SelectedColNumber, Criteria1:="<>" & Ary_EnteredValue.Item(0) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)
                            ElseIf Ary_EnteredValue.Count = 2 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range(ColumnOfWksheet).AutoFilter(Field:=SelectedColNumber, Criteria1:="<>" & Ary_EnteredValue.Item(0) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd, Criteria2:="<>" & Ary_EnteredValue.Item(1) & "")
                            Else
                                Call BasedOnNotSelected()
                                Exit Sub
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    ' Reached when reading UsedRange fails; the progress bar stops and the form
                    ' closes, but execution still continues into the extract step.
                    EndProgressBar()
                    Me.Close()
                End Try

                Try
                    ' Copies the visible cells of the used range, which after filtering are the
                    ' header and the matching rows, onto a new sheet placed after the source
                    ' sheet.
                    If Chk_ExtractSheet.Checked = True Then

                        '<------------------- Start on 24 July 2014, code to extract the filtered records in new sheets ------------------>
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeVisible).Copy()
                        Dim CurWorkSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Dim DtName As String = "ListToFilter"
                        ' The name comes from ListOfSheetNames and is taken before the sheet is
                        ' added, so the new sheet can be renamed right after the paste.
                        DtName = ListOfSheetNames(DtName)
                        Try
                            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                            ' Sheets.Add makes the new sheet active, so Paste and the following
                            ' name, colour and autofit calls all act on it.
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.ActiveSheet.name = DtName
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                            ' With A1 of the pasted block selected, AutoFilter turns on filter
                            ' arrows for the new sheet's data.
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                        Catch ex As Exception

                        End Try

                        ' Back on the source sheet, ShowAllData removes the filter criteria so
                        ' every row shows again; the extract sheet is then made active.
                        Globals.ThisAddIn.Application.Sheets(CurWrkSheet).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.ShowAllData()

                        Globals.ThisAddIn.Application.Sheets(DtName).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        '<------------------- END on 24 July 2014, code to extract the filtered records in new sheets ------------------>

                    End If
                Catch ex As Exception
                End Try
            ElseIf Rb_Contains.Checked = True Then

                ' The ACE provider reads the workbook file at its saved path. HDR=YES makes the
                ' first row the column names, so field names from gCFOrderFields serve as SQL
                ' column names.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                Dim strSQL As String = Nothing

                Try
                    Using Conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Dim Command As New OleDbCommand
                        Dim DataT As New DataTable
                        Dim DataA As OleDbDataAdapter


                        DataT.Rows.Clear()
                        DataT.Columns.Clear()

                        Dim strSql1 As String = Nothing
                        Dim Frm As FrmNavigate
                        Try
                            ' Builds the select list; for example, three fields A, B and C give
                            ' "A,B,C" once TrimEnd drops the last comma. With no fields strSql1
                            ' stays Nothing, TrimEnd throws, and the Catch leaves it Nothing.
                            For a As Integer = 0 To gCFOrderFields.Count - 1
                                strSql1 = strSql1 & gCFOrderFields(a).ToString & ","
                            Next
                            strSql1 = strSql1.TrimEnd(",")
                        Catch ex As Exception
                        End Try

                        ' Holds one parameter per ? placeholder, in the same order, because OLE DB
                        ' binds ? parameters by position, not by name.
                        Dim LikeValues As New List(Of String)
                        Try

                            strSQL = ""
                            ' Each value gets a Like test wrapped in % so it matches anywhere in
                            ' the cell, and the tests are joined by Or. For "ab" and "cd", the
                            ' text "F Like ? Or F Like ? Or " loses its tail in four steps (space,
                            ' r, O, space), leaving "F Like ? Or F Like ?" with parameters "%ab%"
                            ' and "%cd%".
                            If Rb_FilterBasedOnSelection.Checked = True Then
                                For i As Integer = 0 To Ary_EnteredValue.Count - 1
                                    strSQL = strSQL & "" & Cbo_SelectFldToFilter.SelectedItem.ToString & " Like ? Or "
                                    LikeValues.Add("%" & Ary_EnteredValue.Item(i).ToString & "%")
                                Next
                                strSQL = strSQL.TrimEnd(" ")
                                strSQL = strSQL.TrimEnd("r")
                                strSQL = strSQL.TrimEnd("O")
                                strSQL = strSQL.TrimEnd(" ")
                            ElseIf Rb_FilterBasedOnNotSelection.Checked = True Then
                                ' The same trim steps strip the trailing " And " here, so n values
                                ' give n Not Like tests that a row must all pass: its cell
                                ' contains none of the values.
                                For i As Integer = 0 To Ary_EnteredValue.Count - 1
                                    strSQL = strSQL & "" & Cbo_SelectFldToFilter.SelectedItem.ToString & " Not Like ? And "
                                    LikeValues.Add("%" & Ary_EnteredValue.Item(i).ToString & "%")
                                Next
                                strSQL = strSQL.TrimEnd(" ")
                                strSQL = strSQL.TrimEnd("d")
                                strSQL = strSQL.TrimEnd("n")
                                strSQL = strSQL.TrimEnd("A")
                                strSQL = strSQL.TrimEnd(" ")
                            End If

                        Catch ex As Exception

                        End Try

                        ' tabname goes in brackets as the table in the From clause. With no values
                        ' the Where clause is empty, the command fails, and the outer Catch ends
                        ' this branch without a message.
                        Dim CmdText As String = "Select " & strSql1 & " From [" & tabname & "] Where " & strSQL & ""
                        Command = New OleDbCommand(CmdText, Conn)
                        For Each LikeValue As String In LikeValues
                            Command.Parameters.AddWithValue("?", LikeValue)
                        Next

                        DataA = New OleDbDataAdapter(Command)
                        DataA.Fill(DataT)

                        Command.Cancel()

                        Frm = New FrmNavigate
                        With Frm
                            ' cDs is emptied first so the new result is always Tables(0). The grid
                            ' is bound only when there are rows, so an empty result leaves
                            ' RowCount at 0 and takes the message path.
                            cDs.Tables.Clear()
                            cDs.Tables.Add(DataT)

                            If cDs.Tables(0).Rows.Count <> 0 Then
                                .DataGridView1.DataSource = cDs.Tables(0)
                            End If

                            If .DataGridView1.RowCount = 0 Then
                                EndPrb()
                                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Call .LoadClassify()
                                Call .ExportToExcel()
                            End If
                        End With
                    End Using

                Catch ex As Exception

                End Try
            End If


        Catch ex As Exception
            EndProgressBar()
        End Try

        ' Reached after either branch, including after a caught failure, so the bar is stopped,
        ' the form is closed, and Excel's alerts and redraw are restored.
        EndProgressBar()

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
        GC.Collect()
        ' Turns back on the same two Excel settings that cmdOK_Click switches off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' Chooses the help file by the same flag Load checks; both files open the same topic page.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ListToFilter.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ListToFilter.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub


    Private Sub Btn_DateAdd_Click(sender As Object, e As EventArgs) Handles Btn_DateAdd.Click
        Try
            ' A date counts as a duplicate when a list item that parses as a date falls on the
            ' same calendar day as the picker; .Date drops the picker's time of day.
            Dim CountNo As Integer = 0
            For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                ' An item that is no date, such as "Blanks" from a paste, is skipped.
                If IsDate(Lst_SelectEnterValue.Items.Item(i)) AndAlso CDate(Lst_SelectEnterValue.Items.Item(i)) = DateTimePicker1.Value.Date Then
                    CountNo = CountNo + 1
                End If
            Next

            If Not CountNo = 0 Then
                MessageBox.Show("Selected Date is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' The round trip through ToShortDateString strips the time, so the list holds a
                ' plain Date that later duplicate checks compare on the day alone.
                Lst_SelectEnterValue.Items.Add(CDate(DateTimePicker1.Value.ToShortDateString))
            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub Btn_DatePasteClipboard_Click(sender As Object, e As EventArgs) Handles Btn_DatePasteClipboard.Click
        Try
            Dim SplitClpBrdContent As String

            SplitClpBrdContent = System.Windows.Forms.Clipboard.GetText

            SplitClpBrdContent = SplitClpBrdContent.TrimEnd(" ")

            ' Pieces are split on line feed only. Text copied from an Excel column ends each line
            ' with carriage return and line feed, so each piece keeps a carriage return that Trim
            ' removes. A blank cell gives a piece that trims to empty and is added as "Blanks".
            ' The empty piece after the final line feed equals Nothing under VB string comparison
            ' and is skipped.
            Dim Ary_ClpBrdContent As String() = SplitClpBrdContent.Split(Chr(10))

            For Each Str_SplPattern As String In Ary_ClpBrdContent

                If Str_SplPattern = Nothing Then
                ElseIf Str_SplPattern.Trim = Nothing Then

                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(Str_SplPattern.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_DateDeletes_Click(sender As Object, e As EventArgs) Handles Btn_DateDeletes.Click


        Try
            ' Selected items are copied into itemsLst before removal, because removing from Items
            ' while walking SelectedItems would change the collection being enumerated. With
            ' nothing selected, Remove(-1, 1) on the empty builder throws and the Catch ends the
            ' handler with no change.
            Dim sbItems As New System.Text.StringBuilder
            Dim itemsLst As New List(Of Object)
            Dim item

            For Each item In Lst_SelectEnterValue.SelectedItems
                sbItems.Append(item.ToString)
                sbItems.AppendLine()
                itemsLst.Add(item)
            Next
            ' AppendLine adds a two-character line break on Windows, and this call drops only its
            ' last character.
            sbItems.Remove(sbItems.Length - 1, 1)

            For Each itm In itemsLst
                Lst_SelectEnterValue.Items.Remove(itm)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_NumericAdd_Click(sender As Object, e As EventArgs) Handles Btn_NumericAdd.Click

        Try
            ' Text = Nothing is true for an empty box under VB string comparison, and the trimmed
            ' length also rejects a box holding only spaces.
            If Txt_NumericValue.Text = Nothing Or Len(Txt_NumericValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the numeric value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim CountNo As Integer = 0
            For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                ' Duplicates are found ignoring case; LCase also turns Date items in the list into
                ' text for the comparison.
                If LCase(Lst_SelectEnterValue.Items.Item(i)) = LCase(Txt_NumericValue.Text) Then
                    CountNo = CountNo + 1
                End If
            Next
            If Not CountNo = 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Lst_SelectEnterValue.Items.Add(Txt_NumericValue.Text)
            End If

        Catch ex As Exception

        End Try
        ' Exit Sub leaves the typed value in the box after an empty or duplicate entry; only a
        ' successful add, or an exception, reaches this clearing line.
        Txt_NumericValue.Text = Nothing
    End Sub

    Private Sub Btn_NumericPasteValues_Click(sender As Object, e As EventArgs) Handles Btn_NumericPasteValues.Click

        Try
            Dim SplitClpBrdContent As String

            SplitClpBrdContent = System.Windows.Forms.Clipboard.GetText

            SplitClpBrdContent = SplitClpBrdContent.TrimEnd(" ")

            ' Same line handling as the date paste: pieces split on line feed are trimmed,
            ' whitespace-only pieces become "Blanks" and empty ones are skipped. No duplicate
            ' check is made, so pasted values can repeat list items.
            Dim Ary_ClpBrdContent As String() = SplitClpBrdContent.Split(Chr(10))

            For Each Str_SplPattern As String In Ary_ClpBrdContent

                If Str_SplPattern = Nothing Then
                ElseIf Str_SplPattern.Trim = Nothing Then

                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(Str_SplPattern.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_NumericDeleteValues_Click(sender As Object, e As EventArgs) Handles Btn_NumericDeleteValues.Click

        Try
            Dim sbItems As New System.Text.StringBuilder
            Dim itemsLst As New List(Of Object)
            Dim item

            ' Same two-pass removal as the date delete button, with the same no-change result when
            ' nothing is selected.
            For Each item In Lst_SelectEnterValue.SelectedItems
                sbItems.Append(item.ToString)
                sbItems.AppendLine()
                itemsLst.Add(item)
            Next
            sbItems.Remove(sbItems.Length - 1, 1)

            For Each itm In itemsLst
                Lst_SelectEnterValue.Items.Remove(itm)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_CharacterAdd_Click(sender As Object, e As EventArgs) Handles Btn_CharacterAdd.Click

        Try
            ' Same rules as the numeric add: empty or space-only text is refused, duplicates are
            ' matched ignoring case, and the text is added untrimmed.
            If Txt_CharacterValue.Text = Nothing Or Len(Txt_CharacterValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the character value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim CountNo As Integer = 0
            For i As Integer = 0 To Lst_SelectEnterValue.Items.Count - 1
                If LCase(Lst_SelectEnterValue.Items.Item(i)) = LCase(Txt_CharacterValue.Text) Then
                    CountNo = CountNo + 1
                End If
            Next
            If Not CountNo = 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Lst_SelectEnterValue.Items.Add(Txt_CharacterValue.Text)
            End If

        Catch ex As Exception

        End Try
        Txt_CharacterValue.Text = Nothing
    End Sub

    Private Sub Btn_CharacterPasteValues_Click(sender As Object, e As EventArgs) Handles Btn_CharacterPasteValues.Click

        Try
            Dim SplitClpBrdContent As String

            SplitClpBrdContent = System.Windows.Forms.Clipboard.GetText

            SplitClpBrdContent = SplitClpBrdContent.TrimEnd(" ")

            ' Same line splitting, trimming and "Blanks" handling as the other two paste buttons.
            Dim Ary_ClpBrdContent As String() = SplitClpBrdContent.Split(Chr(10))

            For Each Str_SplPattern As String In Ary_ClpBrdContent

                If Str_SplPattern = Nothing Then
                ElseIf Str_SplPattern.Trim = Nothing Then

                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(Str_SplPattern.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_CharacterDeleteValues_Click(sender As Object, e As EventArgs) Handles Btn_CharacterDeleteValues.Click

        Try
            Dim sbItems As New System.Text.StringBuilder
            Dim itemsLst As New List(Of Object)
            Dim item


            ' Two-pass removal, as in the date and numeric delete buttons.
            For Each item In Lst_SelectEnterValue.SelectedItems
                sbItems.Append(item.ToString)
                sbItems.AppendLine()
                itemsLst.Add(item)
            Next
            sbItems.Remove(sbItems.Length - 1, 1)

            For Each itm In itemsLst
                Lst_SelectEnterValue.Items.Remove(itm)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_Exact_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Exact.CheckedChanged
        ' Exact mode shows the value list and hides the split text box; cmdOK_Click reads values
        ' from whichever source matches the checked button.
        If Rb_Exact.Checked = True Then

            Grp_Date_List.Visible = True
            Grp_DataForSplitBy.Visible = False

        End If
    End Sub

    Private Sub Rb_Split_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Split.CheckedChanged
        If Rb_Split.Checked = True Then


            Grp_Date_List.Visible = False
            Grp_DataForSplitBy.Visible = True

        End If
    End Sub

    Private Sub Load_to_Excel_Sheet()
        ' Writes cDs.Tables(0) to a new sheet after the active one, going through the grid of a
        ' fresh FrmNavigate; with no rows it only shows the message.
        Dim frm As New FrmNavigate
        With frm
            If cDs.Tables(0).Rows.Count <> 0 Then
                .DataGridView1.DataSource = cDs.Tables(0)
            End If
            Dim sheetname As String = ""
            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                Dim m As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                ' The sheet is named Ext_ plus tabname with any $ removed; if Excel rejects that
                ' name, for instance because it is taken, ListOfSheetNames supplies another.
                Dim Access_TableName As String = tabname.Replace("$", "")
                Try
                    sheetname = "Ext_" & Access_TableName
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname

                Catch ex As Exception
                    sheetname = ListOfSheetNames("Ext_" & Access_TableName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                End Try

                ' Row 1 gets the column names. Data rows start at row 2, so grid row Rw lands on
                ' sheet row Rw + 2 and grid column j on sheet column j + 1.
                For j As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
                Next


                For Rw As Integer = 0 To .DataGridView1.Rows.Count - 1
                    Try
                        Dim CurStr As String = Nothing
                        For j As Integer = 0 To .DataGridView1.Columns.Count - 1
                            Try
                                CurStr = .DataGridView1.Rows(Rw).Cells(j).Value.ToString
                                ' Text containing a period goes through CDec. If that conversion
                                ' throws, the raw grid value is written instead, and any other
                                ' failure in the cell also falls back to the raw value.
                                If CurStr.Contains(".") Then
                                    Try
                                        Dim CurString As String = CDec(CurStr)
                                        .DataGridView1.Rows(Rw).Cells(j).Value = String.Format("{0:n}", CurString)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(Rw + 2, j + 1) = .DataGridView1.Rows(Rw).Cells(j).Value

                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(Rw + 2, j + 1) = .DataGridView1.Rows(Rw).Cells(j).Value
                                    End Try
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(Rw + 2, j + 1) = .DataGridView1.Rows(Rw).Cells(j).Value
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Rw + 2, j + 1) = .DataGridView1.Rows(Rw).Cells(j).Value
                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                Next

                Dim oStart As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim oEnd As Object = System.Reflection.Missing.Value
                Dim oRange As Object
                oRange = oStart.Range("A1", oEnd)

                oRange.EntireRow.Font.Bold = True

                ' The whole grid is then copied as Unicode text without headers and pasted from A2
                ' down to row RowCount + 1 (10 rows fill rows 2 to 11), writing over the
                ' cell-by-cell values; the clipboard is cleared afterward.
                .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                .DataGridView1.SelectAll()
                Dim dataInClipboard As String = TryCast(.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                System.Windows.Forms.Clipboard.SetText(dataInClipboard, System.Windows.Forms.TextDataFormat.UnicodeText)

                With oStart
                    With .Range("A2" & ":" & ConvertToLetter(frm.DataGridView1.ColumnCount) & frm.DataGridView1.RowCount + 1, oEnd)
                        .Select()
                    End With
                    oStart.Paste()
                End With
                System.Windows.Forms.Clipboard.Clear()


                oStart = Nothing
                ' Releases the COM reference held for the added sheet; the sheet itself stays in
                ' the workbook.
                releaseObject1(m)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                ' The used range is aligned top-left first, and row 1 is later re-centred and
                ' bolded as the header.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ' Selecting row 2 before setting FreezePanes keeps the header row in view while
                ' scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Me.Close()
                frm.Hide()
                frm.Dispose()
                frm = Nothing
                Me.Cursor = Windows.Forms.Cursors.Default
            End If

        End With
    End Sub

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' obj is passed ByVal, so setting it to Nothing clears only the local copy, not the
            ' caller's variable. GC.Collect in Finally runs whether or not the release throws.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    Private Sub Rb_ExactMatch_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExactMatch.CheckedChanged
        ' Only exact match can extract to a new sheet, so the check box appears only in this mode.
        If Rb_ExactMatch.Checked = True Then
            Chk_ExtractSheet.Visible = True
        End If

    End Sub

    Private Sub Rb_Contains_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Contains.CheckedChanged
        If Rb_Contains.Checked = True Then
            ' Contains also unchecks the box, so switching back to exact match starts with
            ' extraction off.
            Chk_ExtractSheet.Checked = False
            Chk_ExtractSheet.Visible = False
        End If
    End Sub

    Private Sub BasedOnNotSelected()
        ' Runs the exclusion query for three or more values, which AutoFilter's two criteria
        ' cannot express, reading Ary_EnteredValue as cmdOK_Click left it.
        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


        Dim strSQL As String = Nothing

        Try
            Using Conn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim Command As New OleDbCommand
                Dim DataT As New DataTable
                Dim DataA As OleDbDataAdapter

                DataT.Rows.Clear()
                DataT.Columns.Clear()

                Dim strSql1 As String = Nothing
                Dim Frm As FrmNavigate
                Try
                    For a As Integer = 0 To gCFOrderFields.Count - 1
                        strSql1 = strSql1 & gCFOrderFields(a).ToString & ","
                    Next
                    strSql1 = strSql1.TrimEnd(",")
                Catch ex As Exception
                End Try

                Dim LikeValues As New List(Of String)
                Try

                    strSQL = ""

                    ' Unlike the Contains query, the field name is bracketed and values carry no %
                    ' wildcards. Each Not Like therefore compares against the whole value, and a
                    ' row passes only when its cell equals none of them, unless a value itself
                    ' holds wildcard characters.
                    For i As Integer = 0 To Ary_EnteredValue.Count - 1
                        strSQL = strSQL & "[" & Cbo_SelectFldToFilter.SelectedItem.ToString & "] Not Like ? And "
                        LikeValues.Add(Ary_EnteredValue.Item(i).ToString)
                    Next
                    strSQL = strSQL.TrimEnd(" ")
                    strSQL = strSQL.TrimEnd("d")
                    strSQL = strSQL.TrimEnd("n")
                    strSQL = strSQL.TrimEnd("A")
                    strSQL = strSQL.TrimEnd(" ")


                Catch ex As Exception

                End Try

                Dim CmdText As String = "Select " & strSql1 & " From [" & tabname & "] Where " & strSQL & ""
                Command = New OleDbCommand(CmdText, Conn)
                For Each LikeValue As String In LikeValues
                    Command.Parameters.AddWithValue("?", LikeValue)
                Next

                DataA = New OleDbDataAdapter(Command)
                DataA.Fill(DataT)

                Command.Cancel()

                Frm = New FrmNavigate
                With Frm
                    cDs.Tables.Clear()
                    cDs.Tables.Add(DataT)

                    If cDs.Tables(0).Rows.Count <> 0 Then
                        .DataGridView1.DataSource = cDs.Tables(0)
                    End If

                    If .DataGridView1.RowCount = 0 Then
                        EndPrb()
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Call .LoadClassify()
                        Call .ExportToExcel()
                    End If
                End With
                Try
                    ' Renames whichever sheet is active after the export. If that name is taken,
                    ' the rename throws and the Catch appends the current second, 0 to 59 (for
                    ' example BasedOnNotSelected_37); if that name also clashes, the outer Catch
                    ' ends the method.
                    Globals.ThisAddIn.Application.ActiveSheet.name = "BasedOnNotSelected"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.name = "BasedOnNotSelected_" & Now.Second
                End Try
            End Using
        Catch ex As Exception

        End Try

    End Sub
End Class
