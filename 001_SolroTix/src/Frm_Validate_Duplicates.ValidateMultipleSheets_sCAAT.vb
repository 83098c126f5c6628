Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_Validate_Duplicates
	Inherits Form

#Region "Validate Functions"
#Region "validate Multiple Sheets"
	Private Sub ValidateMultipleSheets_sCAAT()
		Try
			If Rb_Primary.Checked = True Then
				resultform = False
				DetailsOrSummary = ""
				Dim PriDupRepStr As String = Nothing
				PriDupRepStr = cboPrimarySheet.SelectedItem.ToString ' Frist Sheet Is Primary
				StartPrB()

				Dim FirstSheetDislayFlds As String = Nothing
				gRESelFld_ToDis.Clear()
				For iK = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
					gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(iK))
					FirstSheetDislayFlds &= "[" & lstSelFldsToDisplay.CheckedItems.Item(iK).ToString & "],"
				Next
				FirstSheetDislayFlds = FirstSheetDislayFlds.TrimEnd(",")
				SinglsheetOrMultipleSheet = "Multiple"
				gReGroupBy = Nothing
				Dim gReGroupByToQuery As String = Nothing
				' If GROUP BY is Checked then set that data into global variable and pass it to Query
				If lstGrpSelFlds.CheckedItems.Count > 0 Then
					Dim gReGroupSelFields As String = Nothing
					For kGrpFlds = 0 To lstGrpSelFlds.CheckedItems.Count - 1
						gReGroupSelFields &= "[" & lstGrpSelFlds.CheckedItems.Item(kGrpFlds).ToString & "],"
						gReGroupByToQuery = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems.Item(kGrpFlds).ToString & "]))) = '" & CelValue1 & "' And"
					Next
					gReGroupBy = gReGroupSelFields.TrimEnd(",")
				End If
				resultform = True
				Try
					Dim RngFromCol As String = Nothing
					RngFromCol = cb_PriShtCols.SelectedItem.ToString
					Dim MinValCol As String = Nothing
					MinValCol = cb_SecShtCols.SelectedItem.ToString
					gReFirstFld = PriDupRepStr
					GFName = "ValidateDuplicates"
					gReSecFld = cboSecondarySheet.SelectedItem.ToString
					If rb_Details.Checked = True Then
						DetailsOrSummary = "Details"
						gReRngFrom = RngFromCol
						gReMinVal = MinValCol
						gReintFld = "Primary"
						gRePeriodType = DetailsOrSummary
						gReRngTo = "2"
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
						If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background Then
							gReReRunStatus = False
							temp_GFunName = "ValidateDuplicates"
							AddTo_TemplateLog(1)
						Else
							If gReGroupBy = Nothing Then
								gREQryStr = "SELECT Distinct [" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] )"
							Else
								gREQryStr = "SELECT Distinct [" & RngFromCol & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & RngFromCol & "]"
							End If
							Dim frmResults As New FrmNavigate()
							With frmResults
								If FrmResultsEarlyBinding() = True Then
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									Else
										Try
											.DataGridView1.DataSource = cDs.Tables(0)
											DrillDataSet = New DataSet
											Dim sCmd As SqlClient.SqlCommand = Nothing
											Dim sDap As SqlClient.SqlDataAdapter = Nothing
											Dim tmpDs As New DataSet
											Using dCn As New SqlClient.SqlConnection(Svr_ConnectionString)
    											dCn.Open()
    											Dim GlbCelValue As String = Nothing
    											For gi As Integer = 0 To .DataGridView1.Rows.Count - 1
    												Dim gReDrillQryStr As String = Nothing
    												CelValue = .DataGridView1.Rows(gi).Cells(0).Value
    												If gReGroupBy <> Nothing Then
    													Dim gReGroupByCondition As String = Nothing
    													Try
    														For jGrp = 0 To lstGrpSelFlds.CheckedItems.Count - 1
															GlbCelValue = Convert.ToString(.DataGridView1.Rows(gi).Cells(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString).Value)
    															Dim FldName As String = lstGrpSelFlds.CheckedItems.Item(jGrp).ToString
    															If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString) Then
    																gReGroupByCondition &= "IIf(IsNull([" & FldName & "]),'', [" & FldName & "]) = '" & Replace(GlbCelValue, "'", "''") & "' And "
    															ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString) Then
    																gReGroupByCondition &= "Cstr(IIf(IsNull([" & FldName & "]),'',[" & FldName & "])) = '" & Replace(GlbCelValue, "'", "''") & "' And "
    															End If

    														Next
    													Catch ex As Exception

    													End Try
    													gReGroupByCondition = gReGroupByCondition.TrimEnd(" ")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("d")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("n")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("A")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd(" ")
    													If rb_Details.Checked = True Then
														gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE " & gReGroupByCondition & " And [" & RngFromCol & "] = @CelValue"
    													ElseIf rb_Summary.Checked = True Then
    													End If
    												Else
    													If rb_Details.Checked = True Then
    														If gCFStr.Contains(RngFromCol) Then
															gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE [" & RngFromCol & "] = '" & Replace(CelValue & "", "'", "''") & "'"
    														Else
															gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE [" & RngFromCol & "] = @CelValue"
    														End If
    													ElseIf rb_Summary.Checked = True Then
    													End If
    												End If
    												Try
    													tmpDs = New DataSet
    													sCmd = New SqlClient.SqlCommand(gReDrillQryStr, dCn)
    													sCmd.CommandType = CommandType.Text
    													sCmd.CommandTimeout = 300
    													Call AssignParameters_SQL(sCmd, Nothing)
													If gReGroupBy <> Nothing OrElse Not gCFStr.Contains(RngFromCol) Then
    														sCmd.Parameters.AddWithValue("@CelValue", CelValue)
    													End If
    													sDap = New SqlClient.SqlDataAdapter(sCmd)
    													sDap.Fill(tmpDs)
    													sCmd.Cancel()
    													If IsNothing(DrillDataSet) Then
    														DrillDataSet = tmpDs
    													Else
    														DrillDataSet.Merge(tmpDs)
    													End If
    												Catch ex As Exception

    												End Try
    											Next
    											dCn.Close()
											End Using
											.DataGridView1.DataSource = DrillDataSet.Tables(0)
											cDs = New DataSet
											cDs = DrillDataSet
											EndProgressBar()
											If resultform = False Then
												If DrillDataSet.Tables(0).Rows.Count <> 0 Then
													.DataGridView1.DataSource = DrillDataSet.Tables(0)
												End If
												.ExportToExcel()
											Else
												.ShowDialog()
												.Dispose()
											End If
										Catch ex As Exception
											EndProgressBar()
											MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										End Try
									End If
								Else
									Globals.ThisAddIn.Application.DisplayAlerts = True
									Globals.ThisAddIn.Application.ScreenUpdating = True
									MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								End If
							End With
						End If
					Else '=== For Summary Case ===
						DetailsOrSummary = "Summary"
						gReRngFrom = RngFromCol
						gReMinVal = MinValCol
						gReintFld = "Primary"
						gRePeriodType = DetailsOrSummary
						gReRngTo = "2"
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
						If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background Then
							gReReRunStatus = False
							temp_GFunName = "ValidateDuplicates"
							AddTo_TemplateLog(1)
						Else
							If gReGroupBy = Nothing Then
								gREQryStr = "SELECT Distinct [" & RngFromCol & "], Count([" & RngFromCol & "]) as [Count_" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By [" & RngFromCol & "]"
							Else
								gREQryStr = "SELECT Distinct [" & RngFromCol & "]," & gReGroupBy & ",Count([" & RngFromCol & "]) as [Count_" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & RngFromCol & "]"
							End If
							Dim frmResults As New FrmNavigate()
							With frmResults
								If FrmResultsEarlyBinding() = True Then
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									Else
										If resultform = False Then
											.ExportToExcel()
										Else
											.ShowDialog()
											.Dispose()
										End If
									End If
								Else
									Globals.ThisAddIn.Application.DisplayAlerts = True
									Globals.ThisAddIn.Application.ScreenUpdating = True
									MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								End If
							End With
						End If
					End If
				Catch ex As Exception
					EndProgressBar()
					Exit Sub
				End Try
			ElseIf Rb_Secondary.Checked = True Then
				resultform = False
				DetailsOrSummary = ""
				Dim PriDupRepStr As String = Nothing
				PriDupRepStr = cboPrimarySheet.SelectedItem.ToString ' Frist Sheet Is Primary
				StartPrB()

				Dim FirstSheetDislayFlds As String = Nothing
				gRESelFld_ToDis.Clear()
				For iK = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
					gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(iK))
					FirstSheetDislayFlds &= "[" & lstSelFldsToDisplay.CheckedItems.Item(iK).ToString & "],"
				Next
				FirstSheetDislayFlds = FirstSheetDislayFlds.TrimEnd(",")
				SinglsheetOrMultipleSheet = "Multiple"
				gReGroupBy = Nothing
				Dim gReGroupByToQuery As String = Nothing
				' If GROUP BY is Checked then set that data into global variable and pass it to Query
				If lstGrpSelFlds.CheckedItems.Count > 0 Then
					Dim gReGroupSelFields As String = Nothing
					For kGrpFlds = 0 To lstGrpSelFlds.CheckedItems.Count - 1
						gReGroupSelFields &= "[" & lstGrpSelFlds.CheckedItems.Item(kGrpFlds).ToString & "],"
						gReGroupByToQuery = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems.Item(kGrpFlds).ToString & "]))) = '" & CelValue1 & "' And"
					Next
					gReGroupBy = gReGroupSelFields.TrimEnd(",")
				End If
				resultform = True
				Try
					Dim RngFromCol As String = Nothing
					RngFromCol = cb_PriShtCols.SelectedItem.ToString
					Dim MinValCol As String = Nothing
					MinValCol = cb_SecShtCols.SelectedItem.ToString
					gReFirstFld = PriDupRepStr
					GFName = "ValidateDuplicates"
					gReSecFld = cboSecondarySheet.SelectedItem.ToString
					If rb_Details.Checked = True Then
						DetailsOrSummary = "Details"
						gReRngFrom = RngFromCol
						gReMinVal = MinValCol
						gReintFld = "Secondary"
						gRePeriodType = DetailsOrSummary
						gReRngTo = "2"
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
						If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background Then
							gReReRunStatus = False
							temp_GFunName = "ValidateDuplicates"
							AddTo_TemplateLog(1)
						Else
							If gReGroupBy = Nothing Then
								gREQryStr = "SELECT Distinct [" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] Not In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] )"
							Else
								gREQryStr = "SELECT Distinct [" & RngFromCol & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] Not In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & RngFromCol & "]"
							End If
							Dim frmResults As New FrmNavigate()
							With frmResults
								If FrmResultsEarlyBinding() = True Then
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									Else
										Try
											.DataGridView1.DataSource = cDs.Tables(0)
											DrillDataSet = New DataSet
											Dim sCmd As SqlClient.SqlCommand = Nothing
											Dim sDap As SqlClient.SqlDataAdapter = Nothing
											Dim tmpDs As New DataSet
											Using dCn As New SqlClient.SqlConnection(Svr_ConnectionString)
    											dCn.Open()
    											Dim GlbCelValue As String = Nothing
    											For gi As Integer = 0 To .DataGridView1.Rows.Count - 1
    												Dim gReDrillQryStr As String = Nothing
    												CelValue = .DataGridView1.Rows(gi).Cells(0).Value
    												If gReGroupBy <> Nothing Then
    													Dim gReGroupByCondition As String = Nothing
    													Try
    														For jGrp = 0 To lstGrpSelFlds.CheckedItems.Count - 1
															GlbCelValue = Convert.ToString(.DataGridView1.Rows(gi).Cells(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString).Value)
    															Dim FldName As String = lstGrpSelFlds.CheckedItems.Item(jGrp).ToString
    															If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString) Then
    																gReGroupByCondition &= "IIf(IsNull([" & FldName & "]),'', [" & FldName & "]) = '" & Replace(GlbCelValue, "'", "''") & "' And "
    															ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(jGrp).ToString) Then
    																gReGroupByCondition &= "Cstr(IIf(IsNull([" & FldName & "]),'',[" & FldName & "])) = '" & Replace(GlbCelValue, "'", "''") & "' And "
    															End If
    														Next
    													Catch ex As Exception

    													End Try
    													gReGroupByCondition = gReGroupByCondition.TrimEnd(" ")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("d")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("n")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd("A")
    													gReGroupByCondition = gReGroupByCondition.TrimEnd(" ")
    													If rb_Details.Checked = True Then
														gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE " & gReGroupByCondition & " And [" & RngFromCol & "] = @CelValue"
    													ElseIf rb_Summary.Checked = True Then
    													End If
    												Else
    													If rb_Details.Checked = True Then
    														If gCFStr.Contains(RngFromCol) Then
    															gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE [" & RngFromCol & "] = '" & Replace(CelValue & "", "'", "''") & "'"
    														Else
    															gReDrillQryStr = "Select " & FirstSheetDislayFlds & " From [" & gReFirstFld & "] WHERE [" & RngFromCol & "] = @CelValue"
    														End If
    													ElseIf rb_Summary.Checked = True Then
    													End If
    												End If
    												Try
    													tmpDs = New DataSet
    													sCmd = New SqlClient.SqlCommand(gReDrillQryStr, dCn)
    													sCmd.CommandType = CommandType.Text
    													sCmd.CommandTimeout = 300
    													Call AssignParameters_SQL(sCmd, Nothing)
													If gReGroupBy <> Nothing OrElse Not gCFStr.Contains(RngFromCol) Then
    														sCmd.Parameters.AddWithValue("@CelValue", CelValue)
    													End If
    													sDap = New SqlClient.SqlDataAdapter(sCmd)
    													sDap.Fill(tmpDs)
    													sCmd.Cancel()
    													If IsNothing(DrillDataSet) Then
    														DrillDataSet = tmpDs
    													Else
    														DrillDataSet.Merge(tmpDs)
    													End If
    												Catch ex As Exception

    												End Try
    											Next
    											dCn.Close()
											End Using
											.DataGridView1.DataSource = DrillDataSet.Tables(0)
											cDs = New DataSet
											cDs = DrillDataSet
											EndProgressBar()
											If resultform = False Then
												If DrillDataSet.Tables(0).Rows.Count <> 0 Then
													.DataGridView1.DataSource = DrillDataSet.Tables(0)
												End If
												.ExportToExcel()
											Else
												.ShowDialog()
												.Dispose()
											End If
										Catch ex As Exception
											EndProgressBar()
											MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										End Try
									End If
								Else
									Globals.ThisAddIn.Application.DisplayAlerts = True
									Globals.ThisAddIn.Application.ScreenUpdating = True
									MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								End If
							End With
						End If
					Else '=== For Summary Case ===
						DetailsOrSummary = "Summary"
						gReRngFrom = RngFromCol
						gReMinVal = MinValCol
						gReintFld = "Secondary"
						gRePeriodType = DetailsOrSummary
						gReRngTo = "2"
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
						If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background Then
							gReReRunStatus = False
							temp_GFunName = "ValidateDuplicates"
							AddTo_TemplateLog(1)
						Else
							If gReGroupBy = Nothing Then
								gREQryStr = "SELECT Distinct [" & RngFromCol & "], Count([" & RngFromCol & "]) as [Count_" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] Not In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By [" & RngFromCol & "]"
							Else
								gREQryStr = "SELECT Distinct [" & RngFromCol & "]," & gReGroupBy & ",Count([" & RngFromCol & "]) as [Count_" & RngFromCol & "] FROM [" & gReFirstFld & "] WHERE [" & RngFromCol & "] Not In (SELECT [" & MinValCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & RngFromCol & "]"
							End If
							Dim frmResults As New FrmNavigate()
							With frmResults
								If FrmResultsEarlyBinding() = True Then
									If cDs.Tables(0).Rows.Count = 0 Then
										EndProgressBar()
										MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									Else
										If resultform = False Then
											.ExportToExcel()
										Else
											.ShowDialog()
											.Dispose()
										End If
									End If
								Else
									Globals.ThisAddIn.Application.DisplayAlerts = True
									Globals.ThisAddIn.Application.ScreenUpdating = True
									MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								End If
							End With
						End If
					End If
				Catch ex As Exception
					EndProgressBar()
					Exit Sub
				End Try
			End If
		Catch ex As Exception

		End Try
	End Sub
#End Region
#End Region
End Class
