' Validates the form's choices, totals a primary and a secondary worksheet per compare-by value,
' and joins the two totals into one result. Btn_OK_Click turns the selected fields into two SELECT
' ... INTO queries (SQL7 and SQL8), which the ACE OLE DB provider runs against workbook s to
' create tables Com_1 and Com_2. It then builds gREQryStr, a three-branch UNION ALL over keys
' found on both sides, keys only in Com_1 and keys only in Com_2, with computed columns and an
' optional AND/OR matching condition. Depending on eCTemp, the queries are either stored in the
' template log or run through FrmResultsEarlyBinding and exported. BalanceParens evens the
' brackets of the computed expressions used by the one-sided branches. Option Compare Text makes
' string = comparisons case-insensitive.
Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Data.OleDb
Imports stdole
Imports System.EventArgs
Imports System.Object
Imports Microsoft.VisualBasic
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_JoinAndCompute2Files
	Inherits System.Windows.Forms.Form

''' <summary>
''' Many values pass through shared fields (gRe*, ALg*, Pri_/Sec_DispFlds, DispGroupBy1-3), so the
''' order of the assignments below matters.
''' </summary>
Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

		'' Turn off the alerts and pause the screen
		Globals.ThisAddIn.Application.DisplayAlerts = False
		Globals.ThisAddIn.Application.ScreenUpdating = False
		' Because of the outer Try/Finally, each Exit Sub after a failed check still restores
		' Excel's alerts and screen updating.
		Try

		''To empty the global variables
		EmptyGlobalVariables()


		Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

		'***** CHECK WHETHER USER SELECTED PRIMARY SHEET OR NOT
		If cboPrimarySheet.SelectedItem Is Nothing Then
			' The checks run in order, and the first missing choice shows a message and ends the
			' run before anything is built.
			MessageBox.Show("Select Primary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		'***** CHECK WHETHER USER SELECTED SECONDARY SHEETS OR NOT
		If Me.cboSecondarySheet.SelectedItem Is Nothing Then
			MessageBox.Show("Select Secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		If Me.CboGroupBy.SelectedItem Is Nothing Then
			MessageBox.Show("Select Compare by field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		'' CHECK WHETHER USER SELECTED THE SUM FIELD OR NOT
		If CheckedListBox1.CheckedItems.Count = 0 Then
			MessageBox.Show("Select Primary Sheet Total Fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		If CheckedListBox2.CheckedItems.Count = 0 Then
			MessageBox.Show("Select Secondary Sheet Total Fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		' The compare-by field is the join key on both sides and is grouped on in SQL8, so it must
		' also be listed in SecLstFld.
		If Not SecLstFld.Contains(Me.CboGroupBy.SelectedItem.ToString()) Then
			MessageBox.Show("Selected compare by field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		Try
			' vbNullString is Nothing, and VB's = treats Nothing like an empty string, so this
			' test is true whenever the condition box holds non-blank text. Computed fields are
			' then required.
			If Trim(Txt_SelectedComputeCond.Text) <> vbNullString Then
				If lstDifferenceFlds.Items.Count = 0 Then
					EndProgressBar()
					MessageBox.Show("Please Add the Computed field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If
		Catch ex As Exception
		End Try

		Try
			' With Option Compare Text this test ignores case. When a saved template is being
			' edited, its row is deleted once the input is checked, so that saving replaces it. Any error here is
			' ignored.
			If SavedTemplate_UpdateStatus = "True" Then
				SavedTemplate_ModifiedStatus = "True"
				Delete_SavedTemplate_SelectedRow()
			End If
		Catch ex As Exception
		End Try

		' The checked total fields are collected in list order and later become the Pri_ and Sec_
		' total column groups.
		Dim Pri_CFFld As New ArrayList
		Dim Sec_CFFld As New ArrayList
		Dim Pri_CFFldCnt As Integer = 0
		Dim Sec_CFFldCnt As Integer = 0
		Dim PriLastIdx As Integer = CheckedListBox1.Items.Count - 1
		For irows As Integer = 0 To PriLastIdx
			'Check to find checked item
			If CheckedListBox1.GetItemChecked(irows) Then
				Pri_CFFld.Add(CheckedListBox1.Items(irows).ToString)
				Pri_CFFldCnt += 1
			End If
		Next

		If Pri_CFFldCnt = 0 Then
			Tab_Main.SelectedIndex = 0
			MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		Dim SecLastIdx As Integer = CheckedListBox2.Items.Count - 1
		For irows As Integer = 0 To SecLastIdx
			'Check to find checked item
			If CheckedListBox2.GetItemChecked(irows) Then
				Sec_CFFld.Add(CheckedListBox2.Items(irows).ToString)
				Sec_CFFldCnt += 1
			End If
		Next

		If Sec_CFFldCnt = 0 Then
			Tab_Main.SelectedIndex = 0
			MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		' Both sides must supply the same number of total fields.
		If Pri_CFFldCnt <> Sec_CFFldCnt Then
			Tab_Main.SelectedIndex = 0
			MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		Try
			' Each checked entry overwrites gReGroupBy, so when several are checked, only the last
			' one in list order becomes the extra grouping column.
			For iRows As Integer = 0 To lstGrpSelFlds.Items.Count - 1
				If lstGrpSelFlds.GetItemChecked(iRows) Then
					gReGroupBy = lstGrpSelFlds.Items(iRows).ToString
				End If
			Next
		Catch ex As Exception
		End Try

		' The progress bar starts only after every check has passed.
		STartProgressBar()


		Try
			Dim SQL7 As String = Nothing
			Dim SQL8 As String = Nothing

			Dim GroupFld As String
			GroupFld = CboGroupBy.SelectedItem.ToString()
			Dim sel4 As String = Nothing
			Dim Sel10 As String = Nothing

			Dim primaryfieldaggregate As String = Nothing
			Dim secondaryfieldaggregate As String = Nothing
			Dim primary2 As String = Nothing
			Dim SEC2 As String = Nothing
			Dim sum1 As String = Nothing
			Dim sum2 As String = Nothing

			' For each checked display field, this loop builds parallel strings:
			' primaryfieldaggregate holds the value and its count for SQL7, primary2 holds the
			' same fields for SQL7's GROUP BY and the final SELECT, and sum1 holds one 0 per field
			' for rows that have no primary side.
			Dim PriChkLastIdx As Integer = Chk_PrimaryShtFlds.CheckedItems.Count - 1

			For iRow As Integer = 0 To PriChkLastIdx
				Dim PriFlds As String = Nothing
				PriFlds = Chk_PrimaryShtFlds.CheckedItems(iRow).ToString
				primaryfieldaggregate = primaryfieldaggregate + "A." & "[" & PriFlds & "] as " & "[" & PriFlds & "]" & ", " & "Count(A." & "[" & PriFlds & "]) as " & "[" & "Count_" & PriFlds & "]" & ","
				primary2 = primary2 + "A.[" & PriFlds & "],"
				sum1 = sum1 + "0,"

				' Fields in gCFNum are summed in the final query. Any other field stays a plain
				' column, so it must also join the GROUP BY lists: DispGroupBy1 for the matched
				' branch and DispGroupBy2 for the primary-only branch. These shared strings are
				' appended to, never reset here.
				If gCFNum.Contains(PriFlds) Then
					Pri_DispFlds = Pri_DispFlds & "Sum(A.[" & PriFlds & "]) As " & "[Sum_" & PriFlds & "_Pri],"
					Pri_DispFlds1 = Pri_DispFlds1 & "0 As" & " [Sum_" & PriFlds & "_Pri],"
				Else
					Pri_DispFlds = Pri_DispFlds & "A." & "[" & PriFlds & "]" & " As " & "[" & PriFlds & "_Pri],"
					Pri_DispFlds1 = Pri_DispFlds1 & "0" & " As [" & PriFlds & "_Pri],"

					DispGroupBy1 = DispGroupBy1 & "A." & "[" & PriFlds & "],"
					DispGroupBy2 = DispGroupBy2 & "A." & "[" & PriFlds & "],"
				End If

			Next

			' With no display fields checked these strings are still Nothing and TrimEnd throws;
			' the empty Catch leaves them Nothing, which the later = Nothing tests rely on.
			Try
				primary2 = primary2.TrimEnd(",")
				sum1 = sum1.TrimEnd(",")
				Pri_DispFlds = Pri_DispFlds.TrimEnd(",")
				Pri_DispFlds1 = Pri_DispFlds1.TrimEnd(",")
			Catch ex As Exception
			End Try

			Dim SecChkLastIdx As Integer = Chk_SecondaryShtFlds.CheckedItems.Count - 1

			For iRow As Integer = 0 To SecChkLastIdx
				Dim secFlds As String = Nothing
				secFlds = Chk_SecondaryShtFlds.CheckedItems(iRow).ToString

				secondaryfieldaggregate = secondaryfieldaggregate + "A." & "[" & secFlds & "] as " & "[" & secFlds & "]" & ", " & "Count(A." & "[" & secFlds & "]) as " & "[" & "Count_" & secFlds & "]" & ","
				SEC2 = SEC2 + "A.[" & secFlds & "],"
				sum2 = sum2 + "0,"

				' This uses the same split as the primary loop, but plain secondary fields go to
				' DispGroupBy1 and to DispGroupBy3 (the secondary-only branch), already written
				' with the B. alias.
				If gCFNum.Contains(secFlds) Then
					Sec_DispFlds = Sec_DispFlds & "Sum(A." & "[" & secFlds & "]) As " & "[Sum_" & secFlds & "_Sec],"
					Sec_DispFlds1 = Sec_DispFlds1 & "0 As " & "[Sum_" & secFlds & "_Sec],"
				Else
					Sec_DispFlds = Sec_DispFlds & "A." & "[" & secFlds & "]" & " As " & "[" & secFlds & "_Sec],"
					Sec_DispFlds1 = Sec_DispFlds1 & "0" & " As [" & secFlds & "_Sec],"

					DispGroupBy1 = DispGroupBy1 & "B." & "[" & secFlds & "],"
					DispGroupBy3 = DispGroupBy3 & "B." & "[" & secFlds & "],"
				End If
			Next

			Try
				SEC2 = SEC2.TrimEnd(",")
				sum2 = sum2.TrimEnd(",")
				Sec_DispFlds = Sec_DispFlds.TrimEnd(",")
				Sec_DispFlds1 = Sec_DispFlds1.TrimEnd(",")
			Catch ex As Exception
			End Try
			' Sel10 and sel4 start with the key and its row count, then the value/count pairs. The
			' trailing comma of those pairs separates them from the Sum columns added next.
			' Example: key Region, field Branch and total Amt give A.[Region] as [Region],
			' count(A.[Region]) as [Count_Region],A.[Branch] as [Branch], Count(A.[Branch]) as
			' [Count_Branch],Sum(A.[Amt]) as [Total_Amt].
			Sel10 = " A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & ", count(A." & "[" & GroupFld & "]) as " & "[" & "Count_" & GroupFld & "]," & primaryfieldaggregate & ""
			sel4 = " A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & ", count(A." & "[" & GroupFld & "]) as " & "[" & "Count_" & GroupFld & "]," & secondaryfieldaggregate & ""

			Dim iPriTot As Integer = 0
			For iPriTot = 0 To Pri_CFFld.Count - 1
				Sel10 = Sel10 + "Sum(A." & "[" & Pri_CFFld(iPriTot) & "]" & ") as " & "[" & "Total_" & Pri_CFFld(iPriTot).ToString() + "]" + ","
			Next
			Sel10 = Sel10.TrimEnd(",")

			For iSecTot As Integer = 0 To Sec_CFFld.Count - 1
				sel4 = sel4 + "Sum(A." & "[" & Sec_CFFld(iSecTot) & "]" & ") as " & "[" & "Total_" & Sec_CFFld(iSecTot).ToString() + "]" + ","
			Next
			sel4 = sel4.TrimEnd(",")

			Dim temp1 As String = Nothing
			Dim temp2 As String = Nothing

			' = Nothing is also true for an empty string. temp1 and temp2 get a leading comma only
			' when there are extra fields to group by, which keeps the GROUP BY valid.
			If primary2 = Nothing Then
			Else
				temp1 = "," + primary2
			End If
			If SEC2 = Nothing Then
			Else
				temp2 = "," + SEC2
			End If

			' Both queries group by the key plus every field selected without aggregation.
			' gReActualcond is placed between the FROM alias and GROUP BY, so it must be empty or
			' a clause valid there, such as a WHERE. When gReGroupBy is set, it becomes one more
			' selected and grouped column.
			If GlobalVariable1.gReGroupBy = Nothing Then
				SQL7 = "Select " & Sel10 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1]" & " from [" & tabname & "]" & " A " & GlobalVariable1.gReActualcond & " group by A.[" & GroupFld & "] " & temp1 + ""
				' The secondary sheet is addressed as SheetName$, the ACE provider's form for a
				' whole worksheet; the primary source is used as tabname gives it.
				SQL8 = "Select " & sel4 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2]" & " from [" & cboSecondarySheet.SelectedItem.ToString() & "$]" & " A " & GlobalVariable1.gReActualcond & " group by A.[" & GroupFld & "] " & temp2 + ""
			Else
				SQL7 = "Select " & Sel10 & ",[A].[" & gReGroupBy & "] as " & "[" & gReGroupBy & "]" & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1]" & " from [" & tabname & "]" & " A " & GlobalVariable1.gReActualcond & " group by A.[" & GroupFld & "]" & ",[A].[" & gReGroupBy & "] " & temp1 + ""
				SQL8 = "Select " & sel4 & ",[A].[" & gReGroupBy & "] as " & "[" & gReGroupBy & "]" & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2]" & " from [" & cboSecondarySheet.SelectedItem.ToString() & "$]" & " A " & GlobalVariable1.gReActualcond & " group by A.[" & GroupFld & "]" & ",[A].[" & gReGroupBy & "] " & temp2 + ""
			End If
			' SELECT ... INTO creates its table and fails if that table already exists, so earlier
			' Com_1 and Com_2 tables are dropped first.
			DropIfExists("Com_1")
			DropIfExists("Com_2")
			' HDR=YES makes the first sheet row supply the column names that the bracketed field
			' names refer to.
			Dim conn9 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" _
 & "Extended Properties=""Excel 12.0;HDR=YES;""")
			Dim cmd7 As OleDbCommand
			Dim adpt7 As OleDbDataAdapter
			cmd7 = Nothing
			adpt7 = Nothing
			conn9.Open()
			' SQL8 runs only if SQL7 succeeded. If either throws, Finally still closes the
			' connection and the outer Catch shows the message.
			Try
				cmd7 = New OleDbCommand(SQL7, conn9)
				cmd7.ExecuteNonQuery()
				cmd7.Cancel()
				cmd7 = New OleDbCommand(SQL8, conn9)
				cmd7.ExecuteNonQuery()
				cmd7.Cancel()
			Finally
				conn9.Close()
				conn9.Dispose()
			End Try


			Dim PrimaryFldStr1 As String = Nothing
			Dim secondarystr1 As String = Nothing

			Dim PriFldsText As String = Nothing
			Dim SecFldsText As String = Nothing


			' For each total field, PrimaryFldStr1 exposes Com_1's Total_x as Pri_x, and
			' PriFldsText gives 0 As [Pri_x] for the secondary-only branch. The Total_ columns
			' also join the GROUP BY lists because they are selected unaggregated. Example: totals
			' Amt and Qty give A.[Total_Amt] As [Pri_Amt],A.[Total_Qty] As [Pri_Qty],
			Try
				Dim iPri As Integer
				For iPri = 0 To Pri_CFFld.Count - 1
					PrimaryFldStr1 = PrimaryFldStr1 + "A." + "[" + "Total_" + Pri_CFFld(iPri).ToString() + "]" + " " + "As" + " " + "[" + "Pri_" + Pri_CFFld(iPri).ToString() + "]" + "" + ","
					PriFldsText = PriFldsText + "0 As" + " " + "[" + "Pri_" + Pri_CFFld(iPri).ToString() + "]" + "" + ","
					DispGroupBy1 = DispGroupBy1 + "A." + "[" + "Total_" + Pri_CFFld(iPri).ToString() + "]" + "" + ","
					DispGroupBy2 = DispGroupBy2 + "A." + "[" + "Total_" + Pri_CFFld(iPri).ToString() + "]" + "" + ","
				Next

				' PrimaryFldStr1 and PriFldsText keep their trailing comma. It separates them from
				' secondarystr1 or SecFldsText in the final SELECT, which are non-empty because at
				' least one secondary total is required.
				If PrimaryFldStr1 IsNot Nothing Then
					PrimaryFldStr1 = "," + PrimaryFldStr1
					PriFldsText = "," + PriFldsText
				End If

				For iSec As Integer = 0 To Sec_CFFld.Count - 1
					secondarystr1 = secondarystr1 + "B." + "[" + "Total_" + Sec_CFFld(iSec).ToString() + "]" + " " + "As" + " " + "[" + "Sec_" + Sec_CFFld(iSec).ToString() + "]" + "" + ","
					SecFldsText = SecFldsText + "0 As" + " " + "[" + "Sec_" + Sec_CFFld(iSec).ToString() + "]" + "" + ","
					DispGroupBy1 = DispGroupBy1 + "B." + "[" + "Total_" + Sec_CFFld(iSec).ToString() + "]" + "" + ","
					DispGroupBy3 = DispGroupBy3 + "B." + "[" + "Total_" + Sec_CFFld(iSec).ToString() + "]" + "" + ","
				Next

				secondarystr1 = secondarystr1.TrimEnd(",")
				SecFldsText = SecFldsText.TrimEnd(",")
			Catch ex As Exception
			End Try

			' These lists are later appended after "A.[key]," or "B.[key]," in each branch's GROUP
			' BY, so a trailing comma would break it.
			DispGroupBy1 = DispGroupBy1.TrimEnd(",")
			DispGroupBy2 = DispGroupBy2.TrimEnd(",")
			DispGroupBy3 = DispGroupBy3.TrimEnd(",")

			Dim LstVal As String = Nothing
			Dim LstVal1 As String = Nothing
			Dim LstVal2 As String = Nothing

			' Classify_CompareCond joins every line of lstAuthMatchingNumFlds with AND or OR,
			' strips the trailing connector one letter at a time, then removes the A.Total_ and
			' B.Total_ prefixes. Example: items X>0 and Y>0 with AND give "X>0 AND Y>0 AND ",
			' which the trims reduce to "X>0 AND Y>0".
			Try
				Dim lstStr As String = Nothing
				Classify_CompareCond = vbNullString
				If Rb_AND.Checked = True Then
					Try
						For j As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
							lstStr = lstStr & lstAuthMatchingNumFlds.Items(j).ToString & " AND "
						Next
						lstStr = lstStr.TrimEnd(" ")
						lstStr = lstStr.TrimEnd("D")
						lstStr = lstStr.TrimEnd("N")
						lstStr = lstStr.TrimEnd("A")
						lstStr = lstStr.TrimEnd(" ")
						Classify_CompareCond = lstStr
						Classify_CompareCond = Classify_CompareCond.Replace("A.Total_", "")
						Classify_CompareCond = Classify_CompareCond.Replace("B.Total_", "")
					Catch ex As Exception
					End Try
				ElseIf Rb_OR.Checked = True Then
					Try
						For j As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
							lstStr = lstStr & lstAuthMatchingNumFlds.Items(j).ToString & " OR "
						Next
						lstStr = lstStr.TrimEnd(" ")
						lstStr = lstStr.TrimEnd("R")
						lstStr = lstStr.TrimEnd("O")
						lstStr = lstStr.TrimEnd(" ")
						Classify_CompareCond = lstStr
						Classify_CompareCond = Classify_CompareCond.Replace("A.Total_", "")
						Classify_CompareCond = Classify_CompareCond.Replace("B.Total_", "")
					Catch ex As Exception
					End Try
				End If
				' Display_Condition decides how the condition is applied below: ResultForm filters
				' each branch's output, while Default puts it into the join and the NOT EXISTS
				' tests.
				If Rb_Comp_FromResults.Checked Then
					Display_Condition = "ResultForm"
				ElseIf Rb_Comp_Default.Checked Then
					Display_Condition = "Default"
				End If
			Catch ex As Exception
			End Try

			Dim ChkBox_arentity As String = Nothing
			Dim ChkBox_arentity1 As String = Nothing
			Dim ChkBox_arentity2 As String = Nothing

			Try
				Dim actindex As String

				' Each computed field is a space-separated expression, and three SQL versions are
				' built from it. ChkBox_arentity, for matched rows, wraps each operand in
				' IIF(IsNull(x),0,x). ChkBox_arentity1, for primary-only rows, keeps only the
				' first operand and writes 0 after each operator, or Null after /.
				' ChkBox_arentity2, for secondary-only rows, writes 0 before each operator and
				' keeps only operands that follow one. This keeps each one-sided branch from
				' naming the table missing from its FROM.
				For m As Integer = 0 To lstDifferenceFlds.Items.Count - 1
					actindex = lstDifferenceFlds.Items(m).ToString

					' Splitting on single spaces yields empty tokens where spaces are doubled; the
					' astr = "" branch skips them.
					Dim words As String() = actindex.Split(New Char() {" "c})

					ChkBox_arentity = Nothing
					ChkBox_arentity1 = Nothing
					ChkBox_arentity2 = Nothing

					Dim astr As String
					For iWord As Integer = 0 To words.Count - 1

						astr = words(iWord)

						' Example, A.Total_Amt - B.Total_Amt: matched gives
						' IIF(IsNull(A.Total_Amt),0,A.Total_Amt) -
						' IIF(IsNull(B.Total_Amt),0,B.Total_Amt); primary-only gives
						' IIF(IsNull(A.Total_Amt),0,A.Total_Amt) - 0; secondary-only gives 0 -
						' IIF(IsNull(B.Total_Amt),0,B.Total_Amt). Writing Null after / yields Null
						' instead of dividing by zero.
						If astr = "+" Or astr = "-" Or astr = "*" Or astr = "/" Then
							ChkBox_arentity = ChkBox_arentity & astr & " "
							ChkBox_arentity1 = ChkBox_arentity1 & astr & If(astr = "/", " Null", " 0")
							ChkBox_arentity2 = ChkBox_arentity2 & "0 " & astr & " "
						ElseIf astr = "" Then

						ElseIf astr.Contains("(") Then
							ChkBox_arentity = ChkBox_arentity & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
							Try
								If ChkBox_arentity1 = vbNullString Then
									ChkBox_arentity1 = ChkBox_arentity1 & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
								End If
							Catch ex As Exception
							End Try

							Try
								If ChkBox_arentity2.Contains("+") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
								ElseIf ChkBox_arentity2.Contains("-") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
								ElseIf ChkBox_arentity2.Contains("*") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
								ElseIf ChkBox_arentity2.Contains("/") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "(IIF(IsNull(" & astr.TrimStart("(") & "),0," & astr.TrimStart("(") & ") "
								End If
							Catch ex As Exception
							End Try


						ElseIf astr.Contains(")") Then
							ChkBox_arentity = ChkBox_arentity & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
							Try
								If ChkBox_arentity1 = vbNullString Then
									ChkBox_arentity1 = ChkBox_arentity1 & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
								End If
							Catch ex As Exception
							End Try
							Try
								If ChkBox_arentity2.Contains("+") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
								ElseIf ChkBox_arentity2.Contains("-") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
								ElseIf ChkBox_arentity2.Contains("*") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
								ElseIf ChkBox_arentity2.Contains("/") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr.TrimEnd(")") & "),0," & astr.TrimEnd(")") & ")) "
								End If
							Catch ex As Exception
							End Try


						Else

							ChkBox_arentity = ChkBox_arentity & "IIF(IsNull(" & astr & "),0," & astr & ") "
							Try
								If ChkBox_arentity1 = vbNullString Then
									ChkBox_arentity1 = ChkBox_arentity1 & "IIF(IsNull(" & astr & "),0," & astr & ") "
								End If
							Catch ex As Exception
							End Try
							Try
								If ChkBox_arentity2.Contains("+") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr & "),0," & astr & ") "
								ElseIf ChkBox_arentity2.Contains("-") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr & "),0," & astr & ") "
								ElseIf ChkBox_arentity2.Contains("*") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr & "),0," & astr & ") "
								ElseIf ChkBox_arentity2.Contains("/") Then
									ChkBox_arentity2 = ChkBox_arentity2 & "IIF(IsNull(" & astr & "),0," & astr & ") "
								End If
							Catch ex As Exception
							End Try

						End If

					Next

					' Example, (A.Total_X + B.Total_Y): the primary-only text
					' (IIF(IsNull(A.Total_X),0,A.Total_X) + 0 has three ( and two ), so one ) is
					' appended. The secondary-only text 0 + IIF(IsNull(B.Total_Y),0,B.Total_Y))
					' has one ( too few, so a ( is put in front.
					ChkBox_arentity1 = BalanceParens(ChkBox_arentity1)
					ChkBox_arentity2 = BalanceParens(ChkBox_arentity2)

					Try
						actindex = actindex.Replace("A.Total_", "")
					Catch ex As Exception
					End Try

					Try
						actindex = actindex.Replace("B.Total_", "")
					Catch ex As Exception
					End Try

					' The column name is the field text without the Total_ prefixes and spaces, so
					' A.Total_Amt - B.Total_Amt becomes [Amt-Amt]. All three versions share that
					' name, so the UNION ALL branches line up.
					Dim BeforespacePriName As String
					BeforespacePriName = actindex
					Try
						BeforespacePriName = BeforespacePriName.Replace(" ", "")
					Catch ex As Exception
					End Try

					LstVal = LstVal & ChkBox_arentity & " As " & "[" & BeforespacePriName & "]" & ","
					LstVal1 = LstVal1 & ChkBox_arentity1 & " As " & "[" & BeforespacePriName & "]" & ","
					LstVal2 = LstVal2 & ChkBox_arentity2 & " As " & "[" & BeforespacePriName & "]" & ","

				Next

				LstVal = LstVal.TrimEnd(",")
				LstVal1 = LstVal1.TrimEnd(",")
				LstVal2 = LstVal2.TrimEnd(",")

			Catch ex As Exception
			End Try
			' The leading comma is added only when at least one computed field exists, so LstVal
			' can follow the total columns directly.
			Try
				If LstVal IsNot Nothing Then
					LstVal = "," + LstVal
					LstVal1 = "," + LstVal1
					LstVal2 = "," + LstVal2
				End If
			Catch ex As Exception
			End Try

			' primary2 and SEC2 get a leading comma for the final SELECT. SEC2 switches to the B.
			' alias because Com_2 is aliased B there, and sum1 and sum2 match their lists' column
			' counts for the one-sided branches.
			Try
				If primary2 = Nothing Then
					SEC2 = SEC2.TrimStart(",")
				Else
					primary2 = "," + primary2
					sum1 = "," + sum1
				End If
				If SEC2 = Nothing Then
				Else
					SEC2 = SEC2.Replace("A.", "B.")
					SEC2 = "," + SEC2
					sum2 = "," + sum2
				End If
			Catch ex As Exception
			End Try


			' Sec_DispFlds was written with A. and is switched to B. here; the zero versions
			' Pri_DispFlds1 and Sec_DispFlds1 get the same leading comma.
			Try
				If Pri_DispFlds = Nothing Then
					Sec_DispFlds = Sec_DispFlds.TrimStart(",")
				Else
					Pri_DispFlds = "," + Pri_DispFlds
					Pri_DispFlds1 = "," + Pri_DispFlds1
				End If
				If Sec_DispFlds = Nothing Then
				Else
					Sec_DispFlds = Sec_DispFlds.Replace("A.", "B.")
					Sec_DispFlds = "," + Sec_DispFlds
					Sec_DispFlds1 = "," + Sec_DispFlds1
				End If
			Catch ex As Exception
			End Try

			' The three UNION ALL branches share one column order: key, primary fields, secondary
			' fields, Pri_ totals, Sec_ totals, computed fields. They cover keys in both tables,
			' keys only in Com_1 with zeros for the secondary side, and keys only in Com_2 with
			' zeros for the primary side. Without matching conditions nothing is filtered.
			If lstAuthMatchingNumFlds.Items.Count = 0 Then
				' With no display fields checked, the field lists are empty and no GROUP BY is
				' needed. Otherwise the Disp strings add summed or plain columns, and each branch
				' groups by the key plus its DispGroupBy list.
				If Chk_PrimaryShtFlds.CheckedItems.Count = 0 And Chk_SecondaryShtFlds.CheckedItems.Count = 0 Then
					gREQryStr = "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & SEC2 & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & "  Union All SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & sum2 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "])" _
 & " Union All SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & sum1 & " " & SEC2 & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "])"
				Else
					gREQryStr = "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & " Group By A.[" & GroupFld & "]," & DispGroupBy1 & "  Union All SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds1 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "]) Group By A.[" & GroupFld & "]," & DispGroupBy2 & "  Union All SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds1 & " " & Sec_DispFlds & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "]) Group By B.[" & GroupFld & "]," & DispGroupBy3 & " "
				End If

			Else
				' ResultForm wraps each branch in a derived table (Tab1, Tab2, Tab3) and applies
				' Classify_CompareCond to its output columns, dropping failing rows from every
				' branch.
				If Display_Condition = "ResultForm" Then
					If Chk_PrimaryShtFlds.CheckedItems.Count = 0 And Chk_SecondaryShtFlds.CheckedItems.Count = 0 Then
						gREQryStr = "SELECT * FROM (" & "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & SEC2 & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & ") As Tab1 WHERE " & Classify_CompareCond & "  Union All " _
 & "SELECT * FROM (" & "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & sum2 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS " & "(Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "])) As Tab2 WHERE " & Classify_CompareCond _
 & " Union All " & "SELECT * FROM (" & "SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & sum1 & " " & SEC2 & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS " & "(Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "])) As Tab3 WHERE " & Classify_CompareCond & ""
					Else
						gREQryStr = "SELECT * FROM (" & "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & " Group By A.[" & GroupFld & "]," & DispGroupBy1 & ") As Tab1 WHERE " & Classify_CompareCond & "  Union All " _
 & "SELECT * FROM (" & "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds1 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS " & "(Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "]) Group By A.[" & GroupFld & "]," & DispGroupBy2 & ") As Tab2 WHERE " & Classify_CompareCond & "  Union All " _
 & "SELECT * FROM (" & "SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds1 & " " & Sec_DispFlds & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS " & "(Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "]) Group By B.[" & GroupFld & "]," & DispGroupBy3 & ") As Tab3 WHERE " & Classify_CompareCond & " "
					End If
				ElseIf Display_Condition = "Default" Then
					' Default puts the condition into the join and into both NOT EXISTS tests. A
					' key found in both tables whose pair fails the condition is therefore not
					' matched; it appears once in each one-sided branch, with zeros for the other
					' side.
					If Chk_PrimaryShtFlds.CheckedItems.Count = 0 And Chk_SecondaryShtFlds.CheckedItems.Count = 0 Then
						gREQryStr = "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & SEC2 & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & " AND " & Classify_CompareCond & "  Union All SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & primary2 & " " & sum2 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS " _
 & "(Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "] AND " & Classify_CompareCond & " ) Union All SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & sum1 & " " & SEC2 & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "] AND " & Classify_CompareCond & " )"
					Else
						gREQryStr = "SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds & " " & PrimaryFldStr1 & " " & secondarystr1 & LstVal & " from [Com_1] as [A],[Com_2] as [B] where A." & "[" & GroupFld & "]" & "=B." & "[" & GroupFld & "]" & " AND " & Classify_CompareCond & " Group By A.[" & GroupFld & "]," & DispGroupBy1 & "  Union All SELECT A." & "[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds & " " & Sec_DispFlds1 & " " & PrimaryFldStr1 & " " & SecFldsText & LstVal1 & " from [Com_1] as [A] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_2] as [B] where A.[" & GroupFld & "]=B.[" & GroupFld & "] AND " _
 & Classify_CompareCond & ") Group By A.[" & GroupFld & "]," & DispGroupBy2 & "  Union All SELECT B.[" & GroupFld & "]" & " as " & "[" & GroupFld & "]" & " " & Pri_DispFlds1 & " " & Sec_DispFlds & " " & PriFldsText & " " & secondarystr1 & LstVal2 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & GroupFld & "] from [Com_1] as [A] where A.[" & GroupFld & "]=B.[" & GroupFld & "] AND " _
 & Classify_CompareCond & ") Group By B.[" & GroupFld & "]," & DispGroupBy3 & " "
					End If
				End If
			End If


			' The key column and the secondary sheet name are kept in shared fields, which the
			' audit-log copy below reads.
			gReFirstFld = Nothing
			gReFirstFld = "[" & GroupFld & "]"
			gReSecFld = cboSecondarySheet.SelectedItem.ToString() + "$"

			gReIncrVal = Nothing
			Try
				' gReIncrVal becomes the bracketed, comma-separated SecFileFldOrder list, for
				' example [Region],[Amt].
				For iRows As Integer = 0 To SecFileFldOrder.Count - 1
					gReIncrVal = gReIncrVal + "[" + SecFileFldOrder.Item(iRows).ToString + "],"
				Next
				gReIncrVal = gReIncrVal.TrimEnd(",")
			Catch ex As Exception
			End Try

			' The audit-log fields are cleared, then loaded from the gRe* values; this must come
			' after gReFirstFld, gReSecFld and gReIncrVal are set above.
			GlobalVariable1.EmptyAuditLogVariables()

			'****FOR ADDTO AUDIT LOG*****

			ALgRechkFunc = GlobalVariable1.GFName
			ALgRetypofFunc = GlobalVariable1.GFName
			ALgReFirstFld = GlobalVariable1.gReFirstFld
			ALgReSecFld = GlobalVariable1.gReSecFld
			ALgReMinVal = GlobalVariable1.gReMinVal
			ALgReMaxVal = GlobalVariable1.gReMaxVal
			ALgReIncrVal = GlobalVariable1.gReIncrVal
			ALgRePeriodType = GlobalVariable1.setabname
			ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
			ALgReActualcond = GlobalVariable1.gReActualcond
			ALgReRngFrom = GlobalVariable1.gReRngFrom
			ALgReRngTo = GlobalVariable1.gReRngTo
			ALgReintFld = GlobalVariable1.gReintFld


			Try
				GFName = "JoinAndCompute2Files"
				' In template mode nothing is run: the three queries are stored with each single
				' quote doubled, the escaping SQL uses for quotes inside a text literal. These
				' assignments come after the audit copy, so they replace ALgReMinVal and
				' ALgReMaxVal, and gReintFld changes only after ALgReintFld was copied from it.
				If eCTemp = "Yes" Then

					temp_GFunName = "Relate- JoinAndCompute2Files"

					ALgReMinVal = SQL7.Replace("'", "''")
					ALgReMaxVal = SQL8.Replace("'", "''")
					gReintFld = gREQryStr.Replace("'", "''")
					AddTo_TemplateLog(1)

				Else
					Dim FrmNav As New FrmNavigate
					STartProgressBar()
					With FrmNav
						' cDs is read only when FrmResultsEarlyBinding returns True. The row count
						' of its first table decides whether LoadClassify and ExportToExcel run,
						' and AddToAuditLog records that count.
						If GlobalVariable1.FrmResultsEarlyBinding() = True Then
							If cDs.Tables(0).Rows.Count = 0 Then
								EndProgressBar()
								MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							End If

							.LoadClassify()
							.ExportToExcel()
							Alignment()
						Else
							MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
							EndProgressBar()
							Exit Sub
						End If
						AddToAuditLog(cDs.Tables(0).Rows.Count)
						.DataGridView1.DoubleBuffered(True)
					End With
				End If
			Catch ex As Exception
				' Errors from the template or result step are shown here, and the form still
				' closes below.
				EndProgressBar()
				MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End Try

			Me.Close()
		Catch ex As Exception
			' Errors while building or running SQL7 and SQL8 end up here; the form closes
			' afterwards either way.
			MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
		Me.Close()

		Finally
			' This runs on every path out of the method, so Excel's alerts and screen updating
			' come back on after success, failure or an early Exit Sub.
			Globals.ThisAddIn.Application.DisplayAlerts = True
			Globals.ThisAddIn.Application.ScreenUpdating = True
		End Try
	End Sub

	''' <summary>
	''' Counts each bracket by splitting on it (a string with n of them splits into n+1 parts), then
	''' pads the short side: missing ( are put in front and missing ) appended. Nothing comes back
	''' unchanged. Only the counts are evened; bracket positions are not checked.
	''' </summary>
	Friend Shared Function BalanceParens(ByVal expr As String) As String
		If expr Is Nothing Then Return expr
		Dim opens As Integer = expr.Split("("c).Length - 1
		Dim closes As Integer = expr.Split(")"c).Length - 1
		If closes > opens Then expr = New String("("c, closes - opens) & expr
		If opens > closes Then expr = expr & New String(")"c, opens - closes)
		Return expr
	End Function

End Class
