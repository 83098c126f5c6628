' Menu handlers for a spreadsheet add-in that split the current table into tagged and untagged
' sheets and open the indexing, comparison and analysis dialogs. Most dialog handlers share one
' pattern: call LoadGlobalVariables, do nothing more when CheckVal is 1, check that the shared
' field lists (gCFAllFields, gCFNum, gCFMoney) are not empty, show a modal form, then record the
' function name with eCAAT_UpdateMostUsedFunctions. TagResultValue links two handlers:
' Mnu_TagRowsByColumnValue_Click sets it to 1 before its form opens, and Mnu_MoveTag_Click only
' builds sheets while it is 1. Most handlers end in empty Catch blocks, so an exception ends the
' handler without any message.
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports WINCER_PF.FileOperations
Imports Microsoft.Office.Interop
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Diagnostics 'StackTrace
Imports WINCER_GRD.Export_to_Excel
Imports WINCER_PF
Imports Microsoft.Office.Core
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class GlobalFunctions

    'To Move the Tagged part to Separate Sheet

    Public Shared Sub Mnu_MoveTag_Click()

        ' Only runs once the tag-by-column handler has set TagResultValue to 1; any other value
        ' falls to the message below and resets it to 0.
        If TagResultValue = 1 Then
            Try
                ' Lets pending window messages be handled before the two queries against the
                ' current table run.
                System.Windows.Forms.Application.DoEvents()
                Dim sql1 As String
                Dim rstTagged As Object
                sql1 = Nothing
                ' A row counts as tagged when its tag column holds '+' and as untagged when the
                ' column is Null, so a row with any other tag value goes to neither sheet. The
                ' table name is bracketed so names with spaces still form a valid query.
                sql1 = "select * FROM [" & tabname & "] where tag='+' "
                rstTagged = GetContentFromDB123(s, sql1)

                'Sorting Records for Active Screen is not Required 
                Dim rsUntagged As Object
                Dim Sql2 As String
                Dim xlsheets1 As Object
                Sql2 = "Select * from [" & tabname & "] where tag Is Null"
                rsUntagged = GetContentFromDB123(s, Sql2)

                ' BOF and EOF both true means the recordset is empty; the untagged sheet is then
                ' skipped, but the tagged part below still runs on its own.
                If rsUntagged.BOF And rsUntagged.EOF Then
                    MessageBox.Show("No Records met the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    ' Worksheets.Add makes the new sheet active, which is why every later step
                    ' writes through ActiveSheet instead of xlsheets1.
                    xlsheets1 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim sheetlstno10 As String = "UnTaggedRow"
                    ' The name returned by ListOfSheetNames for the base "UnTaggedRow" is used. If
                    ' the rename fails, the empty Catch leaves the sheet with Excel's default
                    ' name.
                    Dim lstno10 As String = ListOfSheetNames(sheetlstno10)

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = lstno10
                    Catch
                    End Try

                    ' Fields are zero-based and cells one-based, hence i - 1; with 3 fields, field
                    ' names 0 to 2 fill cells A1 to C1.
                    Dim reccount As Object = rsUntagged.Fields.Count()
                    For i As Object = 1 To reccount
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = rsUntagged.Fields(i - 1).Name
                    Next
                    'The following Code added to avoid Not Enough Memory Error, while Working with Large Data
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8 Then
                        ' The major version is the text before the first dot in
                        ' Application.Version: for "16.0", InStr finds the dot at 3, Mid takes
                        ' "16", and Val gives 16, which is above 8. On version 8 or lower only the
                        ' header row is written.
                        Try
                            ' The data rows start at A2, just below the headers. Any failure here
                            ' shows the read-only message and the handler goes on.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rsUntagged)
                        Catch ex As Exception
                            MessageBox.Show("Operation is not Valid ! Same File Opened in Read Only", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    Else
                        ' Do nothing
                    End If

                    'Give a colored Tab To Differentiate Untagged
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    'auto adjust column width
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                End If

                ' The tagged sheet is built whether or not an untagged sheet was made.
                If rstTagged.BOF And rstTagged.EOF Then
                    MessageBox.Show("No Records met the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'Lists all the Tagged Transactions in a separate sheet

                    Dim NewSheet As Object
                    ' The new sheet goes after whichever sheet is active now: the UnTaggedRow
                    ' sheet if one was just added, otherwise the sheet that was active on entry.
                    NewSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    'Rename sheet
                    Dim sheetlstno11 As String = "TaggedRow"
                    Dim lstno11 As String = ListOfSheetNames(sheetlstno11)

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = lstno11
                    Catch
                    End Try

                    ' The column count comes from rsUntagged. Both queries select every column of
                    ' the same table, so it matches rstTagged.
                    Dim reccount1 As Object = rsUntagged.Fields.Count()
                    For i As Object = 1 To reccount1
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = rstTagged.Fields(i - 1).Name
                    Next
                    'The following Code added to avoid Not Enough Memory Error, while Working with Large Data
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8 Then
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rstTagged)
                        Catch ex As Exception
                            MessageBox.Show("File Opened in Read Only Mode", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    Else
                        'Do nothing
                    End If

                    'Give a colored Tab To Differentiate Tagged
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    'auto adjust column width
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                End If


                ' The cursor is set back to default on both the success path and the Catch path.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            Catch ex As Exception
                ' Any error in the queries or sheet work shows the shared WINCER_Err_Msg text.
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End Try


        Else
            Dim msgres As DialogResult
            'No Rows Tagged Message was Displayed
            'The tag Result Value is assigned initial value zero to enable the user to select a different set of criteria
            msgres = MessageBox.Show("No Rows are tagged", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Resetting to 0 means Move stays blocked until rows are tagged again.
            TagResultValue = 0
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Sets TagResultValue to 1 before the form opens, which lets Mnu_MoveTag_Click run afterwards.
    ''' </summary>
    Public Shared Sub Mnu_TagRowsByColumnValue_Click()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Exiting here also skips the usage record at the end. When CheckVal is 1 the
                ' record is still made, because it sits after the If.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    TagResultValue = 1
                    Dim formcall As New FrmTagRowsByColumn
                    formcall.ShowDialog()
                End If
            End If  'checkval

            eCAAT_UpdateMostUsedFunctions("Tag By Column Value")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All the work is done in eCAAT_IndexSheets; this handler only records the usage afterwards.
    ''' </summary>
    Public Shared Sub IndexSheets_Click()
        Call eCAAT_IndexSheets()
        eCAAT_UpdateMostUsedFunctions("Index Sheet")
        Exit Sub
    End Sub

    Public Shared Sub Mnu_IndexWorkBook_Click()

        Dim formcall As New FrmIndexWorkBook
        formcall.ShowDialog()

        eCAAT_UpdateMostUsedFunctions("Index Workbook")

    End Sub

    ''' <summary>
    ''' The index workbook is expected as eCAAT.xls in the user's Documents folder, the file the
    ''' message says Index Workbook creates.
    ''' </summary>
    Public Shared Sub Mnu_OpenWorkBook_Click()
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim indexfile As String = strPath + "\eCAAT.xls"
        If Not System.IO.File.Exists(indexfile) Then
            MessageBox.Show("Use the Index Workbook function to create an indexed workbook first and try again", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Globals.ThisAddIn.Application.Workbooks.Open(indexfile)
        End If

        ' Usage is recorded even when the file was missing and nothing opened.
        eCAAT_UpdateMostUsedFunctions("Open Workbook")

    End Sub
    'Form Name Change Module
    Public Shared Sub Mnu_IdentifyChanges_Click()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' DemoLic_ValidationMsg runs before the form opens.
                    DemoLic_ValidationMsg()
                    Try
                        Dim fch As New FrmIdentifyChanges
                        fch.ShowDialog()
                    Catch ex As Exception

                    End Try

                    eCAAT_UpdateMostUsedFunctions("Identify Changes")
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same guards as Identify Changes. Usage is recorded after the outer Try, so it is logged even
    ''' when CheckVal is 1 or an exception occurs; only the no-fields exit skips it.
    ''' </summary>
    Public Shared Sub Mnu_CompareSheet_Click()


        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    DemoLic_ValidationMsg()
                    Try
                        Dim frmCS As New Frm_CompareSheets_Changes
                        frmCS.ShowDialog()
                    Catch ex As Exception

                    End Try
                End If
            End If

        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Compare Sheet")

    End Sub
    'Out of Bounds Validation Module
    Public Shared Sub Mnu_OutofBounds_Click()
        ' Usage is recorded after the Try, as in Compare Sheet.
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim formcall As New FrmOutofValues
                    formcall.ShowDialog()
                End If
            End If

        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Out of Bounds")

    End Sub

    Public Shared Sub Mnu_BenfordsLaw_Click()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The check uses And, so one numeric or one money field is enough to open the
                ' form.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim formcall As New FrmBenfordsLaw
                    formcall.ShowDialog()
                End If
            End If

            eCAAT_UpdateMostUsedFunctions("Benford's Law")


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same numeric-or-money check as Benford's Law.
    ''' </summary>
    Public Shared Sub Mnu_Outliers_Click()

        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim formcall As New FrmAnalysisOutLiers
                    formcall.ShowDialog()
                End If
            End If

            eCAAT_UpdateMostUsedFunctions("Outliers (Numbers)")

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_Help_Contents_Click()
        ' The two help handlers differ only in the gReHelpVal value set before HelpFileLoad is
        ' called.
        gReHelpVal = 1
        Dim fmHelp As New FrmHelpForm
        fmHelp.HelpFileLoad()
    End Sub

    Public Shared Sub Mnu_Help_Search_Click()
        gReHelpVal = 2
        Dim fmHelp As New FrmHelpForm
        fmHelp.HelpFileLoad()
    End Sub
    Public Shared Sub Mnu_Statistics_Click()
        Try
            ' LoadStatistics runs before LoadGlobalVariables. This handler has no CheckVal check,
            ' so the form opens whenever any field exists.
            Call LoadStatistics()
            Call LoadGlobalVariables()
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim frmCS As New Frm_AnalysisStatistics_Validate
                frmCS.ShowDialog()
            End If

        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Column Statistics")
    End Sub
    Public Shared Sub Mnu_DynamicFilter_Click()

        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    ' GFName is set to "DynamicFilter" before the results are loaded and the
                    ' navigation form is shown.
                    GFName = "DynamicFilter"

                    CheckVal = 0

                    Dim navigateObj As FrmNavigate
                    navigateObj = New FrmNavigate()

                    ' On every path out of the With block the progress bar is ended and the form
                    ' is disposed, so no bar or form is left behind on early exits.
                    STartProgressBar()

                    'Below code included on 16 nov 09
                    Dim ResultRefresh As Boolean
                    With navigateObj
                        ' A False result shows the shared error message. A True result with zero
                        ' rows in cDs.Tables(0) shows "No Records Found"; in both cases the form
                        ' is never shown.
                        ResultRefresh = FrmResultsEarlyBinding()
                        If ResultRefresh = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                .Dispose()
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            .Dispose()
                            Exit Sub
                        End If

                        EndProgressBar()
                        ' The form is shown only after the results have loaded with at least one
                        ' row.
                        .ShowDialog()
                        .Dispose()

                    End With

                End If

            End If

            eCAAT_UpdateMostUsedFunctions("Dynamic Filter")

        Catch ex As Exception


        End Try

    End Sub
    Public Shared Sub Mnu_Correlation_Click()

        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Only gCFNum is counted here; money fields do not count. Zero fields and one
                ' field give different messages, and at least two are needed before frmCorrelation
                ' opens.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If gCFNum.Count < 2 Then
                        MessageBox.Show("Atleast two Numeric Fields required to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim CORRLN_FORM As New frmCorrelation
                    CORRLN_FORM.ShowDialog()
                End If
            End If

            eCAAT_UpdateMostUsedFunctions("Correlation")

        Catch ex As Exception

        End Try
    End Sub

End Class
