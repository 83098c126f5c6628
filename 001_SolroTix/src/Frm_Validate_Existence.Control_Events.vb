' Runs an existence check between a primary column and a secondary column, either both on the
' active worksheet or with the secondary column on another worksheet of the same workbook, and
' lets the user choose which fields to display. Load fills the sheet and column lists from the
' shared gCFOrderFields collection. Choosing a secondary sheet rebuilds OrderFields from that
' sheet's header row and NumField from an OLE DB schema query. OK checks the selections, may
' remove the saved template row, runs ValidateSingleSheets or ValidateMultipleSheets, then
' restores Excel's alert and screen-updating flags and closes. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Validate_Existence_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Existence Check"
        Else
            QuickTip = "Existence Check"
        End If

        Try
            Stylize(Me)

            ' If there are no fields at all, or no date fields, the form is disposed and loading
            ' stops before any list is filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            '---------populating the primary sheet name 
            Try
                ' Alerts and screen updating stay off after loading; only Cancel or the end of OK
                ' turns them back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                cboPrimarySheet.Items.Add(ShtName)
                cboPrimarySheet.SelectedIndex = 0

                ' The active sheet is left out of the secondary choices; under Option Compare
                ' Text, "Sales" and "SALES" count as the same name.
                For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    If sheet.name <> ShtName Then
                        cboSecondarySheet.Items.Add(sheet.Name)
                    End If
                Next
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
            Catch ex As Exception
                EndProgressBar()
            End Try

            lstGrpSelFlds.Items.Clear()
            lstSelFldsToDisplay.Items.Clear()

            ' The primary column combo and both field lists get the same fields in the same order.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                cb_PriShtCols.Items.Add(gCFOrderFields(i))
                lstGrpSelFlds.Items.Add(gCFOrderFields(i))
                lstSelFldsToDisplay.Items.Add(gCFOrderFields(i))
            Next

            ' Setting True, False, True makes CheckedChanged fire at least twice, so every display
            ' field ends up checked whatever the box held before. If it was already True, the
            ' first line does nothing, False unchecks all, and True checks all.
            chk_SelectAllFields.Checked = True
            chk_SelectAllFields.Checked = False
            chk_SelectAllFields.Checked = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        ' Cancel marks the saved template as unmodified, and restores the Excel flags that Load
        ' turned off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub chk_SelectAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllFields.CheckedChanged
        If chk_SelectAllFields.Checked = True Then
            SelectAll(Me.lstSelFldsToDisplay)
        ElseIf chk_SelectAllFields.Checked = False Then
            UnSelectAll(Me.lstSelFldsToDisplay)
        End If
    End Sub

    Private Sub rb_Singleworksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Singleworksheet.CheckedChanged
        ' Both radio handlers act only for the button that became checked; the event raised for
        ' the button that was unchecked changes nothing.
        If rb_Singleworksheet.Checked = True Then
            cboPrimarySheet.Visible = True
            cboSecondarySheet.Visible = False
            lblSecondaryFields.Visible = False
        End If
    End Sub

    Private Sub rb_multipleSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_multipleSheet.CheckedChanged
        If rb_multipleSheet.Checked = True Then
            cboPrimarySheet.Visible = True
            cboSecondarySheet.Visible = True
            lblSecondaryFields.Visible = True
        End If
    End Sub

    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged
        ' The secondary column combo, NumField, OrderFields and Schemadt are emptied so nothing
        ' from a previously selected sheet carries over.
        cb_SecShtCols.Items.Clear()
        NumField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()

        Try
            Dim temp As String
            pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            Try
                ' Header names come from row 1 of the sheet, and blank cells are skipped. Each "."
                ' becomes "#", so a header "Inv.No" is stored as "Inv#No". If reading fails
                ' partway, OrderFields keeps what was read and the schema query still runs.
                RowCount = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Rows.Count
                Dim ColumnCount As Object = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count
                For column_iterator = 1 To ColumnCount
                    If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, column_iterator).value IsNot Nothing Then
                        temp = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, column_iterator).value
                        temp = temp.Replace(".", "#")
                        OrderFields.Add(temp)
                    End If
                Next
            Catch ex As Exception
            End Try

            ' The OLE DB provider reads the workbook file at its full path, and HDR=YES makes it
            ' treat the first row as column names.
            oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            oleConn.Open()
            ' The restrictions are catalog, schema and table; the provider names a worksheet table
            ' with a trailing "$", and quotes a name that contains a space.
            Schemadt = oleConn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, If(cboSecondarySheet.SelectedItem.ToString.Contains(" "), "'" & cboSecondarySheet.SelectedItem.ToString & "$'", cboSecondarySheet.SelectedItem.ToString & "$")})

            ' NumField gets every column whose provider type is one of the listed numeric types,
            ' BigInt, or Currency. For example, a Double column is added, while a text column is
            ' not.
            For i As Integer = 0 To Schemadt.Rows.Count - 1
                Dim CheckDT As Object = Schemadt.Rows(i).Item("DATA_TYPE")
                'Numeric Fields
                Dim xNumeric As Boolean = Not (Not CheckDT = OleDb.OleDbType.Integer AndAlso Not CheckDT = OleDb.OleDbType.[Single] AndAlso Not CheckDT = OleDb.OleDbType.SmallInt _
                            AndAlso Not CheckDT = OleDb.OleDbType.Decimal AndAlso Not CheckDT = OleDb.OleDbType.Double AndAlso Not CheckDT = OleDb.OleDbType.Numeric _
                            AndAlso Not CheckDT = OleDb.OleDbType.TinyInt AndAlso Not CheckDT = OleDb.OleDbType.UnsignedBigInt AndAlso Not CheckDT = OleDb.OleDbType.UnsignedInt _
                            AndAlso Not CheckDT = OleDb.OleDbType.UnsignedSmallInt AndAlso Not CheckDT = OleDb.OleDbType.UnsignedTinyInt) OrElse CheckDT = OleDb.OleDbType.BigInt

                If xNumeric = True Then
                    NumField.Add(Schemadt.Rows(i).Item("COLUMN_NAME").ToString)
                Else
                    Dim xDate As Boolean = CheckDT = OleDb.OleDbType.Currency
                    If xDate = True Then
                        NumField.Add(Schemadt.Rows(i).Item("COLUMN_NAME").ToString)
                    End If
                End If
            Next

            oleConn.Close()

            ' The secondary column combo is filled from the header names read through Excel, not
            ' from the schema's column names.
            For bb = 0 To OrderFields.Count - 1
                cb_SecShtCols.Items.Add(OrderFields(bb))
            Next

            ' Unchecking and then checking again reapplies select-all after the secondary sheet
            ' changes.
            chk_SelectAllFields.Checked = False
            chk_SelectAllFields.Checked = True
        Catch ex As Exception
            ' Any failure, including failing to open the connection, only ends the progress bar;
            ' the lists keep whatever had been filled.
            EndProgressBar()
        End Try
    End Sub

    Private Sub cb_PriShtCols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_PriShtCols.SelectedIndexChanged
        cb_SecShtCols.Items.Clear()

        ' In single-sheet mode, the secondary choices are the active sheet's fields without the
        ' chosen primary field. In multiple-sheet mode, they are all header names of the chosen
        ' secondary sheet.
        If rb_Singleworksheet.Checked = True Then
            For cnt = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields(cnt) <> cb_PriShtCols.SelectedItem.ToString Then
                    cb_SecShtCols.Items.Add(gCFOrderFields(cnt))
                End If
            Next
        Else
            For cnt = 0 To OrderFields.Count - 1
                cb_SecShtCols.Items.Add(OrderFields(cnt))
            Next
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OK.Click
        ' In this mode the existence check runs with none of the checks below, and the form does
        ' not restore the Excel flags or close.
        If eLambda_Status = "True" Then
            eLambda_ExistenceCheck_Function()
            Exit Sub
        End If

        ' Error marks from an earlier attempt are removed before the checks run again.
        ErrorProvider1.Clear()
        If rb_Singleworksheet.Checked = True Then


            ' The checks run in order, and the first missing selection marks its control and
            ' stops. Nothing is run until primary, secondary and at least one display field are
            ' set.
            If cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary to validate.")
                Exit Sub
            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary to validate.")
                Exit Sub
            ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' When editing a saved template, its row is removed once the new selections are
                ' validated.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            ValidateSingleSheets()

        ElseIf rb_multipleSheet.Checked = True Then

            ' Multiple-sheet mode also needs a secondary sheet, and that check comes before the
            ' column checks.
            If cboSecondarySheet.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cboSecondarySheet, "Select the Secondary to validate.")
                Exit Sub
            ElseIf cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary fields to validate.")
                Exit Sub
            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary fields to validate.")
                Exit Sub
            ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' When editing a saved template, its row is removed once the new selections are
                ' validated.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            ValidateMultipleSheets()
        End If

        ' After either validation runs, Excel's alerts and screen updating are turned back on and
        ' the form closes. If neither radio button is checked, the form simply restores the flags
        ' and closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndProgressBar()
        Close()
    End Sub

End Class
