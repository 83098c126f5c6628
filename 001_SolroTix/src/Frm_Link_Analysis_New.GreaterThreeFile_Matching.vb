' Builds a link analysis across three or more worksheets and writes one result per checked outcome
' option: fully matched, not matched, partially matched, consolidated. The strings are built
' first: AND connectors are cut off the shared conditions, ThdTable gets an aliased sheet list and
' LA_GrThreeFilesNotIn a UNION ALL of per-sheet selects, with sheets aliased Sec_1, Sec_2 in list
' order. After validation the form closes and Excel alerts are paused. Each checked option then
' sets gReintFld, fills the ALgRe* audit fields, and either logs a template entry or runs
' FrmResultsEarlyBinding, loads rows and logs the count.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlClient
Imports System.IO
Imports eCAATDB
Imports SolroTix.GlobalVariable1
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form
#Region "Greater Than Three File Matching"

    ''' <summary>
    ''' The SQL text is built from the shared fields before any validation, so even a run that stops
    ''' at the checkbox or file-name check has already rewritten LA_GrThreeFiles, AItem and the
    ''' other strings.
    ''' </summary>
    Private Sub GreaterThreeFile_Matching()
        ' ThdTable is rebuilt from scratch below by appending to it; Nothing concatenates as an
        ' empty string in VB, so the first append starts a clean list.
        ThdTable = Nothing
        SecTable = Nothing
        Try
            ' Strips one trailing " AND " connector left by the condition builder. Trace: "A=B AND
            ' " loses the space, then "D", "N" and "A", then the space, giving "A=B". TrimEnd
            ' removes every trailing copy of each character, not just one. If the field is
            ' Nothing, TrimEnd throws and the empty Catch leaves it Nothing.
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd(" ")
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("D")
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("N")
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("A")
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' Same " AND " removal for the second condition string, with the same Nothing
            ' handling.
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd(" ")
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("D")
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("N")
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("A")
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' Same " AND " removal for AItem.
            AItem = AItem.TrimEnd(" ")
            AItem = AItem.TrimEnd("D")
            AItem = AItem.TrimEnd("N")
            AItem = AItem.TrimEnd("A")
            AItem = AItem.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' AItem1 is trimmed here because it becomes the WHERE clause of every per-sheet select
            ' built in the loop below.
            AItem1 = AItem1.TrimEnd(" ")
            AItem1 = AItem1.TrimEnd("D")
            AItem1 = AItem1.TrimEnd("N")
            AItem1 = AItem1.TrimEnd("A")
            AItem1 = AItem1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' Forces columnar layout whenever summary is chosen without columnar, and records that in
        ' ColumnNarStatus.
        If Rb_Summary.Checked And Rb_Columnar.Checked = False Then
            Rb_Columnar.Checked = True
            ColumnNarStatus = True
        End If
        gReActualcond = Nothing
        Try
            ' One pass per sheet in AryLinkAnalysis. The alias number is i + 1, and because +
            ' binds tighter than & in VB, i = 0 yields "Sec_1".
            For i = 0 To AryLinkAnalysis.Count - 1
                Dim strarrtName As String = Nothing
                strarrtName = CStr(AryLinkAnalysis.Item(i))

                ' The $ suffix is how OLE DB against Excel names a worksheet as a table, so
                ' "Sales" becomes the table [Sales$].
                strarrtName = strarrtName & "$"
                Try
                    ' Builds a FROM list. For sheets Sales, Stock and Returns it grows to
                    ' "[Sales$] Sec_1,[Stock$] Sec_2,[Returns$] Sec_3," and the trailing comma is
                    ' removed after the loop.
                    ThdTable = ThdTable & "[" & strarrtName & "]" & " " & "Sec_" & i + 1 & ","

                Catch ex As Exception

                End Try

                'Creating Select Field
                Dim StrField As String = Nothing
                Try
                    ' Each key field is qualified by the sheet alias and renamed with an alias
                    ' prefix, so identical field names from different sheets stay distinct. For
                    ' PrimaryFields {"Code"} and i = 0 this gives "Sec_1.[Code] as [Sec_1_Code],".
                    For j As Integer = 0 To PrimaryFields.Count - 1
                        StrField = StrField & "Sec_" & i + 1 & "." & "[" & PrimaryFields(j).ToString & "] as [" &
                               "Sec_" & i + 1 & "_" & PrimaryFields(j).ToString & "],"
                    Next
                    ' If PrimaryFields is empty, StrField is still Nothing, TrimEnd throws, and
                    ' the Catch leaves it Nothing, which concatenates as an empty string.
                    StrField = StrField.TrimEnd(",")
                Catch ex As Exception

                End Try
                ' The not-matched condition starts from AItem1. CStr(Nothing) is Nothing, so a
                ' Nothing AItem1 makes Contains throw and the outer Catch abandons the rest of the
                ' loop.
                Dim NotMatchedFd As String = Nothing
                NotMatchedFd = CStr(AItem1)
                ' References to this sheet's table name in the condition are replaced with tabname
                ' before the condition is used for this sheet's select.
                If NotMatchedFd.Contains(strarrtName) Then
                    NotMatchedFd = NotMatchedFd.Replace(strarrtName, tabname)
                End If
                ' Adds one select per sheet followed by " UNION ALL ", for example "Select
                ' Sec_1.[Code] as [Sec_1_Code] from [Sales$] Sec_1 where <cond> UNION ALL ". Each
                ' pass appends to the existing value of LA_GrThreeFilesNotIn.
                LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn & "Select " & StrField & " from " & "[" & strarrtName & "]" & " Sec_" & i + 1 & " where " & NotMatchedFd & " " & "UNION ALL "
            Next
            ' Drops the comma left after the last sheet alias.
            ThdTable = ThdTable.TrimEnd(",")
            ' Removes the final " UNION ALL " one character at a time. Trace on "x UNION ALL ": "
            ' " → "x UNION ALL", "L" removes both Ls → "x UNION A" (the second "L" call finds
            ' none), "A" → "x UNION ", " " → "x UNION", then N, O, I, N, U → "x ", and the last "
            ' " → "x".
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" ")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("L")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("L")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("A")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" ")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("N")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("O")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("I")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("N")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("U")
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" ")

        Catch ex As Exception

        End Try
        Try
            ' At least one outcome checkbox must be ticked, otherwise there is nothing to produce
            ' and the method returns before touching Excel.
            If Chk_FullyMatched1.Checked = False And Chk_NotMatched1.Checked = False And Chk_PartiallyMatched1.Checked = False And Chk_Consolidated1.Checked = False Then
                MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        Catch ex As Exception

        End Try

        ' A new workbook needs a name. When the name is blank, only the error marker is set and
        ' nothing further runs.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
            ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
        Else
            ' Comparing a String with Nothing in VB treats Nothing as "", so this branch runs for
            ' any non-empty name.
            If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then

                ' The target path is the chosen folder plus the name with .xlsx added. An existing
                ' file with that name stops the run so that SaveAs below does not meet it.
                Dim lsspath As String = Txt_Selectedpath.Text & "\"
                Dim lssfile As String = Txt_TempName.Text & ".xlsx"
                'Check File Name Already Exist or Not 
                If (File.Exists(lsspath & lssfile)) Then
                    ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                    Exit Sub
                End If
            End If
            ' Alerts and screen updating are switched off for the whole run. They are restored
            ' both at the end of the Try and in its Catch, and again after it.
            STartProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                gReintFld = Nothing
                ' gReTblNo records the current file number for the audit copies made in each
                ' option block.
                gReTblNo = gCurrentFileNo
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' Close does not end this method; the remaining steps keep running and drive Excel
                ' directly after the form is gone.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                ' GFName labels the function being run for the shared routines called below.
                GFName = "Link Analysis More Three"
                ' Existing-workbook mode writes results into whatever workbook is active. Each
                ' option below has its own Try, so a failure in one still lets the later options
                ' run.
                If Rb_ExistingWorkbook.Checked = True Then
                    'fully Matched
                    If Chk_FullyMatched1.Checked = True Then
                        Try
                            ' gReintFld carries the option label. It is set before the audit
                            ' fields are copied and before the results are produced, so each run
                            ' sees its own label.
                            gReintFld = "Fully Matched"
                            EmptyAuditLogVariables()
                            ' Audit fields are copied from the gRe* globals after
                            ' EmptyAuditLogVariables. The fully-matched and not-matched blocks do
                            ' not copy MaxVal or intFld; the other two do.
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
                            ' In template mode no query is run. Only a template log entry is
                            ' written under the join-files function name.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                ' The FrmNavigate instance is only used as a With target. The work
                                ' happens through this form's own FrmResultsEarlyBinding and the
                                ' shared cDs data set.
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj

                                    ' Results are loaded to a sheet only when
                                    ' FrmResultsEarlyBinding returns True and the first table of
                                    ' cDs has rows. An empty result just ends the progress bar.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    EndProgressBar()
                                    Try
                                        ' The audit row count is read from cDs even when no result
                                        ' was produced. Any exception here is ignored so that
                                        ' logging cannot abort the run.
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                End With
                            End If
                        Catch ex As Exception
                            ' On failure the progress bar is stopped and the message is shown.
                            ' Control then moves on to the next checked option.
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    'Not Matched
                    If Chk_NotMatched1.Checked = True Then
                        Try
                            ' Not-matched run. The steps are the same as for fully matched, with
                            ' only the label in gReintFld changed.
                            gReintFld = "Not Matched"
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
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj


                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()
                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    'Partially Matched
                    If Chk_PartiallyMatched1.Checked = True Then
                        Try
                            ' Partially-matched run. It also copies gReMaxVal and gReintFld into
                            ' the audit fields.
                            gReintFld = "Partially Matched"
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
                            ' Template mode here again only logs the template entry and skips the
                            ' query.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj


                                    ' Same result handling: load to a sheet only when rows came
                                    ' back, then log the row count whether or not any were loaded.
                                    If FrmResultsEarlyBinding() = True Then

                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    If Chk_Consolidated1.Checked = True Then
                        Try
                            ' Consolidated run. Its audit copies match the partially-matched
                            ' block, including MaxVal and the option label.
                            gReintFld = "Consolidated"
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
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj

                                    ' An exception anywhere in this block is caught below, shown,
                                    ' and the progress bar is ended.
                                    If FrmResultsEarlyBinding() = True Then

                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                End If
                ' New-workbook mode first creates and saves an empty workbook, so the results are
                ' written into it while it is the active workbook.
                If Rb_NewWorkbook.Checked = True Then

                    Dim lsspath As String = Txt_Selectedpath.Text & "\"
                    Dim lssfile As String = Txt_TempName.Text & ".xlsx"
                    Globals.ThisAddIn.Application.Workbooks.Add()
                    ' Saves as .xlsx (xlOpenXMLWorkbook). The skipped positional arguments are
                    ' password, write-reservation password and read-only recommendation, and the
                    ' final False turns off backup creation.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(lsspath & lssfile, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)


                    'fully Matched
                    If Chk_FullyMatched1.Checked = True Then
                        ' The four option blocks below repeat the existing-workbook logic against
                        ' the new workbook.
                        Try
                            gReintFld = "Fully Matched"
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
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj

                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    'Not Matched
                    If Chk_NotMatched1.Checked = True Then
                        Try
                            ' Not-matched run into the new workbook.
                            gReintFld = "Not Matched"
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
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj


                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()
                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    'Partially Matched
                    If Chk_PartiallyMatched1.Checked = True Then
                        Try
                            ' Partially-matched run into the new workbook, including the MaxVal
                            ' and label audit copies.
                            gReintFld = "Partially Matched"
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
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj

                                    If FrmResultsEarlyBinding() = True Then

                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    If Chk_Consolidated1.Checked = True Then
                        Try
                            ' Consolidated run into the new workbook.
                            gReintFld = "Consolidated"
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
                                Dim obj As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With obj

                                    If FrmResultsEarlyBinding() = True Then

                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                        Else
                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    Try
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    Catch ex As Exception
                                    End Try
                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    Try
                        ' Removes the default sheets of the new workbook. Alerts are off, so Excel
                        ' asks no confirmation. All three deletes share one Try, so a missing
                        ' Sheet2 also skips Sheet3.
                        Globals.ThisAddIn.Application.Sheets("Sheet1").Delete
                        Globals.ThisAddIn.Application.Sheets("Sheet2").Delete
                        Globals.ThisAddIn.Application.Sheets("Sheet3").Delete
                    Catch ex As Exception

                    End Try
                    ' Index sheets are added only in new-workbook mode, after the result sheets
                    ' exist.
                    Include_Index_Sheets()
                End If
                ' Normal completion: stop the progress bar and give Excel back its alerts, screen
                ' updating and default cursor.
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            Catch ex As Exception
                ' Any uncaught failure closes the form, stops the progress bar, restores Excel's
                ' display settings and shows the error.
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' Repeats the restore after the Try, so alerts and screen updating are back on
            ' whichever path was taken.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

#End Region
End Class
