' Loads the column lists used to compare worksheets of the active Excel workbook, using both Excel
' interop and an ACE OLE DB connection to the workbook file at path s. Choosing a primary sheet
' reads its row-1 headers through interop. It then reads column names and types from the OLE DB
' schema, sorts them into shared lists by type (text, number, date, currency) and fills the field
' and sheet pickers. SecondaryFile_Reload does the same for the secondary sheet and then puts its
' numeric checklist into header order, while PrimaryFile_Reload rebuilds the first checklist from
' gCFNum and gCFMoney, which the primary-sheet handler fills. Option Compare Text makes = string
' comparisons ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Math

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a placeholder sheet only when the grid of a newly created FrmNavigate has no rows; in
    ''' every case it then closes this form, disposes both navigation forms and resets the cursor.
    ''' </summary>
    Private Sub Load_to_EmptyExcelSheet()

        Dim f2 As New FrmNavigate

        Dim FN As New FrmNavigate
        If FN.DataGridView1.RowCount = 0 Then
            ' Excel makes the added sheet active, so every ActiveSheet call below acts on the new
            ' sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Dim newSheetName As String = Nothing


            If Rb_Auto.Checked = True Then
                ' Nested single-line If: the options are tested in the order Sequential,
                ' BasePrimary, AllCombination, and the first checked one names the sheet.
                If Rb_Sequencial.Checked Then newSheetName = "Sequential_Compare" _
                        Else If Rb_BasePrimary.Checked Then newSheetName = "Pri_Base_Compare" _
                        Else If Rb_AllCombination.Checked Then newSheetName = "Combo_Compare"

            ElseIf Rb_Manual.Checked = True Then
                newSheetName = "Manual_Comparison"

            End If

            Dim StrNewSheetName As String = Nothing
            Try
                StrNewSheetName = newSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = StrNewSheetName

            Catch ex As Exception
                ' Renaming fails when a sheet already has that name, so the current second (0 to
                ' 59) is appended, e.g. "Manual_Comparison_42".
                StrNewSheetName = newSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = StrNewSheetName

            End Try
            ' Selecting by StrNewSheetName uses whichever name was actually set, plain or
            ' suffixed.
            Globals.ThisAddIn.Application.Sheets(StrNewSheetName).Select()

            Globals.ThisAddIn.Application.Range("A1").Select() 'Select Cell A1

            Globals.ThisAddIn.Application.Selection.Font.Bold = True

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.Cells(1, 1).Select()

        End If
        Me.Close()
        f2.Hide()
        f2.Dispose()
        FN.Dispose()
        f2 = Nothing
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Keeps the order of gCFOrderFields and adds only fields found in gCFNum or gCFMoney; each
    ''' list is tested on its own.
    ''' </summary>
    Private Sub PrimaryFile_Reload()
        'TO IDENTIFY EACH FIELD AS NUMERIC OR STRING
        Dim i As Int32

        Me.CheckedListBox1.Items.Clear()
        For i = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                Me.CheckedListBox1.Items.Add(gCFOrderFields(i))
            End If
            If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                Me.CheckedListBox1.Items.Add(gCFOrderFields(i))
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Both lists are recreated on each call: SecFileFldOrder gets the non-blank row-1 headers, and
    ''' SecLstFld gets every schema column of a handled type, while CheckedListBox2 gets only the
    ''' number and currency columns.
    ''' </summary>
    Private Sub SecondaryFile_Reload()
        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList
        Dim abc As Object

        ' An interop failure, such as no sheet being selected, is ignored and leaves
        ' SecFileFldOrder partly filled or empty.
        Try

            Dim iColCount = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count 'TO FIND THE TOTAL COLUMN OF THE SELECTED SHEET

            ' Blank header cells are skipped, so headers A="Name", B empty, C="Qty" give [Name,
            ' Qty].
            For abc = 1 To iColCount
                If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, abc).value Is Nothing Then
                Else
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, abc).value)
                End If

            Next abc
        Catch ex As Exception

        End Try

        Dim cn As OleDbConnection = Nothing
        Dim dtCnSchema As DataTable
        Dim dtColSchema As DataTable
        Dim setabcount, i As Int32
        Try
            Me.CheckedListBox2.Items.Clear()
            cn = New System.Data.OleDb.OleDbConnection
            dtCnSchema = New DataTable
            dtColSchema = New DataTable
            ' HDR=YES makes ACE treat row 1 as column names, so COLUMN_NAME values line up with
            ' the header values read above.
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cn.Open()
            dtCnSchema = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = cboSecondarySheet.SelectedItem
            ' The name must match the table name the ACE schema reports. Names with spaces,
            ' hyphens or dots, and names starting with a digit, are quoted with the $ inside, so
            ' "My Sheet" becomes "'My Sheet$'", while "Data" becomes "Data$".
            If setabname.Contains(" ") Or setabname.Contains("-") Or setabname.Contains(".") Then
                setabname = "'" & setabname & "$'"
            ElseIf IsNumeric(setabname) Or Char.IsDigit(CStr(setabname), 0) Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            ' The quoted sheet name is passed as the TABLE_NAME restriction, so only that sheet's
            ' columns are returned.
            dtColSchema = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For i = 0 To dtColSchema.Rows.Count - 1
                ' The row index setabcount does not change inside the loop, so this test gives the
                ' same result for every column; under Option Compare Text it ignores case.
                If dtCnSchema.Rows(setabcount)("TABLE_TYPE").ToString = "TABLE" Then
                    ' DATA_TYPE holds the OleDbType code. The first matching Case wins, so
                    ' Numeric, which also appears in the date case, is always treated as a number.
                    Select Case dtColSchema.Rows(i)("DATA_TYPE")
                        Case OleDb.OleDbType.Integer, OleDb.OleDbType.Single, OleDb.OleDbType.SmallInt, OleDb.OleDbType.Decimal, OleDb.OleDbType.Double, OleDb.OleDbType.Numeric, OleDb.OleDbType.TinyInt, OleDb.OleDbType.UnsignedBigInt, OleDb.OleDbType.UnsignedInt, OleDb.OleDbType.UnsignedSmallInt, OleDb.OleDbType.UnsignedTinyInt, OleDb.OleDbType.BigInt
                            Me.CheckedListBox2.Items.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            SecLstFld.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        Case OleDb.OleDbType.Currency
                            Me.CheckedListBox2.Items.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            SecLstFld.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        ' Text and date columns go only to SecLstFld, so they count toward the
                        ' reorder check but are not offered for selection.
                        Case OleDb.OleDbType.WChar, OleDb.OleDbType.LongVarChar, OleDb.OleDbType.Char, OleDb.OleDbType.VarWChar
                            SecLstFld.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        Case OleDb.OleDbType.Date, OleDb.OleDbType.DBDate, OleDb.OleDbType.DBTimeStamp, OleDb.OleDbType.Numeric
                            SecLstFld.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next i
            cn.Close()

            'REORDER THE SECOND FILE LIST BY THE COLUMN ORDER OF ITS SHEET
            If SecLstFld.Count = SecFileFldOrder.Count Then
                Dim P As Integer
                ' The current names are copied before the list is cleared and then re-added in
                ' header order. For example, headers [Name, Price, Qty] with numeric fields {Qty,
                ' Price} give Price, Qty. ArrayList.Contains compares exactly, regardless of
                ' Option Compare Text.
                Dim numFlds As New ArrayList(Me.CheckedListBox2.Items)
                Me.CheckedListBox2.Items.Clear()

                For P = 0 To SecFileFldOrder.Count - 1
                    If numFlds.Contains(SecFileFldOrder(P).ToString) Then Me.CheckedListBox2.Items.Add(SecFileFldOrder(P).ToString)


                Next

            End If
        Catch ex As Exception
        Finally
            ' Runs after success or failure; calling Close on an already closed OleDbConnection
            ' does nothing.
            If cn IsNot Nothing Then cn.Close()
        End Try

    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        ' The tip dialog is shown modally, and Using disposes it once it closes.
        Using tip As New Frm_TipOftheDay
            tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Releases one COM reference that obj's runtime wrapper holds. A failure is ignored, and
    ''' GC.Collect runs in either case.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)

        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds everything that depends on the primary sheet in this order: headers, type lists by
    ''' schema, the numeric checklist, the append-sheet combo and the secondary-sheet combo.
    ''' </summary>
    Private Sub cboPrimarySheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrimarySheet.SelectedIndexChanged
        Dim cn As OleDbConnection = Nothing
        Try
            ' These lists are shared with other code, so they are emptied first to keep a previous
            ' sheet's fields from mixing in.
            PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            Dim abc As Object

            Try
                ' Same header read as SecondaryFile_Reload, with interop errors ignored.
                Dim icolCount = Globals.ThisAddIn.Application.Worksheets(cboPrimarySheet.SelectedItem.ToString).UsedRange.Columns.Count 'TO FIND THE TOTAL COLUMN OF THE SELECTED SHEET
                For abc = 1 To icolCount

                    If Globals.ThisAddIn.Application.Worksheets(cboPrimarySheet.SelectedItem.ToString).Cells(1, abc).value Is Nothing Then
                    Else
                        PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboPrimarySheet.SelectedItem.ToString).Cells(1, abc).value)
                    End If

                Next abc
            Catch ex As Exception


            End Try


            ' The checklist and PriLst/Seclst are emptied so that only the newly chosen sheet's
            ' fields appear.
            Me.CheckedListBox2.Items.Clear()
            PriLst.Clear()
            Seclst.Clear()
            Dim dtCnSchema As DataTable
            Dim dtColSchema As DataTable
            Dim dtColSchema1 As DataTable
            Dim setabcount, tabcount, i As Int32

            cn = New System.Data.OleDb.OleDbConnection
            dtCnSchema = New DataTable
            dtColSchema = New DataTable
            dtColSchema1 = New DataTable
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cn.Open()
            tabname = cboPrimarySheet.SelectedItem.ToString
            ' Quotes more cases than SecondaryFile_Reload does: spaces, a leading digit, and
            ' leading or contained symbols such as comma, hyphen, dot, # or $. For example,
            ' "Q1,Q2" becomes "'Q1,Q2$'" and "Sales" becomes "Sales$".
            If tabname.Contains(" ") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`") Then
                tabname = "'" + tabname + "$'"
            Else
                tabname = tabname & "$"
            End If

            dtCnSchema = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            dtColSchema = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            setabcount = dtColSchema.Rows.Count()
            For i = 0 To dtColSchema.Rows.Count - 1
                ' tabcount is never assigned in this method, so every column is checked against
                ' the first table-list row; the match ignores case.
                If dtCnSchema.Rows(tabcount)("TABLE_TYPE").ToString = "TABLE" Then

                    ' Each handled column goes to PriLst, gCFAllFields and one type list. Columns
                    ' of other types, such as Boolean, appear in none of them.
                    Select Case dtColSchema.Rows(i)("DATA_TYPE")
                        Case OleDb.OleDbType.WChar, OleDb.OleDbType.LongVarChar, OleDb.OleDbType.Char, OleDb.OleDbType.VarWChar
                            PriLst.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFStr.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        Case OleDb.OleDbType.Integer, OleDb.OleDbType.Single, OleDb.OleDbType.SmallInt, OleDb.OleDbType.Decimal, OleDb.OleDbType.Double, OleDb.OleDbType.Numeric, OleDb.OleDbType.TinyInt, OleDb.OleDbType.UnsignedBigInt, OleDb.OleDbType.UnsignedInt, OleDb.OleDbType.UnsignedSmallInt, OleDb.OleDbType.UnsignedTinyInt, OleDb.OleDbType.BigInt
                            PriLst.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFNum.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        Case OleDb.OleDbType.Date, OleDb.OleDbType.DBDate, OleDb.OleDbType.DBTimeStamp, OleDb.OleDbType.Numeric
                            PriLst.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFDate.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                        Case OleDb.OleDbType.Currency
                            PriLst.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFMoney.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtColSchema.Rows(i)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next i
            cn.Close()

            ' Number columns are listed first and currency columns after, each group in schema
            ' order, because PriFileFldOrder is not used to reorder here.
            For i = 0 To gCFNum.Count - 1

                Me.CheckedListBox2.Items.Add(gCFNum(i)) 'Checked Types combobox with value types from PRIMARYFILE

            Next

            'MONEY
            For i = 0 To gCFMoney.Count - 1

                Me.CheckedListBox2.Items.Add(gCFMoney(i)) 'Checked Types combobox with value types from PRIMARYFILE

            Next


            cboAppendSecondaryFile.Items.Clear()

            Dim sn As String
            ' Single quotes and $ are stripped, so "'My Sheet$'" shows as "My Sheet". The primary
            ' sheet is then removed by exact match.
            For k = 0 To AvailableSheets.Count - 1
                sn = AvailableSheets(k)
                sn = sn.Replace("$", "")
                sn = sn.Replace("'", "")
                cboAppendSecondaryFile.Items.Add(sn)
            Next
            cboAppendSecondaryFile.Items.Remove(cboPrimarySheet.SelectedItem.ToString)


            'FOR MULTIPLE SECONDARY SHEET

            cboSecondarySheet.Items.Clear()
            lstSelFlds.Items.Clear()
            Dim i1 As Integer = 0

            Dim sheet_after_primary As String = Nothing
            Dim noOfSheets As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

            ' Walks the sheets by index from 1 to Count, so the primary sheet is also offered as a
            ' secondary choice.
            For i1 = 1 To noOfSheets
                sheet_after_primary = Nothing
                sheet_after_primary = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i1).Name.ToString()
                sheet_after_primary = sheet_after_primary.Replace("$", "")
                sheet_after_primary = sheet_after_primary.Replace("'", "")
                cboSecondarySheet.Items.Add(sheet_after_primary)

            Next

            'CHECKING THE NO SHEET IN THE LIST
            If cboSecondarySheet.Items.Count = 0 Then
                ' Shown only when the active workbook yields no sheet names.
                MessageBox.Show(("No Matching files available to Append"), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any other failure is shown to the user, and lists filled before the failure stay
            ' partly built.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try

    End Sub

End Class
