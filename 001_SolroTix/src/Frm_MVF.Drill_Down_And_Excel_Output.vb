' Turns a selected grid row into a drill-down WHERE clause, keeps the option checkboxes and radio
' buttons consistent, and writes the result table to a new Excel worksheet. The drill-down builder
' reads the shared gReGroupBy column list and CntValue field, and stores its result in
' gDGVcurrentValueGroupBy. The export reads the first table of gFullAsText through a temporary
' FrmNavigate grid, writes it into a sheet inserted after the active one, then closes this form.
' Option Compare Text makes string comparisons such as the Nothing test on gReGroupBy
' case-insensitive.
Option Compare Text

Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Produces "WHERE cond and cond…" with one condition per group-by column, taken from row
    ''' selRowNum. Each condition's form depends on the column's field type. gDGVcurrentValueGroupBy
    ''' stays Nothing when gReGroupBy is Nothing or empty.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown(ByVal Grp_DataGridView1 As DataGridView, ByVal selRowNum As Integer)
        Dim str As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' When gReGroupBy is Nothing, TrimEnd throws and the empty Catch leaves it Nothing, so
            ' the If below is skipped.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        If Not gReGroupBy = Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim SplitStr() As String
            Dim workstring As String
            ' Both lists come from the same comma split, so their indices line up. SplitStr drops
            ' the brackets to match grid column names, while GrpStr keeps them for the SQL text.
            ' For example, "[Vendor Name],[Amt]" looks up cell "Vendor Name" but writes "[Vendor
            ' Name]".
            workstring = gReGroupBy.ToString.Replace("[", "")
            workstring = workstring.Replace("]", "")
            SplitStr = workstring.Split(",")
            Dim GrpStr() As String = gReGroupBy.Split(",")

            For IndxCnt = 0 To GrpStr.Count - 1
                str = Nothing
                Try
                    ' CntValue is a shared field, so a failed cell lookup leaves whatever value it
                    ' already held.
                    CntValue = Grp_DataGridView1.Rows(selRowNum).Cells(SplitStr.GetValue(IndxCnt).ToString).Value
                Catch ex As Exception
                End Try

                ' Character fields are compared lower-cased. When Svr_sCAAT_Active is set, no
                ' condition is built and str stays Nothing.
                If GlobalVariable1.IsCharacterField(GrpStr.GetValue(IndxCnt).ToString) = True Then
                    If Not Server_Connection.Svr_sCAAT_Active Then
                        If IsDBNull(CntValue) Then
                            ' Value conditions end in a comma that the TrimEnd below strips, and
                            ' embedded single quotes are doubled so the literal stays closed.
                            str = str + "LCASE(" + GrpStr.GetValue(IndxCnt).ToString + ") IS NULL"
                        Else
                            str = str + "LCASE(" + GrpStr.GetValue(IndxCnt).ToString + ")='" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If
                ElseIf GlobalVariable1.IsDateField(GrpStr.GetValue(IndxCnt).ToString) = True Then
                    If IsDBNull(CntValue) Then
                        str = str + LCase(GrpStr.GetValue(IndxCnt).ToString) + " IS NULL"
                    Else
                        If Not Server_Connection.Svr_sCAAT_Active Then
                            ' Dates are compared against format(value,'mm/dd/yyyy'). The null test
                            ' in this branch runs whether or not the server is active.
                            str = str + GrpStr.GetValue(IndxCnt).ToString + " = format('" & Replace(CStr(CntValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If
                    End If
                ElseIf GlobalVariable1.IsNumericField(GrpStr.GetValue(IndxCnt).ToString) = True Then
                    If IsDBNull(CntValue) Then
                        str = str + GrpStr.GetValue(IndxCnt).ToString + " IS NULL"
                    Else
                        If TypeOf CntValue Is String Then
                            Dim NumValue As Decimal
                            ' A string that parses as Decimal is written unquoted with a "."
                            ' separator. For example, "1234.50" becomes =1234.50, and a string
                            ' that does not parse is quoted instead.
                            If Decimal.TryParse(CStr(CntValue), NumValue) Then
                                str = str + GrpStr.GetValue(IndxCnt).ToString + "=" & NumValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                            Else
                                str = str + GrpStr.GetValue(IndxCnt).ToString + "='" & Replace(CStr(CntValue), "'", "''") & "',"
                            End If
                        Else
                            ' Non-string values use the invariant culture, so 12.5 becomes "=12.5"
                            ' in any locale.
                            str = str + GrpStr.GetValue(IndxCnt).ToString + "=" & Convert.ToString(CntValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                        End If
                    End If
                End If
                ' When str is still Nothing (no matching field type, or the server branch was
                ' skipped), TrimEnd throws and the Catch appends nothing for that column.
                Try
                    str = str.TrimEnd(",")
                    str = str + " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy + str
                Catch ex As Exception
                End Try
            Next
            ' Strips the trailing " and" one character set at a time. For example, "WHERE [Amt]=5
            ' and " becomes "WHERE [Amt]=5". If no condition was added, only "WHERE" remains.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub
    ''' <summary>
    ''' Only the checked state reacts. It shows the sparkline options and hides the chart, worksheet
    ''' and position groups.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Variances force Count Occurrence on; unchecking Variances leaves it checked.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' The second tab page is disabled only while both MVF boxes are checked. The Try absorbs the
    ''' error when the control has fewer than two pages.
    ''' </summary>
    Private Sub Chk_1stMVF_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_1stMVF.CheckedChanged
        Try
            If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then
                TabControl1.TabPages(1).Enabled = False
            Else
                TabControl1.TabPages(1).Enabled = True
            End If
        Catch ex As Exception

        End Try

        ' In sampling mode the two boxes are exclusive. Clearing the other box raises its handler,
        ' which re-enables the second tab.
        If Sampling_Status = True Then
            If Chk_1stMVF.Checked = True Then
                Chk_2ndMVF.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Chk_1stMVF_CheckedChanged with the roles of the two boxes swapped.
    ''' </summary>
    Private Sub Chk_2ndMVF_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_2ndMVF.CheckedChanged
        Try
            If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then
                TabControl1.TabPages(1).Enabled = False
            Else
                TabControl1.TabPages(1).Enabled = True
            End If
        Catch ex As Exception

        End Try

        If Sampling_Status = True Then
            If Chk_2ndMVF.Checked = True Then
                Chk_1stMVF.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Binds the first table of gFullAsText to a hidden navigator grid. It then writes headers and
    ''' values cell by cell and pastes the whole grid over the data area before formatting the
    ''' sheet.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()

        Dim frmNav As New FrmNavigate
        Dim m_Frm As FrmNavigate = frmNav
        If gFullAsText.Tables(0).Rows.Count <> 0 Then
            frmNav.DataGridView1.DataSource = gFullAsText.Tables(0)
        End If
        ' An empty table is never bound, so the grid count is 0 and the user only sees the
        ' message.
        If frmNav.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmNav.Dispose()
        Else
            Dim newSheets
            ' Inserts the sheet after the active one. Excel then activates the new sheet, so every
            ' later ActiveSheet call targets it.
            newSheets = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            Try
                ' Excel rejects some names, such as a duplicate sheet name. The Catch then takes a
                ' name from ListOfSheetNames instead.
                Me.SheetFileName = Me.FileName
                Globals.ThisAddIn.Application.ActiveSheet.Name() = Me.SheetFileName
                ShtName.Add(Me.SheetFileName)
            Catch ex As Exception
                Me.SheetFileName = ListOfSheetNames(Me.FileName)
                Globals.ThisAddIn.Application.ActiveSheet.Name() = Me.SheetFileName
                ShtName.Add(Me.SheetFileName)
            End Try
            Dim j As Integer

            For j = 0 To gFullAsText.Tables(0).Columns.Count - 1
                ' Row 1 holds the column names, so each data row r goes to Excel row r + 2.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = gFullAsText.Tables(0).Columns.Item(j).ToString
            Next

            Dim r As Integer
            For r = 0 To frmNav.DataGridView1.Rows.Count - 1
                Dim TempString As String
                TempString = Nothing
                Try
                    For j = 0 To frmNav.DataGridView1.Columns.Count - 1
                        Try
                            TempString = frmNav.DataGridView1.Rows(r).Cells(j).Value.ToString()
                            ' A value containing "." is reformatted with "{0:n}" both in the grid
                            ' and on the sheet. For example, "1234.5" becomes "1,234.50" under an
                            ' en-US culture. A null cell throws on ToString, and the outer Catch
                            ' writes the raw Value.
                            If TempString.Contains(".") Then
                                Try
                                    Dim ValueString As Decimal = CDec((TempString))
                                    frmNav.DataGridView1.Rows(r).Cells(j).Value = String.Format("{0:n}", ValueString)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, j + 1) = frmNav.DataGridView1.Rows(r).Cells(j).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, j + 1) = frmNav.DataGridView1.Rows(r).Cells(j).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, j + 1) = frmNav.DataGridView1.Rows(r).Cells(j).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, j + 1) = frmNav.DataGridView1.Rows(r).Cells(j).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next

            Dim m_excel = Globals.ThisAddIn.Application.ActiveSheet         'Define Active Sheet in Excel
            Dim MissingValue As Object = System.Reflection.Missing.Value    'To handle the error messages due to Missing value parameters during the Code
            With m_excel
                .Range("A1", MissingValue).EntireRow.Font.Bold = True
                frmNav.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                frmNav.DataGridView1.SelectAll()
                ' Copies every grid cell without headers and pastes it from A2 across ColumnCount
                ' columns and down to row RowCount + 1, so 10 rows end at row 11. The paste
                ' overwrites the values written cell by cell above.
                Dim clpT As String = TryCast(frmNav.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clpT, TextDataFormat.UnicodeText)
                .Range("A2:" & GlobalVariable1.ConvertToLetter((frmNav.DataGridView1.ColumnCount)) & CStr(frmNav.DataGridView1.RowCount + 1), MissingValue).Select()
                .Paste()
                Clipboard.Clear()
            End With
            releaseObject1(m_excel)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            ' Columns F:G and B:G are formatted by fixed letters, whatever width the table has.
            Globals.ThisAddIn.Application.Columns("F:G").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:G").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            ' Selecting row 2 before FreezePanes freezes only the header row.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            ' Closes this form, then hides and disposes the temporary navigator form.
            Me.Close()
            frmNav.Hide()
            frmNav.Dispose()
            m_Frm = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub
End Class
