Option Compare Text
Imports System.Data.OleDb
Imports System.Math
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_CharAnalysis
	Inherits System.Windows.Forms.Form

	Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
		If eLambda_Status = "True" Then
			eLambda_StratumCharacter_Function()
		Else
			EmptyGlobalVariables()
			gReActualcond = Nothing
			Try
				If cboCharStratFieldToTotal.SelectedItem Is Nothing OrElse cboCharStratFieldToTotal.SelectedItem.ToString() = "None" OrElse cboCharStratFieldToStrat.SelectedItem.ToString() = "None" Then
					MessageBox.Show("Please select fields to Perform Character Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Show()
					Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
					Exit Sub
				End If
			Catch ex As Exception

			End Try


			If Rb_ExcelSheet.Checked = True Then
				If ExcelSheetLoc_NewWB = "New_WB" Then
					If ExcelSheetLoc_WBLocation = Nothing Then
						MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					Else
						If ExcelSheetLoc_WBName = Nothing Then
							MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
							Exit Sub
						End If
					End If
				End If
			End If

			If Chk_Statistics.Checked = True Then
				CharStatistics = "True"
			ElseIf Chk_Statistics.Checked = False Then
				CharStatistics = "False"
			End If

			Try
				If cboCharStratFieldToStrat.Text = Nothing Then
					TabControl1.SelectedIndex = 0
					MessageBox.Show("No Character Field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
					EndProgressBar()
					Me.Close()
					Exit Sub
				Else
					If dgIntervals.RowCount = 0 Then
						TabControl1.SelectedIndex = 0
						MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
						Me.DialogResult = DialogResult.None
						Exit Sub
					ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
						TabControl1.SelectedIndex = 0
						MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
						Me.DialogResult = DialogResult.None
						Exit Sub
					Else
						Dim i As Integer
						Dim IntervalRows As Integer
						IntervalRows = dgIntervals.Rows.Count
						gLowerBound.Clear()
						gUpperBound.Clear()
						If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
							With dgIntervals
								For i = 0 To IntervalRows - 1
									gLowerBound.Add(.Rows(i).Cells(0).Value)
									gUpperBound.Add(.Rows(i).Cells(1).Value)
								Next
							End With
						End If

						gReFirstFld = "[" & cboCharStratFieldToStrat.Text & "]"
						gReSecFld = "[" & cboCharStratFieldToTotal.Text & "]"
						gReMinVal = txtResultCharStratMinValue.Text
						gReMaxVal = txtResultCharStratMaxValue.Text
						gReCondtoDisp = Trim(txtCondition.Text)
						gReActualcond = Trim(txtCondition.Text)
						gReRngFrom = txtFrom.Text
						gReRngTo = txtTo.Text
						gReTblNo = gCurrentFileNo

						Dim k As Integer
						For k = 0 To lstGrpSelFlds.Items.Count - 1
							If lstGrpSelFlds.GetItemChecked(k) = True Then
								If cboCharStratFieldToStrat.Text = lstGrpSelFlds.Items(k) Then
									TabControl1.SelectedIndex = 0
									MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
									Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
									Me.DialogResult = DialogResult.None
									Exit Sub
								End If
							End If
						Next
						Try
							If SavedTemplate_UpdateStatus = "True" Then
								SavedTemplate_ModifiedStatus = "True"
								Delete_SavedTemplate_SelectedRow()
							End If
						Catch abc As Exception

						End Try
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
							gReCondtoDisp = txtCondition.Text
							gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
						End If

						AddGroupByFieldsPost(lstGrpSelFlds)

						Try
							gReGroupBy = gReGroupBy.Trim
							gReGroupBy = gReGroupBy.TrimEnd(",")
						Catch ex As Exception

						End Try

						Try
							If Rb_ResultForm.Checked = True Then
								Result_Form = "ResultForm"
							ElseIf Rb_ExcelSheet.Checked = True Then
								Result_Form = "ExcelSheet"

								If ExcelSheetLoc_NewWB = "Old_WB" Then
									WB_Status = "Existing"
									WB_Location = ""
									WB_Name = ""
								ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
									WB_Status = "New"
									WB_Location = ExcelSheetLoc_WBLocation
									WB_Name = ExcelSheetLoc_WBName
								End If
							End If
						Catch ex As Exception

						End Try
						EmptyAuditLogVariables()

						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgReMaxVal = gReMaxVal
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReCondtoDisp = gReCondtoDisp
						ALgReActualcond = gReActualcond
						ALgReActualFuncName = "SCharacter"
						ALgRechkFunc = "SCharacter"
						gReintFld = "1"

						Try
							gRESelFld_ToDis = New ArrayList
							For n As Integer = 0 To Lst_SelInputFld.Items.Count - 1
								If Lst_SelInputFld.GetItemChecked(n) = True Then
									gRESelFld_ToDis.Add(Lst_SelInputFld.Items(n).ToString)
								End If
							Next
						Catch ex As Exception

						End Try

						Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
						Globals.ThisAddIn.Application.DisplayFormulaBar = True
						Me.Close()

						Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
						GFName = "Analysis_SCharacter"
						Dim frm = New Frm_CharacterAnalysisResult
						If Result_Form = "ResultForm" Then
							frm.ShowDialog()
						ElseIf Result_Form = "ExcelSheet" Then
							STartProgressBar()
							frm.Load_Event_Code()
							Dim mactivewkbname As String
							mactivewkbname = Globals.ThisAddIn.Application.ActiveWorkbook.Name
							AryClassifyFld.Clear()
							AryClassifyDel.Clear()

							Globals.ThisAddIn.Application.DisplayAlerts = False
							Globals.ThisAddIn.Application.ScreenUpdating = False
							frm.ExportToExcel()

							Try
								If WB_Status = "New" Then
									Dim Location As String = WB_Location
									Dim WBName As String = WB_Name

									Select Case AryClassifyFld.Count

										Case 1
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

										Case 2
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

										Case 3
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()

										Case 4
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()

										Case 5
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()

										Case 6
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()

										Case 7
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()

										Case 8
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()

										Case 9
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()

										Case 10
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()

										Case 11
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()

										Case 12
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()

										Case 13
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()

										Case 14
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()

										Case 15
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
											Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
											Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
										Case Else
											Exit Try
									End Select
									Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

									ChDir(Location)

									Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Location & WBName, XlFileFormat.xlOpenXMLWorkbook, , , , False, XlSaveAsAccessMode.xlNoChange)
									Globals.ThisAddIn.Application.Workbooks(mactivewkbname).Activate()
									For d As Integer = 0 To AryClassifyDel.Count - 1
										Dim Delsheetname As String = Nothing
										Delsheetname = AryClassifyDel(d).ToString
										Globals.ThisAddIn.Application.DisplayAlerts = False
										Globals.ThisAddIn.Application.Sheets(Delsheetname).Delete()
									Next

									NewWorkBook.Activate()

								End If
							Catch ex As Exception
								MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
							End Try
							EndProgressBar()
							Globals.ThisAddIn.Application.DisplayAlerts = True
							Globals.ThisAddIn.Application.ScreenUpdating = True
							Exit Sub
						End If

						If Svr_sCAAT_Active = False Then
							AddToAuditLog(Ds.Tables(0).Rows.Count)
						End If
					End If
				End If
			Catch
				Globals.ThisAddIn.Application.DisplayAlerts = True
				Globals.ThisAddIn.Application.ScreenUpdating = True
				Me.Close()
				Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
				EndProgressBar()
				MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
				Exit Sub
			End Try
			Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
			Me.Close()
		End If
	End Sub


End Class
