' Merges the active worksheet with the checked secondary worksheets into one Consolidate table and
' builds a grouped count-and-sum query over it. Checked sheet names and the chosen summary fields
' go into form-level lists. The columns named in gCFOrderFields are copied from the active sheet
' by SELECT INTO, and each secondary sheet is then appended by INSERT, with every row tagged with
' its source sheet name. The finished query text and the report settings are stored in shared
' globals and audit-log copies. The report is then either recorded to the template log or run and
' loaded into Excel.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Core
Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    Private Sub Consolidate_SingleSheetlogic()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        EmptyGlobalVariables()
        EmptyAuditLogVariables()
        Dim progressStarted As Boolean = False

        Try
            Consolidate_SelSecSht = New ArrayList
            Consolidate_SelSumFld = New ArrayList
            Dim SecSht As String = Nothing
            Dim SumField As String = Nothing
            Dim CountSum As String = Nothing
            'checked select secondary sheets
            For secndSht As Int32 = 0 To ChkLB_AppendFiles.Items.Count - 1
                If ChkLB_AppendFiles.GetItemChecked(secndSht) Then
                    Consolidate_SelSecSht.Add(ChkLB_AppendFiles.Items(secndSht).ToString)
                End If
            Next
            If Consolidate_SelSecSht.Count = 0 Then
                MessageBox.Show("Please select the Secondary sheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Checked select summary fields

            For summField As Int32 = 0 To ConsolidateAppendNum.Count - 1
                Consolidate_SelSumFld.Add(ConsolidateAppendNum(summField).ToString)
            Next


            If Consolidate_SelSumFld.Count = 0 Then
                MessageBox.Show("Please select the Summary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            gReGroupBy = ConsolidateAppendStr ' group by field

            SecSht = Nothing
            SumField = Nothing
            CountSum = Nothing

            ' Fields Amt and Qty give SumField "[Amt],[Qty]," and CountSum "Count([Amt]) as
            ' [Cnt_Amt], Sum([Amt]) as [Sum_Amt],Count([Qty]) as [Cnt_Qty], Sum([Qty]) as
            ' [Sum_Qty],".
            For SumFld As Int32 = 0 To Consolidate_SelSumFld.Count - 1
                SumField = SumField & "[" & Consolidate_SelSumFld(SumFld) & "],"
                CountSum = CountSum & "Count([" & Consolidate_SelSumFld(SumFld) & "]) as [Cnt_" & Consolidate_SelSumFld(SumFld) & "], Sum(" & "[" & Consolidate_SelSumFld(SumFld) & "]) as [Sum_" & Consolidate_SelSumFld(SumFld) & "],"
            Next

            ' Copied before the trim below, so gReSecFld keeps its trailing comma.
            gReSecFld = SumField

            SumField = SumField.TrimEnd(",")
            CountSum = CountSum.TrimEnd(",")
            ' SELECT INTO below creates the table and fails if it already exists, so any earlier
            ' Consolidate table is removed first.
            DropIfExists("Consolidate")

            For i = 0 To gCFOrderFields.Count - 1
                Dim cols_name As String = gCFOrderFields.Item(i).ToString
                Try
                    ' Every character other than letters, digits and underscore is stripped, so
                    ' "Net Amt" becomes [NetAmt], and that name must match the sheet header.
                    cols_name = Regex.Replace(cols_name, "[^A-Za-z0-9_]", "")
                Catch ex As Exception
                End Try
                ' Appends to whatever gCFAllPriField already holds.
                gCFAllPriField = gCFAllPriField & "[" & cols_name & "],"
            Next
            gCFAllPriField = gCFAllPriField.TrimEnd(",")

            'copy field from the Secondary filters 
            Try
                Using OleDb_Con_Up1 As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim OleDb_Com_Up1 As OleDb.OleDbCommand = Nothing
                Dim adp_Up1 As OleDb.OleDbDataAdapter = Nothing
                OleDb_Con_Up1.Open()
                'copy Primary key sheet to mdb (selected Fields)
                SecSht = "Select " & gCFAllPriField & ",'" & Replace(ActiveWorkSheetName, "'", "''") & "' as [SheetName] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] from [" & ActiveWorkSheetName & "$] "
                OleDb_Com_Up1 = New OleDb.OleDbCommand(SecSht, OleDb_Con_Up1)
                OleDb_Com_Up1.ExecuteNonQuery()
                OleDb_Com_Up1.Cancel()

                'code added for append all the Secondary sheets

                gReintFld = Nothing
                For ConSheeet As Int32 = 0 To Consolidate_SelSecSht.Count - 1
                    gReintFld = gReintFld & Consolidate_SelSecSht(ConSheeet).ToString & ","

                    ' Each secondary sheet must contain every column in gCFAllPriField. A missing
                    ' column makes ExecuteNonQuery throw.
                    SecSht = "Insert into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Consolidate] (" & gCFAllPriField & ",[SheetName]) select " & gCFAllPriField & ",'" & Replace(Consolidate_SelSecSht(ConSheeet).ToString, "'", "''") & "' as [SheetName] from [" & Consolidate_SelSecSht(ConSheeet).ToString & "$]"
                    OleDb_Com_Up1 = New OleDb.OleDbCommand(SecSht, OleDb_Con_Up1)
                    OleDb_Com_Up1.ExecuteNonQuery()
                    OleDb_Com_Up1.Cancel()
                Next
                OleDb_Con_Up1.Close()
                End Using

            Catch ex As Exception
                ' Rethrown so the outer handler restores Excel settings and shows the message.
                Throw
            End Try
            gReintFld = gReintFld.TrimEnd(",")

            ' With group field Region and field Amt this yields "Select [Region], Count([Amt]) as
            ' [Cnt_Amt], Sum([Amt]) as [Sum_Amt] from [Consolidate] a <condition> group by
            ' a.[Region]".
            gREQryStr = "Select [" & gReGroupBy & "], " & CountSum & " from [Consolidate] a " & gReActualcond & " group by a.[" & gReGroupBy & "]"
            GFName = "Consolidate Report"

            Close()
            ' The audit-log values are cleared again before being copied from the current report
            ' globals below.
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
                ' The bounds are joined into comma-separated strings. Any error during this step
                ' is ignored, so the audit values stay partly built.
                For i = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound.Item(i) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")

                For j = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound.Item(j) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")
            Catch ex As Exception
            End Try
            AlgUpperBound = gCFAllPriField

            ' In template mode the report is only logged and is not run.
            If eCTemp = "Yes" Then  'for template
                gReReRunStatus = False
                temp_GFunName = "Consolidate Report"
                AddTo_TemplateLog(1)
                Close()
            Else
                Dim res As New FrmNavigate
                ' The flag is set right after the bar starts, so the outer handler closes the bar
                ' only if it was started.
                STartProgressBar()
                progressStarted = True
                With res
                    If (FrmResultsEarlyBinding()) Then
                        ' A successful run with zero rows ends with a message and no sheet output.
                        If (cDs.Tables(0).Rows.Count = 0) Then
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
            If progressStarted Then EndProgressBar()
            ' On this error path Excel alerts and screen updating are switched back on before the
            ' error is shown.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
