' Handles the OK click of a two-file comparison dialog. It validates the chosen options, builds
' placeholder column lists and bracketed join-field names into shared global variables, then
' produces one or more result sets through FrmResultsEarlyBinding, reading each result back from
' the shared DataSet cDs. When exactly one result option is ticked, the result is shown in a
' FrmNavigate grid or exported to Excel sheets, optionally copied into a new workbook; when
' several are ticked, each is written in turn into the existing workbook or into a freshly created
' one. Excel alerts and screen updating stay off for the run and are turned back on by the Finally
' block, the SkipDelete label and the normal exit paths. Option Compare Text makes every = and <>
' string comparison here ignore case, such as eCTemp = "Yes"; .Contains calls are not affected by
' it.
Option Compare Text
Imports SolroTix.ExtensionMethods
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports SolroTix.GlobalVariable1
Imports WINCER_PF
Partial Public Class Frm_CompareNColumn
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Validation failures return before the Me.Close call further down, so for those the dialog
	''' stays open and the user can correct the input; after that call, problems are only reported
	''' by message box.
	''' </summary>
	Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
		' These two settings are made before the outer Try. Only the Finally block, the SkipDelete
		' label and the explicit restore lines turn them back on, so any new exit path should stay
		' inside that Try or restore them itself.
		Globals.ThisAddIn.Application.DisplayAlerts = False
		Globals.ThisAddIn.Application.ScreenUpdating = False

		' The old DataSet's tables are cleared before a new DataSet is assigned, so any other
		' holder of a reference to the previous cDs also sees it emptied. Later, the
		' result-binding call works with the new instance and Tables(0) is read from it.
		cDs.Tables.Clear()
		cDs = New DataSet
		Try
			Try
				' The six option boxes are independent and at least one must be ticked. The exact
				' combination picks the path further down: one box alone selects one of the
				' single-result branches, and two or more fall to the final Else, which writes
				' every ticked result to a workbook.
				If Not Chk_BothTables.Checked And Not Chk_Primary.Checked And Not Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					' Return here still passes through the outer Finally, which re-enables Excel
					' alerts and screen updating.
					Return
				End If
			Catch ex As Exception
			End Try

			' A new workbook needs a name. With no name, the text box is flagged and the handler
			' exits, leaving the dialog open.
			If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
				' ErrorProvider marks the text box with an error icon instead of showing a message
				' box.
				ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
				Exit Sub
			ElseIf Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
				Dim dirname As String
				Dim filename As String
				' Example: folder Out and name Result give Out\Result.xlsx. The same folder and
				' name are rebuilt later for SaveAs, so this existence check is what keeps the
				' later save away from an existing file of that name.
				dirname = Txt_Selectedpath.Text & "\"
				filename = Txt_TempName.Text & ".xlsx"

				If File.Exists(dirname & filename) Then
					ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
					Exit Sub
				End If
			End If


			' The progress bar starts only after the workbook-name checks. Every later early exit
			' calls EndProgressBar before leaving, including the field checks just below.
			STartProgressBar()
			Globals.ThisAddIn.Application.DisplayAlerts = False
			Globals.ThisAddIn.Application.ScreenUpdating = False
			' Shared state is reset here and gReActualcond is cleared explicitly. None of the gRe*
			' values assigned below are passed as arguments to any call, so whatever uses them has
			' to read these shared variables.
			Call EmptyGlobalVariables()
			gReActualcond = Nothing
			Try


				' The checks run in a fixed order: secondary file, secondary field, primary field,
				' then at least one matching-field entry. Only the first failure is reported.
				' Setting DialogResult to None keeps a modal showing of the dialog from closing on
				' this click.
				If cboJoinSecFiles.Text = Nothing Then
					EndProgressBar()
					MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
					Me.DialogResult = DialogResult.None
					Exit Sub
				ElseIf lstJoinSecFlds.SelectedItem = Nothing Then
					EndProgressBar()
					MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
					Me.DialogResult = DialogResult.None
					Exit Sub
				ElseIf lstJoinPriFlds.SelectedItem = Nothing Then
					EndProgressBar()
					MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
					Me.DialogResult = DialogResult.None
					Exit Sub
				ElseIf lstJoinMatchingFlds.Items.Count = 0 Then
					EndProgressBar()
					MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
					Me.DialogResult = DialogResult.None
					Exit Sub
				End If
				' The selected field names are wrapped in square brackets, so a field such as
				' Invoice No becomes [Invoice No]. These bracketed forms are what PrimaryVal and
				' SecondaryVal are searched for below.
				gReFirstFld = "[" & lstJoinPriFlds.SelectedItem & "]"
				gReSecFld = "[" & lstJoinSecFlds.SelectedItem & "]"
				gReintFld = Nothing
				' Builds one placeholder column per primary field, prefixed p_. Fields listed in
				' gCFDate or gCFStr get a one-space text literal; all others get a numeric 0.
				' Example with Amount (numeric) and Party (in gCFStr): the loop appends " 0 as
				' [p_Amount], ' ' as [p_Party]," and the TrimEnd below drops the final comma. Text
				' is appended to whatever gReMinVal1 already holds.
				For i As Integer = 0 To (lstJoinPriFlds.Items.Count - 1)
					If gCFDate.Contains(lstJoinPriFlds.Items(i)) Or gCFStr.Contains(lstJoinPriFlds.Items(i)) Then
						gReMinVal1 = gReMinVal1 & " ' ' as [p_" & lstJoinPriFlds.Items(i) & "],"
					Else
						gReMinVal1 = gReMinVal1 & " 0 as [p_" & lstJoinPriFlds.Items(i) & "]," 'to show count val in result
					End If
				Next
				' TrimEnd removes every trailing comma and leaves the rest of the list unchanged.
				' When the field list is empty, nothing is appended and the value stays as it was.
				gReMinVal1 = gReMinVal1.TrimEnd(",")
				' Same construction for the secondary file's fields, using the s_ prefix. Because
				' of the prefixes, the two lists never share a column name even when both files
				' use identical field names.
				For i As Integer = 0 To (lstJoinSecFlds.Items.Count - 1)
					If gCFDate.Contains(lstJoinSecFlds.Items(i)) Or gCFStr.Contains(lstJoinSecFlds.Items(i)) Then
						gReMaxVal1 = gReMaxVal1 & " ' ' as [s_" & lstJoinSecFlds.Items(i) & "],"
					Else
						gReMaxVal1 = gReMaxVal1 & " 0 as [s_" & lstJoinSecFlds.Items(i) & "]," 'to show count val in result
					End If
				Next
				gReMaxVal1 = gReMaxVal1.TrimEnd(",")
				' The current file number is kept as gReTblNo, which is later copied into the
				' audit snapshot as ALgReTblNo.
				gReTblNo = gCurrentFileNo

				Try


					If Chk_AllRecordsInPrimary.Checked = True Then
						Dim pric, secc As Integer
						pric = Nothing
						secc = Nothing
						pric = lstAccuPriFlds.SelectedItems.Count
						secc = lstAccuSecFlds.SelectedItems.Count
						If pric = secc Then
						Else
						End If
					End If
					Dim prival As String
					Dim secval As String
					prival = Nothing
					secval = Nothing
					' The brackets are stripped only to show the plain field name in the messages;
					' for example, [Amount] becomes Amount.
					prival = gReFirstFld.Replace("[", "")
					prival = prival.Replace("]", "")
					secval = gReSecFld.Replace("[", "")
					secval = secval.Replace("]", "")
					' The primary join field must already be among the fields picked for the
					' primary file. The search text includes both brackets, so a field named
					' Amount does not match inside [Net Amount]. The spelling must also match
					' exactly how PrimaryVal stores it.
					If PrimaryVal.Contains(If(gReFirstFld, "")) Then
					Else
						EndProgressBar()
						MessageBox.Show("User must select """ + prival + """ in select field tab Primary file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
					' Same rule for the secondary join field against SecondaryVal. Each failure
					' stops the progress bar before exiting, and the outer Finally restores
					' Excel's settings.
					If SecondaryVal.Contains(If(gReSecFld, "")) Then
					Else
						EndProgressBar()
						MessageBox.Show("User must select """ + secval + """ in select field tab Secondary file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				Catch ex As Exception
				End Try
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				Globals.ThisAddIn.Application.DisplayFormulaBar = True
				' The dialog is closed before results are produced, so failures from here on go to
				' message boxes rather than keeping the form open. The option boxes, radio buttons
				' and path fields are still read below.
				Me.Close()
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				' The function name is set before any result routine runs.
				GlobalVariable1.GFName = "CompareNColumn"
				' Only "Both tables" is ticked. Each of the next five ElseIf tests likewise
				' matches a single box alone, so when two or more are ticked none of them applies
				' and control reaches the final Else.
				If Chk_BothTables.Checked And Not Chk_Primary.Checked And Not Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					Try
						' gReintFld labels the kind of result, and gReIncrVal joins both field
						' lists with a comma. For example, PrimaryVal "[A],[B]" and SecondaryVal
						' "[C]" give "[A],[B],[C]".
						gReintFld = "Records From Both the Files"
						gReIncrVal = PrimaryVal & "," & SecondaryVal
						' The audit variables are emptied and then refilled from the current gRe*
						' values, so the later AddToAuditLog call logs this run's settings rather
						' than an earlier one's. The snapshot has to come after gReIncrVal is set
						' above.
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' In template mode, meaning eCTemp equals Yes in any letter case, the run
						' is only recorded through AddTo_TemplateLog. No result is computed, shown
						' or exported.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							' frm1 is created for every non-template run. It is either shown as
							' the result grid or used only for its classify and export methods.
							Dim frm1 As New FrmNavigate
							' The quoted caption names the kind of result being loaded.
							processThread.Show("Loading Results..." & """" & "Fully Matched" & """")
							With frm1
								' FrmResultsEarlyBinding reports success as a Boolean. On True the
								' code reads cDs.Tables(0) at once, so the call is expected to
								' leave at least one table in the new DataSet. On False, the
								' shared WINCER_Err_Msg text is shown.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										' With no rows, the user is told and the handler exits. No
										' grid is shown and the AddToAuditLog call below is not
										' reached.
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
										Exit Sub
										'{no Rows}
									Else
										' Excel-sheet output: frm1 is never displayed. It only
										' classifies and exports the data, and the handler exits
										' afterwards without reaching the grid or the
										' AddToAuditLog call below.
										If Rb_ExcelSheet.Checked = True Then
											' Both lists are cleared before LoadClassify and
											' ExportToExcel run. After the export, the code reads
											' AryClassifyFld as the sheet names to copy and
											' AryClassifyDel as the sheets to delete.
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											' LoadClassify runs before ExportToExcel, the same
											' order used in every branch.
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												' New-workbook output: the exported sheets are
												' copied into a workbook of their own and saved
												' under the chosen name.
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													' Only one or two classified sheets are handled.
													' Sheets(array).Copy with no destination creates a
													' new workbook holding the copies and makes it
													' active, which is why SaveAs on ActiveWorkbook
													' saves the copy. With any other count, no copy is
													' made and SaveAs applies to whichever workbook is
													' active.
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													' ChDir also moves the process's current directory
													' to the target folder. SaveAs receives the full
													' path, and xlOpenXMLWorkbook matches the .xlsx
													' extension.
													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												' A failed copy or save ends the run. GoTo
												' SkipDelete leaves both enclosing Try blocks, so
												' the outer Finally still runs, and the sheet
												' deletion below is skipped.
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												GoTo SkipDelete
											End Try

											' Errors in this block are ignored. A sheet name that
											' cannot be deleted stops the remaining deletions but
											' not the rest of the run.
											Try
												If Rb_NewWorkbook.Checked = True Then
													' The workbook that Workbooks(Cp) returns is
													' activated, and each sheet named in AryClassifyDel
													' is deleted from it. DisplayAlerts is set to False
													' before each Delete so Excel does not ask for
													' confirmation. The new workbook is then brought
													' back to the front.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try
											' This path restores alerts and screen updating itself
											' before Exit Sub; the Finally then applies the same
											' settings again.
											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									' When binding fails, the shared WINCER_Err_Msg text is
									' appended to the message and nothing is shown or logged.
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								' Grid output: the progress bar closes, the row count goes to
								' AddToAuditLog using the AL* snapshot filled above, and frm1 is
								' shown modally. Dispose runs only after the user closes the grid.
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default
						End If
					Catch ex As Exception
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				ElseIf Not Chk_BothTables.Checked And Chk_Primary.Checked And Not Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					Try
						gReintFld = "All Primary Files"
						gReMinVal = PrimaryVal
						gReIncrVal = PrimaryVal
						' Same audit snapshot as the first branch, taken after the primary-only
						' values are set.
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' Template mode records the run and skips the result stage, as in the
						' first branch.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							Dim frm1 As New FrmNavigate
							processThread.Show("Loading Results..." & """" & "Only In First Sheet" & """")
							With frm1
								' Binding, the empty-result exit, sheet export and grid display
								' follow the same steps as the Both-tables branch. Only the
								' caption and the gRe* values set above differ.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

										Exit Sub
										'{no Rows}
									Else
										' Export path: the classification lists are cleared first,
										' because they are filled by frm1's LoadClassify and
										' ExportToExcel calls and read right after.
										If Rb_ExcelSheet.Checked = True Then
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													' One or two exported sheets are copied to a new
													' workbook. For other counts, the SaveAs below acts
													' on the currently active workbook.
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												' Jumping to SkipDelete skips the deletion step.
												' Because it leaves the enclosing Try blocks, the
												' Finally still restores Excel's settings.
												GoTo SkipDelete
											End Try
											Try
												If Rb_NewWorkbook.Checked = True Then
													' The exported sheets listed in AryClassifyDel are
													' removed from the workbook that Workbooks(Cp)
													' returns. Errors are ignored, and the new file is
													' then reactivated.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try

											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default

						End If
					Catch ex As Exception
						' Errors close the dialog and are reported in two message boxes, as in the
						' first branch.
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				ElseIf Not Chk_BothTables.Checked And Not Chk_Primary.Checked And Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					Try
						gReintFld = "All Secondary Files"
						gReMaxVal = SecondaryVal
						gReIncrVal = SecondaryVal
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgReMaxVal = gReMaxVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReintFld = gReintFld
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' In template mode the run is logged through AddTo_TemplateLog(1) and the
						' result stage is skipped.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							Dim frm1 As New FrmNavigate
							processThread.Show("Loading Results..." & """" & "Only In Second Sheet" & """")
							With frm1
								' Same result steps as the earlier single-option branches, with
								' the "Only In Second Sheet" caption.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

										Exit Sub
										'{no Rows}
									Else
										' Sheet export: frm1 stays hidden. The classify lists it
										' fills decide which sheets are copied and which are
										' deleted afterwards.
										If Rb_ExcelSheet.Checked = True Then
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													' Same one-or-two sheet copy as the other branches.
													' Any other count leaves SaveAs acting on the active
													' workbook.
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												GoTo SkipDelete
											End Try
											Try
												If Rb_NewWorkbook.Checked = True Then
													' Deletion of exported sheets from the workbook that
													' Workbooks(Cp) returns; each delete runs with
													' alerts off.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try

											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default
						End If
					Catch ex As Exception
						' On failure the dialog closes and both the exception text and
						' WINCER_Err_Msg are shown.
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				ElseIf Not Chk_BothTables.Checked And Not Chk_Primary.Checked And Not Chk_Secondary.Checked And Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					Try
						gReintFld = "All Records in Primary"
						gReMinVal = PrimaryVal
						gReMaxVal = SecondaryVal
						gReIncrVal = PrimaryVal & "," & SecondaryVal
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgReMaxVal = gReMaxVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReintFld = gReintFld
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' Template mode records the run without computing a result.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							Dim frm1 As New FrmNavigate
							processThread.Show("Loading Results..." & """" & "All In Primary" & """")
							With frm1
								' Binding and output follow the same steps as the earlier
								' branches, with the "All In Primary" caption.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

										Exit Sub
										'{no Rows}
									Else
										' The export path exits the handler after copying and
										' deleting sheets, so the grid and audit steps at the end
										' of this block run only for grid output.
										If Rb_ExcelSheet.Checked = True Then
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													' Sheet copy for one or two classified sheets; other
													' counts skip the copy.
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												GoTo SkipDelete
											End Try

											Try
												If Rb_NewWorkbook.Checked = True Then
													' Exported sheets are deleted from the workbook that
													' Workbooks(Cp) returns, and errors are ignored.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try
											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default
						End If
					Catch ex As Exception
						' A failure in this branch is reported after the dialog closes.
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				ElseIf Not Chk_BothTables.Checked And Not Chk_Primary.Checked And Not Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Chk_All_In_Secondary.Checked And Not Chk_All_In_PrimarySecondary.Checked Then
					Try
						gReintFld = "All Records in Secondary"
						gReMinVal = PrimaryVal
						gReMaxVal = SecondaryVal
						gReIncrVal = PrimaryVal & "," & SecondaryVal
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgReMaxVal = gReMaxVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReintFld = gReintFld
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' Template mode logs the run and stops.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							Dim frm1 As New FrmNavigate
							processThread.Show("Loading Results..." & """" & "All In Secondary" & """")
							With frm1
								' Same binding and output steps, with the "All In Secondary"
								' caption.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

										Exit Sub
										'{no Rows}
									Else
										' Export path for this option; the classify lists are
										' reset first.
										If Rb_ExcelSheet.Checked = True Then
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													' One or two sheets are copied into a new workbook,
													' which SaveAs then writes.
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												GoTo SkipDelete
											End Try

											Try
												If Rb_NewWorkbook.Checked = True Then
													' Sheets named in AryClassifyDel are deleted from
													' the workbook that Workbooks(Cp) returns.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try

											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default
						End If
					Catch ex As Exception
						' A failure closes the dialog and shows both message texts.
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				ElseIf Not Chk_BothTables.Checked And Not Chk_Primary.Checked And Not Chk_Secondary.Checked And Not Chk_AllRecordsInPrimary.Checked And Not Chk_All_In_Secondary.Checked And Chk_All_In_PrimarySecondary.Checked Then
					Try
						gReintFld = "All Records in Primary/Secondary"
						gReMinVal = PrimaryVal
						gReMaxVal = SecondaryVal
						gReIncrVal = PrimaryVal & "," & SecondaryVal
						EmptyAuditLogVariables()
						ALgReFirstFld = gReFirstFld
						ALgReSecFld = gReSecFld
						ALgReMinVal = gReMinVal
						ALgReMaxVal = gReMaxVal
						ALgRePeriodType = gRePeriodType
						ALgReIncrVal = gReIncrVal
						ALgReActualcond = gReActualcond
						ALgReCondtoDisp = gReCondtoDisp
						ALgReintFld = gReintFld
						ALgReRngFrom = gReRngFrom
						ALgReRngTo = gReRngTo
						ALgReTblNo = gReTblNo
						' Template mode records the run only.
						If eCTemp = "Yes" Then
							temp_GFunName = "Relate- Join Files"
							AddTo_TemplateLog(1)
						Else
							Dim frm1 As New FrmNavigate
							processThread.Show("Loading Results..." & """" & "All In Primary/Secondary" & """")
							With frm1
								' Same binding and output steps, with the "All In
								' Primary/Secondary" caption.
								If FrmResultsEarlyBinding() = True Then
									'{if Rows.Count is 0}
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

										Exit Sub
										'{no Rows}
									Else
										' Export path for this option; the classify lists are
										' cleared before frm1 fills them.
										If Rb_ExcelSheet.Checked = True Then
											AryClassifyFld.Clear()
											AryClassifyDel.Clear()
											Globals.ThisAddIn.Application.DisplayAlerts = False
											Globals.ThisAddIn.Application.ScreenUpdating = False
											frm1.LoadClassify()
											frm1.ExportToExcel()
											Try
												If Rb_NewWorkbook.Checked = True Then
													Dim dirname As String
													dirname = Txt_Selectedpath.Text & "\"
													NewFileName = Txt_TempName.Text & ".xlsx"
													Dim sheetCount As Integer = 0
													sheetCount = AryClassifyFld.Count
													' Copy of one or two classified sheets into a new
													' workbook before saving.
													Select Case sheetCount
														Case 1
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
														Case 2
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
															Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
															Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
													End Select

													ChDir(dirname)
													Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
												End If
											Catch ex As Exception
												EndProgressBar()
												MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
												GoTo SkipDelete
											End Try
											Try
												If Rb_NewWorkbook.Checked = True Then
													' Exported sheets are deleted from the workbook that
													' Workbooks(Cp) returns, and the new file is
													' reactivated.
													Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
													For j As Integer = 0 To (AryClassifyDel.Count - 1)
														Dim sheetname As String
														sheetname = Nothing
														sheetname = AryClassifyDel(j).ToString
														Globals.ThisAddIn.Application.DisplayAlerts = False
														Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
													Next
													Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
												End If
											Catch ex As Exception
											End Try

											EndProgressBar()
											Globals.ThisAddIn.Application.DisplayAlerts = True
											Globals.ThisAddIn.Application.ScreenUpdating = True
											Exit Sub
										End If
									End If
								Else
									System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
									EndProgressBar()
									Exit Sub
								End If
								EndProgressBar()
								AddToAuditLog(cDs.Tables(0).Rows.Count)
								frm1.DataGridView1.DoubleBuffered(True)
								.ShowDialog()
								.Dispose()
							End With
							EndProgressBar()
							Me.Cursor = Cursors.Default
						End If
					Catch ex As Exception
						' A failure here closes the dialog and reports both texts, like the other
						' single-option branches.
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						EndProgressBar()
						Me.Close()
						MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End Try
					Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				Else
					' Existing workbook: each ticked option runs in the fixed order Both, Primary,
					' Secondary, All in Primary, All in Secondary, All in Primary/Secondary, so
					' results are written in that order. Each option has its own Try whose errors
					' are ignored, so the remaining options still run if one fails.
					If Rb_ExistingWorkbook.Checked = True Then
						If Chk_BothTables.Checked = True Then
							Try
								' Each block sets gReintFld and the field-list variables it uses
								' before taking its own audit snapshot, replacing those values
								' from the previous option.
								gReintFld = "Records From Both the Files"
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								' In template mode each ticked option adds its own template log
								' entry instead of producing a sheet.
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Fully Matched" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											' Unlike the single-option branches, a False from
											' FrmResultsEarlyBinding is silent here and that
											' option writes nothing. An empty result goes to
											' Load_To_Empty; a non-empty one goes to
											' Load_to_Excel_Sheet.
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If

						' The primary-only values are set, then the same snapshot, template check
						' and load steps follow.
						If Chk_Primary.Checked = True Then
							Try
								gReintFld = "All Primary Files"
								gReMinVal = PrimaryVal
								gReIncrVal = PrimaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Only In First Sheet" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()
								End If
							Catch ex As Exception
							End Try
						End If

						' The secondary-only values are set and then loaded the same way.
						If Chk_Secondary.Checked = True Then
							Try
								gReintFld = "All Secondary Files"
								gReMaxVal = SecondaryVal
								gReIncrVal = SecondaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Only In Second Sheet" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else

											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If


						' Both field lists are used for "All Records in Primary", then loaded like
						' the other options.
						If Chk_AllRecordsInPrimary.Checked = True Then
							Try
								gReintFld = "All Records in Primary"
								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Primary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If

										End If
									End With
									EndProgressBar()

								End If

							Catch ex As Exception
							End Try
						End If

						' Same field lists as the previous option; only gReintFld and the caption
						' differ.
						If Chk_All_In_Secondary.Checked = True Then
							Try
								gReintFld = "All Records in Secondary"
								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)

								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Secondary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If


										End If
									End With
									EndProgressBar()

								End If

							Catch ex As Exception
							End Try
						End If

						' This is the last option in the fixed order, so its result is written
						' after all the others.
						If Chk_All_In_PrimarySecondary.Checked = True Then
							Try
								gReintFld = "All Records in Primary/Secondary"
								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								EmptyAuditLogVariables()
								ALgReFirstFld = gReFirstFld
								ALgReSecFld = gReSecFld
								ALgReMinVal = gReMinVal
								ALgReMaxVal = gReMaxVal
								ALgRePeriodType = gRePeriodType
								ALgReIncrVal = gReIncrVal
								ALgReActualcond = gReActualcond
								ALgReCondtoDisp = gReCondtoDisp
								ALgReintFld = gReintFld
								ALgReRngFrom = gReRngFrom
								ALgReRngTo = gReRngTo
								ALgReTblNo = gReTblNo
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Primary/Secondary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If
					End If
					' New workbook: an empty workbook is added and saved at once under the chosen
					' path, which makes it the active workbook before any option writes its
					' results.
					If Rb_NewWorkbook.Checked = True Then
						Dim dirname As String
						Dim filename As String
						dirname = Txt_Selectedpath.Text & "\"
						filename = Txt_TempName.Text & ".xlsx"
						Globals.ThisAddIn.Application.Workbooks.Add()
						Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(dirname & filename, Excel.XlFileFormat.xlOpenXMLWorkbook)
						' The same six options run in the same order as for an existing workbook.
						' These blocks do not empty or refill the AL* audit variables.
						If Chk_BothTables.Checked = True Then
							Try
								gReintFld = "Records From Both the Files"
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								' In template mode each option is logged, and the new workbook is
								' still created and saved.
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Fully Matched" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											' An empty result goes to Load_To_Empty and a
											' non-empty one to Load_to_Excel_Sheet. A False return
											' from the binding skips the option silently.
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If

						' The primary-only values are set for this option before binding.
						If Chk_Primary.Checked = True Then
							Try
								gReintFld = "All Primary Files"
								gReMinVal = PrimaryVal
								gReIncrVal = PrimaryVal
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Only In First Sheet" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else

											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If

						' The secondary-only values are set for this option before binding.
						If Chk_Secondary.Checked = True Then
							Try
								gReintFld = "All Secondary Files"
								gReMaxVal = SecondaryVal
								gReIncrVal = SecondaryVal
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "Only In Second Sheet" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else

											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If

							Catch ex As Exception
							End Try
						End If


						' Both field lists are set for the all-in-primary result.
						If Chk_AllRecordsInPrimary.Checked = True Then
							Try
								gReintFld = "All Records in Primary"
								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal
								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Primary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If
							Catch ex As Exception
							End Try
						End If

						' Both field lists are set for the all-in-secondary result.
						If Chk_All_In_Secondary.Checked = True Then

							Try

								gReintFld = "All Records in Secondary"

								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal

								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Secondary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If

							Catch ex As Exception
							End Try
						End If

						' Both field lists are set for the combined result, which is written last.
						If Chk_All_In_PrimarySecondary.Checked = True Then

							Try
								gReintFld = "All Records in Primary/Secondary"
								gReMinVal = PrimaryVal
								gReMaxVal = SecondaryVal
								gReIncrVal = PrimaryVal & "," & SecondaryVal

								If eCTemp = "Yes" Then
									temp_GFunName = "Relate- Join Files"
									AddTo_TemplateLog(1)
								Else
									Dim frm1 As New FrmNavigate
									processThread.Show("Loading Results..." & """" & "All In Primary/Secondary" & """")
									With frm1
										If gReintFld = "All Records in Both Files" Then
											Call loadAllFromBoth()
										Else
											If FrmResultsEarlyBinding() = True Then
												'{if Rows.Count is 0}
												If cDs.Tables(0).Rows.Count = 0 Then
													EndProgressBar()
													Call Load_To_Empty()
													'{no Rows}
												Else
													Call Load_to_Excel_Sheet()
												End If
											End If
										End If
									End With
									EndProgressBar()

								End If

							Catch ex As Exception
							End Try
						End If
						' Removes the default sheets named Sheet1, Sheet2 and Sheet3 from the new
						' workbook. They share one Try, so the first one that cannot be deleted
						' stops the later deletes, and the error is ignored.
						Try
							Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
							Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
							Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
						Catch ex As Exception
						End Try
						' Include_Index_Sheets runs only for a new workbook, after all results are
						' loaded and the default sheets are removed.
						Include_Index_Sheets()
					End If
				End If

				' Normal completion of every path that did not exit early: the cursor, progress
				' bar, alerts and screen updating are restored.
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				EndProgressBar()
				Globals.ThisAddIn.Application.DisplayAlerts = True
				Globals.ThisAddIn.Application.ScreenUpdating = True
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
			Catch ex As Exception
				' An unexpected error after validation closes the dialog, restores Excel's state
				' and shows the exception text with an error icon.
				Me.Close()
				EndProgressBar()
				Globals.ThisAddIn.Application.DisplayAlerts = True
				Globals.ThisAddIn.Application.ScreenUpdating = True
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
			' Restored again after the inner Try so the settings come back on even when its Catch
			' handled an error.
			Globals.ThisAddIn.Application.DisplayAlerts = True
			Globals.ThisAddIn.Application.ScreenUpdating = True
		Catch ex As Exception
		Finally
			' Every Return and Exit Sub inside this Try also passes through here.
			Globals.ThisAddIn.Application.DisplayAlerts = True
			Globals.ThisAddIn.Application.ScreenUpdating = True
		End Try
' Target of the GoTo in the single-option export paths, and also reached by normal flow after the
' outer Try. It re-enables screen updating and alerts, the same settings the Finally has already
' applied.
SkipDelete:
		Globals.ThisAddIn.Application.ScreenUpdating = True
		Globals.ThisAddIn.Application.DisplayAlerts = True
	End Sub
End Class
