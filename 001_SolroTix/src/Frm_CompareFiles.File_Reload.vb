' Fills the comparison form's checked lists with the fields that can be totalled, on both the
' single-sheet tab and the Multiple tab. Primary lists are filtered from the shared lists
' gCFOrderFields and gCFAllFields. Secondary lists combine the header row read live from Excel
' with column types read from a workbook file through the ACE OLE DB provider. Both secondary
' reloads rebuild the shared SecFileFldOrder and SecLstFld and overwrite setabname, and the
' multiple-sheet reload also sets the shared path s that the single-sheet reload connects to.
' Option Compare Text makes this file's = string tests, such as the tab-name and placeholder
' checks, case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switching to the Multiple tab selects AVSheet as the primary sheet and reloads the workbook
    ''' list; any error is discarded.
    ''' </summary>
    Private Sub Tab_Main_Click(sender As Object, e As EventArgs) Handles Tab_Main.Click
        Try
            If DirectCast(Me.Tab_Main, TabControl).SelectedTab.Name = "Multiple" Then

                Me.Mul_cboPrimarySheet.Focus()
                Me.Mul_cboPrimarySheet.SelectedItem = AVSheet
                GetWorkbook()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lists each ordered field whose name is in gCFNum or gCFMoney, keeping gCFOrderFields order;
    ''' the two tests are independent, so a name in both lists is added twice.
    ''' </summary>
    Private Sub PrimaryFile_Reload()

        Me.CheckedListBox1.Items.Clear()

        For i As Integer = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                Me.CheckedListBox1.Items.Add(gCFOrderFields(i))
            Else
            End If
            If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                Me.CheckedListBox1.Items.Add(gCFOrderFields(i))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Collects the secondary sheet's header row into SecFileFldOrder, fills CheckedListBox2 and
    ''' SecLstFld from the column schema of the workbook at s, then reorders the list to follow the
    ''' header row.
    ''' </summary>
    Private Sub SecondaryFile_Reload()

        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList

        Dim Seclrws As Object
        Dim b As Object

        Try
            ' UsedRange.Columns.Count bounds the header scan; blank header cells are skipped, so
            ' SecFileFldOrder can hold fewer names than there are columns, and an Excel error
            ' leaves it empty or partial.
            Seclrws = Globals.ThisAddIn.Application.Worksheets(Me.cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count

            For b = 1 To Seclrws Step 1

                If Globals.ThisAddIn.Application.Worksheets(Me.cboSecondarySheet.SelectedItem.ToString).Cells(1, b).value IsNot Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Me.cboSecondarySheet.SelectedItem.ToString).Cells(1, b).value)
                End If

            Next

        Catch ex As Exception
        End Try

        Try

            Me.CheckedListBox2.Items.Clear()

            Dim conExcel As New OleDbConnection
            Dim tblSheets As New DataTable
            Dim dt2 As New DataTable
            Dim i As Integer

            ' HDR=YES makes row 1 supply the column names that the schema query returns.
            conExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conExcel.Open()
            tblSheets = conExcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            setabname = CType(Me.cboSecondarySheet.SelectedItem, String)

            ' OLE DB names a sheet's table with a trailing $, quoted when the name has a space or
            ' is numeric: "Sales Q1" becomes 'Sales Q1$', "12" becomes '12$', and "Data" becomes
            ' Data$.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                If IsNumeric(setabname) Then
                    setabname = "'" & setabname & "$'"
                Else
                    setabname = setabname & "$"

                End If
            End If


            ' The restrictions are catalog, schema, table and column; fixing only the table gives
            ' one dt2 row per column of that sheet.
            dt2 = conExcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For c As Integer = 0 To dt2.Rows.Count - 1

                ' Because i stays 0, each column is tested against the first row of the tables
                ' schema, so either all columns pass or none do.
                If tblSheets.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then

                    ' DATA_TYPE holds OLE DB type codes; Select Case takes the first matching
                    ' Case, so 131, listed in both the first and last groups, always lands in the
                    ' first.
                    Select Case dt2.Rows(c).Item("DATA_TYPE")

                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            CheckedListBox2.Items.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                        ' 6 is the currency code, so money columns are offered for totals
                        ' alongside the numeric ones.
                        Case 6
                            CheckedListBox2.Items.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)


                        ' Text and date columns go to SecLstFld only, so they count toward the
                        ' header comparison below but cannot be checked.
                        Case 130, 201, 129, 202
                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                        Case 7, 133, 135, 131
                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                    End Select
                End If

            Next

            conExcel.Close()

            ' When every schema column was classified, the list is rebuilt from the sheet's own
            ' header order. Only the numeric headers listed above are kept.
            If SecLstFld.Count = SecFileFldOrder.Count Then

                ' The numeric names are copied before Clear empties the list. ArrayList.Contains
                ' uses Equals, so this match is case-sensitive despite Option Compare Text. For
                ' example, headers Qty, Name, Amount with Qty and Amount numeric give Qty, Amount.
                Dim numFlds As New ArrayList(Me.CheckedListBox2.Items)
                Me.CheckedListBox2.Items.Clear()

                For k As Integer = 0 To SecFileFldOrder.Count - 1

                    If numFlds.Contains(SecFileFldOrder(k).ToString) Then Me.CheckedListBox2.Items.Add(SecFileFldOrder(k).ToString)

                Next

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Offers every field in gCFAllFields except those in gCFDate, keeping gCFAllFields order.
    ''' </summary>
    Private Sub Mul_PrimaryFile_Reload()

        Me.Mul_Chlb_PriFld.Items.Clear()
        For i As Integer = 0 To gCFAllFields.Count - 1
            If gCFDate.Contains(gCFAllFields(i)) Then
            Else
                Me.Mul_Chlb_PriFld.Items.Add(gCFAllFields(i))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Copies the chosen sheet from workbook Wrkbk in folder xDirect into workbook Cp after AVSheet
    ''' and reads the copy's header row. It then types the columns from the sample data file and
    ''' merges both sources into Mul_Chlb_SecFld and SecLstFld.
    ''' </summary>
    Private Sub Mul_SecondaryFile_Reload()

        Dim SecSheetName As String
        Dim HdrSheet As String = Nothing

        Try
            ' For the placeholder, Exit Try skips the copy, runs Finally and carries on with
            ' HdrSheet still Nothing. With no selection, ToString throws, and the Catch shows
            ' nothing and also carries on.
            If Me.Mul_cboSecondarySheet.SelectedItem.ToString = "-Please select seconadry sheet-" Then
                Exit Try
            End If

            ' Alerts and screen updates stay off while the workbook opens and the sheet is copied;
            ' Finally turns them back on even after Exit Sub.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)
            SecSheetName = Nothing
            SecSheetName = Me.Mul_cboSecondarySheet.SelectedItem.ToString

            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SecSheetName).Select()
            Globals.ThisAddIn.Application.Sheets(SecSheetName).Activate()

            'Code here copy the sheet to the first workbook
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SecSheetName).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
            Globals.ThisAddIn.Application.Workbooks(Wrkbk).Close()
            ' The copy becomes the active sheet, so its name is read from ActiveSheet; Excel
            ' renames a copy whose name already exists in the target workbook, so this name can
            ' differ from the selection.
            CopiedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            HdrSheet = CopiedSheet


        Catch ex As Exception
            ' An error with a sheet selected is reported and ends the reload before the field
            ' lists are reset.
            If Me.Mul_cboSecondarySheet.SelectedItem IsNot Nothing Then
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList

        Dim Seclrws As Object
        Dim b As Object

        Try
            ' The header row is read from the sheet this call copied into the active workbook;
            ' with no copy (the placeholder) HdrSheet is Nothing and no header is read.
            Seclrws = Globals.ThisAddIn.Application.Worksheets(HdrSheet).UsedRange.Columns.Count

            For b = 1 To Seclrws Step 1

                If Globals.ThisAddIn.Application.Worksheets(HdrSheet).Cells(1, b).value IsNot Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(HdrSheet).Cells(1, b).value)

                End If

            Next
        Catch ex As Exception
        End Try

        Dim conExcel As OleDbConnection = Nothing
        Try

            ' Overwrites the shared s, so a later SecondaryFile_Reload connects to this sample
            ' file too.
            s = pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Sample_Data.xlsx"

            Me.Mul_Chlb_SecFld.Items.Clear()

            Dim tblSheets As New DataTable
            Dim dt2 As New DataTable
            Dim i As Integer

            conExcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conExcel.Open()
            tblSheets = conExcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            ' Column types come from the sample file's sheet with the selected name, not from the
            ' copied sheet.
            setabname = CType(Me.Mul_cboSecondarySheet.SelectedItem, String)

            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                If IsNumeric(setabname) Then
                    setabname = "'" & setabname & "$'"
                Else
                    setabname = setabname & "$"

                End If
            End If


            dt2 = conExcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For c As Integer = 0 To dt2.Rows.Count - 1

                If tblSheets.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Select Case dt2.Rows(c).Item("DATA_TYPE")

                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            Me.Mul_Chlb_SecFld.Items.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                        Case 6
                            Me.Mul_Chlb_SecFld.Items.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)


                        Case 130, 201, 129, 202
                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                        Case 7, 133, 135, 131
                            SecLstFld.Add(dt2.Rows(c)("COLUMN_NAME").ToString)

                    End Select
                End If

            Next

            conExcel.Close()

        Catch ex As Exception

        Finally
            ' Dispose runs whether the schema read succeeded or failed.
            If conExcel IsNot Nothing Then conExcel.Dispose()
        End Try

        ' The headers are listed too, even when the sample data file cannot be read; only names
        ' found in gCFNum are also offered as total fields.
        For umn = 0 To SecFileFldOrder.Count - 1
            ' Both membership checks keep the lists free of repeats, so a header already typed by
            ' the schema is not added twice.
            If Not SecLstFld.Contains(SecFileFldOrder.Item(umn).ToString) Then SecLstFld.Add(SecFileFldOrder.Item(umn).ToString)
            If gCFNum.Contains(SecFileFldOrder.Item(umn).ToString) AndAlso Not Me.Mul_Chlb_SecFld.Items.Contains(SecFileFldOrder.Item(umn).ToString) Then
                Me.Mul_Chlb_SecFld.Items.Add(SecFileFldOrder.Item(umn).ToString)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the tip form modally; Using disposes it once the dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using Ttip As New Frm_TipOftheDay

            Ttip.ShowDialog()
        End Using
    End Sub

End Class
