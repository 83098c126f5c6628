' Collects numeric fields to summarise with average, minimum and maximum (plus an optional
' percentage spread), optional group-by fields, a filter expression and a row range, and turns
' them into SQL fragments held in shared globals. Load fills the field lists from the global field
' collections. OK then either runs a single analysis or, when eLambda_Status is "True", repeats it
' for each listed workbook and worksheet through eLambda_Sum_Function. Each run clears the
' globals, rebuilds the fragments and their audit-log copies, closes the form and calls
' FrmResultsEarlyBinding. Results are then shown in FrmNavigate or copied into a new saved
' workbook.
Option Compare Text
Option Explicit On

Imports Microsoft.Win32
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Imports SolroTix.ExtensionMethods


Public Class FrmAnalysisTotal

  ''' <summary>
  ''' Name used to save the exported workbook; the single-run path later reactivates that workbook
  ''' by this name.
  ''' </summary>
  Dim NewFileName As String = Nothing
  Dim SheetFileName As String = Nothing
  ''' <summary>
  ''' Name of the workbook that was active before export, so it can be reactivated to delete the
  ''' sheets left over from export.
  ''' </summary>
  Dim Cp As String = Nothing

  ''' <summary>
  ''' Fills three lists: group-by candidates, fields to aggregate (numeric, then money) and the
  ''' display fields. Exceptions are swallowed, so a failure can leave a list partly filled.
  ''' </summary>
  Private Sub FrmAnalysisTotal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If eCAAT_BI_SelectState = True Then
      QuickTip = "Average/ Min. /Max."
    Else
      QuickTip = "Average/ Min. /Max."
    End If
    Try
      Stylize(Me)
      OptAll.Checked = True
      ' Only numeric fields decide this; money fields alone do not keep the form open.
      If gCFNum.Count = 0 Then
        MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
        Exit Sub
      End If
      ''Changes 14.10.2019
      If gCFAllFields.Count = gCFOrderFields.Count Then
        ' When the ordered list has as many entries as all fields, group-by candidates follow the
        ' ordered list; otherwise they follow the full list's order.
        For i As Integer = 0 To gCFAllFields.Count - 1
          lstGrpSelFlds.Items.Add(gCFOrderFields(i))
        Next
      Else
        For i As Integer = 0 To gCFAllFields.Count - 1
          lstGrpSelFlds.Items.Add(gCFAllFields(i))
        Next
      End If
      For i As Integer = 0 To gCFNum.Count - 1
        lstSelFlds.Items.Add(gCFNum(i))
      Next
      For i As Integer = 0 To gCFMoney.Count - 1
        lstSelFlds.Items.Add(gCFMoney(i))
      Next
    Catch ex As Exception
    End Try
    Try
      ' The display list always comes from the ordered fields. Setting Select All next raises its
      ' CheckedChanged handler, which checks every item.
      For i As Integer = 0 To gCFOrderFields.Count - 1
        Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
      Next i
      Chk_LstSelFldSelAll.Checked = True
    Catch ex As Exception
    End Try
    ' Multi-workbook mode forces sheet output; checking the option raises
    ' Rb_ExcelSheet_CheckedChanged, which opens the location dialog from Load.
    If eLambda_Status = "True" Then
      Rb_ExcelSheet.Checked = True
    End If
  End Sub
  ''' <summary>
  ''' Turns screen updating and alerts back on in case an earlier run left them off, and clears the
  ''' template-modified flag.
  ''' </summary>
  Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
    SavedTemplate_ModifiedStatus = "False"
    Globals.ThisAddIn.Application.ScreenUpdating = True
    Globals.ThisAddIn.Application.DisplayAlerts = True
    Close()
    GC.Collect()
  End Sub
  Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
    If Chk_LstSelFldSelAll.Checked Then
      SelectAll(Lst_SelInputFld)
    Else
      UnSelectAll(Lst_SelInputFld)
    End If
  End Sub
  ''' <summary>
  ''' Two modes: multi-workbook processing, or a single run on the current data that may first
  ''' replace the selected saved-template row.
  ''' </summary>
  Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
    ''Added 01.10.2017
    If eLambda_Status = "True" Then
      eLambda_Sum_Function()
    Else
      Try
        If SavedTemplate_UpdateStatus = "True" Then
          SavedTemplate_ModifiedStatus = "True"
          Delete_SavedTemplate_SelectedRow()
        End If
      Catch ex As Exception
      End Try
      ' Clears fragments from any previous analysis so they cannot leak into this query; the
      ' condition is reset separately.
      EmptyGlobalVariables()
      gReActualcond = Nothing
      Try
        gReFirstFld = Nothing
        gReSecFld = Nothing
        Dim selected_coloums As Integer = 0
        Dim k As Integer
        ' Works as a flag: any checked field sets it to 1, and none means the user is prompted and
        ' nothing runs.
        For k = 0 To lstSelFlds.Items.Count - 1
          If lstSelFlds.GetItemChecked(k) = True Then
            selected_coloums = 1
          End If
        Next
        If Not selected_coloums = 1 Then
          MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
          [Show]()
          Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
          Exit Sub
        End If
        ' For export to a new workbook, both a save location and a workbook name must already be
        ' set, or the run stops here.
        If Rb_ExcelSheet.Checked Then
          If ExcelSheetLoc_NewWB = "New_WB" Then
            If ExcelSheetLoc_WBLocation = Nothing Then
              MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
              Exit Sub
            End If
            If ExcelSheetLoc_WBName = Nothing Then
              MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
              Exit Sub
            End If
          End If
        End If
        gCFStatsFldsNum.Clear()
        Dim i As Integer = 0
        ' Builds the select list per checked field. For field Amt without MVF it adds "Avg([Amt])
        ' as [Avg_Amt],Min([Amt]) as [Min_Amt],Max([Amt]) as [Max_Amt],". With MVF it also adds
        ' (Max-Min)*100/Max as [MVF_Amt]; min 20 and max 80 give 60*100/80 = 75.
        For i = 0 To lstSelFlds.Items.Count - 1
          If lstSelFlds.GetItemChecked(i) = True Then
            If Chk_MVF.Checked = True Then
              gReFirstFld = gReFirstFld & ("Avg([" & lstSelFlds.Items(i).ToString & "]) as [Avg_" & lstSelFlds.Items(i).ToString + "],Min([" & lstSelFlds.Items(i).ToString & "]) as [Min_" & lstSelFlds.Items(i).ToString + "],Max([" & lstSelFlds.Items(i).ToString & "]) as [Max_" & lstSelFlds.Items(i).ToString + "],((Max([" & lstSelFlds.Items(i).ToString & "]) - Min([" & lstSelFlds.Items(i).ToString & "])) * 100 / Max([" & lstSelFlds.Items(i).ToString & "])) as [MVF_" & lstSelFlds.Items(i).ToString + "],")
            Else
              gReFirstFld = gReFirstFld & ("Avg([" & lstSelFlds.Items(i).ToString & "]) as [Avg_" & lstSelFlds.Items(i).ToString + "],Min([" & lstSelFlds.Items(i).ToString & "]) as [Min_" & lstSelFlds.Items(i).ToString + "],Max([" & lstSelFlds.Items(i).ToString & "]) as [Max_" & lstSelFlds.Items(i).ToString + "],")
            End If
            ' gReMinVal collects bracketed names such as "[Amt],[Qty],", while gCFStatsFldsNum
            ' keeps the plain names.
            gReMinVal = gReMinVal & ("[" & lstSelFlds.Items(i).ToString & "],")
            gCFStatsFldsNum.Add(lstSelFlds.Items(i).ToString)
          End If
        Next
        ' Drops the trailing comma; the check above ensured at least one field was added.
        gReMinVal = gReMinVal.Substring(0, gReMinVal.Length - 1)
        If gReFirstFld = Nothing Then
          Exit Sub
        Else
          gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
        End If
        ' Group-by columns are joined the same way; gReSecFld stays Nothing when no grouping is
        ' chosen.
        For i = 0 To lstGrpSelFlds.Items.Count - 1
          If lstGrpSelFlds.GetItemChecked(i) = True Then
            gReSecFld = gReSecFld & ("[" & lstGrpSelFlds.Items(i).ToString & "],")
          End If
        Next
        If Not gReSecFld = Nothing Then
          gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
        End If
        ' Four cases build the WHERE clause. With a range of 1 to 500 and condition "Amt > 0" it
        ' becomes " WHERE Amt > 0 AND  sc_no BETWEEN 1 AND 500". With All selected and no text,
        ' both values are Nothing and no WHERE is added. gReCondtoDisp only ever holds the user's
        ' text.
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = Trim(txtCondition.Text)
        ' Range bounds are recorded even when All is selected.
        gReRngFrom = txtFrom.Text
        gReRngTo = txtTo.Text
        If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
          gReCondtoDisp = Nothing
          gReActualcond = Nothing
        ElseIf OptAll.Checked And Not Trim(txtCondition.Text) = Nothing Then
          gReCondtoDisp = Trim(txtCondition.Text)
          gReActualcond = " WHERE " & Trim(txtCondition.Text)
        ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
          gReCondtoDisp = Trim(txtCondition.Text)
          gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
        ElseIf OptRange.Checked And Not Trim(txtCondition.Text) = Nothing Then
          gReCondtoDisp = Trim(txtCondition.Text)
          gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
        End If
        ' A field cannot be both grouped and aggregated. This check runs after the fragments are
        ' built, so the globals stay filled when it exits.
        For i = 0 To lstGrpSelFlds.Items.Count - 1
          If lstGrpSelFlds.GetItemChecked(i) = True Then
            If lstSelFlds.CheckedItems.Contains(lstGrpSelFlds.Items(i)) Then
              MessageBox.Show("Cannot Group By Field " & lstGrpSelFlds.Items(i).ToString & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
              ' Resetting DialogResult keeps a modally shown form from closing on this exit.
              DialogResult = DialogResult.None
              Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
              Exit Sub
            End If
          End If
        Next
        AddGroupByFieldsPost(lstGrpSelFlds)
        System.Windows.Forms.Application.DoEvents()
        ' Audit-log copies are taken only after the fragments are final, all tagged with the
        ' function name "Total".
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReintFld = gReintFld
        ALgReRngFrom = gReRngFrom
        ALgReRngTo = gReRngTo
        ALgReMinVal = gReMinVal
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "Total"
        ALgRechkFunc = "Total"
        Try
          ' Display fields for the result are the checked items of the input-field list, held in a
          ' fresh list.
          gRESelFld_ToDis = New ArrayList
          For i = 0 To Lst_SelInputFld.Items.Count - 1
            If Lst_SelInputFld.GetItemChecked(i) = True Then
              gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
            End If
          Next
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayFormulaBar = True
        ' The form closes before the query runs; the rest of this handler still executes.
        Close()
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        GFName = "Total"
        ' Records the source workbook before export copies sheets out of it.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' In template mode the step is only logged, and no query runs.
        If eCTemp = "Yes" Then
          temp_GFunName = "Totals- Sum"
          AddTo_TemplateLog(1)
        Else
          Dim report As New FrmNavigate
          ''Disply The Resulted Values using Filter Data Values
          report.DataGridView1.DataSource = Nothing
          STartProgressBar()
          With report
            ' The query runs only when Svr_sCAAT_Active is False; otherwise the report is shown
            ' directly.
            If Not Svr_sCAAT_Active Then
              ' A False result means the query failed: the error text is shown and the run ends.
              If FrmResultsEarlyBinding() Then
                ' Exit Try leaves the outer Try, skipping the report and going straight to the
                ' final cursor, alert and screen-updating restore.
                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                  Close()
                  Exit Try
                Else
                  ' An empty first result table ends the run without showing the grid.
                  If cDs.Tables(0).Rows.Count = 0 Then ''112020
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                  Else
                    ''Export To Excel- NEw Workkbook
                    If Rb_ExcelSheet.Checked Then   ''Export To New WorkBoo' That Resulted Value
                      ' The lists are cleared before LoadClassify and ExportToExcel. Afterwards
                      ' this code treats AryClassifyFld as names of sheets to copy and
                      ' AryClassifyDel as names of sheets to delete from the source workbook.
                      AryClassifyFld.Clear()
                      AryClassifyDel.Clear()
                      Globals.ThisAddIn.Application.DisplayAlerts = False
                      Globals.ThisAddIn.Application.ScreenUpdating = False
                      .LoadClassify()
                      .ExportToExcel()
                      Try
                        If ExcelSheetLoc_NewWB = "New_WB" Then
                          Dim Str_WbLocatin As String = ExcelSheetLoc_WBLocation
                          NewFileName = ExcelSheetLoc_WBName
                          ' One or two sheets are copied. Sheets(...).Copy with no destination
                          ' creates a new workbook that becomes active, and SaveAs then saves it.
                          Select Case AryClassifyFld.Count
                            Case 1
                              Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                              Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                              Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                            Case 2
                              Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                              Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                              Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                          End Select
                          ChDir(Str_WbLocatin)
                          ' Location and name are joined without a separator, so the location must
                          ' end with one. xlOpenXMLWorkbook saves in the .xlsx format.
                          Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Str_WbLocatin + NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                        End If
                      Catch ex As Exception
                        ' On a copy or save failure, alerts and screen updating are restored
                        ' before leaving, since they were switched off above.
                        EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                      End Try
                      Try
                        If ExcelSheetLoc_NewWB = "New_WB" Then
                          ' Returns to the source workbook to delete the leftover sheets, with
                          ' alerts off to suppress Excel's delete prompt, then switches to the new
                          ' workbook.
                          Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                          For i = 0 To AryClassifyDel.Count - 1
                            Dim FldnamesDel As String = Nothing
                            FldnamesDel = AryClassifyDel(i).ToString
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(FldnamesDel).Delete()
                          Next
                          Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                        End If
                      Catch ex As Exception
                      End Try
                      ' The export path ends here, without showing the grid or writing the audit
                      ' log.
                      EndProgressBar()
                      Globals.ThisAddIn.Application.DisplayAlerts = True
                      Globals.ThisAddIn.Application.ScreenUpdating = True
                      Exit Sub
                    End If
                  End If
                  ''Export To Excel- NEw Workkbook
                End If
              Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
              End If
              ' The audit log records the result row count only when results go to the grid.
              AddToAuditLog(cDs.Tables(0).Rows.Count)
            End If
            EndProgressBar()
            ' DoubleBuffered is an extension from SolroTix.ExtensionMethods; the report is shown
            ' modally and disposed once closed.
            report.DataGridView1.DoubleBuffered(True)
            .ShowDialog()
            .Dispose()
          End With
        End If
      Catch ex As Exception
        ' Any failure in the run closes the form, restores Excel's display state and shows
        ' WINCER_Err_Msg.
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        EndProgressBar()
        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Exit Sub
      End Try
      Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
      Globals.ThisAddIn.Application.DisplayAlerts = True
      Globals.ThisAddIn.Application.ScreenUpdating = True
    End If
  End Sub

  Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
    ' Opens the help file at the topic for this analysis.
    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AverageMinimumMaximum.html")
  End Sub

  ''' <summary>
  ''' Opens the filter builder modally and then copies gSoAPAnalyticalFilter into the condition box.
  ''' This happens however the builder was closed.
  ''' </summary>
  Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
    Dim mExpressn As New FrmAnaliticalFilter()
    mExpressn.ShowDialog()
    txtCondition.Text = gSoAPAnalyticalFilter
    mExpressn.Dispose()
  End Sub

  Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles OptAll.CheckedChanged
    txtFrom.Enabled = False
    txtTo.Enabled = False
  End Sub

  ''' <summary>
  ''' Limits both bounds to gCFTotalRows and defaults to the whole range; with 1200 rows, From
  ''' becomes 1 and To 1200.
  ''' </summary>
  Private Sub optRange_CheckedChanged(sender As Object, e As EventArgs) Handles OptRange.CheckedChanged
    txtFrom.Enabled = True
    txtTo.Enabled = True
    txtFrom.Maximum = gCFTotalRows
    txtFrom.Text = 1
    txtTo.Maximum = gCFTotalRows
    txtTo.Text = gCFTotalRows
  End Sub

  Private Sub ChkSelectAll1_CheckedChanged(sender As Object, e As EventArgs)

  End Sub

  Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
    If ChkSelectAll.Checked Then
      SelectAll(lstSelFlds)
    Else
      UnSelectAll(lstSelFlds)
    End If
  End Sub

  ''' <summary>
  ''' The location dialog opens every time sheet output becomes checked, including the check made in
  ''' Load.
  ''' </summary>
  Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
    If Rb_ExcelSheet.Checked Then
      Dim Frm_ExcelSheet_Location As New Frm_ExcelSheet_Location
      Frm_ExcelSheet_Location.ShowDialog()
      Frm_ExcelSheet_Location.Dispose()
    Else
      If Rb_ResultForm.Checked Then
      End If
    End If
  End Sub

  Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
    ' Using disposes the tip form once it closes.
    Using Frm_TipOftheDay As New Frm_TipOftheDay
        Frm_TipOftheDay.ShowDialog()
    End Using
  End Sub
  ''' <summary>
  ''' Multi-workbook version of the OK path. It validates and builds the fragments the same way, but
  ''' without the MVF column. It then runs the analysis once per listed worksheet in each listed
  ''' workbook, with alerts and screen updating off for the whole run.
  ''' </summary>
  Private Sub eLambda_Sum_Function()
    Globals.ThisAddIn.Application.DisplayAlerts = False
    Globals.ThisAddIn.Application.ScreenUpdating = False
    EmptyGlobalVariables()
    gReActualcond = Nothing
    Try
      gReFirstFld = Nothing
      gReSecFld = Nothing
      Dim selected_coloums As Integer = 0
      Dim k As Integer
      For k = 0 To lstSelFlds.Items.Count - 1
        If lstSelFlds.GetItemChecked(k) = True Then
          selected_coloums = 1
        End If
      Next
      If Not selected_coloums = 1 Then
        MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        [Show]()
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Exit Sub
      End If
      If Rb_ExcelSheet.Checked Then
        If ExcelSheetLoc_NewWB = "New_WB" Then
          If ExcelSheetLoc_WBLocation = Nothing Then
            MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
          End If
          If ExcelSheetLoc_WBName = Nothing Then
            MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
          End If
        End If
      End If
      gCFStatsFldsNum.Clear()
      Dim i As Integer = 0
      For i = 0 To lstSelFlds.Items.Count - 1
        If lstSelFlds.GetItemChecked(i) = True Then
          ' Only average, minimum and maximum are built here, whether or not Chk_MVF is checked.
          gReFirstFld = gReFirstFld & ("Avg([" & lstSelFlds.Items(i).ToString & "]) as [Avg_" & lstSelFlds.Items(i).ToString + "],Min([" & lstSelFlds.Items(i).ToString & "]) as [Min_" & lstSelFlds.Items(i).ToString + "],Max([" & lstSelFlds.Items(i).ToString & "]) as [Max_" & lstSelFlds.Items(i).ToString + "],")
          gReMinVal = gReMinVal & ("[" & lstSelFlds.Items(i).ToString & "],")
          gCFStatsFldsNum.Add(lstSelFlds.Items(i).ToString)
        End If
      Next
      gReMinVal = gReMinVal.Substring(0, gReMinVal.Length - 1)
      If gReFirstFld = Nothing Then
        Exit Sub
      Else
        gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)
      End If
      For i = 0 To lstGrpSelFlds.Items.Count - 1
        If lstGrpSelFlds.GetItemChecked(i) = True Then
          gReSecFld = gReSecFld & ("[" & lstGrpSelFlds.Items(i).ToString & "],")
        End If
      Next
      If Not gReSecFld = Nothing Then
        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
      End If
      gReCondtoDisp = Trim(txtCondition.Text)
      gReActualcond = Trim(txtCondition.Text)
      gReRngFrom = txtFrom.Text
      gReRngTo = txtTo.Text
      If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
      ElseIf OptAll.Checked And Not Trim(txtCondition.Text) = Nothing Then
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = " WHERE " & Trim(txtCondition.Text)
      ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
      ElseIf OptRange.Checked And Not Trim(txtCondition.Text) = Nothing Then
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
      End If
      For i = 0 To lstGrpSelFlds.Items.Count - 1
        If lstGrpSelFlds.GetItemChecked(i) = True Then
          If lstSelFlds.CheckedItems.Contains(lstGrpSelFlds.Items(i)) Then
            MessageBox.Show("Cannot Group By Field " & lstGrpSelFlds.Items(i).ToString & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = DialogResult.None
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
          End If
        End If
      Next
      AddGroupByFieldsPost(lstGrpSelFlds)
      System.Windows.Forms.Application.DoEvents()
      EmptyAuditLogVariables()
      ALgReFirstFld = gReFirstFld
      ALgReSecFld = gReSecFld
      ALgReintFld = gReintFld
      ALgReRngFrom = gReRngFrom
      ALgReRngTo = gReRngTo
      ALgReMinVal = gReMinVal
      ALgReCondtoDisp = gReCondtoDisp
      ALgReActualcond = gReActualcond
      ALgReActualFuncName = "Total"
      ALgRechkFunc = "Total"
      Try
        gRESelFld_ToDis = New ArrayList
        For i = 0 To Lst_SelInputFld.Items.Count - 1
          If Lst_SelInputFld.GetItemChecked(i) = True Then
            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
          End If
        Next
      Catch ex As Exception
      End Try
      Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
      Globals.ThisAddIn.Application.DisplayFormulaBar = True
      Close()
      Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
      GFName = "Total"
      ' Cp starts as the current workbook and is reset for each workbook processed below.
      Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
      ' Each workbook is activated by its window name. If activation fails, that workbook is
      ' skipped.
      For i = 0 To eLambda_WorkbookNames.Count - 1
        Dim exwb As String = eLambda_WorkbookNames(i).ToString
        Try
          Globals.ThisAddIn.Application.Windows(exwb & "").Activate()
        Catch ex As Exception
          Continue For
        End Try
        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Lists this workbook's worksheet names so requested sheets it lacks can be skipped. GoTo
        ' NextSheet still calls EndProgressBar.
        Dim array_ws As New ArrayList
        Try
          For Each xSheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            array_ws.Add(xSheet.Name)
          Next
        Catch ex As Exception
        End Try
        For Iw As Integer = 0 To eLambda_WorksheetNames.Count - 1
          Dim exws As String = eLambda_WorksheetNames(Iw).ToString
          If array_ws.Contains(exws) Then

          Else
            GoTo NextSheet
          End If
          WINCER_PF.processThread.Show("Loading """ & exws & """ Results...Please Wait")
          ' The sheet name plus "$" goes into tabname before the result query runs for that sheet.
          tabname = exws & "$"
          ' In template mode one log entry is written per sheet, and no query runs.
          If eCTemp = "Yes" Then
            temp_GFunName = "Totals- Sum"
            AddTo_TemplateLog(1)
          Else
            Dim report As New FrmNavigate
            'Disply The Resulted Values using Filter Data Values
            report.DataGridView1.DataSource = Nothing
            With report
              If Not Svr_sCAAT_Active Then
                If FrmResultsEarlyBinding() Then
                  If HarmoniseSheetStatus = "HarmonisedTrue" Then
                    Close()
                    ' Exit Try leaves the outer Try, which ends processing of every remaining
                    ' sheet and workbook.
                    Exit Try
                  Else
                    ' Unlike the single run, an empty result shows a message and moves on to the
                    ' next sheet instead of ending.
                    If cDs.Tables(0).Rows.Count = 0 Then ''112020
                      EndProgressBar()
                      MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                      ''Export To Excel- NEw Workkbook
                      If Rb_ExcelSheet.Checked Then   ''Export To New WorkBoo' That Resulted Value
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        .LoadClassify()
                        .ExportToExcel()
                        Try
                          If ExcelSheetLoc_NewWB = "New_WB" Then
                            Dim Str_WbLocatin As String = ExcelSheetLoc_WBLocation
                            ' Prefixes the name with the sheet name and the 1-based workbook
                            ' position, so sheet Data in the first workbook with name Out.xlsx
                            ' saves as Data_1_Out.xlsx.
                            NewFileName = exws & "_" & (i + 1) & "_" & ExcelSheetLoc_WBName
                            Select Case AryClassifyFld.Count
                              Case 1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                              Case 2
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                            End Select
                            ChDir(Str_WbLocatin)
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Str_WbLocatin + NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                          End If
                        Catch ex As Exception
                          ' A copy or save failure returns to the source workbook and skips to the
                          ' next sheet rather than ending the run.
                          EndProgressBar()
                          MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                          Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                          GoTo NextSheet
                        End Try
                        Try
                          If ExcelSheetLoc_NewWB = "New_WB" Then
                            ' Leftover sheets are deleted from the source workbook, which stays
                            ' active for the next sheet.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            For iDel As Integer = 0 To AryClassifyDel.Count - 1
                              Dim FldnamesDel As String = Nothing
                              FldnamesDel = AryClassifyDel(iDel).ToString
                              Globals.ThisAddIn.Application.DisplayAlerts = False
                              Globals.ThisAddIn.Application.Sheets(FldnamesDel).Delete()
                            Next
                          End If
                        Catch ex As Exception
                        End Try
                      End If
                    End If
                    ''Export To Excel- NEw Workkbook
                  End If
                Else
                  ' A failed query stops the whole multi-workbook run and restores Excel's display
                  ' settings.
                  MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                  EndProgressBar()
                  Globals.ThisAddIn.Application.DisplayAlerts = True
                  Globals.ThisAddIn.Application.ScreenUpdating = True
                  Exit Sub
                End If
              End If
            End With
          End If
          ' Runs after every sheet that reaches this point, including ones with no records, on
          ' whichever sheet is active.
          Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
          Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
NextSheet:
          ' Reached both after a processed sheet and through the NextSheet jumps, so the progress
          ' bar is always ended.
          EndProgressBar()
        Next
        ' Saves whichever workbook is active once its worksheets have been processed.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
      Next
    Catch ex As Exception
      ' Any unexpected failure closes the form, restores Excel's display state and shows
      ' WINCER_Err_Msg.
      Close()
      Globals.ThisAddIn.Application.DisplayAlerts = True
      Globals.ThisAddIn.Application.ScreenUpdating = True
      Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
      EndProgressBar()
      MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
      Exit Sub
    End Try
    ' Restores the cursor, alerts and screen updating after all workbooks are processed, or after
    ' the Exit Try jump.
    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
    Globals.ThisAddIn.Application.DisplayAlerts = True
    Globals.ThisAddIn.Application.ScreenUpdating = True
  End Sub
End Class
