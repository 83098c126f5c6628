' Ribbon click handlers for an Excel add-in that open analysis forms over the active sheet, plus
' helpers that check where the workbook lives, whether a Tally process is running, and process
' bitness. Most handlers follow one path: Verify_WhetherFileSavedInOneDrive as a guard, then
' LoadGlobalVariables and usually RemovingSpecialCharctersFromColumnName, then checks of
' CloseForm, CheckVal and a field list, then a form, then ExcelDisplayAndScreenupdationTrueStatus
' and a background analytics call. The steps share module-level flags such as
' File_StoredInOneDrive, Multiple_InstanceStatus, CheckVal, CloseForm and GFName. Option Compare
' Text makes the "=" string comparisons below, such as CloseForm = "True" and the button Id tests,
' case-insensitive.
Option Compare Text
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System.Linq
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb
Imports eCAAT.ExtendedProperties
Imports System.IO
Imports System.Math
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports WINCER_PF
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports System.Management
Imports System.Web
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports Newtonsoft.JSON
Imports System.Text.Encoding
Imports System.Threading.Tasks
Imports System.Runtime.CompilerServices
Imports System.Net.Http
Imports System.Net.Http.Headers
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region " Import Tally Data Tab"
	''' <summary>
	''' Opens Frm_ListToFilter modally once the workbook passes the location and instance guard and
	''' at least one field has been loaded.
	''' </summary>
	Private Sub Mnu_ECE_ListToFilter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ECE_ListToFilter.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			' Unlike some sibling handlers, this early exit restores Excel alerts and screen
			' updating, which the location check may have switched off.
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
		Catch ex As Exception
		End Try
		Try
			' GFName is set before loading, so it already names this function for any code that
			' runs after it, including the form.
			GFName = "ListToFilter"
			LoadGlobalVariables()
			RemovingSpecialCharctersFromColumnName()
			If CloseForm = "True" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				' This branch runs for any CheckVal other than 1, and it resets that value to 0
				' before the form opens.
				CheckVal = 0
				EndProgressBar()
				If gCFAllFields.Count = 0 Then
					MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					ExcelDisplayAndScreenupdationTrueStatus()
					Exit Sub
				End If
				Dim f As New Frm_ListToFilter
				f.ShowDialog()
			End If
		Catch ex As Exception
		End Try
		' Usage is recorded here even when CheckVal was 1 or a swallowed exception skipped the
		' form.
		eCAAT_UpdateMostUsedFunctions("List To Filter")
		ExcelDisplayAndScreenupdationTrueStatus()
		Try
			' The analytics call runs fire-and-forget on the thread pool; this Try only catches
			' failures in starting the task, not exceptions thrown inside it.
			Task.Run(Function() Add_MixPanel(Me.Mnu_ECE_ListToFilter.Label, Me.Group_Investigate.Label, Mnu_InvestigateQuery.Label))
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Follows the same steps as the list-to-filter handler but opens Frm_FilterAndExtractVch. Its
	''' early exit leaves Excel's display settings as the location check left them.
	''' </summary>
	Private Sub Mnu_ECE_FilterAndExtract_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ECE_FilterAndExtract.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Try
			GFName = "FilterAndExtract"
			LoadGlobalVariables()
			RemovingSpecialCharctersFromColumnName()
			If CloseForm = "True" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				CheckVal = 0
				EndProgressBar()
				If gCFAllFields.Count = 0 Then
					MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					ExcelDisplayAndScreenupdationTrueStatus()
					Exit Sub
				End If
				Dim f As New Frm_FilterAndExtractVch
				f.ShowDialog()
			End If
		Catch ex As Exception
		End Try
		eCAAT_UpdateMostUsedFunctions("Filter And Extract")
		ExcelDisplayAndScreenupdationTrueStatus()
		Try
			Task.Run(Function() Add_MixPanel(Me.Mnu_ECE_FilterAndExtract.Label, Me.Group_Investigate.Label, Mnu_InvestigateQuery.Label))
		Catch ex As Exception
		End Try
	End Sub
	Public Shared Sub Verify_WhetherFileSavedInOneDrive()
		processThread.Show("Checking whether workbook saved in one drive or local... Please wait")
		' Resets to "No" first, so a failure while reading FullName also leaves the workbook
		' treated as local.
		File_StoredInOneDrive = "No"
		Try
			Dim FileSavedInOneDrive As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
			If FileSavedInOneDrive.Contains("https://") = True Then
				File_StoredInOneDrive = "Yes"
				' The online path returns before alerts and screen updating are turned off, so the
				' progress window is closed here instead of at the end.
				processThread.Close()
				MessageBox.Show("This function cannot be performed on a file stored online (ex: OneDrive). Please save copy of the file in local drive & perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
		Catch ex As Exception
			File_StoredInOneDrive = "No"
		End Try
		Try
			Globals.ThisAddIn.Application.DisplayAlerts = False
			Globals.ThisAddIn.Application.ScreenUpdating = False
			ExcelReplacedStatus = "No"
			' The used range's column count serves as the column index for the header cell read
			' from row 1.
			Dim Last_Column_Row As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
			Dim ColumnOnwhichfilteringDone As String
			ColumnOnwhichfilteringDone = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Last_Column_Row).Value
			Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
			' Searches row 1 for that header value as a whole-cell, case-insensitive match, and
			' selects the match so that its address can be read next.
			Globals.ThisAddIn.Application.Selection.Find(What:=ColumnOnwhichfilteringDone, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
			Dim Last_Column_Row__columnname As String = Globals.ThisAddIn.Application.Selection.Address
			Last_Column_Row__columnname = REMOVEALPHA(Last_Column_Row__columnname)
			' The range is built as "A2:" & the REMOVEALPHA result & "9", so the search for a
			' blank cell that follows covers rows 2 to 9.
			Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & Last_Column_Row__columnname & "9").Select()
			' Searching for "" with LookAt whole selects the first empty cell in that block,
			' scanned row by row after the active cell.
			Globals.ThisAddIn.Application.Selection.Find(What:="", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
			Dim firstcelltocheck As String = Globals.ThisAddIn.Application.Selection.Address
			firstcelltocheck = REMOVEALPHANUMERIC(firstcelltocheck)
			Globals.ThisAddIn.Application.ActiveSheet.Range(firstcelltocheck).Select()
			' End(xlDown) jumps from that cell to the edge of the data block below it, and that
			' cell's value decides whether the column is formatted.
			Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown).Select()
			Dim Lastcelltocheck As String = Globals.ThisAddIn.Application.Selection.Value
			If IsNumeric(Lastcelltocheck) = True Then
				ExcelReplacedStatus = "Yes"
				Dim ColumnHeader As String = REMOVEALPHA(firstcelltocheck)
				Globals.ThisAddIn.Application.ActiveSheet.Columns(ColumnHeader & ":" & ColumnHeader).Select()
				' The "0" number format is applied first, and then the Comma style is applied to
				' the whole column when that last value is numeric.
				Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
				Globals.ThisAddIn.Application.Selection.Style = "Comma"
				Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
			End If
		Catch ex As Exception
		End Try
		' Runs on every non-online path, even after an error, so the selection is always left at
		' A1.
		Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
		processThread.Close()
	End Sub

	''' <summary>
	''' For each process with the given name, asks its main window to close, waits up to 10 seconds,
	''' kills it if it is still running, and then releases the Process object.
	''' </summary>
	Private Sub CloseProcessesByName(processName As String)
		For Each p As Process In Process.GetProcessesByName(processName)
			p.CloseMainWindow()
			p.WaitForExit(10000)
			If (Not p.HasExited) Then
				p.Kill()
			End If
			p.Close()
		Next
	End Sub
	''' <summary>
	''' Gathers every running process name and checks for an exact "tally". List.Contains uses the
	''' default comparer, so this test is case-sensitive despite Option Compare Text.
	''' </summary>
	Protected Function CheckifTallyRunning() As Boolean
		Dim TallyStatus As Boolean = False
		Dim run_processes As List(Of String) = New List(Of String)()
		For Each p As Process In Process.GetProcesses()
			run_processes.Add(p.ProcessName)
		Next
		If run_processes.Contains("tally") Then
			TallyStatus = True
		End If
		Return TallyStatus
	End Function
	''' <summary>
	''' Sends Tally an XML export request for the $$LicenseInfo function with the IsEducationalMode
	''' parameter, and returns True when any non-empty response comes back.
	''' </summary>
	Protected Function CheckXML() As Boolean
		Try
			STartProgressBar()
			Dim Response As String = Nothing
			RequestXML = Nothing
			Try
				RequestXML = "<ENVELOPE><HEADER><VERSION>1</VERSION>" & _
						"<TALLYREQUEST>Export</TALLYREQUEST><TYPE>Function</TYPE><ID>$$LicenseInfo</ID></HEADER><BODY>" & _
						"<DESC><FUNCPARAMLIST><PARAM>IsEducationalMode</PARAM></FUNCPARAMLIST></DESC></BODY></ENVELOPE>"
				Response = Nothing
				' If the request throws, Response stays Nothing, and the check below treats that
				' as a failed connection.
				Response = Response_TallyRequest()
			Catch ex As Exception

			End Try

			Try
				' HttpReplace runs whether or not the request succeeded, and its errors are
				' ignored.
				HttpReplace()
			Catch ex As Exception

			End Try
			' In VB, comparing a String with "= Nothing" is also true for "", so an empty response
			' fails the same way as no response.
			If Response = Nothing Then
				EndProgressBar()
				Return False
			End If
			' On success the progress bar started above is left running, so the caller must end
			' it.
			Return True
		Catch ex As Exception
		End Try
	End Function
	Private Function CheckExcelBit() As String
		Dim ThisApplication As Microsoft.Office.Interop.Excel.Application = Globals.ThisAddIn.Application
		Dim PtrSize As Integer
		' Marshal.SizeOf measures the boxed HinstancePtr value: 8 bytes gives "64-bit", and any
		' other size gives "32-bit".
		PtrSize = System.Runtime.InteropServices.Marshal.SizeOf(ThisApplication.HinstancePtr)
		If PtrSize = 8 Then
			Return "64-bit"
		Else
			Return "32-bit"
		End If
	End Function
	Private Function CheckTallyBit() As String
		' IntPtr.Size reflects the bitness of the process running this code. It returns "" if the
		' size is neither 4 nor 8.
		If IntPtr.Size = 4 Then
			Return "32-bit"
		ElseIf IntPtr.Size = 8 Then
			Return "64-bit"
		End If
		Return ""
	End Function

	Private Sub Mnu_ColumnarDetails_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Dim tt As Microsoft.Office.Tools.Ribbon.RibbonButton
		' The clicked button's Id picks which of the two selection flags is raised while
		' Frm_ColumnarDetails is open.
		tt = TryCast(sender, Microsoft.Office.Tools.Ribbon.RibbonButton)
		If tt.Id = "Create_ColumnarDetails_BI" Then
			eCAAT_BI_SelectState = True
		ElseIf tt.Id = "Create_ColumnarDetails_TintSwitch" Then
			eCAAT_TS_SelectState = True
		End If
		Try
			processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
			LoadGlobalVariables()
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				CheckVal = 0
				EndProgressBar()
				Dim ct As New Frm_ColumnarDetails()
				ct.ShowDialog()
			End If
			eCAAT_UpdateMostUsedFunctions("Transpose Values To Columns")
		Catch ex As Exception
		End Try
		' Both flags are cleared after the modal form closes, so their values do not carry over to
		' the next click.
		eCAAT_BI_SelectState = False
		eCAAT_TS_SelectState = False
		Globals.ThisAddIn.Application.DisplayAlerts = True
		Globals.ThisAddIn.Application.ScreenUpdating = True
	End Sub


	''' <summary>
	''' Opens Frm_TransposeSpecial modally. It requires at least one numeric field in gCFNum and,
	''' unlike the query handlers, records no usage.
	''' </summary>
	Private Sub Mnu_Range_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_Range.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Try
			LoadGlobalVariables()
			RemovingSpecialCharctersFromColumnName()
			If CloseForm = "True" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				CheckVal = 0
				EndProgressBar()
				If gCFNum.Count = 0 Then
					MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					ExcelDisplayAndScreenupdationTrueStatus()
					Exit Sub
				End If
				Dim ftc As New Frm_TransposeSpecial()
				ftc.ShowDialog()
			End If
		Catch ex As Exception
		End Try
		ExcelDisplayAndScreenupdationTrueStatus()
		Try
			Task.Run(Function() Add_MixPanel(Me.Mnu_Range.Label, Me.Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Same guard and numeric-field requirement as the range handler, then opens
	''' Frm_forPivotColumns.
	''' </summary>
	Private Sub Mnu_forPivotColumns_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_forPivotColumns.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Try
			LoadGlobalVariables()
			RemovingSpecialCharctersFromColumnName()
			If CloseForm = "True" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				CheckVal = 0
				EndProgressBar()
				If gCFNum.Count = 0 Then
					MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					ExcelDisplayAndScreenupdationTrueStatus()
					Exit Sub
				End If
				Dim fform As New Frm_forPivotColumns()
				fform.ShowDialog()
			End If
		Catch ex As Exception
		End Try
		ExcelDisplayAndScreenupdationTrueStatus()
		Try
			Task.Run(Function() Add_MixPanel(Me.Mnu_forPivotColumns.Label, Me.Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Same guard and numeric-field requirement as the range handler, then opens Frm_Sparklines.
	''' </summary>
	Private Sub Mnu_for_Sparklines_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_for_Sparklines.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Try
			LoadGlobalVariables()
			RemovingSpecialCharctersFromColumnName()
			If CloseForm = "True" Then
				ExcelDisplayAndScreenupdationTrueStatus()
				Exit Sub
			End If
			If CheckVal = 1 Then
				EndProgressBar()
			Else
				CheckVal = 0
				EndProgressBar()
				If gCFNum.Count = 0 Then
					MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
					ExcelDisplayAndScreenupdationTrueStatus()
					Exit Sub
				End If
				Dim fSparklines As New Frm_Sparklines()
				fSparklines.ShowDialog()
			End If
		Catch ex As Exception
		End Try
		ExcelDisplayAndScreenupdationTrueStatus()
		Try
			Task.Run(Function() Add_MixPanel(Me.Mnu_for_Sparklines.Label, Me.Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Skips loading global variables and field checks, and opens Frm_OneClickFunctions after the
	''' location guard alone.
	''' </summary>
	Private Sub Mnu_OneClick_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_OneClick.Click
		Try
			Verify_WhetherFileSavedInOneDrive()
			If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
		Catch ex As Exception
		End Try
		Dim f As New Frm_OneClickFunctions
		' Show is modeless, so the analytics call and the display restore below run at once while
		' the form stays open.
		f.Show()
		Try
			Task.Run(Function() Add_MixPanel(Me.Mnu_OneClick.Label, Me.Grp_Analysis.Label, ""))
		Catch ex As Exception
		End Try
		ExcelDisplayAndScreenupdationTrueStatus()
	End Sub
#End Region


End Class
