' Runs a three-dimensional character stratification over a list of workbooks. It first checks the
' form's stratify field and interval grid, then copies those inputs into shared global variables
' that later helpers read, and also into audit-log copies. For each listed workbook that can be
' activated, and for each listed sheet found in it, it builds an aggregate column list from the
' DataGridView1 rows, using totals read over OLE DB as percentage divisors. It then calls
' FrmResultsEarlyBinding, and when cDs.Tables(0) has rows it calls Load_to_Excel_Sheet, EmpCol and
' PivotTableMacro. The workbook is saved after each sheet name and again after each workbook.
Option Compare Text
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF
Partial Public Class FrmStatifyCharacter
	Inherits System.Windows.Forms.Form

	Private Sub eLambda_3D_StratifyCharacter_Function()
		' Alerts and screen updating stay off until the Finally, so the sheet writes and Save calls
		' run without prompts.
		Globals.ThisAddIn.Application.DisplayAlerts = False
		Globals.ThisAddIn.Application.ScreenUpdating = False
		EmptyGlobalVariables()
		gReActualcond = Nothing
		Try
			' A missing stratify field closes the form outright. The interval checks below instead
			' set DialogResult to None, so the user can return and fill the grid.
			If cboCharStratFieldToStrat.Text = Nothing Then
				TabControl1.SelectedIndex = 0
				MessageBox.Show("No Character Field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				EndProgressBar()
				Me.Close()
				Exit Sub
			End If
			If dgIntervals.RowCount = 0 Then
				TabControl1.SelectedIndex = 0
				MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				Me.DialogResult = Windows.Forms.DialogResult.None
				Exit Sub
			End If

			' A grid whose only row has no lower bound counts as having no intervals. RowCount 0
			' has already exited, so reading Rows(0) here has a row to read.
			If dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
				TabControl1.SelectedIndex = 0
				MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
				Me.DialogResult = Windows.Forms.DialogResult.None
				Exit Sub
			End If

			Dim lngCount, i As Integer
			Dim dg As DataGridView
			lngCount = dgIntervals.Rows.Count
			gLowerBound.Clear() : gUpperBound.Clear()
			' Both lists were just cleared, so this block always runs. A row is added only when
			' both of its bounds are filled, which keeps the two lists equal in length and aligned
			' by index. For example, rows (A,F), (G,empty) and (M,Z) give lower bounds A,M and
			' upper bounds F,Z.
			If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
				dg = dgIntervals
				For i = 0 To lngCount - 1
					If Not dg.Rows(i).Cells(0).Value = Nothing And Not dg.Rows(i).Cells(1).Value = Nothing Then
						gLowerBound.Add(dg.Rows(i).Cells(0).Value)
						gUpperBound.Add(dg.Rows(i).Cells(1).Value)
					End If
				Next
				dg = Nothing
			End If

			gReFirstFld = cboCharStratFieldToStrat.Text
			If cboCharStratFieldToTotal.Items.Count <> 0 Then
				gReSecFld = cboCharStratFieldToTotal.Text
			Else
				gReSecFld = Nothing
			End If

			gReMinVal1 = Cbo_DateFld.Text
			' The count column is aliased after the stratify field, so a field named Region gives
			' COUNT(*) AS [Count_Region].
			gReMaxVal1 = "COUNT(*) AS [Count_" & gReFirstFld & "]"
			gReMinVal = txtResultCharStratMinValue.Text
			gReMaxVal = txtResultCharStratMaxValue.Text
			gReIncrVal = txtResultCharStratIncrementValue.Text
			gReTblNo = gCurrentFileNo

			' Grouping by the stratify field itself is rejected. Under Option Compare Text this
			' match ignores case, so Region and REGION collide.
			For i = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
				If lstGrpSelFlds.GetItemChecked(i) Then
					If cboCharStratFieldToStrat.Text = lstGrpSelFlds.Items(i) Then
						TabControl1.SelectedIndex = 0
						MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
						Me.DialogResult = Windows.Forms.DialogResult.None
						Exit Sub
					End If
				End If
			Next
			AddGroupByFieldsPost(lstGrpSelFlds)
			' AddGroupByFieldsPost sets gReGroupBy. When it is empty, the Group By keyword and its
			' separating comma both stay Nothing.
			If gReGroupBy = Nothing Then
				gReGroupCmd = Nothing : gReComma = Nothing
			Else
				gReGroupCmd = "Group By" : gReComma = ","
			End If
			EmptyAuditLogVariables()

			Try
				' The bounds are joined into comma lists for the audit log. Lower bounds A and M
				' give "A,M" once TrimEnd removes the trailing comma.
				For z As Integer = 0 To gLowerBound.Count - 1 Step 1
					ALgLowerBound = ALgLowerBound & gLowerBound(z) & ","
				Next
				ALgLowerBound = ALgLowerBound.TrimEnd(",")
				For k As Integer = 0 To gUpperBound.Count - 1 Step 1
					AlgUpperBound = AlgUpperBound & gUpperBound(k) & ","
				Next
				AlgUpperBound = AlgUpperBound.TrimEnd(",")
			Catch ex As Exception

			End Try
			ALgReFirstFld = gReFirstFld
			ALgReSecFld = gReSecFld
			ALgReMinVal = gReMinVal
			ALgReMaxVal = gReMaxVal
			ALgReRngFrom = gReRngFrom
			ALgReRngTo = gReRngTo
			ALgReCondtoDisp = gReCondtoDisp
			ALgReActualcond = gReActualcond
			ALgReActualFuncName = "3D_CharStratify" : ALgRechkFunc = "3D_CharStratify"
			Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
			Globals.ThisAddIn.Application.DisplayFormulaBar = True
			Me.Close()
			Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
			GFName = "3D_CharStratify"
			If Not (Svr_sCAAT_Active) Then
				If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
					Empty_Gridview_on_page_Load()
				End If
			End If
			' The outer loop runs over workbooks by window name and the inner loop over requested
			' sheet names, so each requested sheet is processed in every listed workbook that
			' contains it.
			For iPtr As Integer = 0 To eLambda_WorkbookNames.Count - 1 Step 1
				Dim sheetsofWB As String = eLambda_WorkbookNames(iPtr).ToString
				Try
					' If activation fails, this workbook is skipped.
					Globals.ThisAddIn.Application.Windows(sheetsofWB).Activate()
				Catch ex As Exception
					Continue For
				End Try
				' s holds the active workbook's full path and is the OLE DB data source for the
				' totals query below.
				s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
				Dim existsheets As ArrayList = New ArrayList()
				Try
					For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
						existsheets.Add(sheet.Name)
					Next
				Catch ex As Exception

				End Try

				' A requested name that is not in existsheets skips the query work, but the
				' EndProgressBar and Save after the If still run for it.
				For jPtr As Integer = 0 To eLambda_WorksheetNames.Count - 1 Step 1
					Dim csheets As String = CStr(eLambda_WorksheetNames(jPtr).ToString)
					If existsheets.Contains(csheets) Then 'Checking existing Sheets
						processThread.Show("Loading " & Chr(34) & csheets & Chr(34) & " Results...Please Wait")
						' The ACE Excel provider names a worksheet table with a trailing $, so a
						' sheet called Sales is queried as [Sales$].
						tabname = csheets & "$"
						gRePeriodType = Nothing
						For Each row As DataGridViewRow In DataGridView1.Rows
							If Not row.IsNewRow Then
								' Brackets and a leading quote are stripped only to build the
								' alias names. The raw cell value is still used inside the
								' aggregate expressions, so a cell holding Amount gives aliases
								' such as Sum_Amount.
								Dim fieldname As String = row.Cells(0).Value
								fieldname = fieldname.TrimStart("[")
								fieldname = fieldname.TrimEnd("]")
								fieldname = fieldname.TrimStart("'")
								Dim sum1, count1 As String
								sum1 = Nothing : count1 = Nothing
								Dim objconn As OleDbConnection = Nothing
								Try
									Dim vcmd
									' Grand totals for the percentage denominators are read for each sheet,
									' from its tabname and s. gReActualcond was cleared above, so no row
									' filter is applied.
									vcmd = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
									' In demo mode the totals come from a fixed Access database
									' file. Otherwise the active workbook is opened with HDR=YES,
									' so its first-row headers serve as column names.
									If gREeCAATDemo Then
										objconn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
									Else
										objconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
									End If

									objconn.Open()
									Dim objCmd As New OleDbCommand(vcmd, objconn)
									objCmd.CommandType = CommandType.Text
									Dim ObjRead As OleDbDataReader = objCmd.ExecuteReader()
									' Only the last row read is kept in sum1 and count1.
									While ObjRead.Read
										sum1 = ObjRead(0)
										count1 = ObjRead(1)
									End While
									ObjRead.Close()
									Try
										' A zero sum is replaced by 1 so the percentage expression
										' built below does not divide by zero.
										If sum1 = 0 Or sum1 = "0" Then
											sum1 = "1"
										End If
									Catch ex As Exception

									End Try
								Catch ex As Exception
									' A failed or null total leaves the divisor as Null, so the percentage column is empty.
									If sum1 Is Nothing Then sum1 = "Null"
									If count1 Is Nothing Then count1 = "Null"
								Finally
									If objconn IsNot Nothing Then objconn.Dispose()
								End Try
								' Cells 1 to 6 of each row act as flags: 1 count, 2 sum, 3 adds a
								' percentage beside whichever of count or sum is on, 4 avg, 5 min
								' and 6 max. Each flag appends an aliased expression followed by a
								' comma. For example, Amount with sum and percentage ticked and a
								' total of 500 gives (Sum([Amount])) As
								' [Sum_Amount],((Sum([Amount]))*100)/500 As [PercentageOfAmount],
								If row.Cells(1).Value = True And row.Cells(3).Value = True Then
									gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & fieldname & "], ((Count(isnull([" & row.Cells(0).Value & "])))*100)/" & count1 & " As [PercentageOfCount_" & fieldname & "],"
								ElseIf row.Cells(1).Value = True Then
									gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & fieldname & "],"
								End If
								If row.Cells(2).Value = True And row.Cells(3).Value = True Then
									gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & fieldname & "],((Sum([" & row.Cells(0).Value & "]))*100)/" & sum1 & " As [PercentageOf" & fieldname & "],"
								ElseIf row.Cells(2).Value = True Then
									gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & fieldname & "],"
								End If
								If row.Cells(4).Value = True Then
									gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & fieldname & "],"
								End If
								If row.Cells(5).Value = True Then
									gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & fieldname & "],"
								End If
								If row.Cells(6).Value = True Then
									gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & fieldname & "],"
								End If
							End If
						Next
						' The final comma is trimmed so the column list ends on an expression. The
						' result is also kept as the audit copy.
						gRePeriodType = gRePeriodType.TrimEnd(",")
						ALgRePeriodType = gRePeriodType

						Dim ofrmnavigate As New FrmNavigate
						STartProgressBar()
						With ofrmnavigate

							' A False result stops the whole run with WINCER_Err_Msg, so later
							' sheets and workbooks are not processed. An empty cDs table only
							' skips output for this sheet.
							If FrmResultsEarlyBinding() Then
								If cDs.Tables(0).Rows.Count = 0 Then
									Call EndProgressBar()
									MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Else
									Call Load_to_Excel_Sheet()
									Call EmpCol()
									Call PivotTableMacro()

								End If
							Else
								MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								EndProgressBar()
								Exit Sub
							End If
						End With
					End If
					EndProgressBar()
					' Saving after each requested sheet name, and again after each workbook,
					' writes results to disk as the loops advance.
					Globals.ThisAddIn.Application.ActiveWorkbook.Save()
				Next
				Globals.ThisAddIn.Application.ActiveWorkbook.Save()
			Next
		Catch ex As Exception
			' Any exception ends the run for all remaining workbooks. The Finally then restores
			' alerts and screen updating a second time.
			Me.Close()
			Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
			EndProgressBar()
			MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Globals.ThisAddIn.Application.DisplayAlerts = True
			Globals.ThisAddIn.Application.ScreenUpdating = True
			Exit Sub
		Finally
			Globals.ThisAddIn.Application.DisplayAlerts = True
			Globals.ThisAddIn.Application.ScreenUpdating = True
		End Try
		' Reached once both loops finish. EndProgressBar closes any bar left open by the last
		' sheet.
		Me.Close()
		EndProgressBar()
		Globals.ThisAddIn.Application.DisplayAlerts = True
		Globals.ThisAddIn.Application.ScreenUpdating = True
	End Sub
End Class
