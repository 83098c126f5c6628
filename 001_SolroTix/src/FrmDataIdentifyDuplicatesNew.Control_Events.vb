' Event handlers for a duplicate-detection options form. The combo boxes accept no typed input,
' and the help button picks a help file and topic from global edition and mode flags. Grouping
' fields move between an available list and a selected list, and the selected list can be
' reordered. The output choice links the Details/Summary radios, the 3D-reports box and the
' result-form/Excel-sheet radios. The form shares state through globals such as gCFTotalRows,
' gSoAPAnalyticalFilter, gCFDate and ExcelSheetLoc_NewWB, and EmpCol removes empty columns from
' the active Excel sheet. Option Compare Text makes the late-bound list item comparisons below
' ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel
Imports WINCER_Tab.CustomTabControl
Imports WINCER_GRD
Imports WINCER_PF
Imports eCAAT

Partial Public Class FrmDataIdentifyDuplicatesNew
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every key is swallowed, so the value can only be picked from the list, not typed.
	''' </summary>
	Private Sub cboFieldToDetect_KeyDown(sender As Object, e As KeyEventArgs) Handles cboFieldToDetect.KeyDown
		e.SuppressKeyPress = True
	End Sub

	Private Sub cboSortBy_KeyDown(sender As Object, e As KeyEventArgs) Handles cboSortBy.KeyDown
		e.SuppressKeyPress = True
	End Sub

	''' <summary>
	''' Same key suppression as the combo handlers; this sub has no Handles clause of its own.
	''' </summary>
	Private Sub txtResultDataIdentifyDupsConditionFX_KeyDown(sender As Object, e As KeyEventArgs)
		e.SuppressKeyPress = True
	End Sub

	Private Sub txtFrom_KeyDown(sender As Object, e As KeyEventArgs)
		e.SuppressKeyPress = True
	End Sub

	Private Sub txtTo_KeyDown(sender As Object, e As KeyEventArgs)
		e.SuppressKeyPress = True
	End Sub

	Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click

		' Help opens only while Svr_sCAAT_Active compares equal to Nothing. Sampling_Status picks
		' the sampling or plain duplicates topic, and the BI flag takes precedence over the Pro
		' flag when choosing the help file.
		If Svr_sCAAT_Active = Nothing Then
			If Sampling_Status = True Then

				If eCAAT_BI_SelectState = True Then
					Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Duplicates_Samp.html")

				Else

					If eCAAT_Pro_SelectState = True Then
						Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DuplicatesSampling.html")
					Else
						Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DuplicatesSampling.html")
					End If
				End If

			Else

				If eCAAT_BI_SelectState = True Then
					Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "IdentifyDuplicates.html")

				Else

					If eCAAT_Pro_SelectState = True Then
						Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "IdentifyDuplicates.html")
					Else
						Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "IdentifyDuplicates.html")
					End If
				End If

			End If

		End If
	End Sub

	Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptAll.CheckedChanged
		txtFrom.Enabled = False
		txtTo.Enabled = False
	End Sub

	''' <summary>
	''' Resets the range to the whole data set; with gCFTotalRows = 500, From shows 1, To shows 500,
	''' and both are capped at 500.
	''' </summary>
	Private Sub optRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptRange.CheckedChanged
		txtFrom.Enabled = True
		txtTo.Enabled = True
		txtFrom.Text = CStr(1)
		txtFrom.Maximum = CDec(gCFTotalRows)
		txtTo.Maximum = CDec(gCFTotalRows)
		txtTo.Text = CStr(gCFTotalRows)
	End Sub

	''' <summary>
	''' The filter dialog leaves its result in gSoAPAnalyticalFilter, so the value is read after
	''' ShowDialog returns and before the form is disposed.
	''' </summary>
	Private Sub CmdFX_Click(sender As System.Object, e As System.EventArgs) Handles CmdFX.Click
		Dim objFrmDataAnalyseNew As New FrmAnaliticalFilter()
		objFrmDataAnalyseNew.ShowDialog()
		txtCondition.Text = gSoAPAnalyticalFilter
		objFrmDataAnalyseNew.Dispose()
	End Sub

	Private Sub ChkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
		If ChkSelectAll.Checked = True Then
			SelectAll(cboFieldToDetect)
		Else
			UnSelectAll(cboFieldToDetect)
		End If
	End Sub

	''' <summary>
	''' Moves the selected field one place down. With A,B,C and B selected, C is inserted at B's
	''' index, pushing B down one, and RemoveAt drops the original C, giving A,C,B. On the last item
	''' it only toggles the arrow buttons. Because the check compares values case-insensitively, an
	''' item whose text matches the last one also counts as last.
	''' </summary>
	Private Sub buttonAnalyseGroupPrioritiseDownArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupPrioritizeDown.Click
		Try
			Dim cntr As Integer
			cntr = Me.lstGrpSelFlds.Items.Count() - 1
			If Me.lstGrpSelFlds.SelectedItem = Me.lstGrpSelFlds.Items(cntr) Then
				Me.BtnGroupPrioritizeDown.Enabled = False
				Me.BtnGroupPrioritizeUp.Enabled = True
			Else
				Me.lstGrpSelFlds.Items.Insert(Me.lstGrpSelFlds.SelectedIndex, Me.lstGrpSelFlds.Items(Me.lstGrpSelFlds.SelectedIndex + 1))
				Me.lstGrpSelFlds.Items.RemoveAt(Me.lstGrpSelFlds.SelectedIndex + 1)
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Returns every selected field to the available list. Prioritising is disabled because the
	''' selected list ends up empty.
	''' </summary>
	Private Sub buttonAnalyseGroupDLeftArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupDLeftArrow.Click
		Dim cntr As Object
		Try

			Me.BtnGroupSRightArrow.Enabled = True
			Me.BtnGroupDRightArrow.Enabled = True
			Me.BtnGroupSLeftArrow.Enabled = True
			Me.BtnGroupDLeftArrow.Enabled = True
			Me.BtnGroupPrioritizeUp.Enabled = False
			Me.BtnGroupPrioritizeDown.Enabled = False
			For Each cntr In Me.lstGrpSelFlds.Items
				Me.lstGrpAvlFlds.Items.Add(cntr)
			Next cntr

			Me.lstGrpAvlFlds.Focus()
			Me.lstGrpAvlFlds.SelectedIndex = 0
			Me.lstGrpSelFlds.Items.Clear()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Moves the selected field one place up. With A,B,C and B selected, A is inserted after B and
	''' the original A at the preceding index is removed, giving B,A,C.
	''' </summary>
	Private Sub buttonAnalyseGroupPrioritiseUpArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupPrioritizeUp.Click
		Try
			If Me.lstGrpSelFlds.SelectedItem = Me.lstGrpSelFlds.Items(0) Then
				Me.BtnGroupPrioritizeUp.Enabled = False
				Me.BtnGroupPrioritizeDown.Enabled = True
			Else
				Me.lstGrpSelFlds.Items.Insert(Me.lstGrpSelFlds.SelectedIndex + 1, Me.lstGrpSelFlds.Items(Me.lstGrpSelFlds.SelectedIndex - 1))
				Me.lstGrpSelFlds.Items.RemoveAt(Me.lstGrpSelFlds.SelectedIndex - 1)

			End If
		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Also runs on double-click. When the moved item was the last available one, focus goes to the
	''' selected list only. Otherwise both lists are reset to their first entry so the next click
	''' has a selection. Any exception, such as setting index 0 on an empty list, is swallowed.
	''' </summary>
	Private Sub buttonAnalyseGroupSRightArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupSRightArrow.Click, lstGrpAvlFlds.MouseDoubleClick
		Try

			Me.BtnGroupSLeftArrow.Enabled = True
			Me.BtnGroupDLeftArrow.Enabled = True
			Dim cntr As Integer


			cntr = Me.lstGrpAvlFlds.Items.Count() - 1

			If Me.lstGrpAvlFlds.SelectedItem = Me.lstGrpAvlFlds.Items(cntr) Then
				Me.lstGrpSelFlds.Items.Add(Me.lstGrpAvlFlds.SelectedItem)
				Me.lstGrpAvlFlds.Items.Remove(Me.lstGrpAvlFlds.SelectedItem)
				Me.lstGrpSelFlds.Focus()
				Me.lstGrpSelFlds.SelectedIndex = 0
				Me.BtnGroupSRightArrow.Enabled = True
				Me.BtnGroupDRightArrow.Enabled = True

			Else
				Me.lstGrpSelFlds.Items.Add(Me.lstGrpAvlFlds.SelectedItem)
				Me.lstGrpAvlFlds.Items.Remove(Me.lstGrpAvlFlds.SelectedItem)
				Me.lstGrpAvlFlds.Focus()
				Me.lstGrpAvlFlds.SelectedIndex = 0
				Me.lstGrpSelFlds.Focus()
				Me.lstGrpSelFlds.SelectedIndex = 0

			End If


		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Moves every available field into the selected list, preserving order, and enables all arrows
	''' including prioritising.
	''' </summary>
	Private Sub buttonAnalyseGroupDRightArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupDRightArrow.Click
		Dim cntr As Object
		Try

			Me.BtnGroupSLeftArrow.Enabled = True
			Me.BtnGroupDLeftArrow.Enabled = True
			Me.BtnGroupSRightArrow.Enabled = True
			Me.BtnGroupDRightArrow.Enabled = True
			Me.BtnGroupPrioritizeUp.Enabled = True
			Me.BtnGroupPrioritizeDown.Enabled = True
			For Each cntr In Me.lstGrpAvlFlds.Items
				Me.lstGrpSelFlds.Items.Add(cntr)
			Next cntr
			Me.lstGrpSelFlds.Focus()
			Me.lstGrpSelFlds.SelectedIndex = 0
			Me.lstGrpAvlFlds.Items.Clear()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Also runs on double-click. Removing the last selected field disables the prioritise buttons;
	''' otherwise both lists are reset to their first entry.
	''' </summary>
	Private Sub buttonAnalyseGroupSLeftArrow_Click(sender As System.Object, e As System.EventArgs) Handles BtnGroupSLeftArrow.Click, lstGrpSelFlds.MouseDoubleClick
		Try
			Me.BtnGroupDLeftArrow.Enabled = True
			Me.BtnGroupSRightArrow.Enabled = True
			Me.BtnGroupDRightArrow.Enabled = True
			Me.BtnGroupSLeftArrow.Enabled = True
			Dim cntr As Integer
			cntr = Me.lstGrpSelFlds.Items.Count() - 1
			If Me.lstGrpSelFlds.SelectedItem = Me.lstGrpSelFlds.Items(cntr) Then
				Me.lstGrpAvlFlds.Items.Add(Me.lstGrpSelFlds.SelectedItem)
				Me.lstGrpSelFlds.Items.Remove(Me.lstGrpSelFlds.SelectedItem)
				Me.lstGrpAvlFlds.Focus()
				Me.lstGrpAvlFlds.SelectedIndex = 0
				Me.BtnGroupSLeftArrow.Enabled = True
				Me.BtnGroupDLeftArrow.Enabled = True
				Me.BtnGroupPrioritizeUp.Enabled = False
				Me.BtnGroupPrioritizeDown.Enabled = False
			Else
				Me.lstGrpAvlFlds.Items.Add(Me.lstGrpSelFlds.SelectedItem)
				Me.lstGrpSelFlds.Items.Remove(Me.lstGrpSelFlds.SelectedItem)
				Me.lstGrpSelFlds.Focus()
				Me.lstGrpSelFlds.SelectedIndex = 0
				Me.lstGrpAvlFlds.Focus()
				Me.lstGrpAvlFlds.SelectedIndex = 0
			End If

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Selects or clears every entry of the input field list together.
	''' </summary>
	Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
		If Chk_LstSelFldSelAll.Checked = True Then
			SelectAll(Lst_SelInputFld)
		Else
			UnSelectAll(Lst_SelInputFld)
		End If
	End Sub


	''' <summary>
	''' Opens the 2D sheet-location dialog only when 3D reports are off. When the 3D handler checks
	''' this radio, its own Checked is already True, so this dialog is skipped.
	''' </summary>
	Private Sub Rb_ExcelSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged


		'2D EXCEL SHEET
		If Chk_3DReports.Checked Then
		Else
			If Rb_ExcelSheet.Checked = True Then
				Dim objChooseExcelSheet_Loc As Frm_ExcelSheet_Location = New Frm_ExcelSheet_Location
				objChooseExcelSheet_Loc.ShowDialog()
				objChooseExcelSheet_Loc.Dispose()
			ElseIf Rb_ResultForm.Checked = True Then
			End If
		End If
	End Sub

	Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
		Using objFrm_Tip As Frm_TipOftheDay = New Frm_TipOftheDay
		    objFrm_Tip.ShowDialog()
		End Using
	End Sub

	''' <summary>
	''' Switching between Details and Summary fires both radio handlers. Only Details leaves the 3D
	''' option available, and unchecking it here runs the 3D handler, which restores the result-form
	''' output.
	''' </summary>
	Private Sub RadioDetails_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioDetails.CheckedChanged
		If Me.RadioDetails.Checked = True Then
			Chk_3DReports.Enabled = True
		Else
			If Me.RadioSummary.Checked = True Then
				Chk_3DReports.Checked = False
				Chk_3DReports.Enabled = False
			End If
		End If
	End Sub

	Private Sub RadioSummary_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioSummary.CheckedChanged
		If Me.RadioSummary.Checked = True Then
			Chk_3DReports.Checked = False
			Chk_3DReports.Enabled = False
		Else
			If Me.RadioDetails.Checked = True Then
				Chk_3DReports.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' 3D reports need at least one date field in gCFDate. Without one, the box is unchecked again,
	''' and that re-entry runs the Else branch to restore the result-form choice. With a date field,
	''' output is forced to an Excel sheet in the existing workbook ("Old_WB") before the
	''' monthly-report dialog opens.
	''' </summary>
	Private Sub Chk_3DReports_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_3DReports.CheckedChanged
		If Chk_3DReports.Checked = True Then
			If gCFDate.Count = 0 Then
				MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Chk_3DReports.Checked = False
			Else
				Rb_ResultForm.Checked = False
				Rb_ResultForm.Enabled = False
				Rb_ExcelSheet.Checked = True
				Rb_ExcelSheet.Enabled = False
				ExcelSheetLoc_NewWB = "Old_WB"
				Dim objChooseExcelSheet_Loc As Frm_3DMonthlyReports = New Frm_3DMonthlyReports
				objChooseExcelSheet_Loc.ShowDialog()
			End If
		Else
			If Chk_3DReports.Checked = False Then
				Rb_ResultForm.Checked = True
				Rb_ResultForm.Enabled = True
				Rb_ExcelSheet.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Deletes columns of the active sheet that CountA finds empty, unless the first cell's value
	''' is DBNull.
	''' </summary>
	Private Sub EmpCol()

		Try
			Dim cntr As Long
			Dim lngCol As Long
			Dim rng As Object

			'Read the number of used columns, starting from the last column
			rng = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
			' The used range's first column plus its column count gives the last used column,
			' which sets where the backward scan starts.
			lngCol = rng.Column + rng.Columns.Count - 1

			'Start the loop at the last column in the worksheet and work back towards column A
			For cntr = lngCol To 1 Step -1

				'Check if cells are empty or not

				If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(cntr))) = 0 Then

					'If cells are empty then delete the column

					If Globals.ThisAddIn.Application.ActiveSheet.cells(1, cntr).value Is System.DBNull.Value Then
					Else
						' The loop runs from the last used column down to column 1, so a deletion
						' shifts only columns already visited. A used range starting at column 3
						' with 4 columns gives lngCol = 3 + 4 - 1 = 6.
						Globals.ThisAddIn.Application.ActiveSheet.Columns(cntr).EntireColumn.Delete

					End If

				End If

			Next

		Catch ex As Exception

		End Try

	End Sub

End Class
