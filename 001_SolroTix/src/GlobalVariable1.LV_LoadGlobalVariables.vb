' Prepares shared state before an add-in function runs on the active sheet, and checks that the
' sheet can be read as a table. Unless GFName is in a fixed list, it first splits A1 at tabs and
' saves the workbook. It then records the workbook and sheet, sorts the sheet's columns into
' number, string, date and money lists through the ACE OLE DB provider, reads the header order,
' counts rows and probes each column. Any failed check sets CheckVal to 1 for callers to read, the
' return value is always empty, and Option Compare Text makes every GFName comparison
' case-insensitive.
Option Compare Text

Imports System
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json

Partial Public Class GlobalVariable1
    Public Shared Function LV_LoadGlobalVariables() As String
        Try
            ' Names in this list skip the tab split; any other name, including an empty GFName,
            ' runs it, and errors are swallowed.
            If (GFName = "Selected Filter") Or (GFName = "Collate") Or (GFName = "Fill Selected Cells") Or (GFName = "NumberToWords") Or (GFName = "Formula2TextAndText2Formula") Or (GFName = "ChangeSign") Or (GFName = "MergeUnmergeCells") Or (GFName = "Freeze/Unfreeze") Or (GFName = "Exact Formula") Or (GFName = "Add Text") Or (GFName = "Send Multiple Mails Through Excel") Or (GFName = "Send Multiple Mails Through Word") Or (GFName = "Send E-Mails") Or (GFName = "RangeToPDF") Or (GFName = "Remove Non Alphabetic Characters") Or (GFName = "Remove Non Numeric Characters") Or (GFName = "Remove Non-Alpha Numeric Characters") Or (GFName = "Remove Multiple Spaces") Or (GFName = "Remove All Spaces") Or (GFName = "Remove Leading Spaces") Or (GFName = "Remove Trailing Spaces") Or (GFName = "Remove Leading & Trailing Spaces") Or (GFName = "Move Minus Sign To Front") Or (GFName = "Reverse Polarity") Or (GFName = "Fill With Leading Zeros") Or (GFName = "Remove Leading 'X' Characters") Or (GFName = "Remove Ending 'X' Characters") Or (GFName = "Remove All From 'X' Characters") Or (GFName = "Remove Specified Characters") Or (GFName = "ListToFind") Or (GFName = "ListToDelete") Or (GFName = "ReadAloud") Or (GFName = "Tag-BySelectedRows") Or (GFName = "Tag-BySimilarFormat") Then
            Else
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Selection is only A1 here, so only that cell's text is split at tabs into A1, B1
                ' and onward.
                Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.Range("A1"), DataType:=Excel.XlTextParsingType.xlDelimited, TextQualifier:=Excel.XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Saving matters because the OLE DB queries below read the file on disk, not the
                ' open workbook.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            End If
        Catch ex As Exception
        End Try

        UndoFileLocation = Nothing
        Display_Condition = "Default"

        Try
            ' Both branches do the same thing: they turn off screen updating, then add a workbook
            ' and close it.
            If GFName = "TrialBalance_OpTr" Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.Workbooks.Add()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Catch ex As Exception
                End Try
            Else
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.Workbooks.Add()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        ' CheckVal starts at 0, and each later failed check sets it to 1.
        CheckVal = 0
        Dim cn As New OleDbConnection
        Dim dt As New DataTable
        Dim dt1 As New DataTable
        objExcel = Globals.ThisAddIn.Application
        Dim sheetTab As String
        sheetTab = ""
        ' s becomes the OLE DB data source, so the workbook must exist on disk for the queries to
        ' succeed.
        s = objExcel.ActiveWorkbook.FullName
        WBName = objExcel.ActiveWorkbook.Name
        objWorkBook = objExcel.ActiveWorkbook
        AVSheet = objExcel.ActiveSheet.Name
        AVSIndex = objExcel.ActiveSheet.index
        If GFName = "SplitSheetByGroup" Then
        End If
        ' Clearing the shared lists keeps fields from an earlier call from mixing with this
        ' sheet's fields.
        gCFNum.Clear()
        gCFDate.Clear()
        gCFMoney.Clear()
        gCFStr.Clear()
        gCFAllFields.Clear()
        AvailableSheets.Clear()
        Current_TabName = AVSheet
        Dim tableRow As Integer
        Try
            Dim dt3 As New DataTable
            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cn.Open()
            dt = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing})
            Dim combo As New DumyComboForm
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                Dim SheetName_ As String = dt.Rows(i)("TABLE_NAME").ToString
                ' Print_Area names show up in the table schema next to sheets and are left out.
                If SheetName_.Contains("$Print_Area") Then
                    Continue For
                End If
                combo.ComboBox1.Items.Add(SheetName_)
                AvailableSheets.Add(SheetName_)
            Next
            ' Sheet names with spaces, a leading digit or certain symbols are quoted, so "Sales
            ' Q1" becomes 'Sales Q1$' while Ledger becomes Ledger$; tabname is reused by every
            ' later query.
            If AVSheet.Contains(" ") Then
                tabname = "'" + AVSheet + "$'"
            ElseIf (AVSheet.StartsWith("0") Or AVSheet.StartsWith("1") Or AVSheet.StartsWith("2") Or AVSheet.StartsWith("3") Or AVSheet.StartsWith("4") Or AVSheet.StartsWith("5") Or AVSheet.StartsWith("6") Or AVSheet.StartsWith("7") Or AVSheet.StartsWith("8") Or AVSheet.StartsWith("9")) Then
                tabname = "'" + AVSheet + "$'"
            ElseIf (AVSheet.StartsWith("@") Or AVSheet.StartsWith("!") Or AVSheet.StartsWith("#") Or AVSheet.StartsWith("$") Or AVSheet.StartsWith("%") Or AVSheet.StartsWith("^") Or AVSheet.StartsWith("&") Or AVSheet.StartsWith("*") Or AVSheet.StartsWith("`")) Then
                tabname = "'" + AVSheet + "$'"
            ElseIf (AVSheet.Contains("-") Or AVSheet.Contains(".") Or AVSheet.Contains(",") Or AVSheet.Contains("@") Or AVSheet.Contains("!") Or AVSheet.Contains("#") Or AVSheet.Contains("$") Or AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`")) Then
                tabname = "'" + AVSheet + "$'"
            Else
                tabname = AVSheet + "$"
            End If
            ' Restricting TABLE_NAME to tabname returns one schema row for each column of the
            ' active sheet.
            dt1 = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, {Nothing, Nothing, tabname})
            For j As Integer = 0 To dt1.Rows.Count - 1
                ' tableRow is never assigned and stays 0, so every column is tested against the
                ' TABLE_TYPE of the first schema row.
                If dt.Rows(tableRow)("TABLE_TYPE").ToString() = "TABLE" Then
                    ' Select Case takes the first Case that matches, so 131 always goes to the
                    ' numeric list and never reaches the date case. Codes in no Case, such as 11,
                    ' leave the column out of every list, including gCFAllFields.
                    Select Case dt1.Rows(j)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            gCFNum.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                        Case 130, 201, 129, 202
                            gCFStr.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            gCFDate.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                        Case 6
                            gCFMoney.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            cn.Close()
            gCFOrderFields.Clear()
            ' The upper bound is the last used column; for a used range of C1:E10 it is 3 + 3 - 1
            ' = 5, so columns 1 to 5 are read and empty headers are skipped.
            For k As Object = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).value IsNot Nothing Then
                    Dim sOR_FieldName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).value
                    ' Dots become # to match the way the provider names such columns in its
                    ' schema.
                    sOR_FieldName = sOR_FieldName.Replace(".", "#")
                    gCFOrderFields.Add(sOR_FieldName)
                End If
            Next

            ' More than 225 headers only sets CheckVal and warns; the rest of the loading still
            ' runs.
            If gCFOrderFields.Count > 225 Then
                CheckVal = 1
                MessageBox.Show("No of fields is exceeds more than 225.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Any failure in the schema block is treated as a read-only file, and the user is
            ' offered a copy.
            cn.Close()
            Dim msg As String = "Read Only Excel File ! You can not perform any eCAAT Functionality in this file. " + vbNewLine + " If you want to perform any eCAAT Functions on this file, " + vbNewLine + " Please create a Copy of the File. " + vbNewLine + " Click OK to Create a Copy of this file. "
            If MessageBox.Show(msg, "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                ' The copy name keeps the text before the last dot, so C:\Audit\Ledger.xlsx gives
                ' C:\Audit\Ledger_Copy.XLSX.
                Dim FilName() As String = System.Text.RegularExpressions.Regex.Split(s, "\.(?=[^.]*$)")
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' DisplayAlerts is off, so an existing _Copy file is overwritten without a prompt;
                ' the original path is still used for the queries below.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(FilName(0) + "_Copy.XLSX")
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Else
                ' Cancel skips the row count and the column probes, leaving the field lists as far
                ' as they were filled.
                GoTo Finished
            End If
        End Try
        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Try
            cn.Open()
        Catch ex As Exception
            CheckVal = 1
            GoTo Finished
        End Try
        ' With HDR=YES the first row is headers, so the count covers only the data rows below
        ' them.
        Dim qr As String = "select count(*) from [" + tabname + "]"
        Dim cmd1 As New OleDbCommand(qr, cn)
        cmd1.CommandType = CommandType.Text
        Try
            Dim dr As OleDbDataReader = cmd1.ExecuteReader()
            While dr.Read()
                gCFTotalRows = dr(0).ToString()
            End While
        Catch ex As Exception
            ' Only the missing-object error ends the call early; any other error sets the row
            ' count to 0 and loading continues.
            If ex.Message.Contains("Make sure the object exists and that you spell its name and the path name correctly") Then
                CheckVal = 1
                cn.Close()
                ' Schedule_STatus suppresses the progress-bar teardown and the message box.
                If Not Schedule_STatus Then
                    EndProgressBar()
                    MessageBox.Show("This function cannot be performed on a blank/unsaved worksheet. Please open a worksheet with relevant data to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return String.Empty
            End If
            gCFTotalRows = 0
        End Try
        Dim notAvailableFields As New ArrayList
        ' Each field is queried on its own, and a field whose query fails is recorded in brackets
        ' and sets CheckVal.
        For i As Integer = 0 To gCFAllFields.Count - 1
            Try
                Dim qry As String = "Select [" + gCFAllFields(i).ToString + "] from [" + tabname + "]"
                Dim cmd As New OleDbCommand(qry, cn)
                cmd.CommandType = CommandType.Text
                Dim dr As OleDbDataReader
                dr = cmd.ExecuteReader()
            Catch ex As Exception
                notAvailableFields.Add("[" + gCFAllFields(i).ToString + "]")
                CheckVal = 1
            End Try
        Next
        cn.Close()
        If notAvailableFields.Count >= 1 Then
            Dim FA As New Frm_ErrorFields
            For j As Integer = 0 To notAvailableFields.Count - 1
                ' Rows(j) is written directly, so the form's grid must already hold at least as
                ' many rows as there are missing fields.
                FA.DGV_Errorfld.Rows(j).Cells(0).Value = notAvailableFields(j).ToString
            Next
            FA.ShowDialog()
        End If
Finished:
        ' These two functions skip the field-count checks; all others need at least one usable
        ' field.
        If GFName = "Import Folder Levels" Or GFName = "Send Multiple Mails" Then
        Else
            If gCFAllFields.Count = 0 Then
                CheckVal = 1
            ElseIf gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString) = "f1" Then
                CheckVal = 1
                MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
Escape:
        ' The Escape label has no jump to it here, and every path returns an empty string.
        Return String.Empty
    End Function
    Public Shared Sub DemoLic_ValidationMsg()
        ' This relies on gCFTotalRows from the loader; 5001 rows in demo mode shows the message,
        ' but CheckVal is not set and nothing is stopped.
        If gREeCAATDemo = True And gCFTotalRows > 5000 Then
            MessageBox.Show("This function can not perform in Demo Version for more than 5000 records.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
