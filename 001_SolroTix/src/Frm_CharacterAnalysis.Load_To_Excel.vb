' Runs the character-analysis dialog and writes its result table to a new worksheet in the active
' Excel workbook. The Load handler resets shared report globals, fills the amount-column combo and
' the field list, and fixes the initial state of the filter checkboxes. The CheckedChanged and
' Click handlers then keep each text box and group in step with its checkbox or radio button.
' Load_To_Excel reads the first table of cDs through a FrmNavigate grid, writes it to a new sheet,
' formats that sheet, and closes this form. Option Compare Text makes the `=` string tests here
' case-insensitive, so a Tag of "C" or an eLambda_Status of "true" also matches.
Option Compare Text
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub chk_BeginsWith_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BeginsWith.CheckedChanged
        If chk_BeginsWith.Checked = True Then
            tb_BeginsWith.Enabled = True
        Else
            tb_BeginsWith.Enabled = False
        End If

    End Sub

    Private Sub chk_EndsWith_CheckedChanged(sender As Object, e As EventArgs) Handles chk_EndsWith.CheckedChanged
        If chk_EndsWith.Checked = True Then
            tb_EndsWith.Enabled = True
        Else
            tb_EndsWith.Enabled = False
        End If
    End Sub

    Private Sub chk_ContainsWith_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ContainsWith.CheckedChanged
        If chk_ContainsWith.Checked = True Then
            tb_ContainsWith.Enabled = True
        Else
            tb_ContainsWith.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' QuickTip stays "Character" unless BI mode is off and sampling is on, which gives "Analysis -
    ''' Character ".
    ''' </summary>
    Private Sub Frm_CharacterAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Character"
        Else
            If Sampling_Status = True Then
                QuickTip = "Analysis - Character "
            Else
                QuickTip = "Character"
            End If
        End If

        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"
        Try
            ' Setting Rb_ExcelSheet.Checked raises Rb_ExcelSheet_CheckedChanged, and that handler
            ' exits at once in sampling mode, so no location dialog appears here.
            If Sampling_Status = True Then
                btn_OK.Text = "Sample"
                Rb_ExcelSheet.Checked = True
                Grp_ResultOption.Visible = False
            Else
                btn_OK.Text = "OK"
                Rb_ResultForm.Checked = True
            End If
        Catch ex As Exception
        End Try
        Dim intLoopCnt1 As Integer
        Try
            For intLoopCnt1 = 0 To gCFStr.Count - 1
                cmb_AmountColumn.Items.Add(gCFStr(intLoopCnt1))
            Next intLoopCnt1
            ' If gCFStr is empty, SelectedIndex = 0 throws ArgumentOutOfRangeException, which the
            ' empty Catch swallows and leaves the combo with no selection.
            cmb_AmountColumn.SelectedIndex = 0
        Catch ex As Exception
        End Try
        rad_OR.Checked = True
        rad_AND.Checked = False
        chk_BeginsWith.Checked = False
        chk_EndsWith.Checked = False
        chk_ContainsWith.Checked = False
        ' The text boxes are disabled directly because setting an already-False checkbox to False
        ' raises no CheckedChanged, so the checkbox handlers would not run.
        tb_BeginsWith.Enabled = False
        tb_EndsWith.Enabled = False
        tb_ContainsWith.Enabled = False
        Try
            For IntLoopCnt As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(IntLoopCnt).ToString)
            Next
            ' A change of state raises Chk_LstSelFldSelAll_CheckedChanged, which passes the
            ' freshly filled list to SelectAll.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Outside sampling mode this check fires Rb_ExcelSheet_CheckedChanged, which opens
        ' Frm_ExcelSheet_Location during load unless Chk_3DReports is checked.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        EmptyGlobalVariables()
    End Sub


    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' No help is shown while Svr_sCAAT_Active is True; only BI sampling uses the
        ' Character_Sampling topic, and every other case opens CharacterAnalysis.html.
        If Svr_sCAAT_Active = False Then
            If Sampling_Status = True Then
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Character_Sampling.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CharacterAnalysis.html")
                End If
            Else
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CharacterAnalysis.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CharacterAnalysis.html")
                End If
            End If
        End If
    End Sub


    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim oFrmAnaliticalFilter As New FrmAnaliticalFilter
        oFrmAnaliticalFilter.ShowDialog()
        ' The condition comes from the global gSoAPAnalyticalFilter after the modal dialog
        ' returns, not from the dialog object, which is disposed only afterwards.
        txtCondition.Text = gSoAPAnalyticalFilter
        oFrmAnaliticalFilter.Dispose()
    End Sub

    Private Sub Load_To_Excel()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim oFrm2 As New FrmNavigate
        Dim oFRMNavHnd As FrmNavigate = oFrm2
        ' The table is bound only when it has rows, so an empty table leaves the grid at RowCount
        ' 0 and the method takes the message branch.
        If cDs.Tables(0).Rows.Count <> 0 Then
            oFrm2.DataGridView1.DataSource = cDs.Tables(0)
        End If
        Dim IntRowCnt As Integer, IntColCnt As Integer, strSheetName As String
        If oFrm2.DataGridView1.RowCount = 0 Then
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim sheet1 As Object
            ' The second argument of Worksheets.Add is After, so the new sheet is placed after the
            ' active sheet and becomes the active sheet used by every later step.
            sheet1 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), , )
            strSheetName = "CharAnalysis_Sampling"
            Try
                ' If ListOfSheetNames or the rename throws, the sheet keeps the name Excel gave
                ' it.
                Dim tmpSheetName As String = ListOfSheetNames(strSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = tmpSheetName
            Catch
            End Try
            For IntColCnt = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, IntColCnt + 1) = cDs.Tables(0).Columns(IntColCnt).ToString
            Next
            Dim data_grid_numeric_columns As New ArrayList()
            Try
                For Each Col As DataGridViewColumn In oFrm2.DataGridView1.Columns
                    ' Grid indices are recorded so these columns can be right-aligned later; a
                    ' Nothing Tag compares as an empty string and is not added.
                    If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                        data_grid_numeric_columns.Add(Col.Index)
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Grid row 0 goes to Excel row 2 because row 1 holds the headers, and columns shift by
            ' one because Excel counts from 1.
            For IntRowCnt = 0 To oFrm2.DataGridView1.Rows.Count - 1
                Dim tmp As String = Nothing
                For IntColCnt = 0 To oFrm2.DataGridView1.Columns.Count - 1
                    Try
                        tmp = oFrm2.DataGridView1.Rows(IntRowCnt).Cells(IntColCnt).Value.ToString
                        tmp = tmp.Replace(ControlChars.Cr, "")
                        ' A value with a dot, such as "1234.5", is parsed as Decimal and written
                        ' as "{0:n}", giving "1,234.50" in a culture with comma grouping and two
                        ' decimals. Text such as "a.b" fails CDec and falls to the Catch, which
                        ' writes the raw value. A Nothing value throws on ToString and goes the
                        ' same way.
                        If tmp.Contains(".") Then
                            Dim tmp_str As Decimal = CDec(tmp)
                            oFrm2.DataGridView1.Rows(IntRowCnt).Cells(IntColCnt).Value = String.Format("{0:n}", tmp_str)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(IntRowCnt + 2, IntColCnt + 1) = oFrm2.DataGridView1.Rows(IntRowCnt).Cells(IntColCnt).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(IntRowCnt + 2, IntColCnt + 1) = oFrm2.DataGridView1.Rows(IntRowCnt).Cells(IntColCnt).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(IntRowCnt + 2, IntColCnt + 1) = oFrm2.DataGridView1.Rows(IntRowCnt).Cells(IntColCnt).Value
                    End Try
                Next
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1", Type.Missing).EntireRow.Font.Bold = True
            oFrm2.DataGridView1.SelectAll()
            oFrm2.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' The whole grid is copied as tab-separated text without headers, with carriage
            ' returns removed. That text is pasted over the block the loop above has already
            ' filled. The IIf condition is the constant False, so UnicodeText is always chosen.
            Dim s As String = TryCast(oFrm2.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            s = s.Replace(ControlChars.Cr, "")
            Clipboard.SetText(s, IIf(False, TextDataFormat.Text, TextDataFormat.UnicodeText))

            ' The paste target starts at A2 and ends at the column letter ConvertToLetter returns
            ' for the column count, in row RowCount + 1.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & ConvertToLetter(oFrm2.DataGridView1.ColumnCount) & oFrm2.DataGridView1.RowCount + 1, Type.Missing).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            Clipboard.Clear()
            releaseObject1(Globals.ThisAddIn.Application.ActiveSheet)


            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

            ' Selecting row 2 before setting FreezePanes freezes everything above it, so the
            ' header row stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Try
                Dim i As Integer
                For i = 0 To data_grid_numeric_columns.Count - 1
                    ' The stored grid index is raised by one to give the 1-based Excel column
                    ' number.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(data_grid_numeric_columns.Item(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next i
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Catch ex As Exception

            End Try
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim tmpString As String = Nothing
                ' Despite its name, endrow is a column number: the loop reads the header cells in
                ' columns 50 down to 1 and ignores any column beyond 50.
                Dim endrow As Integer = 50
                Do
                    tmpString = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, endrow).Value
                    Try
                        ' String.Contains is ordinal and is not affected by Option Compare Text,
                        ' so only the exact case "Perc" matches. An empty header gives Nothing,
                        ' which throws here and is caught by the inner Try, so the loop moves on
                        ' to the next column.
                        If tmpString.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, endrow).Select()
                            Dim tmpFindAdd As Object = Globals.ThisAddIn.Application.Selection.Address
                            tmpFindAdd = REMOVEALPHA(tmpFindAdd)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & tmpFindAdd & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception
                    End Try
                    endrow -= 1
                Loop While endrow >= 1
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception

            End Try
            ' The new sheet's name is kept in SecondarySheetName before the form closes and
            ' EnableDisableMenuAfterExcelView runs.
            SecondarySheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            oFRMNavHnd = Nothing
            Me.Close()
            EnableDisableMenuAfterExcelView()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If
    End Sub

    ''' <summary>
    ''' Errors from ReleaseComObject are swallowed, and GC.Collect runs in Finally whether or not
    ''' the release succeeded. Setting obj to Nothing clears only this ByVal copy, not the caller's
    ''' reference.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' This handler is wired to Click rather than CheckedChanged, and it shows exactly one of
    ''' Grp_With and Grp_Contains.
    ''' </summary>
    Private Sub Rb_With_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_With.Click
        If Rb_With.Checked = True Then
            Grp_With.Visible = True
            Grp_Contains.Visible = False
        ElseIf Rb_Contains.Checked = True Then
            Grp_With.Visible = False
            Grp_Contains.Visible = True
        End If
    End Sub

    Private Sub Rb_Contains_Click(sender As Object, e As EventArgs) Handles Rb_Contains.Click
        If Rb_Contains.Checked = True Then
            Grp_Contains.Visible = True
            Grp_With.Visible = False
            ' Checking chk_ContainsWith runs its handler, which enables tb_ContainsWith. The
            ' checkbox is then disabled so "contains" cannot be switched off while this mode is
            ' active.
            chk_ContainsWith.Checked = True
            chk_ContainsWith.Enabled = False
            chk_BeginsWith.Checked = False
            chk_EndsWith.Checked = False
            tb_BeginsWith.Text = ""
            tb_EndsWith.Text = ""
        ElseIf Rb_With.Checked = True Then
            Grp_Contains.Visible = False
            Grp_With.Visible = True
            ' Unchecking chk_ContainsWith disables tb_ContainsWith through its handler. The begins
            ' and ends checkboxes keep whatever state they had.
            chk_ContainsWith.Checked = False
            chk_ContainsWith.Enabled = False
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking. Only checking while Chk_3DReports
        ' is off and sampling is off opens the location dialog.
        If Chk_3DReports.Checked = True Then
            Exit Sub
        End If
        If Rb_ExcelSheet.Checked = True Then
            If Sampling_Status = True Then
                Exit Sub
            Else
                Dim OFrm As New Frm_ExcelSheet_Location
                OFrm.ShowDialog()
                OFrm.Dispose()
            End If
        ElseIf Rb_ResultForm.Checked = True Then
            Exit Sub
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog as soon as it closes.
        Using oFrm_TipOftheDay As New Frm_TipOftheDay
            oFrm_TipOftheDay.ShowDialog()
        End Using
    End Sub
End Class
