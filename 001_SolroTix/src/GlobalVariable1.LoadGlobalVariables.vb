' Prepares the active Excel sheet for a tool chosen by GFName and fills the shared class state
' that describes the sheet's columns. It first trims empty columns and rows after the last cell
' with content. For most tools it also splits cell A1 at tabs, and it briefly adds and closes a
' scratch workbook. It then opens the workbook's saved file through the ACE OLE DB provider to
' list its sheets, sort the active sheet's columns into typed lists, read the row-1 headers in
' order, count the data rows and test a select on each column. Problems set CheckVal to 1 or
' return early, and every path returns String.Empty.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports PRISAREX_PF
Imports Microsoft.Office.Interop
Imports SolroTix.GlobalVariable1

Partial Public Class GlobalVariable1

#Region "SET ALL LOAD FUNCTIONS IN THIS FILE"

    Public Shared Function LoadGlobalVariables() As String

        ' This progress message is closed at END12 on the paths that reach the end, and
        ' EndProgressBar closes it before each message box.
        processThread.Show("Fetching the active sheet column datatype... Please wait")

        If GFName = "DayBook_Extract" Then
        Else
            Try

            Catch ex As Exception

            End Try
        End If

        '---to check the Last few column blank and delete the entire column value
        Try

            ' last_coumn ends up as the last used column number and last_col as the last used row
            ' number.
            Dim last_coumn As Long, last_col As Long
            Dim temp_col, temp_col1 As Excel.Range

            temp_col = Nothing : temp_col1 = Nothing
            'For column
            Try
                ' Searching backwards for "*" from after A1 wraps to the end of the sheet, so the
                ' first match is the rightmost cell with content. On an empty sheet Find returns
                ' Nothing, and the checks below turn that into 0.
                temp_col = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByColumns, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
            Catch ee As System.Exception
            End Try

            ' The same search over values rather than formulas. The larger column number from the
            ' two searches is kept, so a cell found by either search counts.
            Try
                temp_col1 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByColumns, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
            Catch ee As System.Exception
            End Try

            Dim cell_col As Excel.Range, cell_col1 As Excel.Range
            cell_col = Nothing : cell_col1 = Nothing
            'For Cell
            Try
                ' Searching by rows instead of by columns gives the bottom-most cell with content,
                ' which sets the last row.
                cell_col = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
            Catch ee As System.Exception
            End Try

            Try
                cell_col1 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
            Catch ee As System.Exception
            End Try

            'For Column
            If temp_col Is Nothing Then
                ' For example, if content ends at column D and row 10, then last_coumn is 4 and
                ' last_col is 10, so columns E onwards and rows 11 onwards are deleted below.
                last_coumn = 0
            Else
                last_coumn = temp_col.Column
            End If
            If temp_col1 Is Nothing Then
            Else
                ' WorksheetFunction.Max keeps whichever column number is larger.
                last_coumn = Globals.ThisAddIn.Application.WorksheetFunction.Max(last_coumn, temp_col1.Column)
            End If

            'For Cell
            If cell_col Is Nothing Then
                last_col = 0
            Else
                last_col = cell_col.Row
            End If
            If cell_col1 Is Nothing Then
            Else
                last_col = Globals.ThisAddIn.Application.WorksheetFunction.Max(last_col, cell_col1.Row)
            End If

            ' Deletes every column from the one after the last used column to the sheet's last
            ' column. This removes formatting or leftovers beyond the data.
            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, last_coumn + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(Globals.ThisAddIn.Application.ActiveSheet.Rows.Count, Globals.ThisAddIn.Application.ActiveSheet.Columns.Count)).EntireColumn.Delete()

            ' The row range is built as an A-column address, for example "A11:A" followed by the
            ' sheet's row count when last_col is 10.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & last_col + 1 & ":A" & Globals.ThisAddIn.Application.ActiveSheet.Rows.Count).EntireRow.Delete()

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

            ' Alerts are turned off here and turned back on only in the copy branch of the
            ' read-only handler further down.
            Globals.ThisAddIn.Application.DisplayAlerts = False

        Catch ex As Exception

        End Try

        Try
            ' The tools listed here work on the sheet as it is. Every other tool gets the
            ' TextToColumns step below.
            If GFName = "Selected Filter" Or GFName = "Collate" Or GFName = "Fill Selected Cells" Or GFName = "NumberToWords" Or GFName = "Formula2TextAndText2Formula" Or GFName = "ChangeSign" Or _
        GFName = "MergeUnmergeCells" Or GFName = "Freeze/Unfreeze" Or GFName = "Exact Formula" Or GFName = "Add Text" Or GFName = "Send Multiple Mails Through Excel" Or _
        GFName = "Send Multiple Mails Through Word" Or GFName = "Send E-Mails" Or GFName = "RangeToPDF" Or GFName = "Remove Non Alphabetic Characters" Or _
        GFName = "Remove Non Numeric Characters" Or GFName = "Remove Non-Alpha Numeric Characters" Or GFName = "Remove Multiple Spaces" Or GFName = "Remove All Spaces" Or _
        GFName = "Remove Leading Spaces" Or GFName = "Remove Trailing Spaces" Or GFName = "Remove Leading & Trailing Spaces" Or GFName = "Move Minus Sign To Front" Or _
        GFName = "Reverse Polarity" Or GFName = "Fill With Leading Zeros" Or GFName = "Remove Leading 'X' Characters" Or GFName = "Remove Ending 'X' Characters" Or _
        GFName = "Remove All From 'X' Characters" Or GFName = "Remove Specified Characters" Or GFName = "ListToFind" Or GFName = "ListToDelete" Or GFName = "ReadAloud" Or _
        GFName = "Tag-BySelectedRows" Or GFName = "Tag-BySimilarFormat" Or GFName = "SetPrintArea" Then

            Else

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Parses the selected cell A1 as delimited text using only the tab delimiter, with
                ' double quotes as the text qualifier, and writes the pieces from A1 rightwards.
                Globals.ThisAddIn.Application.Selection.TextToColumns(Globals.ThisAddIn.Application.Range("A1"), _
                Excel.XlTextParsingType.xlDelimited, Excel.XlTextQualifier.xlTextQualifierDoubleQuote, False, True, False, False, False, False)
                Globals.ThisAddIn.Application.Range("A1").Select()

            End If


        Catch ex2 As Exception

        End Try


        UndoFileLocation = Nothing

        Display_Condition = "Default"
        Try

            ' All three branches add a new workbook and close it again, which makes the original
            ' workbook active once more. ScreenUpdating is left False after this succeeds.
            If GFName = "TrialBalance_OpTr" Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    'Creating new xls file
                    Globals.ThisAddIn.Application.Workbooks.Add()

                    'Closing new xls file
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Catch ex1 As Exception
                    ' On failure, this branch and the final branch turn screen updating back on.
                    ' The sales branch does not.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End Try

            ElseIf GFName = "SalesRegCol_Details" Or GFName = "SalesRegCol_Summary" Or GFName = "Sales_Columnar" Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    'Creating new xls file
                    Globals.ThisAddIn.Application.Workbooks.Add()

                    'Closing new xls file
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Catch ex2 As Exception
                End Try
            Else
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    'Creating new xls file
                    Globals.ThisAddIn.Application.Workbooks.Add()

                    'Closing new xls file
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Catch ex3 As Exception
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End Try
            End If

        Catch ex3 As Exception
        End Try


        ' CheckVal starts at 0 for this run, and each failure path below sets it to 1.
        CheckVal = 0

        Dim objConn2 As New OleDbConnection
        Dim objDR03 As DataTable = New DataTable, objDR04 As DataTable = New DataTable

        'To Find the File Name
        objExcel = Globals.ThisAddIn.Application

        Dim updatedrange As String = ""
        '---Finiding Active WorkBook Name
        s = (objExcel.ActiveWorkbook.FullName)
        ' s, the full path of the workbook, becomes the OLE DB data source. The provider reads the
        ' file at that path, not the open workbook in memory.
        WBName = (objExcel.ActiveWorkbook.Name)
        objWorkBook = objExcel.ActiveWorkbook


        '===To Find Active Sheet
        AVSheet = (objExcel.ActiveSheet.Name)
        AVSIndex = (objExcel.ActiveSheet.index)

        If GFName = "SplitSheetByGroup" Then
        End If

        ' The column lists and the sheet list are cleared so that each call rebuilds them for the
        ' current sheet.
        gCFNum.Clear()
        gCFDate.Clear()
        gCFMoney.Clear()
        gCFStr.Clear()
        gCFAllFields.Clear()
        AvailableSheets.Clear()

        Current_TabName = AVSheet

        Try

            Dim dt As New DataTable

            ' HDR=YES makes the provider treat row 1 as column names, so the column names below
            ' are the row-1 headers.
            objConn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objConn2.Open() 'Name of Excel Sheet to Import

            ' A restriction array of three Nothing entries returns every table in the file. These
            ' are the sheets plus named ranges such as print areas, which the loop skips.
            objDR03 = objConn2.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
            Dim objDum3 As New DumyComboForm

            For i As Integer = 0 To objDR03.Rows.Count - 1
                Dim tableName As String = objDR03.Rows(i)("TABLE_NAME").ToString
                If tableName.Contains("$Print_Area") Then
                    Continue For
                End If
                objDum3.ComboBox1.Items.Add(tableName)
                AvailableSheets.Add(tableName)
            Next i

            Try
                ' If the active sheet's name contains any of these characters, the user is asked
                ' before anything is read. Yes renames the sheet and returns, so the tool must be
                ' run again. No returns with AppendFileStatus set to "False".
                If AVSheet.Contains("'") Or AVSheet.Contains("-") Or AVSheet.Contains(".") Or AVSheet.Contains(",") Or AVSheet.Contains("@") Or AVSheet.Contains("!") Or AVSheet.Contains("#") Or AVSheet.Contains("$") Or _
                AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`") Or _
                AVSheet.Contains("@") Or AVSheet.Contains("!") Or AVSheet.Contains("#") Or AVSheet.Contains("$") Or AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`") Then
                    EndProgressBar()
                    Dim answer As Object
                    answer = MessageBox.Show("Selected worksheet is having special characters. Do you want to remove special characters?" & vbNewLine & "Click Yes to remove" & vbNewLine & "Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If answer = DialogResult.Yes Then
                        processThread.Show("Harmonising worksheet name...Please Wait")
                        Try
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Dim Sheetname As String
                            Dim Removed_Sht As String
                            Sheetname = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString
                            ' Every character outside letters, digits and underscore is stripped,
                            ' spaces included. For example, "Q1 Sales-East" becomes "Q1SalesEast".
                            Removed_Sht = System.Text.RegularExpressions.Regex.Replace(Sheetname, "[^A-Za-z0-9_]", "")
                            Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = Removed_Sht
                            ' The workbook is saved so that the file read through OLE DB carries
                            ' the new sheet name.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try
                        EndProgressBar()
                        MessageBox.Show("Special character removed from selected worksheet. Please re-perform the function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        AppendFileStatus = "True"
                        Return String.Empty
                    End If
                    If answer = DialogResult.No Then
                        AppendFileStatus = "False"
                        Return String.Empty
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Builds the table name the provider expects. For example, "My Data" becomes "'My
            ' Data$'", a name that starts with a digit or contains a listed character is also
            ' quoted, and "Data" becomes "Data$".
            If AVSheet.Contains(" ") Then
                tabname = "'" & AVSheet & "$" & "'"
            ElseIf AVSheet.StartsWith("0") Or AVSheet.StartsWith("1") Or AVSheet.StartsWith("2") Or AVSheet.StartsWith("3") Or AVSheet.StartsWith("4") Or AVSheet.StartsWith("5") Or AVSheet.StartsWith("6") Or AVSheet.StartsWith("7") Or AVSheet.StartsWith("8") Or AVSheet.StartsWith("9") Then
                tabname = "'" & AVSheet & "$" & "'"
            ElseIf AVSheet.StartsWith("@") Or AVSheet.StartsWith("!") Or AVSheet.StartsWith("#") Or AVSheet.StartsWith("$") Or AVSheet.StartsWith("%") Or AVSheet.StartsWith("^") Or AVSheet.StartsWith("&") Or AVSheet.StartsWith("*") Or AVSheet.StartsWith("`") Then
                tabname = "'" & AVSheet & "$" & "'"
            ElseIf AVSheet.Contains("-") Or AVSheet.Contains(".") Or AVSheet.Contains(",") Or AVSheet.Contains("@") Or AVSheet.Contains("!") Or _
               AVSheet.Contains("#") Or AVSheet.Contains("$") Or _
                AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`") Then
                tabname = "'" & AVSheet & "$" & "'"
            Else
                tabname = AVSheet & "$"
            End If

            ' The third restriction is the table name, so only the active sheet's columns are
            ' returned.
            objDR04 = objConn2.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname})

            Dim tableIndex As Integer
            For j As Integer = 0 To objDR04.Rows.Count - 1
                If objDR03.Rows(tableIndex)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Each column name goes into one of four typed lists by its provider DATA_TYPE
                    ' code, and also into gCFAllFields. A column whose code matches no Case goes
                    ' into no list, and the probe loop below never tests it.
                    Select Case objDR04.Rows(j)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            gCFNum.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                        Case 130, 201, 129, 202
                            gCFStr.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            gCFDate.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                        Case 6
                            gCFMoney.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(objDR04.Rows(j)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            objConn2.Close()

            '  (Ex:. A1 B2 C3 D4...... Etc)
            gCFOrderFields.Clear()
            Dim fn As Object
            ' gCFOrderFields holds the row-1 headers in sheet order, up to the last used column.
            ' Blank header cells are skipped, so the list can be shorter than that column number.
            For fn = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

                If (Globals.ThisAddIn.Application.ActiveSheet.Cells(1, fn).value) IsNot Nothing Then
                    Dim strCharcter As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, fn).value
                    ' The ACE provider reports a dot in a header as "#", so "Amt.USD" is stored as
                    ' "Amt#USD" to match the provider's column names.
                    strCharcter = strCharcter.Replace(".", "#")
                    gCFOrderFields.Add(strCharcter)
                End If

            Next fn
            ' More than 225 headers sets CheckVal and shows a warning, but loading still
            ' continues.
            If gCFOrderFields.Count > 225 Then
                CheckVal = 1
                MessageBox.Show("No of fields is exceeds more than 225.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


        Catch ex As Exception
            ' Any failure in the block above is treated as a read-only file. OK saves a copy next
            ' to the original and then goes on. Cancel jumps to END1 and skips the row count and
            ' the column tests.
            objConn2.Close()

            If MessageBox.Show("Read Only Excel File ! You can not perform any eCAAT Functionality in this file. " & _
                            vbNewLine & " If you want to perform any eCAAT Functions on this file, " & vbNewLine & _
                            " Please create a Copy of the File. " & vbNewLine & _
                            " Click OK to Create a Copy of this file. ", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.OK Then
                Dim copyBasePath As String = s
                Dim copyExtension As String = ".XLSX"
                ' The extension is cut only when the last dot comes after the last backslash, and
                ' is kept for the copy because SaveCopyAs keeps the file format. For example,
                ' "Book1.xlsm" becomes "Book1_Copy.xlsm", while a name with no extension just
                ' gets "_Copy.XLSX" added.
                If copyBasePath.LastIndexOf("."c) > copyBasePath.LastIndexOf("\"c) Then copyExtension = copyBasePath.Substring(copyBasePath.LastIndexOf("."c)) : copyBasePath = copyBasePath.Substring(0, copyBasePath.LastIndexOf("."c))

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(Filename:=copyBasePath & "_Copy" & copyExtension)
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else
                GoTo END1
            End If
        End Try



        ' A new connection is opened to count the rows and test each column. If it cannot be
        ' opened, the user is shown why and the code jumps to the final checks.
        objConn2 = New Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Try
            objConn2.Open()
        Catch ex As Exception
            CheckVal = 1
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo END1
        End Try


        ' Because HDR=YES is used, the count leaves out the header row. A sheet with a header and
        ' 500 data rows gives 500.
        Dim rows As String = "select count(*) from [" & tabname & "]"

        Dim objCMD2 As New Data.OleDb.OleDbCommand(rows, objConn2)
        objCMD2.CommandType = CommandType.Text

        Dim objDR1 As Data.OleDb.OleDbDataReader
        Try
            objDR1 = objCMD2.ExecuteReader
            While objDR1.Read
                gCFTotalRows = objDR1.Item(0).ToString

            End While
        Catch ex As Exception

            ' The error text is matched to detect a sheet the provider cannot find in the saved
            ' file, such as one on a new or unsaved sheet. Any other error just sets the row count
            ' to 0.
            If ex.Message.Contains("Make sure the object exists and that you spell its name and the path name correctly") Then
                CheckVal = 1
                objConn2.Close()
                ' For scheduled runs this returns without closing the progress display or showing
                ' a message.
                If Schedule_STatus = True Then Return String.Empty
                EndProgressBar()
                MessageBox.Show("This function cannot be performed on a blank/unsaved worksheet. Please open a worksheet with relevant data to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return String.Empty
            Else
                gCFTotalRows = 0
            End If
        End Try
        ' Each listed column is read with its own select. A column the provider cannot query is
        ' recorded in brackets and sets CheckVal.
        Dim ErrorFiled As New ArrayList

        Dim cmd As OleDbCommand
        For i As Integer = 0 To gCFAllFields.Count - 1
            Try
                Dim sql4 As String = "Select [" & gCFAllFields(i).ToString & "] from [" & tabname & "]"
                cmd = New OleDbCommand(sql4, objConn2)
                cmd.CommandType = CommandType.Text
                objDR1 = cmd.ExecuteReader
            Catch ex As Exception
                ErrorFiled.Add("[" & gCFAllFields(i).ToString & "]")
                CheckVal = 1
            End Try
        Next
        objConn2.Close()

        If Not ErrorFiled.Count < 1 Then
            Dim erorr_fields As New Frm_ErrorFields
            ' The grid is made in virtual mode, where rows cannot be added and values are not kept.
            erorr_fields.DGV_Errorfld.VirtualMode = False
            For i As Integer = 0 To ErrorFiled.Count - 1
                ' Each failing column name becomes one row of the grid, and the dialog is shown
                ' modally.
                erorr_fields.DGV_Errorfld.Rows.Add(ErrorFiled(i).ToString)
            Next

            erorr_fields.ShowDialog()
        End If
END1:

        ' These tools skip the field checks below.
        If GFName = "Import Folder Levels" Or GFName = "Send Multiple Mails" Or GFName = "DeleteSheets" Then
            GoTo END12
        End If

        ' With no fields, CheckVal is set without a message. The provider names headerless columns
        ' F1, F2 and so on, so a single field called "f1" means row 1 has no usable header.
        If gCFAllFields.Count = 0 Then
            CheckVal = 1
        ElseIf gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString) = "f1" Then
            CheckVal = 1
            MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        '===========================

END12:
        processThread.Close()
        Return String.Empty
    End Function

#End Region

End Class
