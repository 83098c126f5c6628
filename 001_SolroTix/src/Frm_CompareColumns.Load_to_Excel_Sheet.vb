' Builds the output sheet for a column comparison and handles the comparison dialog's controls,
' all through the add-in's Excel Application object. The button, checkbox, combo and radio
' handlers only adjust this form's controls, show help or close the form. Load_to_Excel_Sheet
' binds cDs.Tables(0) to the grid of a new FrmNavigate and adds a worksheet after the active one.
' It writes the headers and values, also pastes the grid through the clipboard, then formats the
' sheet and closes both forms. Load_to_Excel_Sheet1 instead adds a sheet at the end reading "No
' Record Found" when its new grid has no rows. Option Compare Text makes the <> comparisons in the
' combo handlers case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the shared template flag to the string "False", closes the dialog, then turns Excel
    ''' alerts and screen updating back on, since Load_to_Excel_Sheet switches screen updating off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Picks the help file by checking the Pro flag first, then BI, then the default file, which
    ''' uses a different topic page; any error is swallowed.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            '       *******************************************
            If eCAAT_Pro_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, ("" + ("" + "CompareColumns.html")))
            ElseIf eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, ("" + ("" + "CompareColumns.html")))
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, ("" + ("" + "ByColumns.html")))
            End If
            '       *********************
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Select All onto all five output options, so unchecking it also clears every option.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then

            Chk_Avl_In_Both.Checked = True
            Chk_Unique_In_Both.Checked = True
            Chk_Avl_In_Primary.Checked = True
            Chk_Avl_In_Secondary.Checked = True
            Chk_Consolidate.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then

            Chk_Avl_In_Both.Checked = False
            Chk_Unique_In_Both.Checked = False
            Chk_Avl_In_Primary.Checked = False
            Chk_Avl_In_Secondary.Checked = False
            Chk_Consolidate.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the secondary list from gCFOrderFields, leaving out the chosen primary field; under
    ''' Option Compare Text "Amount" also excludes "AMOUNT".
    ''' </summary>
    Private Sub Cbo_PrimaryFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_PrimaryFld.SelectedIndexChanged
        Cbo_SecondaryFld.Items.Clear()
        For i As Integer = 0 To gCFOrderFields.Count - 1
            If gCFOrderFields(i) <> Cbo_PrimaryFld.SelectedItem.ToString Then
                Cbo_SecondaryFld.Items.Add(gCFOrderFields(i))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached elsewhere with AddHandler; it mirrors the
    ''' primary handler in the other direction.
    ''' </summary>
    Private Sub Cbo_SecondaryFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cbo_PrimaryFld.Items.Clear()
        For i As Integer = 0 To gCFOrderFields.Count - 1
            If gCFOrderFields(i) <> Cbo_SecondaryFld.SelectedItem.ToString Then
                Cbo_PrimaryFld.Items.Add(gCFOrderFields(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The template name and location inputs are shown only while the new-workbook option is
    ''' selected.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then
                Label3.Visible = True
                Txt_TempName.Visible = True
                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else

                Label3.Visible = False
                Txt_TempName.Visible = False
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False

            End If
            '       *******************
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The location box changes only when the folder dialog returns OK.
    ''' </summary>
    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click
        Try

            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
            '       '******************************
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes cDs.Tables(0) to a new sheet, or shows a message and leaves this form open when there
    ''' are no rows.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim FrmNav As New FrmNavigate
        Dim objFrm2 As FrmNavigate
        Dim Cnt_rw As Integer
        Dim Cnt_cl As Integer
        Dim Row_val As String
        Dim decimal_Value As String

        objFrm2 = FrmNav

        ' Comparing an Integer with Nothing compares it with 0, so the grid is bound only when the
        ' table has rows.
        If cDs.Tables(0).Rows.Count <> Nothing Then

            FrmNav.DataGridView1.DataSource = cDs.Tables(0)

        End If

        If FrmNav.DataGridView1.RowCount = 0 Then

            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' No sheet is created in this branch, and the dialog stays open.
            FrmNav.Dispose()

        Else

            ' The second argument of Worksheets.Add is After, so the new sheet follows the active
            ' one and becomes the ActiveSheet used by every later line.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim IncrSheetName As String = "CompCol_" + gReIncrVal
            Try

                ' The name returned by ListOfSheetNames becomes the sheet name and is added to
                ' both lists; if anything throws, the sheet keeps Excel's default name and neither
                ' list gets an entry.
                SheetFileName = ListOfSheetNames(IncrSheetName)

                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName


                AryBenfordFld.Add(SheetFileName)
                AryBenfordFldDel.Add(SheetFileName)

            Catch ex As Exception

            End Try
            ' Headers go in row 1 with 1-based columns, so table column 0 lands in A1.
            For Cnt_cl = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, Cnt_cl + 1) = cDs.Tables(0).Columns(Cnt_cl).ToString
            Next
            ' Data starts at row 2, so grid row 0 is written to sheet row 2.
            For Cnt_rw = 0 To FrmNav.DataGridView1.Rows.Count - 1
                Try

                    '//Reading Value from GridView and Paste that in WorkSheet.

                    Row_val = Nothing
                    For Cnt_cl = 0 To FrmNav.DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing throws here, and the outer catch
                            ' writes that empty value as it is.
                            Row_val = FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value.ToString

                            '////////////////This If Block is for ",." separated Decimal Value.////////////////
                            If Row_val.Contains(".") = True Then
                                Try
                                    ' Text containing "." is parsed with CDec; text it cannot
                                    ' parse throws, and the catch writes the grid value unchanged.
                                    decimal_Value = CType(CDec(Row_val), String)
                                    ' The grid cell is overwritten with the formatted string
                                    ' before it is copied, so the sheet receives that text.
                                    FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value = String.Format("{0:n}", (decimal_Value))
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(Cnt_rw + 2, Cnt_cl + 1) = FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value

                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(Cnt_rw + 2, Cnt_cl + 1) = FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Cnt_rw + 2, Cnt_cl + 1) = FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Cnt_rw + 2, Cnt_cl + 1) = FrmNav.DataGridView1.Rows(Cnt_rw).Cells(Cnt_cl).Value

                        End Try
                    Next

                Catch ex As Exception

                End Try
            Next

            With Globals.ThisAddIn.Application.ActiveSheet
                .Range("A1").EntireRow.Font.Bold = True
            End With

            '////Code for Copy's data from GridView and Paste that in WorkSheet.


            FrmNav.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' Copies the whole grid without header text and pastes it over the cells already
            ' written, starting at A2.
            FrmNav.DataGridView1.SelectAll()
            Dim dataObj2 As DataObject = FrmNav.DataGridView1.GetClipboardContent()
            'Copy to clipboard
            Dim s2 As String = CStr(dataObj2.GetData(DataFormats.UnicodeText))
            Clipboard.SetText(s2, TextDataFormat.UnicodeText)

            With Globals.ThisAddIn.Application.ActiveSheet

                ' The target range ends at the column given by ConvertToLetter for the column
                ' count and at row RowCount+1; for example, 10 grid rows end at row 11.
                .Range("A2" + ":" + ConvertToLetter(FrmNav.DataGridView1.ColumnCount) + CStr(FrmNav.DataGridView1.RowCount + 1)).Select()
                .Paste()

            End With
            ' Clearing the clipboard afterwards keeps the pasted grid text from staying there.
            Clipboard.Clear()

            ' temp_sheetnames records the new sheet, and later lines read ActiveSheet afresh from
            ' Application instead of keeping a reference.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(Globals.ThisAddIn.Application.ActiveSheet)
            '////Code for Copy's data from GridView and Paste that in WorkSheet.

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            With Globals.ThisAddIn.Application.ActiveSheet
                .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop

                .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                ' Selecting row 2 before FreezePanes keeps header row 1 fixed while scrolling.
                .Rows(2).Select()
                .Application.ActiveWindow.FreezePanes = True
                .cells(1, 1).Select()
            End With
            Try
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells.Select()
                    ' Screen updating is switched off here and is not turned back on in this
                    ' method.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim TextString_cell As String = Nothing
                    ' Only header cells in columns 50 down to 1 are scanned. An empty header gives
                    ' Nothing, so Contains throws and that column is skipped. Contains is
                    ' case-sensitive even under Option Compare Text.
                    For zz As Integer = 50 To 1 Step -1
                        TextString_cell = Globals.ThisAddIn.Application.ActiveSheet.cells(1, zz).value

                        Try

                            If TextString_cell.Contains("Perc") = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, zz).select()
                                With Globals.ThisAddIn.Application.Selection
                                    ' The address of the selected header cell is passed through
                                    ' REMOVEALPHA, and the result selects the whole column.
                                    Dim NoClm As Object = .Address
                                    NoClm = REMOVEALPHA(NoClm)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NoClm & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End With
                            End If


                            If TextString_cell.Contains("Avg_") = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, zz).select()
                                With Globals.ThisAddIn.Application.Selection
                                    Dim NoClm As Object = .Address
                                    NoClm = REMOVEALPHA(NoClm)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NoClm & "").EntireColumn.Select()
                                    ' Columns whose header contains "Avg_" show two decimals, so
                                    ' 3.14159 displays as 3.14.
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                End With
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                End With
            Catch ex As Exception

            End Try

            ' Row 1 is centered after the scan, overriding the left alignment set earlier for the
            ' used range.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            ' Closes this dialog, then disposes of the grid form that held the data.
            Me.Close()
            FrmNav.Hide()
            FrmNav.Dispose()
            objFrm2 = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If

    End Sub
    ''' <summary>
    ''' Adds a placeholder sheet after the last sheet when the new form's grid reports no rows, then
    ''' closes both forms in either case.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet1()
        Dim FrmNav As New FrmNavigate
        Dim objFrm2 As FrmNavigate
        objFrm2 = FrmNav
        If FrmNav.DataGridView1.RowCount = 0 Then
            ' The sheet goes after the final sheet, unlike Load_to_Excel_Sheet, which places it
            ' after the active one.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))

            Dim IncrSheetName As String = "CompCol_" + gReIncrVal
            Try

                ' The sheet gets its name the same way as in Load_to_Excel_Sheet, but the name is
                ' not added to AryBenfordFld, AryBenfordFldDel or temp_sheetnames.
                SheetFileName = ListOfSheetNames(IncrSheetName)

                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName

            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            ' The message is written into A1, which was made bold just before.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        End If
        Me.Close()
        FrmNav.Hide()
        FrmNav.Dispose()
        objFrm2 = Nothing
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
End Class
