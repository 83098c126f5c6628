' Builds an extract sheet from the chosen worksheet and fills in the form controls that set how
' rows are picked. RangeToExtract copies the header row and a numbered block of data rows to a new
' sheet, deletes the columns named by changed field entries, then saves it in the active workbook
' or moves it to a new .xlsx. The radio-button handlers show the controls for each mode. For
' numeric or date fields, the Selection handler queries the minimum and maximum over OLE DB to
' prefill the bounds. Cancel closes the workbook and turns Excel alerts and screen updating back
' on. With Option Compare Text, every string comparison here ignores case.
Option Compare Text

Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    Private Sub RangeToExtract()
        Dim NewshtName As String = Nothing
        Try
            ' Excel sheet names allow at most 31 characters, so the name is cut there; throwing
            ' when the name is taken sends control to the fallback name.
            NewshtName = Strings.Left("Extract_" & cb_SelectWorksheet.SelectedItem.ToString, 31)
            If SheetExists(NewshtName) Then Throw New ArgumentException(NewshtName)
        Catch ex As Exception
            ' The fallback keeps 29 characters and adds the current second (0 to 59), which stays
            ' within 31 characters; for example "Extract_Sales" becomes "Extract_Sales42".
            NewshtName = Strings.Left("Extract_" & cb_SelectWorksheet.SelectedItem.ToString, 29) & Now.Second()
        End Try
        Dim rngFrom As Integer
        Dim rngTo As Integer
        ' The text boxes convert implicitly to Integer, so text that is not a whole number raises
        ' an exception before any sheet is added.
        rngFrom = Txt_RangeFrom.Text
        rngTo = Txt_RangeTo.Text
        Dim Colc As Integer
        Dim ctr As Integer
        Dim myorigcolumn As String
        If rb_ActiveWorkbook.Checked = True Then
            ' Row 1 of whichever sheet is active at this point is taken as the header row for the
            ' new sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            ' The added sheet becomes active, so the rename and paste that follow apply to it.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString))
            Globals.ThisAddIn.Application.ActiveSheet.name = NewshtName
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(cb_SelectWorksheet.SelectedItem.ToString).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range("A2").Select()
            ' Addition binds tighter than &, so From 1 and To 10 build the row address "2:11".
            Globals.ThisAddIn.Application.ActiveSheet.Rows(rngFrom + 1 & ":" & rngTo + 1).Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets(NewshtName).Select()
            Globals.ThisAddIn.Application.Range("A2").Select()
            ' Pasting at A2 puts the data directly under the header copied earlier.
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Globals.ThisAddIn.Application.Columns("A:A").EntireColumn.AutoFit
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(cb_SelectWorksheet.SelectedItem.ToString).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(NewshtName).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                ' Screen updating stays off for the rest of this method; btn_Cancel_Click turns it
                ' back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Columns are checked from right to left, so a deletion shifts only columns
                ' already checked. Every column up to the last used one is examined.
                For Colc = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                    ' Each index reads both gCFAllFields and flds, so flds needs at least as many
                    ' items as gCFAllFields.
                    For ctr = 0 To gCFAllFields.Count - 1
                        ' Only entries whose text differs from flds at the same index cause a
                        ' deletion; with gCFAllFields {A,B,C} and flds {A,X,C}, only the column
                        ' headed B is removed.
                        If gCFAllFields.Item(ctr).ToString = flds.Item(ctr).ToString Then
                            Continue For
                        End If
                        myorigcolumn = gCFAllFields.Item(ctr).ToString
                        ' The comparison is late bound and, under Option Compare Text, ignores
                        ' case, so a header "amount" matches the field "Amount".
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Colc).Value = myorigcolumn Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Colc).Select()
                            Globals.ThisAddIn.Application.Selection.Delete()
                        End If
                    Next
                Next
            Catch ex As Exception
                ' Rethrowing skips the save below, so a failed deletion leaves the workbook
                ' unsaved.
                Throw
            End Try
            ' The workbook saved here is the active one, which now contains the new extract sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ElseIf rb_Newworkbook.Checked = True Then
            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString))
            Globals.ThisAddIn.Application.ActiveSheet.name = NewshtName
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(cb_SelectWorksheet.SelectedItem.ToString).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' As above, row 1 is the header, so a From of 1 and a To of 10 copies sheet rows 2
            ' to 11.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(rngFrom + 1 & ":" & rngTo + 1).Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets(NewshtName).Select()
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Globals.ThisAddIn.Application.Columns("A:A").EntireColumn.AutoFit
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(cb_SelectWorksheet.SelectedItem.ToString).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Sheets(NewshtName).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                For Colc = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                    For ctr = 0 To gCFAllFields.Count - 1
                        If gCFAllFields.Item(ctr).ToString = flds.Item(ctr).ToString Then
                            Continue For
                        End If
                        ' Declared inside the loop, so each field check starts from a fresh value.
                        Dim myorigcolumnnest As String = Nothing
                        myorigcolumnnest = gCFAllFields.Item(ctr).ToString
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Colc).Value = myorigcolumnnest Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Colc).Select()
                            Globals.ThisAddIn.Application.Selection.Delete()
                        End If
                    Next
                Next
            Catch ex As Exception
                Throw
            End Try
            ' The source workbook is saved after the move, so it is stored without the extract
            ' sheet.
            Dim srcWorkbook As Object = Globals.ThisAddIn.Application.ActiveWorkbook
            Globals.ThisAddIn.Application.Sheets(NewshtName).Select()
            Globals.ThisAddIn.Application.Sheets(NewshtName).Move()
            srcWorkbook.Save()
            ' The new workbook is the active one after the move; its path is the trimmed folder
            ' plus the trimmed name plus ".xlsx".
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Trim(txt_BrowseFolderPath.Text) & "\" & Trim(Txt_WorkBookname.Text) & ".xlsx")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
        End If
    End Sub

    Private Sub rb_ActiveWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ActiveWorkbook.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well, so the controls change only
        ' for the button that became checked.
        If rb_ActiveWorkbook.Checked = True Then
            txt_BrowseFolderPath.Visible = False
            btn_BrowseFolder.Visible = False
            lbl_WBName.Visible = False
            Txt_WorkBookname.Visible = False
        End If
    End Sub

    Private Sub rb_Newworkbook_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Newworkbook.CheckedChanged
        ' The folder and workbook-name controls are needed only when the extract goes to a new
        ' workbook.
        If rb_Newworkbook.Checked = True Then
            txt_BrowseFolderPath.Visible = True
            btn_BrowseFolder.Visible = True
            lbl_WBName.Visible = True
            Txt_WorkBookname.Visible = True
        End If
    End Sub

    Private Sub btn_BrowseFolder_Click(sender As Object, e As EventArgs) Handles btn_BrowseFolder.Click
        ' A cancelled dialog leaves the existing folder path unchanged.
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txt_BrowseFolderPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Rb_Range_CheckedChanged_1(sender As Object, e As EventArgs) Handles Rb_Range.CheckedChanged
        ' Range mode shows only the row-range group and hides the criteria field with its value
        ' groups.
        If Rb_Range.Checked = True Then
            Grp_Range.Visible = True
            Grp_DateField.Visible = False
            Grp_Numeric.Visible = False
            GrpBoxConditionDummy.Visible = False
            cb_SelectCriteriaField.Visible = False
            Label4.Visible = False
        End If
    End Sub

    Private Sub Rb_Selection_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Selection.CheckedChanged
        ' Without a Checked test, this runs both when the button is selected and when it is
        ' cleared, and rebuilds the criteria list each time; any error while filling the list is
        ' ignored.
        Try
            cb_SelectCriteriaField.Items.Clear()
            ' The placeholder takes index 0, so the field names start at index 1.
            cb_SelectCriteriaField.Items.Add("--Please select field--")
            For i As Integer = 0 To lb_OrderFields.Items.Count - 1
                cb_SelectCriteriaField.Items.Add(lb_OrderFields.Items.Item(i).ToString)
            Next
            cb_SelectCriteriaField.SelectedIndex = 0
        Catch ex As Exception
        End Try
        'TO HIDE GROUP BOX
        Try
            GrpBoxConditionDummy.Visible = False
            cb_SelectCriteriaField.Visible = True
            Label4.Visible = True
            Dim fldselected As String = ""
            Try
                ' The list was just reset to index 0, so this normally reads the placeholder text;
                ' the empty catch leaves "" when nothing is selected.
                fldselected = cb_SelectCriteriaField.SelectedItem.ToString
            Catch ex As Exception
            End Try

            Dim selflddt As String = ""
            ' The field type comes from whichever of NumField, charFields or DateField holds the
            ' name first; a character field shows no extra group.
            If NumField.Contains(fldselected) Then
                selflddt = "N"
                'For Numeric
                Grp_Numeric.Visible = True
                ' Square brackets let field and table names contain spaces.
                Dim qryminnum As String = "select min([" & fldselected & "]) " _
                                        & "from [" & tabname & "]"
                Dim conqry As System.Data.OleDb.OleDbConnection
                ' The demo flag selects an Access database file; otherwise an Excel workbook is
                ' opened with HDR=YES, so its first row supplies the column names.
                If gREeCAATDemo Then
                    conqry = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    conqry = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                conqry.Open()
                Dim cmdqry As New System.Data.OleDb.OleDbCommand(qryminnum, conqry)
                cmdqry.CommandType = CommandType.Text

                Dim drqry As System.Data.OleDb.OleDbDataReader
                drqry = cmdqry.ExecuteReader()

                ' The aggregate query returns one row; a NULL result becomes an empty string
                ' through DBNull.ToString.
                While drqry.Read()
                    resultqry = drqry.Item(0).ToString
                End While
                drqry.Close()
                ' The minimum goes to the From box and the maximum to the To box.
                cb_NumberValFrom.Text = resultqry

                Dim qrymaxnum As String = "select max([" & fldselected & "]) " _
                                        & "from [" & tabname & "]"
                ' The first reader is closed before this command runs, because the same OLE DB
                ' connection cannot start a second command while a reader is open.
                Dim cmdmax As New System.Data.OleDb.OleDbCommand(qrymaxnum, conqry)
                cmdmax.CommandType = CommandType.Text

                Dim drmax As System.Data.OleDb.OleDbDataReader
                drmax = cmdmax.ExecuteReader()

                While drmax.Read()
                    resultqry = drmax.Item(0).ToString
                End While
                drmax.Close()
                conqry.Close()
                cb_NumberTo.Text = resultqry

            ElseIf charFields.Contains(fldselected) Then
                selflddt = "C"
            ElseIf DateField.Contains(fldselected) Then
                selflddt = "D"
                'For Date 
                Grp_DateField.Visible = True
                Dim resultmin As String = ""
                Dim resultmax As String = ""
                Dim qryminnum As String = "Select min([" & fldselected & "]) " _
                                        & "From [" & tabname & "]"
                Dim conqry As System.Data.OleDb.OleDbConnection
                If gREeCAATDemo Then
                    conqry = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    conqry = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                conqry.Open()

                Dim cmdqry As New System.Data.OleDb.OleDbCommand(qryminnum, conqry)
                cmdqry.CommandType = CommandType.Text
                Dim drqry As System.Data.OleDb.OleDbDataReader
                drqry = cmdqry.ExecuteReader()

                While drqry.Read()
                    resultqry = drqry.Item(0).ToString
                End While
                drqry.Close()
                resultmin = resultqry

                Dim qrymaxnum As String = "Select max([" & fldselected & "]) " _
                                        & "From [" & tabname & "]"
                Dim cmdmax As New System.Data.OleDb.OleDbCommand(qrymaxnum, conqry)
                cmdmax.CommandType = CommandType.Text
                Dim drmax As System.Data.OleDb.OleDbDataReader
                drmax = cmdmax.ExecuteReader()
                While drmax.Read()
                    resultqry = drmax.Item(0).ToString
                End While
                drmax.Close()
                resultmax = resultqry
                conqry.Close()
                ' Setting a DateTimePicker's Text parses the string; text that cannot be parsed
                ' throws, the outer catch swallows it, and the second picker keeps its old value.
                DateTimePicker1.Text = resultmin
                DateTimePicker2.Text = resultmax
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' The active workbook is closed only when a workbook path was entered; ShtName receives
        ' the workbook's name, not a sheet's.
        If Trim(txt_WorkbookPath.Text) = "" Then
        Else
            ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name()
            Globals.ThisAddIn.Application.Workbooks(ShtName).Close()
        End If
        ' Restores the alert and screen-update settings that other steps switch off, before the
        ' form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

End Class
