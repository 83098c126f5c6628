' Finds which sheets listed in Mul_cboSecondarySheet have the same set of column names as the
' primary table tabname, then copies those sheets as one group into workbook Cp after sheet
' AVSheet. Header cells are read live through the Excel object model, while column names and types
' come from OLE DB schema queries against the file at xDirect & Wrkbk. Matched sheets are appended
' to form-level lists that this method never clears, so entries left by earlier calls stay and
' count toward the copy. Option Compare Text makes the = string comparisons here ignore letter
' case.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks each sheet named in Mul_cboSecondarySheet against the primary table's column list.
    ''' For each sheet whose sorted column names match, it records the sheet in three lists and
    ''' shows its header fields. It then copies all recorded sheets in one operation after sheet
    ''' AVSheet of workbook Cp. Errors are caught at every level; only a failed copy shows a message.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox1()
        ' anu is never assigned below, so it keeps its default of 0. The TABLE_TYPE test inside
        ' the column loop therefore reads the first row of the table schema for every sheet.
        Dim anu As Integer
        ' o and r are late-bound Objects. The column count from Excel arrives as an Object, and
        ' the For loop over r runs late-bound from 1 to that count.
        Dim o As Object, r As Object
        ' This outer Catch is empty, so a failure outside the per-sheet and copy blocks ends the
        ' method silently with no message.
        Try
            ' s is the data source path for the OLE DB connection. Column schemas, for the
            ' secondary sheets and for the primary table alike, are read from this one file.
            s = xDirect & Wrkbk
            ' Each secondary sheet is handled on its own. A failure on one sheet is absorbed by
            ' the inner Catch, and the loop moves on to the next sheet.
            For v As Integer = 0 To Mul_cboSecondarySheet.Items.Count - 1
                ' The header order is rebuilt for every sheet, so the list holds only the current
                ' sheet's row-1 values when it is copied into the list box.
                Mul_SecFileFldOrder.Clear()
                ' This connection is replaced at the Open step. Declaring it before the inner Try
                ' lets the Finally close whichever object the variable holds, even when an error
                ' occurs before the real connection is built.
                Dim cnn As New OleDbConnection
                ' Any exception in this block, such as a missing sheet or an index past the end of
                ' Mul_Seclst, skips the rest of the current sheet without a message.
                Try


                    'getting last column of master file
                    o = Globals.ThisAddIn.Application.Worksheets(Mul_cboSecondarySheet.Items(v).ToString).UsedRange.Columns.Count
                    ' Walks row 1 from column 1 across the used range's column count. Empty cells
                    ' are skipped, so the list keeps non-empty headers in sheet order, with any
                    ' gaps closed up.
                    For r = 1 To o
                        ' The sheet is looked up by name in the Application's Worksheets
                        ' collection, so it must exist in the workbook Excel resolves that
                        ' collection against. Otherwise this line throws and the sheet is skipped.
                        If (Globals.ThisAddIn.Application.Worksheets(Mul_cboSecondarySheet.Items(v).ToString).Cells(1, r).value IsNot Nothing) Then
                            'saving field order in array list
                            Mul_SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Mul_cboSecondarySheet.Items(v).ToString).Cells(1, r).value)
                        End If
                    Next
                    ' The list box and both name lists are cleared before each sheet, so a
                    ' comparison never mixes columns from two sheets. After the loop, the list box
                    ' shows only what the last sheet left in it.
                    Mul_lstSelFlds.Items.Clear()
                    Mul_PriLst.Clear()
                    Mul_Seclst.Clear()
                    ' dtsch receives the table list, and dtcols receives the secondary sheet's
                    ' columns.
                    Dim dtsch, dtcols As New DataTable
                    ' dtcols1 receives the primary table's columns. The two column tables are kept
                    ' apart so their name lists can be built and compared independently.
                    Dim dtcols1 As New DataTable

                    ' HDR=YES makes the ACE provider treat row 1 as column names. That is why the
                    ' schema's COLUMN_NAME values can be compared with the header cells read
                    ' above.
                    cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    ' Opening can fail if the file is missing or locked. The exception then lands
                    ' in the inner Catch and the sheet is skipped.
                    cnn.Open()
                    ' Restrictions of all Nothing ask for every table in the file. Only the row at
                    ' index anu is used later, in the TABLE_TYPE check.
                    dtsch = cnn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, (New Object() {Nothing, Nothing, Nothing}))
                    ' The sheet name is turned into the table name the provider expects: a
                    ' trailing $ is added, and names that need it are wrapped in single quotes.
                    setabname = Mul_cboSecondarySheet.Items(v).ToString
                    ' A space forces quoting. For example, "Sales 2020" becomes "'Sales 2020$'".
                    If setabname.Contains(" ") Then
                        ' The $ goes inside the quotes, so the quoted form matches the provider's
                        ' own table name for the sheet.
                        setabname = "'" + setabname + "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        ' A leading digit forces quoting. For example, "2021" becomes "'2021$'".
                        setabname = "'" + setabname + "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        ' A leading symbol from this set also forces quoting. For example, "#Data"
                        ' becomes "'#Data$'".
                        setabname = "'" + setabname + "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        ' A hyphen, dot, comma or one of the listed symbols anywhere in the name
                        ' forces quoting. For example, "Q1-Data" becomes "'Q1-Data$'".
                        setabname = "'" + setabname + "$'"
                    Else
                        ' Plain names get only the suffix. For example, "Data" becomes "Data$".
                        setabname = setabname + "$"
                    End If

                    ' The third restriction slot is TABLE_NAME, so only the columns of this one
                    ' sheet come back. If the name does not match, the result is empty and
                    ' Mul_Seclst stays empty.
                    dtcols = cnn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, (New Object() {Nothing, Nothing, setabname, Nothing}))
                    ' cnt1 is the secondary column count, and cnt2 below is the primary count.
                    Dim cnt1 As Integer = dtcols.Rows.Count
                    ' tabname is used as it already stands, without the quoting applied to
                    ' setabname. The primary table is looked up on the same connection, so it must
                    ' be a table in the same file s.
                    dtcols1 = cnn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, (New Object() {Nothing, Nothing, tabname, Nothing}))
                    Dim cnt2 As Integer = dtcols1.Rows.Count
                    ' Only columns whose DATA_TYPE is one of the listed codes are added to the
                    ' primary list. A primary column of another type is left out of the
                    ' comparison.
                    For fp As Integer = 0 To dtcols1.Rows.Count - 1
                        Select Case dtcols1.Rows(fp)("DATA_TYPE")
                            ' This set is the union of the codes accepted into Mul_Seclst below,
                            ' so both lists are filtered by the same types.
                            Case 130, 201, 129, 202, 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20, 7, 133, 135, 6
                                Mul_PriLst.Add(dtcols1.Rows(fp)("COLUMN_NAME").ToString)
                        End Select
                    Next
                    If cnt2 = cnt1 Or Not cnt2 = cnt1 Then

                        ' Builds the secondary list from the sheet's columns. The order does not
                        ' matter, because both lists are sorted before they are compared.
                        For fip As Integer = 0 To dtcols.Rows.Count - 1
                            ' Columns are collected only when the schema row at index anu reports
                            ' TABLE_TYPE "TABLE". Otherwise Mul_Seclst stays empty, and the first
                            ' index into it throws, so the sheet is skipped.
                            If dtsch.Rows(anu)("TABLE_TYPE").ToString = "TABLE" Then
                                ' Select Case takes the first Case that matches. Every branch adds
                                ' the column name, so only the listed codes get in.
                                Select Case dtcols.Rows(fip)("DATA_TYPE")
                                    Case 130, 201, 129, 202
                                        Mul_Seclst.Add(dtcols.Rows(fip)("COLUMN_NAME").ToString)
                                    ' Code 131 is matched here first, so it never reaches the
                                    ' later Case that also lists it.
                                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                        Mul_Seclst.Add(dtcols.Rows(fip)("COLUMN_NAME").ToString)
                                    ' Only 7, 133 and 135 actually reach this branch, because 131
                                    ' has already been taken by the Case above.
                                    Case 7, 133, 135, 131
                                        'selection of date fields
                                        Mul_Seclst.Add(dtcols.Rows(fip)("COLUMN_NAME").ToString)
                                    Case 6
                                        'selection of currency fields.
                                        Mul_Seclst.Add(dtcols.Rows(fip)("COLUMN_NAME").ToString)
                                        ' AppField is only appended to and never cleared here, so
                                        ' it gathers these column names across all sheets and
                                        ' across calls.
                                        AppField.Add(dtcols.Rows(fip)("COLUMN_NAME").ToString)
                                End Select
                            End If
                        Next
                        ' Sorting both lists turns the comparison into a set check that ignores
                        ' column order. For example, primary {ID, Name, Amount} and secondary
                        ' {Amount, Name, ID} both become {Amount, ID, Name}.
                        Mul_PriLst.Sort()
                        Mul_Seclst.Sort()
                        ' The loop runs over the primary count only. A shorter Mul_Seclst throws
                        ' on indexing and the sheet is skipped. A longer one with extra names
                        ' sorting last passes every index but fails the last-name check below.
                        For fi As Integer = 0 To Mul_PriLst.Count - 1
                            ' Compares names position by position. The first mismatch abandons the
                            ' sheet. For example, primary {Amount, ID, Name} against secondary
                            ' {Amount, Code, Name} fails at index 1.
                            If Mul_PriLst(fi) = Mul_Seclst(fi) Then
                                ' Fires when the current primary name equals the last primary
                                ' name, which is normally the final index, and the last names of
                                ' both lists agree. For example, secondary {Amount, ID, Name, Zip}
                                ' fails here because Name differs from Zip.
                                If (Mul_PriLst(fi) = Mul_PriLst(Mul_PriLst.Count - 1) And Mul_PriLst(Mul_PriLst.Count - 1) = Mul_Seclst(Mul_Seclst.Count - 1)) Then
                                    ' The list box is cleared before filling, so repeated firings
                                    ' never stack duplicates.
                                    Mul_lstSelFlds.Items.Clear()
                                    ' The list box receives the whole sorted secondary list. Its
                                    ' item count then serves as the length check just below.
                                    For fu As Integer = 0 To Mul_Seclst.Count - 1
                                        Mul_lstSelFlds.Items.Add(Mul_Seclst(fu))
                                    Next
                                End If
                            Else
                                ' Jumps to the label at the end of the Try block, skipping the
                                ' remaining indexes and the recording. The Finally still runs and
                                ' closes the connection.
                                GoTo vtp2
                            End If

                            ' This is tested on every index. Recording happens once the list box
                            ' holds as many items as the primary list. For example, with three
                            ' primary names, a three-name secondary list filled at the last index
                            ' meets the test and the sheet is recorded.
                            If (Mul_lstSelFlds.Items.Count = Mul_PriLst.Count) Then
                                '6.saving Secondary file field name and table name into respective array list 
                                Ary_Mul_AppendFile.Add(Mul_cboSecondarySheet.Items(v).ToString)
                                ' Only "$" is appended here, with no quoting. "Sales 2020" is
                                ' stored as "Sales 2020$", unlike the "'Sales 2020$'" used for the
                                ' schema query.
                                Mul_AppendTBlList.Add(Mul_cboSecondarySheet.Items(v).ToString & "$")
                                ' This list is filled with the same sheet name as
                                ' Ary_Mul_AppendFile, so the two stay in step.
                                Ary_Mul_AppendFile_Del.Add(Mul_cboSecondarySheet.Items(v).ToString)
                                'listing the fields in list box so that it is ready to import to compare 
                                Mul_lstSelFlds.Items.Clear()
                                ' Replaces the sorted names with the row-1 header values in sheet
                                ' order, so the list box shows the sheet's real column layout for
                                ' the later import.
                                For bu As Integer = 0 To Mul_SecFileFldOrder.Count - 1
                                    Mul_lstSelFlds.Items.Add(Mul_SecFileFldOrder(bu).ToString)
                                Next
                            End If
                        Next
                    Else
                        ' Like the jump inside the comparison, this leaves the sheet unrecorded
                        ' and lets the Finally close the connection.
                        GoTo vtp2
                    End If

                    ' On the normal path the connection is closed here. The Finally closes it
                    ' again, and a second Close on an OleDbConnection does nothing.
                    cnn.Close()
' The label sits at the end of the Try block, so a jump here falls straight through to the
' Finally.
vtp2:
                Catch ex As Exception

                Finally
                    ' This runs on success, on a jump and on an exception, so no connection stays
                    ' open from one sheet to the next.
                    cnn.Close()
                End Try
                'next sheet from secondary file
            Next
            ' ku advances once per call, whether or not any sheet matched.
            ku = ku + 1
            ' Copy failures are reported to the user here. Every earlier per-sheet error was
            ' swallowed.
            Try
                Dim tcp As Integer = 0
                ' tcp counts every recorded sheet name, including any left from earlier calls,
                ' because Ary_Mul_AppendFile is not cleared in this method.
                tcp = Ary_Mul_AppendFile.Count
                Dim fnm As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Each Case passes an array of the first tcp names, so Excel copies them as one
                ' group in a single call. A count of 0 or above 30 matches no Case, and nothing is
                ' copied.
                Select Case (tcp)
                    ' A single sheet still goes through an array, keeping the same Select,
                    ' Activate, Copy order as the larger groups.
                    Case 1
                        ' Selecting the names as an array groups those sheets in the active
                        ' workbook. Every name must exist there, or this throws and the message is
                        ' shown.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0)}).Select()
                        ' The first sheet of the group is made the active one before the copy.
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        ' The copy goes after worksheet AVSheet in the workbook Cp names. Cp must
                        ' name an open workbook and AVSheet a sheet in it, or the copy throws.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Each later Case repeats the same three steps with one more name in the
                    ' array.
                    Case 2
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 6
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 7
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 8
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 9
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 10
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 11
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 12
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 13
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 14
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 15
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 16
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 17
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 18
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 19
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 20
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 21
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 22
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 23
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 24
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 25
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 26
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 27
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 28
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 29
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Thirty names is the largest group handled. Beyond that no Case matches, and
                    ' the save below is skipped as well.
                    Case 30
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28), Ary_Mul_AppendFile(29)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_Mul_AppendFile(0), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28), Ary_Mul_AppendFile(29)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))

                End Select
                ' The save happens only when one of the Cases above ran, meaning tcp is between 1
                ' and 30.
                If tcp > 0 And tcp <= 30 Then
                    ' Saves whichever workbook is active once the copy has finished.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If

            Catch ex As Exception
                ' Shows only the message text, such as an unknown sheet name or a failed save.
                ' Nothing already copied is undone.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Catch ex As Exception
        End Try

    End Sub
End Class
