' Builds a consolidation report from several worksheets of one workbook and writes a result table
' into a new Excel sheet. Consolidate_SingleSheetlogic reads the checked secondary sheets and
' summary fields, creates the Consolidate table in an Access database from the primary sheet, then
' appends each secondary sheet. It then stores a grouped count-and-sum query in gREQryStr and
' either logs a template or fetches and shows the results. Load_to_Excel_Sheet copies
' cDs.Tables(0) into a new worksheet through a grid and the clipboard. Option Compare Text makes
' every string comparison here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Management
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The FrmNavigate instance is never shown: its grid only turns cDs.Tables(0) into
    ''' tab-separated text for the clipboard and supplies the column Tags used for right alignment.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim Nw As New FrmNavigate
        With Nw
            ' Assign data to the DataGridView control 
            If cDs.Tables(0).Rows.Count <> 0 Then
                .DataGridView1.DataSource = cDs.Tables(0)
            End If

            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim Strsts As String
                Dim mySheet As Object

                STartProgressBar()
                ' The new sheet is added after sheet AVSheet and becomes the active sheet, which
                ' is why the later steps all work through ActiveSheet.
                mySheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AVSheet))
                Strsts = GFName
                ' If naming the sheet fails, only the progress bar is ended and the export goes on
                ' with the sheet's default name.
                Try
                    Dim ActSht1 As String
                    ActSht1 = ListOfSheetNames(Strsts)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = ActSht1
                Catch
                    EndProgressBar()
                End Try

                Dim i As Integer
                Dim BTRef1 As String
                ' Headers go to row 1 and DataTable column i goes to Excel column i + 1, because
                ' Excel counts from 1: column 0 lands in A1.
                For i = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString()
                    BTRef1 = cDs.Tables(0).Columns(i).ToString()
                Next
                Dim VMSG As ArrayList
                VMSG = New ArrayList
                Try
                    Dim dgvc As DataGridViewColumn
                    For Each dgvc In .DataGridView1.Columns
                        ' Under Option Compare Text, tags such as "n", "C" or "d" also match. The
                        ' stored indexes are zero-based grid indexes.
                        If dgvc.Tag = "N" Or dgvc.Tag = "c" Or dgvc.Tag = "D" Then
                            VMSG.Add(dgvc.Index)
                        End If
                    Next
                Catch ex As Exception
                    EndProgressBar()
                End Try

                Try
                    ' Every cell on the new sheet is unmerged before pasting, and any error in
                    ' this step is ignored.
                    Globals.ThisAddIn.Application.Cells.Select()
                    Globals.ThisAddIn.Application.Selection.UnMerge()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Catch ex As Exception
                End Try

                Dim Excl_Sheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value

                Excl_Sheet.Range("A1", misValue).EntireRow.Font.Bold = True
                .DataGridView1.SelectAll()
                ' Header text is left out because row 1 already holds the headers. Rows are copied
                ' tab-separated with CR LF breaks, and removing CR leaves LF-only breaks.
                .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim dataStr As String = TryCast(.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                dataStr = dataStr.Replace(ControlChars.Cr, "")

                Clipboard.SetText(dataStr, TextDataFormat.UnicodeText)
                ' The end row is RowCount + 1 because row 1 holds headers. With 10 grid rows the
                ' target range ends on row 11.
                Excl_Sheet.Range("A2:" & ConvertToLetter(.DataGridView1.ColumnCount) & .DataGridView1.RowCount + 1, misValue).Select()
                System.Threading.Thread.Sleep(5000)
                Excl_Sheet.Paste()
                Clipboard.Clear()
                ' Only the COM reference held in Excl_Sheet is released. The formatting after this
                ' reaches the sheet again through ActiveSheet.
                releaseObject1(Excl_Sheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                ' Selecting row 2 before FreezePanes freezes everything above it, so the header
                ' row stays visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                ' Row 1 is centred after the whole used range was left-aligned, so only the header
                ' keeps the centred layout. Columns are autofitted again after the header turns
                ' bold.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Try
                    ' Each stored grid index + 1 gives the Excel column, so grid index 0
                    ' right-aligns column A. Any error ends the loop silently.
                    For i = 0 To VMSG.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(VMSG(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                    Next


                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select


                Catch ex As Exception

                End Try

                Nw = Nothing

                EndProgressBar()

                Me.Close()

                EnableDisableMenuAfterExcelView()

            End If
        End With
    End Sub

    ''' <summary>
    ''' ReleaseComObject drops the runtime wrapper's hold on the Excel object. GC.Collect in Finally
    ''' runs whether or not the release threw.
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

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally, and Using disposes it once the dialog closes.
        Using ObjTip As New Frm_TipOftheDay
            ObjTip.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_WorkBook_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_WorkBook_SelectAll.CheckedChanged
        If Chk_WorkBook_SelectAll.Checked = True Then
            Dim i As Integer
            ' Setting SelectedItem inside the loop leaves the last item selected once every box is
            ' checked.
            For i = 0 To Chlb_MultipleWorkbook.Items.Count - 1
                Chlb_MultipleWorkbook.SetItemChecked(i, True)
                Chlb_MultipleWorkbook.SelectedItem = Chlb_MultipleWorkbook.Items(i).ToString
            Next
        Else
            UnSelectAll(Chlb_MultipleWorkbook)
        End If
    End Sub

    ''' <summary>
    ''' Builds the Consolidate table in Prisarex.mdb from the primary sheet, then appends each checked
    ''' secondary sheet, tagging every row with its SheetName. It then prepares the grouped
    ''' count-and-sum query, and either logs a template or shows the results.
    ''' </summary>
    Private Sub Consolidate_SingleSheetlogic()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Globals are cleared before new values are collected, so values from an earlier run do
        ' not leak into this one.
        EmptyGlobalVariables()
        EmptyAuditLogVariables()
        Dim PriField As String
        Dim SecField As String
        Dim SumField As String
        Dim progressStarted As Boolean = False

        Try
            ' Fresh lists are built on each run, and both checks below return before the database
            ' is touched.
            Consolidate_SelSecSht = New ArrayList()
            Consolidate_SelSumFld = New ArrayList()
            For i As Integer = 0 To ChkLB_AppendFiles.Items.Count - 1
                If ChkLB_AppendFiles.GetItemChecked(i) Then
                    Consolidate_SelSecSht.Add(ChkLB_AppendFiles.Items(i).ToString)
                End If
            Next
            If Consolidate_SelSecSht.Count = 0 Then
                MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For k As Integer = 0 To ConsolidateAppendNum.Count - 1
                Consolidate_SelSumFld.Add(ConsolidateAppendNum(k).ToString)
            Next
            If Consolidate_SelSumFld.Count = 0 Then
                MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Release 2.3 changes -withe out record selection condition scenario
            If OptAll.Checked And txtCondition.Text = vbNullString Then
                gReCondtoDisp = vbNullString
                gReActualcond = vbNullString
            ElseIf OptAll.Checked And txtCondition.Text <> vbNullString Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text
            ElseIf OptRange.Checked And txtCondition.Text = vbNullString Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE  sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked And txtCondition.Text <> vbNullString Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text & " AND " & " sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If

            gReGroupBy = ConsolidateAppendStr

            PriField = vbNullString
            SecField = vbNullString
            SumField = vbNullString
            ' For summary field Amt, SecField gets "[Amt]," and SumField gets "Count([Amt]) as
            ' [Cnt_Amt], Sum([Amt]) as [Sum_Amt],". gReSecFld is copied before the trailing comma
            ' is trimmed, so it keeps that comma.
            For k As Integer = 0 To Consolidate_SelSumFld.Count - 1
                SecField = SecField & "[" & Consolidate_SelSumFld(k) & "],"
                SumField = SumField & "Count([" & Consolidate_SelSumFld(k) & "]) as [Cnt_" & Consolidate_SelSumFld(k) & "], " & "Sum(" & "[" & Consolidate_SelSumFld(k) & "]) as [Sum_" & Consolidate_SelSumFld(k) & "],"  'Rel 2.1.2
            Next
            gReSecFld = SecField
            SecField = SecField.TrimEnd(CChar(","))
            SumField = SumField.TrimEnd(CChar(","))
            ' SELECT INTO cannot create a table that already exists, so any earlier Consolidate
            ' table is dropped first.
            DropIfExists("Consolidate")
            ' All field names are bracketed and joined, so fields Name and Amt give
            ' "[Name],[Amt]". The same list is used for the first copy and for every insert.
            For i As Integer = 0 To gCFAllFields.Count - 1
                gCFAllPriField = gCFAllPriField & "[" & gCFAllFields(i) & "]" & ","
            Next
            gCFAllPriField = gCFAllPriField.TrimEnd(CChar(","))

            'Here inserting all secondary files to consolidate table.
            Dim OleCnn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            ' HDR=YES makes each sheet's first row supply the column names that the bracketed
            ' field list refers to.
            Try
                Dim OleCmd As OleDbCommand = Nothing
                Dim sSql As String
                Dim OleDA As OleDbDataAdapter = Nothing
                OleCnn.Open()

                ' The [;database=...] prefix writes into the Access file through the Excel
                ' connection, and [Sheet$] reads the whole worksheet. Quotes are doubled in the
                ' SheetName literal, so O'Neil becomes 'O''Neil'.
                sSql = "Select " & gCFAllPriField & ",'" & Replace(cboAppendPrimaryFile.SelectedItem.ToString, "'", "''") & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & cboAppendPrimaryFile.SelectedItem.ToString & "$] "
                OleCmd = New OleDbCommand(sSql, OleCnn)
                OleCmd.ExecuteNonQuery()
                OleCmd.Cancel()

                gReintFld = vbNullString
                ' gReintFld collects the secondary sheet names comma-joined, and its trailing
                ' comma is trimmed after the loop.
                For i As Integer = 0 To Consolidate_SelSecSht.Count - 1
                    gReintFld = gReintFld & Consolidate_SelSecSht(i).ToString & ","
                    ' Every secondary sheet must have all the columns in gCFAllPriField. A
                    ' failed insert ends the run with its message.
                    sSql = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Replace(Consolidate_SelSecSht(i).ToString, "'", "''") & "' as [SheetName] from [" & Consolidate_SelSecSht(i).ToString & "$]"
                    OleCmd = New OleDbCommand(sSql, OleCnn)
                    OleCmd.ExecuteNonQuery()
                    OleCmd.Cancel()
                Next
                OleCnn.Close()
            Catch ex As Exception
                ' The connection is closed in Finally, and the rethrow sends the error to the
                ' outer Catch, which shows its message.
                Throw
            Finally
                OleCnn.Close()
            End Try


            gReintFld = gReintFld.TrimEnd(CChar(","))
            ' For group field Region and field Amt this gives "Select [Region], Count([Amt]) as
            ' [Cnt_Amt], Sum([Amt]) as [Sum_Amt] from [Consolidate] a  WHERE ... group by
            ' a.[Region]". The condition filters rows before they are grouped.
            gREQryStr = "Select [" & gReGroupBy & "], " & SumField & " from [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"
            GFName = "Consolidate Report"
            ' The method keeps running after the form is closed, and everything below works only
            ' on globals.
            Me.Close()

            ' The report settings are copied into the AL globals that the audit log and template
            ' log read.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgRePeriodType = setabname
            ALgReIncrVal = gReIncrVal
            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReTblNo = gReTblNo

            Try
                ' The bounds are joined with commas, and any error while joining is ignored.
                For i As Integer = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(CChar(","))

                For i As Integer = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(CChar(","))
            Catch ex As Exception
            End Try
            AlgUpperBound = gCFAllPriField

            ' In template mode the setup is only recorded through AddTo_TemplateLog, and no query
            ' is run.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Consolidate Report"
                AddTo_TemplateLog(1)
                Me.Close()
            Else
                Dim Nw As New FrmNavigate
                STartProgressBar()
                ' This flag lets the outer Catch end the progress bar only when it was actually
                ' started.
                progressStarted = True
                With Nw

                    ' On True, result rows are read from cDs.Tables(0). On False, WINCER_Err_Msg
                    ' is shown and the run ends.
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Consolidate_Load_to_Excel_Sheet()
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    EndProgressBar()

                End With
            End If

        Catch ex As Exception
            ' Excel alerts and screen updating are turned back on only on this error path.
            If progressStarted Then EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub '' End Logic for Consolidation


End Class
