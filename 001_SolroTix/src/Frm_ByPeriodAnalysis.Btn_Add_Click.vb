' Handles the Add button of a period (aging) analysis form inside an Excel add-in. The handler
' checks the interval grid and aging field, then copies the form inputs into shared global
' variables and their audit-log copies, including a WHERE clause built from the filter options. It
' then calls FrmResultsEarlyBinding and, when that returns True and cDs.Tables(0) has rows, calls
' Load_to_Excel_Sheet to write that table to a new worksheet. Load_to_Excel_Sheet reads the same
' cDs, so it only makes sense after FrmResultsEarlyBinding has succeeded. Option Compare Text
' makes string comparisons in the file case-insensitive, such as the checks for "Yes" and
' "Double".
Option Compare Text

Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_GRD.Wincer_GRD
Imports System.Windows
Imports WINCER_GRD

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click

        ' Screen updating and alerts are switched off for the whole run and switched back on in
        ' the outer Finally, so every Exit Sub below still restores them.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        ' Any exception from the count check is swallowed. A zero count shows the message and
        ' exits, and the Finally still runs.
        Try
            If dgIntervals.RowCount = 0 Then
                MessageBox.Show("Please Fill Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' Cp holds the active workbook name, taken before any sheet is added.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If cmbAgFld.SelectedItem Is Nothing Then
            MessageBox.Show("Please Select Aging Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The aging field name is added before the interval checks below, so it stays in
        ' Ary_AddPeriod even when those checks exit.
        Ary_AddPeriod.Add(cmbAgFld.SelectedItem.ToString)

        Try

            EmptyGlobalVariables()  ' Always keep Empty Global Variable as first statement to avoid any crash

            ErrorProvider1.Clear()
            gReActualcond = Nothing
            If dgIntervals.Rows.Count = 0 Then
                tabCtrlAnalysisAging.SelectedIndex = 0
                ErrorProvider1.SetError(dgIntervals, "Please Provide Aging Intervals")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' The label loop below stops one row short of the last row, so a grid with a single
            ' row gives no interval labels; free-interval mode rejects that case.
            If dgIntervals.Rows.Count = 1 And radioFreeInterval.Checked = True Then
                tabCtrlAnalysisAging.SelectedIndex = 0
                ErrorProvider1.SetError(dgIntervals, "Please Provide Aging Intervals")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            Try

                Dim ReIntLabel As String = Nothing
                ' Field names are wrapped in square brackets here, as they appear in the query
                ' text.
                gReFirstFld = "[" & cmbAgFld.Text & "]"
                gmax = Nothing
                gmin = Nothing
                gmin = txtAgMin.Text
                gmax = txtAgMax.Text
                gReSecFld = "[" & CboAgNumFlds.SelectedItem & "]"
                gReMinVal = txtAgMin.Text
                gReMaxVal = txtAgMax.Text
                ' The aging date is stored as a short date string in the current culture's format.
                gReIncrVal = AgingDate.Value.ToShortDateString
                Dim ss As Integer
                ' The last grid row is skipped. With rows "0-30", "31-60" and one final row, Count
                ' is 3, the loop runs for 0 and 1, and the result is "0-30,31-60," before the
                ' trailing comma is trimmed.
                For ss = 0 To dgIntervals.Rows.Count - 2
                    ReIntLabel = ReIntLabel & dgIntervals.Rows(ss).Cells(0).Value.ToString & ","
                Next
                ReIntLabel = ReIntLabel.TrimEnd(",")
                gRePeriodType = ReIntLabel
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = Trim(txtCondition.Text)
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                ' gReintFld is set only for the summary option; otherwise it keeps whatever value
                ' it held after EmptyGlobalVariables.
                If radioAgingSummary.Checked = True Then
                    gReintFld = "summary"
                End If
                ' Trim returns "", and "" = Nothing is True in VB, so an empty box counts as no
                ' condition. Example: OptRange with From 100, To 200 and condition "amt > 0" gives
                ' " WHERE amt > 0 AND  sc_no BETWEEN 100 AND 200". If neither option is checked,
                ' the trimmed condition from above stays in place without "WHERE".
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If

                'Add function details to Audit Log
                EmptyAuditLogVariables()

                ' The audit copies are taken after the condition branches, so the log holds the
                ' final WHERE clause.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMaxVal = gReMaxVal
                ALgReMinVal = gReMinVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgReintFld = gReintFld
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReActualFuncName = "PeriodAnalysis"
                ALgRechkFunc = "PeriodAnalysis"


                ' Only checked items are collected, in list order. An exception partway through
                ' leaves the items collected so far.
                Try
                    Dim n, i As Integer
                    gRESelFld_ToDis = New ArrayList
                    n = Lst_SelInputFld.Items.Count - 1
                    For i = 0 To n
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                GFName = "Period Analysis"  'Pass Current Function name to globalvariable for use in all display forms
                ' With Option Compare Text, "yes" or "YES" also match here.
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If
                Dim frm As New FrmNavigate
                STartProgressBar()
                With frm
                    ' On False the shared error text is shown and the sub exits. On True with zero
                    ' rows, nothing is written, yet the audit entry (count 0) and the success
                    ' message still follow.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                        Else
                            Load_to_Excel_Sheet()
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    EndProgressBar()
                    ' The audit log receives the number of result rows.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                End With
                EndProgressBar()

                MessageBox.Show("Period result added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Exceptions from the query and sheet load end up here, including those rethrown
                ' by Load_to_Excel_Sheet. The cursor and progress bar are reset before the message
                ' is shown.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

        Catch ex As Exception
        End Try
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Toggles every item of the input-field list at once.
        If (Chk_LstSelFldSelAll.Checked = True) Then
            SelectAll(Lst_SelInputFld)
        ElseIf (Chk_LstSelFldSelAll.Checked = False) Then
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub


    'to load datagrid to Excel sheet
    Private Sub Load_to_Excel_Sheet()

        ' The table is bound to a grid on a FrmNavigate instance that is never shown. The grid is
        ' used only to produce clipboard text for pasting into Excel.
        Try
            Dim frm As New FrmNavigate
            With frm

                If cDs.Tables(0).Rows.Count <> 0 Then
                    frm.DataGridView1.DataSource = cDs.Tables(0)
                End If

                If frm.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The new sheet is placed after the active one and becomes active, so each
                ' ActiveSheet reference below targets it.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                Dim NewShtname As String = Nothing
                Try
                    NewShtname = "Period_Analysis"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewShtname
                    Org_SheetName = NewShtname
                Catch ex As Exception
                    ' Adds the current second (0 to 59), for example "Period_Analysis_37". If that
                    ' name is also taken, the outer handler ends the load and passes the error on.
                    NewShtname = "Period_Analysis" & "_" & Now.Second

                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewShtname

                    ' The first sheet name made is kept in Org_SheetName, and later ones go to
                    ' Ary_SheetName.
                    If Org_SheetName = Nothing Then
                        Org_SheetName = NewShtname
                    Else
                        Ary_SheetName.Add(NewShtname)
                    End If
                End Try
                Dim arrNumericFld As New ArrayList
                ' Row 1 gets the column names, and Double columns are remembered for number
                ' formatting. Example: columns Party (String) and Amount (Double) both go to row
                ' 1, but only Amount goes into arrNumericFld.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                    Dim a As String = cDs.Tables(0).Columns(i).DataType.Name.ToString
                    If a = "Double" Then
                        arrNumericFld.Add(cDs.Tables(0).Columns(i).ToString)
                    End If
                Next
                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                Dim dataString As String
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    'Fetch contents of Datagrid to Excel sheet

                    frm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    frm.DataGridView1.SelectAll()
                    ' Headers are left out of the copy because row 1 already has them. The grid's
                    ' UnicodeText content is tab-separated rows that Excel pastes into cells. This
                    ' replaces the user's clipboard, which is cleared after the paste.
                    dataString = TryCast(frm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(dataString, TextDataFormat.UnicodeText)

                    ' The target starts at A2 and ends at the column ConvertToLetter gives for the
                    ' column count, in row RowCount + 1. Example: 5 columns and 10 rows give
                    ' "A2:E11".
                    .Range("A2" & ":" & ConvertToLetter(CInt(frm.DataGridView1.ColumnCount)) & frm.DataGridView1.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Row 2 is selected before FreezePanes so the header row above it stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).select

                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                ' Each Double column's header is found in row 1 by exact, case-insensitive
                ' whole-cell match. Its address goes through REMOVEALPHA with "2" appended to
                ' select a row-2 cell, and that whole column is right-aligned in Comma style. A
                ' failure skips only that column.
                For n As Integer = 0 To arrNumericFld.Count - 1
                    Dim cname As String = arrNumericFld.Item(n).ToString
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                        With Globals.ThisAddIn.Application.Selection
                            .Find(What:=cname & "", After:= _
                                Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                        End With
                        Dim Addr As String = Globals.ThisAddIn.Application.Selection.Address
                        Addr = REMOVEALPHA(Addr)
                        Globals.ThisAddIn.Application.ActiveSheet.Range(Addr & "2").Select
                        Globals.ThisAddIn.Application.Selection.EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
                    Catch ex As Exception
                    End Try
                Next

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                ' The numeric pass right-aligned whole columns, header cells included, so row 1 is
                ' centered and bolded again afterwards.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' The hidden form has done its job as a clipboard source and is disposed here.
                frm.Hide()
                frm.Dispose()
            End With
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            ' Rethrows with the original stack, so the Add handler's catch shows the message.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Releases the worksheet COM wrapper. Setting obj to Nothing only clears this ByVal copy, and
    ''' GC.Collect runs in Finally whether or not the release throws.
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
End Class
