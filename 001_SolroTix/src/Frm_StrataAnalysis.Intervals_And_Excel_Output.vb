' Drives the strata analysis dialog inside an Excel add-in: it builds a table of lower and upper
' interval bounds and writes a result table to a new worksheet. Picking a field runs min and max
' queries over OleDb to prefill the minimum, maximum and increment boxes. The fill button then
' steps through those boxes to create grid rows and append each bound to the shared gLowerBound
' and gUpperBound lists. The two radio buttons switch the grid between generated, read-only bands
' and free entry. Load_to_Excel_Sheet pastes the first table of cDs into a newly added sheet
' through the clipboard, then formats the header row and the Double columns.
Option Compare Text

Imports System.Reflection
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_StrataAnalysis
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Marks the template as unmodified, closes the form, and turns Excel's alerts and screen
	''' updating back on so the host application shows prompts and redraws again.
	''' </summary>
	Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
		SavedTemplate_ModifiedStatus = "False"
		Me.Close()
		GC.Collect()
		Globals.ThisAddIn.Application.DisplayAlerts = True
		Globals.ThisAddIn.Application.ScreenUpdating = True
	End Sub
	''' <summary>
	''' The first edition flag that is set picks the help file and topic, and the general help file
	''' is used when none is set. Any error from showing help is swallowed.
	''' </summary>
	Private Sub buttonNumStratHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonNumStratHelp.Click
		Try
			If eCAAT_BI_SelectState = True Then
				Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "By_Strata_Comparitive.html")
			ElseIf eCAAT_TS_SelectState = True Then
				Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "")
			ElseIf eCAAT_Pro_SelectState = True Then
				Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "ByStrata.html")
			Else
				Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ByStrataComparitive.html")
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Builds bands from the minimum, maximum and increment boxes. Example: min 0, max 100, step 10
	''' gives lower bounds 0, 10, ..., 100 with upper bounds 9, 19, ... A minimum or maximum box
	''' with non-numeric text makes the Double assignment throw, which reaches the catch message.
	''' </summary>
	Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
		Dim val1 As Double
		Dim count As Integer

		' Only the increment box is checked here; an empty minimum or maximum fails later in the
		' conversion.
		If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
			MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Else
			Try
				val1 = 0
				Dim val3 As Double
				Dim val4 As Double
				Dim val5 As Double
				Dim newRow, lastrow As Integer
				dgIntervals.AllowUserToAddRows = True
				dgIntervals.Rows.Clear()
				val3 = txtResultMinValue.Text
				val4 = txtResultMaxValue.Text
				val5 = txtResultIncrementValue.Text

				For val1 = Val(val3) To Val(val4) Step Val(val5)
					newRow = dgIntervals.Rows.Add()
					lastrow = newRow
					count = count + 1

					' The count passes 50 only on a 51st row, so at most 50 bands are kept.
					' This cap also ends the loop when the step does not move val1 toward the
					' maximum.
					If count > 50 Then
						dgIntervals.Rows.Clear()
						MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					Else
						With dgIntervals
							' A value whose text holds a decimal point is shown with two decimals,
							' so 2.5 becomes 2.50, while whole numbers are kept as they are. The
							' cell's displayed value, not val1, is what goes into the shared list.
							.Rows(lastrow).Cells(0).Value = IIf(InStr(val1, ".") > 0, Format(val1, "###################0.00"), val1)
							GlobalVariable1.gLowerBound.Add(.Rows(lastrow).Cells(0).Value)

							' The upper bound is the lower bound plus the step minus one: from 0
							' with step 10 it is 9, and from 1 with step 0.5 it is 0.5, shown as
							' 0.50.
							.Rows(lastrow).Cells(1).Value = IIf(InStr(val1 + Val(val5) - 1, ".") > 0, Format((val1 + Val(val5) - 1), "###################0.00"), (val1 + Val(val5) - 1))
							GlobalVariable1.gUpperBound.Add(.Rows(lastrow).Cells(1).Value)

						End With
					End If
				Next

				' The last generated row is stretched to the entered maximum, both in the grid and
				' in the last entry of gUpperBound. This makes the bands end at the maximum even
				' when the step does not land on it: min 0, max 95, step 10 ends with the band 90
				' to 95.
				dgIntervals.Rows(lastrow).Cells(1).Value = val4
				'Strata maximum value replace with latest update
				Dim LastIndex As Integer
				LastIndex = GlobalVariable1.gUpperBound.Count - 1
				GlobalVariable1.gUpperBound.Item(LastIndex) = val4

			Catch
				MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End Try
		End If
	End Sub
	''' <summary>
	''' Clears only the grid rows; the shared bound lists keep their entries.
	''' </summary>
	Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
		dgIntervals.Rows.Clear()
	End Sub

	''' <summary>
	''' Switches to generated bands: the grid becomes read-only with no new-row line, the range
	''' boxes and fill button are enabled, and the step labels are renumbered.
	''' </summary>
	Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
		If radioAutoFill.Checked = True Then
			buttonFill.Enabled = True
			dgIntervals.AllowUserToAddRows = False
			dgIntervals.AllowUserToOrderColumns = False
			txtResultIncrementValue.Enabled = True
			txtResultMaxValue.Enabled = True
			txtResultMinValue.Enabled = True
			dgIntervals.Rows.Clear()
			dgIntervals.ReadOnly = True
			Label6.Text = "STEP 4:"
			Label7.Text = "STEP 5:"
		End If
	End Sub

	''' <summary>
	''' Free-entry mode is the reverse: the grid edits on keystroke and allows adding rows and
	''' reordering columns, while the range boxes and fill button are disabled. This handler
	''' responds to Click rather than CheckedChanged.
	''' </summary>
	Private Sub radioFreeInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
		If radioFreeInterval.Checked = True Then
			dgIntervals.Rows.Clear()
			buttonFill.Enabled = False
			dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
			dgIntervals.AllowUserToAddRows = True
			dgIntervals.AllowUserToOrderColumns = True
			txtResultIncrementValue.Enabled = False
			txtResultMaxValue.Enabled = False
			txtResultMinValue.Enabled = False
			dgIntervals.ReadOnly = False
			Label6.Text = "(CUSTOMIZE)"
			Label7.Text = "STEP 4:"
		End If
	End Sub

	''' <summary>
	''' Queries the chosen column's minimum and maximum from table tabname and prefills the three
	''' boxes; resultqry, OrgVal, OrgVal1 and maxval are form-level fields set along the way.
	''' </summary>
	Private Sub cboFieldToStratify_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldToStratify.SelectedIndexChanged
		dgIntervals.Rows.Clear()
		OrgVal = 0
		OrgVal1 = 0
		Dim sValueSelected As String = cboFieldToStratify.SelectedItem.ToString()
		Dim strquery As String
		' Field and table names are wrapped in square brackets so that names containing spaces
		' still form valid identifiers.
		strquery = "select min([" & sValueSelected & "]) from [" & tabname & "]"

		Dim cn As OleDb.OleDbConnection
		' Demo mode reads a fixed Access database. Otherwise the workbook at path s is opened
		' through the ACE Excel driver with HDR=YES, so its first row supplies the column names.
		If gREeCAATDemo = True Then
			cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
		Else
			cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
		End If
		cn.Open()
		Try
			Dim cm As OleDb.OleDbCommand
			Dim dr As OleDb.OleDbDataReader
			cm = New OleDb.OleDbCommand(strquery, cn)
			cm.CommandType = CommandType.Text
			dr = cm.ExecuteReader()
			' If the reader returned several rows the last would win, but an aggregate query
			' returns a single row.
			While (dr.Read())
				resultqry = dr(0).ToString()
			End While
			dr.Close()
			Try
				' OrgVal is reset when a field is picked, so the box shows that field's minimum. A
				' non-numeric or empty result fails the Integer conversion and leaves the box unchanged.
				If OrgVal = 0 Then
					OrgVal = resultqry
				End If
				If OrgVal >= resultqry Then
					txtResultMinValue.Text = resultqry
				Else
					txtResultMinValue.Text = OrgVal
				End If
			Catch ex As Exception

			End Try
			Dim StrQrymax As String

			StrQrymax = "select max([" & sValueSelected & "]) from [" & tabname & "]"
			Dim cmMax As OleDb.OleDbCommand
			Dim drMax As OleDb.OleDbDataReader
			' The max query reuses the open connection, and the Finally closes it whether or not
			' either query throws.
			cmMax = New OleDb.OleDbCommand(StrQrymax, cn)
			cmMax.CommandType = CommandType.Text
			drMax = cmMax.ExecuteReader()
			While (drMax.Read())
				resultqry = drMax(0).ToString()
			End While
			drMax.Close()
		Finally
			cn.Close()
		End Try
		Try
			' OrgVal1 is reset when a field is picked, so the box shows that field's maximum.
			If OrgVal1 = 0 Then
				OrgVal1 = resultqry
			End If
			If OrgVal1 >= resultqry Then
				txtResultMaxValue.Text = resultqry
			Else
				txtResultMaxValue.Text = OrgVal1
			End If

		Catch ex As Exception

		End Try
		maxval = resultqry
		' Suggests an increment of one tenth of the range, rounded when stored as Long. Min 0 and
		' max 95 give 9.5, which rounds to 10. Min 3 and max 8 give 0.5, which rounds to 0 and is
		' then raised to 1 so the fill loop can advance.
		Dim myval As Long = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / 10
		If myval = 0 Then myval = 1
		txtResultIncrementValue.Text = myval

	End Sub
	''' <summary>
	''' Exports cDs.Tables(0) to a new sheet. A FrmNavigate grid is bound to the table only to
	''' produce tab-separated text for the clipboard. With no rows the grid stays unbound, its
	''' RowCount is 0 (equal to Nothing), and the user is told no records matched.
	''' </summary>
	Private Sub Load_to_Excel_Sheet()

		Try
			Dim F As New FrmNavigate
			Dim frese As FrmNavigate = F
			If cDs.Tables(0).Rows.Count <> 0 Then
				F.DataGridView1.DataSource = cDs.Tables(0)
			End If
			If F.DataGridView1.RowCount = Nothing Then
				MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If

			' The new sheet is added after the active sheet and becomes the active one, so every
			' later ActiveSheet call targets it.
			Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
			Dim sr As String = Nothing
			Try
				If (Rb_RowWise.Checked = True) Then
					sr = "Strata_Analysis_RowWise"
				ElseIf (Rb_ColWise.Checked = True) Then
					sr = "Strata_Analysis_ColWise"
				End If

				' Renaming throws when a sheet with that name already exists, which sends control
				' to the Catch.
				Globals.ThisAddIn.Application.ActiveSheet.Name = sr
				Org_SheetName = sr
			Catch
				' The sheet name already exists, so a suffix is added
				If (Rb_RowWise.Checked = True) Then

					' The suffix starts at the current second and rises until the name is free.
					sr = "Strata_Analysis_RowWise_" & Now.Second

				ElseIf (Rb_ColWise.Checked = True) Then

					sr = "Strata_Analysis_ColWise_" & Now.Second

				End If
				Dim sfx As Integer = Now.Second
				Dim sBase As String = Strings.Left(sr, InStrRev(sr, "_"))
				While SheetExists(sr)
					sfx += 1
					sr = sBase & sfx
				End While
				Globals.ThisAddIn.Application.ActiveSheet.Name = sr

				' Org_SheetName keeps the first exported name, and suffixed names after that are
				' collected in Ary_SheetName.
				If Org_SheetName = Nothing Then
					Org_SheetName = sr
				Else
					Ary_SheetName.Add(sr)
				End If
			End Try

			Dim arrNumerics As New ArrayList
			Dim intCol As Integer
			Dim cellA1, rangeA1 As Object
			' Writes each column name into row 1 and records the Double columns for number
			' formatting after the paste; Option Compare Text makes the type-name test ignore
			' case.
			For intCol = 0 To cDs.Tables(0).Columns.Count - 1
				Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol + 1) = cDs.Tables(0).Columns(intCol).ToString

				Dim sCellValue As String
				sCellValue = cDs.Tables(0).Columns(intCol).DataType.Name.ToString

				If sCellValue = "Double" Then
					arrNumerics.Add(cDs.Tables(0).Columns(intCol).ToString)
				End If

			Next
			cellA1 = Globals.ThisAddIn.Application.ActiveSheet
			rangeA1 = Missing.Value
			With cellA1
				.Range("A1", rangeA1).EntireRow.Font.Bold = True

				' Copying without header text yields only data rows. These are pasted from A2 down
				' to row RowCount + 1, so 10 rows end in row 11, in the column that
				' ConvertToLetter returns for the column count.
				F.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
				F.DataGridView1.SelectAll()
				Dim Data As String = TryCast(F.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
				Clipboard.SetText(Data, TextDataFormat.UnicodeText)

				.Range("A2:" & ConvertToLetter(F.DataGridView1.ColumnCount) & F.DataGridView1.RowCount + 1, rangeA1).Select()

				.Paste()
				Clipboard.Clear()
			End With

			releaseObject1(cellA1)

			' The sheet is coloured, fitted and aligned top-left. Row 2 is selected before
			' FreezePanes so the header row stays fixed above the scrolling data.
			Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

			Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

			Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
			Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
			Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
			Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
			Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
			Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

			' Each Double column's header is found in row 1 by whole-cell match. Its address
			' passes through REMOVEALPHA and is joined with row 2, and that cell's entire column
			' is right-aligned and given the Comma style. A header that is not found makes Select
			' throw, and that column is skipped.
			For i As Integer = 0 To arrNumerics.Count - 1
				Dim NumericsColumnName As String = arrNumerics(i).ToString

				Try
					'  Now Assign the format
					Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
					Globals.ThisAddIn.Application.Selection.Find(What:=NumericsColumnName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlValues, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False,
																 SearchFormat:=False).Select()
					Dim sl As String = Globals.ThisAddIn.Application.Selection.Address
					sl = REMOVEALPHA(sl)
					Globals.ThisAddIn.Application.ActiveSheet.Range(sl & "2").Select()
					Globals.ThisAddIn.Application.Selection.EntireColumn.Select
					Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
					Globals.ThisAddIn.Application.Selection.Style = "Comma"
					Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
				Catch ex As Exception
				End Try
			Next

			' The header row is then centred and bold, and the columns are refitted after the
			' style changes.
			Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
			Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
			Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

			Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
			Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

			' Closes this dialog and disposes the helper grid form once the sheet is built; any
			' error along the way is shown in a message box instead.
			Me.Close()
			F.Hide()
			F.Dispose()
			frese = Nothing

			Me.Cursor = Cursors.Default
		Catch ex As Exception
			MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try

	End Sub

	''' <summary>
	''' Releases the COM reference and forces a collection in the Finally, which runs even when the
	''' release throws. Setting obj to Nothing affects only this ByVal parameter.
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
