' Moves the rows of DataGridView1 out of the form, either into a new worksheet of the active
' workbook or into a comma-separated text file, and looks up a column's type category from the OLE
' DB schema. The two Excel paths add a sheet after objWorkBook.Sheets(AVSheet), try to rename it,
' fill it and then close the form. One Excel path writes cells one by one, while the other copies
' through the clipboard. Option Compare Text makes every = string comparison here
' case-insensitive, which affects the table and column name matching in CompPriFlds.
Option Compare Text
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.IO
Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    Private Sub PasteToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objIcs
        Dim strTxtFileName As String
        Dim iRow, ICol, IcolCount As Integer

        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Adding to the worksheets collection makes the new sheet active, so the later
            ' ActiveSheet calls all target it.
            objIcs = objExcel.ActiveWorkbook.Worksheets
            objIcs.Add(After:=objWorkBook.Sheets(AVSheet))

            strTxtFileName = "Stratify Key"
            Try
                ' A failed rename, for example because the name is already taken, is swallowed and
                ' the sheet keeps Excel's default name.
                Globals.ThisAddIn.Application.ActiveSheet.Name = strTxtFileName
            Catch

            End Try

            ' Headers go to row 1 and each grid row r goes to sheet row r + 2, because grid
            ' indexes start at 0 and Excel rows start at 1. The innermost loop rewrites the header
            ' row and the same data cell on every pass.
            For iRow = 0 To DataGridView1.RowCount - 1
                For ICol = 0 To DataGridView1.ColumnCount - 1
                    For IcolCount = 1 To DataGridView1.Columns.Count
                        Globals.ThisAddIn.Application.Cells(1, IcolCount) = DataGridView1.Columns(IcolCount - 1).HeaderText
                        Globals.ThisAddIn.Application.Cells(iRow + 2, ICol + 1) = DataGridView1.Rows(iRow).Cells(ICol).Value.ToString
                    Next
                Next
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for the column named SelCol in table tabname,
    ''' or Nothing when no such column is found or tabname is not a TABLE.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim dDataType As New ArrayList
        Dim SelFields As New ArrayList
        Dim ColName As String = Nothing
        Dim ColType As String = Nothing
        Dim Con As OleDb.OleDbConnection
        Dim res As Integer = -1
        If gREeCAATDemo = True Then
            Con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")
        Else
            Con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Con.Open()
        ' Two schema lookups are made: ODT lists every table and is used to confirm that tabname
        ' exists with TABLE_TYPE "TABLE", and RDT lists only the columns of tabname.
        Dim ODT As DataTable = Con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        Dim RDT As DataTable = Con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For r As Integer = 0 To ODT.Rows.Count - 1
            If ODT.Rows(r).Item("TABLE_NAME").ToString = tabname Then
                res = r
                Exit For
            End If
        Next

        For i As Integer = 0 To RDT.Rows.Count - 1

            If res >= 0 AndAlso (ODT.Rows(res).Item("TABLE_TYPE").ToString = "TABLE") Then
                Dim p As Object = RDT.Rows(i).Item("DATA_TYPE")
                ' Each DATA_TYPE code is sorted into a category by the first branch that matches
                ' it, and columns whose code matches no branch are left out of SelFields.
                If p = 130 Or p = 201 Or p = 129 Or p = 202 Then

                    SelFields.Add(RDT.Rows(i).Item("COLUMN_NAME").ToString)
                    dDataType.Add("text")

                ElseIf p = 3 Or p = 4 Or p = 2 Or p = 14 Or p = 5 Or p = 131 Or p = 16 Or p = 21 Or p = 19 Or p = 18 Or p = 17 Or p = 20 Then

                    SelFields.Add(RDT.Rows(i).Item("COLUMN_NAME").ToString)
                    dDataType.Add("Number")

                ElseIf p = 7 Or p = 133 Or p = 135 Or p = 131 Then
                    SelFields.Add(RDT.Rows(i).Item("COLUMN_NAME").ToString)
                    dDataType.Add("Date")

                ElseIf p = 6 Then
                    SelFields.Add(RDT.Rows(i).Item("COLUMN_NAME").ToString)
                    dDataType.Add("Currency")

                End If

            End If
        Next
        ' SelFields and dDataType are filled in step, so the same index in each gives the name and
        ' the category of one column.
        For intListcomp As Integer = 0 To SelFields.Count - 1
            If SelFields(intListcomp) = SelCol Then
                ColName = SelFields(intListcomp)
                ColType = dDataType(intListcomp)
                Exit For
            End If
        Next
        Con.Close()
        Return ColType
    End Function
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()
        ' Forces a garbage collection once the form has closed.
        GC.Collect()
    End Sub

    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        Dim FrmSaveAs As New FrmSaveAs
        FrmSaveAs.ShowDialog()

        ' Reads the name and extension that FrmSaveAs left in shared variables. Because VB treats
        ' an empty string as equal to Nothing, a blank name also exits without writing.
        Dim fname As String = SavaAsFilename
        Dim ext As String = SaveAsFileExt
        If fname = Nothing Then
            Exit Sub
        End If

        ' With GFName "Sales", name "out" and extension "csv", the file is Sales_out.csv.
        Dim strFile As String = GFName & "_" & fname & "." & ext
        Dim intColCount As Integer = 0
        Dim intRowCount As Integer = 0
        Dim strLines As String
        Dim txtValue As String = ""

        Try
            ' If user want to write something in that file then we ll take a stream writer
            Dim sw As New StreamWriter(strFile, True)

            For intRowCount = 0 To DataGridView1.Rows.Count - 1
                For intColCount = 0 To DataGridView1.Columns.Count - 1

                    If TypeOf (DataGridView1(intColCount, intRowCount).Value) Is DBNull Then
                        txtValue = ""
                    Else
                        txtValue = DataGridView1(intColCount, intRowCount).Value
                    End If
                    ' Every value, the last included, is followed by a comma, so each line ends
                    ' with a trailing comma and DBNull cells become empty fields.
                    strLines = strLines & txtValue & ","
                Next
                sw.WriteLine(strLines)
                strLines = ""
            Next
            sw.Close()
            MsgBox("Text written to file")
        Catch ex As Exception
            ' if there is exception we ll show the message here
            MessageBox.Show("Error occured while writing to the file." & ex.Message)
        End Try
    End Sub

    Private Sub MenuExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExcel.Click
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim objIcs
            Dim strTxtFileName As String

            Dim IcolCount As Integer

            objIcs = objExcel.ActiveWorkbook.Worksheets

            objIcs.Add(After:=objWorkBook.Sheets(AVSheet))

            ' TrimEnd removes any trailing "$" characters from tabname before it is joined to
            ' GFName, and the result is then passed through ListOfSheetNames.
            strTxtFileName = GFName & "_" & tabname.TrimEnd(CType("$", Char))
            Try
                strTxtFileName = ListOfSheetNames(strTxtFileName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strTxtFileName
            Catch

            End Try

            For IcolCount = 0 To cDs.Tables(0).Columns.Count - 1
                ' The header text comes from the column names of cDs.Tables(0), not from the
                ' grid's header cells.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, IcolCount + 1) = cDs.Tables(0).Columns(IcolCount).ToString
            Next

            Dim seletall As Object

            seletall = Globals.ThisAddIn.Application.ActiveSheet
            seletall.Range("A1", Type.Missing).EntireRow.Font.Bold = True

            ' Header text is left out of the copy, so the pasted block holds data only and can
            ' start at row 2 under the bold header row.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()
            Dim clipBoardText As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(clipBoardText, TextDataFormat.UnicodeText)

            ' The target range runs from A2 to the column letter from ConvertToLetter(ColumnCount)
            ' and row RowCount + 1, so with 3 columns and 10 rows it ends at ConvertToLetter(3)
            ' followed by 11.
            seletall.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, Type.Missing).Select()
            seletall.Paste()
            ' Clearing the clipboard after the paste removes the copied grid text from it.
            Clipboard.Clear()

            releaseObject1(seletall)
            seletall = Nothing
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ' The whole used range is aligned right, and then column A alone is set back to left
            ' alignment.
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        End If

        Me.Close()
    End Sub

End Class
