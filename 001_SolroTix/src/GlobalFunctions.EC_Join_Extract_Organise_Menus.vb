' Menu entry points for an Excel add-in, each of which checks the workbook's state and then opens
' one modal tool form. Most of them call LoadGlobalVariables first and then read the shared
' CheckVal flag and the AvailableSheets, gCFAllFields or gCFDate collections, so that call must
' come before any of those checks. After the form closes, most of them record the feature name
' with eCAAT_UpdateMostUsedFunctions. Shared string flags such as BG_JoinFiles, eCPro_SearchRun
' and TCAAT_SearchBtn are set before a form is shown, so they are in place while that form runs.
' Most subs catch and discard every exception, so a failure closes the action without any message.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Management
Imports Microsoft.Win32
Imports SolroTix.Frm_BackDatedTrans
Imports System.Net.Mail
Imports SolroTix.GlobalVariable1
Partial Public Class GlobalFunctions

#Region "Existence of Checks - BOC (Multiple Join)"
    ''' <summary>
    ''' Starts a join across sheets, so it needs at least two sheets and at least one field. The
    ''' usage counter runs after the If block, so it is also recorded when the invalid-name message
    ''' is shown; an Exit Sub inside the block skips it.
    ''' </summary>
    Public Shared Sub Mnu_EC_MultipleJoin()
        Try
            Call LoadGlobalVariables()
            ' DemoLic_ValidationMsg runs between loading the globals and reading CheckVal, so
            ' anything it changes in the shared state is seen by the check below.
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' CheckVal is reset to 0 on the valid path, so the next menu action starts from a
                ' cleared flag.
                CheckVal = 0
                ' With a Count of 0 or 1 there is nothing to join against, so the sub returns
                ' before any form opens.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
                Dim lCount As Integer = 0
                ' Subtracts one for the header row of the used range. For example, 1001 used rows
                ' give 1000 data rows, which is not above 1000, while 1002 used rows give 1001.
                lCount = (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1)
                ' Both branches set BG_JoinFiles to "No" and open the same form, so the row count
                ' does not change what happens here.
                If lCount > 1000 Then
                    BG_JoinFiles = "No"
                    Dim frmvalidate As New SolroTix.Frm_Link_Analysis_New
                    frmvalidate.ShowDialog()
                Else
                    BG_JoinFiles = "No"
                    Dim frmvalidate As New SolroTix.Frm_Link_Analysis_New
                    frmvalidate.ShowDialog()
                End If
            End If
            Call eCAAT_UpdateMostUsedFunctions("Multiple Joins")
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Existence of Checks - Validate Existence"

    ''' <summary>
    ''' Opens the existence-validation form once the sheet name is valid and at least one field
    ''' exists. Usage is recorded even after the invalid-name message, because the counter call sits
    ''' outside the If.
    ''' </summary>
    Public Shared Sub Mnu_EC_ExistenceCheck()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
                Dim frmvalidate As New SolroTix.Frm_Validate_Existence
                frmvalidate.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Validate Existence")
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Exisitence of Checks - Back Dated Entires"
    ''' <summary>
    ''' Opens the back-dated transactions form, which needs at least one date field. On large sheets
    ''' the user chooses between background mode and normal mode.
    ''' </summary>
    Public Shared Sub Mnu_EC_BackDatedEntires()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' This check uses gCFDate, not the general field list, so a sheet without a date
                ' column stops here even if it has other fields.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
                Dim lCount As Integer = 0

                ' Same header-excluding count as the join menu. The prompt appears only when there
                ' are more than 1000 data rows.
                lCount = (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1)
                If lCount > 1000 Then
                    ' The result is held as Object, so each comparison with DialogResult below is
                    ' late-bound.
                    Dim result As Object

                    result = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If (result = System.Windows.Forms.DialogResult.Yes) Then
                        ' BG_JoinFiles is set before ShowDialog, so the form sees the chosen mode
                        ' while it runs. "Yes" means background mode, and the other two paths set
                        ' "No".
                        BG_JoinFiles = "Yes"
                        Dim frmvalidate As New Frm_BackDatedTrans
                        frmvalidate.ShowDialog()
                    ElseIf (result = System.Windows.Forms.DialogResult.No) Then
                        BG_JoinFiles = "No"
                        Dim frmvalidate As New Frm_BackDatedTrans
                        frmvalidate.ShowDialog()
                    ElseIf (result = System.Windows.Forms.DialogResult.Cancel) Then
                        ' Cancel leaves before the usage counter, so a cancelled run is not
                        ' recorded. Closing the box any other way matches none of the three
                        ' branches and falls through to the counter without opening a form.
                        Exit Sub
                    End If

                Else
                    BG_JoinFiles = "No"
                    Dim frmvalidate As New Frm_BackDatedTrans
                    frmvalidate.ShowDialog()
                End If
            End If
            Call eCAAT_UpdateMostUsedFunctions("Back Dated Entiries")
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Excution Layer - Financial Indicators - Altman Z Score"
    ''' <summary>
    ''' Opens the Altman Z-score form directly, with no LoadGlobalVariables call, no sheet-name or
    ''' field checks and no usage recording.
    ''' </summary>
    Public Shared Sub Mnu_EC_Fin_AltmanZScore()
        Try
            Dim frmvalidate As New SolroTix.Frm_AltmanZScore
            frmvalidate.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same direct pattern as the Altman form: no validation and no usage recording.
    ''' </summary>
    Public Shared Sub Mnu_EC_Fin_BeneishMScore()
        Try
            Dim frmvalidate As New SolroTix.Frm_BeneishMScore
            frmvalidate.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Data Cleansing - Add Auto Number - By Group"
    ''' <summary>
    ''' Opens the auto-number-by-group form. An invalid sheet name exits at once, so the usage
    ''' counter only runs after the form has been shown.
    ''' </summary>
    Public Shared Sub Mnu_EC_AddAutoNoByGroup()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
            End If
            ' This field check sits outside the Else, but the If branch has already exited, so it
            ' only runs once CheckVal is valid.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            End If
            Dim frmvalidate As New SolroTix.Frm_AddAutoNo
            frmvalidate.ShowDialog()
            Call eCAAT_UpdateMostUsedFunctions("Add Auto No. (By Group)")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Data Cleansing - Organise - Extract Email ID"
    ''' <summary>
    ''' Opens the email-extraction form once the sheet name is valid and fields exist. Every early
    ''' exit skips the usage counter.
    ''' </summary>
    Public Shared Sub Mnu_EC_ExtMailIds()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
            End If

            Dim frmExt_Email_ID As New SolroTix.Frm_ExtractEmailID
            frmExt_Email_ID.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Organise - Extract Email ID")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Data Cleansing - Organise - Extract Specific Data"
    ''' <summary>
    ''' Same guards as the email extraction, then opens the specific-text extraction form. The
    ''' variable name is reused from that sub, but the form type differs.
    ''' </summary>
    Public Shared Sub Mnu_EC_ExtSpecificData()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
            End If

            Dim frmExt_Email_ID As New SolroTix.Frm_ExtractSpecificText
            frmExt_Email_ID.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Organise - Extract Specific Data")
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Data Cleansing - Organise - Rename Columns"
    ''' <summary>
    ''' Opens the column-rename form with no field-count check, so it opens even when gCFAllFields
    ''' is empty. Usage is recorded even when the invalid-name message is shown.
    ''' </summary>
    Public Shared Sub Mnu_EC_RenameColumn()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                Dim frmExt_Email_ID As New SolroTix.Frm_RenameColumns
                frmExt_Email_ID.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Rename Columns")
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Data Cleansing - Organise - Split Sheets"
    ''' <summary>
    ''' Splitting needs only one sheet, unlike the join menu, so the guard is Count &lt; 1 rather
    ''' than &lt;= 1.
    ''' </summary>
    Public Shared Sub Mnu_EC_Org_SplitWB()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
            End If
            If AvailableSheets.Count < 1 Then
                MessageBox.Show("No sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim frmvalidate As New SolroTix.Frm_Split_Worksheets
            frmvalidate.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Organise - Split Sheets")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Data Cleansing - Organise - Extract Worksheets"
    ''' <summary>
    ''' Opens the extract-worksheets form after the name and field checks. Any early exit skips the
    ''' usage counter.
    ''' </summary>
    Public Shared Sub Mnu_EC_Org_ExtractWS()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
            End If

            Dim frmvalidate As New SolroTix.Frm_ExtractWorksheets
            frmvalidate.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Organise - Extract Worksheets")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Data Cleansing - Organise - Rename Worksheets"
    ''' <summary>
    ''' Opens the rename-worksheets form after the same name and field checks as extraction.
    ''' </summary>
    Public Shared Sub Mnu_EC_Org_RenameWS()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
                End If
            End If

            Dim frmvalidate As New SolroTix.Frm_RenameWorksheets
            frmvalidate.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Organise - Rename Worksheet")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Main - User Access - Standard User"
    ''' <summary>
    ''' Lets the user change the add-in's module layout. It requires exactly one Excel process,
    ''' passes the active workbook's path to the customise form and, for return codes 1 or 2, hands
    ''' over to Frm_UserType and quits Excel.
    ''' </summary>
    Public Shared Sub Mnu_EC_ByModules()

        Dim myProcess() As System.Diagnostics.Process
        Dim current_file_name As String = Nothing
        Try

            ' A count other than 1 blocks the action. If GetProcessesByName throws, the empty
            ' Catch lets execution carry on as if the check had passed.
            myProcess = System.Diagnostics.Process.GetProcessesByName("EXCEL")
            If myProcess.Length = 1 Then
            Else
                MessageBox.Show("Multiple Instance of Excel opened,Please close other instances of excel to perform this functions", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            ' An empty Path means the workbook has never been saved, so there is no file to reopen
            ' and the name stays Nothing. Any error here, such as having no active workbook, also
            ' leaves it Nothing.
            If Globals.ThisAddIn.Application.ActiveWorkbook.Path = vbNullString Then
                current_file_name = Nothing
            Else
                current_file_name = Globals.ThisAddIn.Application.ActiveWorkbook.FullName.ToString()
            End If
        Catch ex As Exception
            current_file_name = Nothing
        End Try

        Try

            ' Reset to 0 before the dialog so that a value left by an earlier run cannot trigger a
            ' quit. Only the values 1 and 2, set during the dialog, lead to an action, and any
            ' other value does nothing.
            Returned_Value_From_Custom_Tab = 0
            Dim frmcustomize_tab As New SolroTix.Frm_Customize_Tabs
            frmcustomize_tab.My_File_opened_path = current_file_name
            frmcustomize_tab.ShowDialog()

            If Returned_Value_From_Custom_Tab = 1 Then
                Dim frmusertype As New SolroTix.Frm_UserType
                ' Code 1 passes the numeric code itself rather than a file name.
                frmusertype.Call_From_Customize_Tab(Returned_Value_From_Custom_Tab)
                Globals.ThisAddIn.Application.Quit()
                System.GC.Collect()
            ElseIf Returned_Value_From_Custom_Tab = 2 Then
                ' A String compared with Nothing by = is also true for an empty string, so both
                ' cases pass the literal text "Nothing" instead of a path.
                If current_file_name = Nothing Then
                    Dim frmusertype As New SolroTix.Frm_UserType
                    frmusertype.Call_From_Customize_Tab("Nothing")
                Else
                    Dim frmusertype As New SolroTix.Frm_UserType
                    frmusertype.Call_From_Customize_Tab(current_file_name)

                End If
                ' Excel is closed after the hand-off in both branches. GC.Collect follows to
                ' release the COM references that are still held.
                Globals.ThisAddIn.Application.Quit()
                System.GC.Collect()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Data Cleansing - Organise - Workbook/Worksheet to PDF"
    ''' <summary>
    ''' Exports each sheet of the active workbook to its own PDF file in a folder the user picks.
    ''' Screen updating and alerts are switched off during the export and turned back on for every
    ''' exit path: a No answer, a cancelled folder pick, success and error.
    ''' </summary>
    Public Shared Sub Mnu_EC_WBToPDF()
        Try
            If MessageBox.Show("Do you want to convert the workbook to Pdf Format?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim strFolder As String = Nothing
                Dim Pdf_File_Name As String()

                Dim _OpenFileDialog As New FolderBrowserDialog
                If _OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    strFolder = _OpenFileDialog.SelectedPath
                Else
                    Call EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                ' A trailing backslash is added so that the file name can be appended directly.
                strFolder = strFolder & "\"
                Dim Sheet_Count As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

                For i = 1 To Sheet_Count
                    Dim sheetName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(i).Name.ToString
                    ' Only element 0 of the split workbook name is used, and it is overwritten on
                    ' the next line, so the workbook's own name does not appear in the output.
                    Pdf_File_Name = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString.Split(New Char() {"."c})
                    ' Builds the file name as sheet name, then day, month and year with no zero
                    ' padding. For example, a sheet named Sales exported on the 5th day of month 3
                    ' gives Sales_5_3_ followed by the year and .pdf, so two exports of the same
                    ' sheet on the same day get the same name.
                    Pdf_File_Name(0) = sheetName & "_" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & ".pdf"
                    ' Each sheet is activated because the export below works on ActiveSheet.
                    ' Looking the sheet up by name means two sheets must not share a name.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(sheetName).Activate()
                    Globals.ThisAddIn.Application.ActiveSheet.ExportAsFixedFormat(Type:=Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Filename:=strFolder & Pdf_File_Name(0), Quality:=Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard, IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)
                Next
                MessageBox.Show("File exported successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End If
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Data Cleansing - Organise - Save Workbook"
    ''' <summary>
    ''' Opens the save-workbooks form once the sheet name is valid and at least one sheet is loaded.
    ''' Usage is recorded even after the invalid-name message.
    ''' </summary>
    Public Shared Sub Mnu_EC_SaveWB()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If AvailableSheets.Count < 1 Then
                    MessageBox.Show("No sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Dim frmvalidate As New SolroTix.Frm_SaveWorkBooks
                frmvalidate.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Save Workbooks")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Search and Run Module"

    ''' <summary>
    ''' Both search flags are reset to "False" before the form opens. The form is shown with Show
    ''' rather than ShowDialog, so it stays modeless, the sub returns at once and no usage is
    ''' recorded.
    ''' </summary>
    Public Shared Sub Mnu_EC_SearchAndRun()
        Try
            eCPro_SearchRun = "False"
            TCAAT_SearchBtn = "False"
            Dim frmSearchRun As New SolroTix.Frm_Search_and_Run_eCAAT_BI_TS
            frmSearchRun.Show()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
