' Builds a UNION ALL query over the checked append worksheets, then produces the chosen match
' outputs: a single output is shown in a grid dialog, and several outputs are written into an
' Excel workbook. GreaterThreeFile_Matching first strips trailing connectors from shared condition
' strings. It then assembles a column list, a table list and the stacked query in shared fields,
' and checks the form's choices before it changes any Excel setting. Results pass through shared
' state: gRe values are copied into the audit-log fields, gReintFld holds the current output's
' label, and cDs.Tables(0) is read only after FrmResultsEarlyBinding returns True. Option Compare
' Text makes the VB = and <> string tests below, such as eCTemp = "Yes", case-insensitive.
Option Compare Text

Imports WINCER_PF.WINCER_Functions
Imports SolroTix.GlobalVariable1.GlobalClass
Imports SolroTix.ExtensionMethods
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Collections, System.ComponentModel
Imports System.Data, System.Drawing, System.Text, System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon, System.Collections.Generic, System.Reflection, System.Resources
Imports System.ComponentModel.DataAnnotations
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Environment
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_LinkAnalysis
    Private Sub GreaterThreeFile_Matching()
        ' ThdTable is built by appending further down, so it is cleared here first; without this,
        ' a second run would start with the previous run's table list.
        ThdTable = Nothing
        SecTable = Nothing
        Try
            ' Each TrimEnd call removes every trailing copy of one character, so the order space,
            ' D, N, A, space peels a trailing " AND " connector off the condition. For example,
            ' "[a]=[b] AND " becomes "[a]=[b]". If the value is Nothing, TrimEnd throws, and the
            ' empty Catch leaves it Nothing.
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd(" "c)
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("D"c)
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("N"c)
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd("A"c)
            LA_GrThreeFiles = LA_GrThreeFiles.TrimEnd(" "c)
        Catch ex As Exception

        End Try
        Try
            ' The second condition string is stripped the same way; each string has its own Try
            ' block, so a Nothing value in one does not stop the others from being trimmed.
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd(" "c)
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("D"c)
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("N"c)
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd("A"c)
            LA_GrThreeFiles1 = LA_GrThreeFiles1.TrimEnd(" "c)
        Catch ex As Exception

        End Try
        Try
            ' String arguments such as " " rely on VB's implicit String-to-Char conversion, which
            ' takes the first character, so these calls strip the same characters as the Char
            ' forms above.
            AItem = AItem.TrimEnd(" ")
            AItem = AItem.TrimEnd("D")
            AItem = AItem.TrimEnd("N")
            AItem = AItem.TrimEnd("A")
            AItem = AItem.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try
            ' AItem1 later becomes every worksheet's WHERE condition, so it needs the same
            ' stripping to avoid ending each clause with a dangling connector.
            AItem1 = AItem1.TrimEnd(" ")
            AItem1 = AItem1.TrimEnd("D")
            AItem1 = AItem1.TrimEnd("N")
            AItem1 = AItem1.TrimEnd("A")
            AItem1 = AItem1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' A summary layout without the columnar option is switched to columnar, and
        ' ColumnNarStatus is set True along with it.
        If Rb_Summary.Checked = True And Rb_Columnar.Checked = False Then

            Rb_Columnar.Checked = True
            ColumnNarStatus = True
        End If
        EmptyGlobalVariables()
        ' gReActualcond is cleared after the general reset; its value is copied into
        ' ALgReActualcond in every output branch below.
        gReActualcond = Nothing

        Try
            ' Builds the primary-source column list: each relation field X becomes "pf.[X] as
            ' [p_X]", joined by commas. For fields ID and Amt, the text added is "pf.[ID] as
            ' [p_ID],pf.[Amt] as [p_Amt]" once the last comma is trimmed. The text is appended to
            ' whatever gReMinVal already holds.
            For i = 0 To lstRelationAppendFiles.Items.Count - 1
                gReMinVal = gReMinVal & "pf.[" & lstRelationAppendFiles.Items(i).ToString() & "]" & " as [p_" & lstRelationAppendFiles.Items(i).ToString() & "]" & ","

            Next
            gReMinVal = gReMinVal.TrimEnd(","c)

        Catch ex As Exception

        End Try

        Try
            ' Each checked worksheet gets a numbered alias s_1, s_2, ... from its position in the
            ' checked list. The "$" suffix is how the OLE DB Excel provider addresses a worksheet
            ' as a table, so a sheet named Sales is queried as [Sales$].
            For i = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1
                Dim TableName As String = Nothing

                TableName = ChkLB_AppendFiles.CheckedItems(i).ToString()
                TableName = TableName & "$"
                Try
                    ' ThdTable collects the FROM entries; with sheets A and B it ends as "[A$]
                    ' s_1,[B$] s_2" once the trailing comma is trimmed after the loop.
                    ThdTable = ThdTable & "[" & TableName & "]" & " s_" & i + 1 & ","
                Catch ex As Exception

                End Try

                ' Appdfields is declared inside the loop, so it starts empty for each worksheet
                ' and holds only that sheet's columns.
                Dim Appdfields As String = Nothing
                Try
                    For j = 0 To lstRelationAppendFiles.Items.Count - 1
                        ' Each field is prefixed with the sheet's alias and renamed with it. For
                        ' sheet 2 and field ID, the entry is "s_2.[ID] as [s_2_ID]", so the output
                        ' column names show which alias they came from.
                        Appdfields = Appdfields & "s_" & i + 1 & ".[" & lstRelationAppendFiles.Items(j).ToString() & "]" & " as [s_" & i + 1 & "_" & lstRelationAppendFiles.Items(j).ToString() & "]" & ","
                    Next
                    Appdfields = Appdfields.TrimEnd(","c)
                Catch ex As Exception

                End Try

                ' The WHERE condition starts as a copy of AItem1. Where it mentions the current
                ' sheet's "$" table name, that name is replaced by tabname. If AItem1 is Nothing,
                ' Contains throws, and the outer Catch skips the remaining sheets and the trimming
                ' below.
                Dim TempTbl_Name As String = Nothing
                TempTbl_Name = AItem1
                If TempTbl_Name.Contains(TableName) Then
                    TempTbl_Name = TempTbl_Name.Replace(TableName, tabname)


                End If

                ' One SELECT per sheet is appended, each followed by " UNION ALL ". With two
                ' sheets the text reads "Select ... from [A$] s_1 where ... UNION ALL Select ...
                ' from [B$] s_2 where ... UNION ALL ". LA_GrThreeFilesNotIn is appended to here
                ' and is not reset in this method.
                LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn & "Select " & Appdfields & " from [" & TableName & "]" & " s_" & i + 1 & " where " & TempTbl_Name & " UNION ALL "


            Next
            ' The table list loses its trailing comma, and the query loses its last " UNION ALL ".
            ' As with the " AND " stripping, each call removes all trailing copies of its
            ' character, so the keyword's letters are peeled off in reverse order.
            ThdTable = ThdTable.TrimEnd(","c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" "c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("L"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("L"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("A"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" "c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("N"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("O"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("I"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("N"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd("U"c)
            LA_GrThreeFilesNotIn = LA_GrThreeFilesNotIn.TrimEnd(" "c)


        Catch ex As Exception

        End Try

        Try
            ' This check runs before the progress bar starts and before Excel alerts and screen
            ' updating are turned off, so leaving here needs nothing restored.
            If Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then
                MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' A new workbook needs a name; the error icon appears beside the text box and the run
        ' stops without closing the form.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
            ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
            Exit Sub
        End If

        ' In VB, a String compared with Nothing is treated as empty, so this test means the name
        ' is non-empty. The target path is the selected folder, a backslash and the name plus
        ' ".xlsx". An existing file at that path stops the run instead of being replaced by the
        ' SaveAs further down.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
            Dim path As String = Txt_Selectedpath.Text & "\"

            Dim WorkbookNameCre As String = Txt_TempName.Text & ".xlsx"
            If System.IO.File.Exists(path & WorkbookNameCre) = True Then
                ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                Exit Sub
            End If

        End If

        ' From here on, Excel alerts and screen updating are off. Normal completion, the outer
        ' Catch and the binding-failure branches turn them back on.
        STartProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try


            ' With no matching field, the result dialog cannot be built. Setting DialogResult to
            ' None keeps a modally shown form from closing on this click, so the user can add a
            ' field and try again.
            If lstJoinMatchingFlds.Items.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            gReintFld = Nothing
            ' gReTblNo takes the current file number, which every branch later copies into
            ' ALgReTblNo.
            gReTblNo = gCurrentFileNo

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            ' The form is closed before any results are produced. Execution still continues in
            ' this method, which goes on reading the check boxes and radio buttons after the
            ' Close.
            Close()

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            GFName = "Link Analysis More Three"
            ' When exactly one option is checked, its result is shown in a FrmNavigate dialog. Two
            ' or more checked options fall through to the Else branch, which writes each one into
            ' a workbook instead. The four single-option branches differ only in the gReintFld
            ' label and in which audit fields they copy.
            If Chk_FullyMatched.Checked = True And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then

                Try

                    ' gReintFld is given the current option's label before the binding call runs.
                    gReintFld = "Fully Matched"

                    ' The audit-log fields are reset and then refilled from the gRe values. The
                    ' Fully Matched and Not Matched branches copy neither gReMaxVal nor gReintFld;
                    ' the Partially Matched and Consolidated branches copy both.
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

                    ' When eCTemp is "Yes" (in any letter case, under Option Compare Text), the
                    ' run is recorded through AddTo_TemplateLog(1) instead of being bound and
                    ' displayed.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Join Files"


                        AddTo_TemplateLog(1)

                    Else
                        Dim _Frm As New FrmNavigate

                        STartProgressBar()

                        With _Frm
                            ' FrmResultsEarlyBinding returns a Boolean, and cDs.Tables(0) is read
                            ' only after it returns True. An empty result ends the run with a
                            ' message. A False result shows the shared error text and restores
                            ' alerts and screen updating before leaving.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & vbNewLine & (WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub
                            End If

                            EndProgressBar()

                            ' The audit entry records the row count and is written only when rows
                            ' exist, before the dialog opens.
                            AddToAuditLog(cDs.Tables(0).Rows.Count)

                            ' DoubleBuffered comes from the imported extension methods and is
                            ' switched on for the result grid before it is displayed.
                            _Frm.DataGridView1.DoubleBuffered(True)

                            ' ShowDialog blocks until the user closes the result window; the form
                            ' is then disposed.
                            .ShowDialog()
                            .Dispose()
                        End With
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    ' Any exception in this branch closes the form, shows the exception message
                    ' followed by the shared error text, and leaves the method.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Close()
                    MessageBox.Show((ex.Message), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show((WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = True And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then
                Try

                    ' This follows the same sequence as the Fully Matched branch, with "Not
                    ' Matched" as the label.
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
                        Dim _Frm As New FrmNavigate

                        STartProgressBar()

                        With _Frm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & vbNewLine & (WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub
                            End If

                            EndProgressBar()

                            AddToAuditLog(cDs.Tables(0).Rows.Count)


                            _Frm.DataGridView1.DoubleBuffered(True)

                            .ShowDialog()
                            .Dispose()
                        End With
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If

                Catch ex As Exception
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Close()
                    MessageBox.Show((ex.Message), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show((WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = True And Chk_Consolidated.Checked = False Then

                Try
                    ' Partially Matched also carries gReMaxVal and gReintFld into the audit
                    ' fields.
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

                        Dim _Frm As New FrmNavigate

                        STartProgressBar()

                        With _Frm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & vbNewLine & (WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub
                            End If

                            EndProgressBar()

                            AddToAuditLog(cDs.Tables(0).Rows.Count)


                            _Frm.DataGridView1.DoubleBuffered(True)

                            .ShowDialog()
                            .Dispose()
                        End With
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If

                Catch ex As Exception
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Close()
                    MessageBox.Show((ex.Message), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show((WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try


                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = True Then
                Try

                    ' Consolidated copies the same audit fields as Partially Matched.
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

                        Dim _Frm As New FrmNavigate

                        STartProgressBar()

                        With _Frm
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & vbNewLine & (WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                EndProgressBar()
                                Exit Sub
                            End If

                            EndProgressBar()

                            AddToAuditLog(cDs.Tables(0).Rows.Count)


                            _Frm.DataGridView1.DoubleBuffered(True)

                            .ShowDialog()
                            .Dispose()
                        End With
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If

                Catch ex As Exception
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Close()
                    MessageBox.Show((ex.Message), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show((WINCER_Err_Msg), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Else
                ' With two or more options and an existing workbook, each checked option runs in
                ' turn in a fixed order: Fully Matched, Not Matched, Partially Matched,
                ' Consolidated. Its rows go to Excel through Load_to_Excel_Sheet2 instead of a
                ' dialog.
                If Rb_ExistingWorkbook.Checked = True Then

                    If Chk_FullyMatched.Checked = True Then
                        Try

                            ' gReintFld and the audit fields are refilled at the start of every
                            ' pass, so a later pass does not keep the previous option's label.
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
                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    ' Zero rows or a False binding result skips the load without
                                    ' any message; the pass still ends its progress bar, and the
                                    ' next checked option runs.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else


                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If

                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception
                            ' An error in one pass is absorbed after the progress bar is ended, so
                            ' the remaining checked options still run.
                            EndProgressBar()

                        End Try
                    End If

                    If Chk_NotMatched.Checked = True Then
                        Try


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

                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else

                                            Load_to_Excel_Sheet2()

                                        End If
                                    End If

                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If

                    If Chk_PartiallyMatched.Checked = True Then
                        Try


                            ' The Partially Matched pass copies gReMaxVal and gReintFld as well,
                            ' matching its single-option branch.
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
                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else


                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If

                    If Chk_Consolidated.Checked = True Then
                        Try

                            ' The Consolidated pass is the last of the four in this order.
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

                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else

                                            Load_to_Excel_Sheet2()

                                        End If
                                    End If
                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If

                End If
                ' For a new workbook, the file is created and saved at the path checked earlier,
                ' before any pass runs. Workbooks.Add makes the new workbook the active one while
                ' the passes load their results.
                If Rb_NewWorkbook.Checked = True Then
                    Dim path As String = Txt_Selectedpath.Text & "\"
                    Dim WorkbookNameCre As String = Txt_TempName.Text & ".xlsx"
                    Globals.ThisAddIn.Application.Workbooks.Add(System.Reflection.Missing.Value)
                    ' xlOpenXMLWorkbook matches the ".xlsx" extension. The other arguments keep
                    ' their defaults through Missing.Value, except CreateBackup, which is set
                    ' False.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path & WorkbookNameCre, Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, False, Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)

                    ' The four passes repeat the existing-workbook sequence, in the same order,
                    ' against the newly saved workbook.
                    If Chk_FullyMatched.Checked = True Then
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
                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else

                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If

                                    EndProgressBar()

                                End With
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' The Not Matched pass in the new workbook, like the one above, runs whether
                    ' or not the previous pass loaded any rows.
                    If Chk_NotMatched.Checked = True Then
                        Try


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

                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else

                                            Load_to_Excel_Sheet2()

                                        End If
                                    End If

                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If

                    If Chk_PartiallyMatched.Checked = True Then
                        Try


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
                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else


                                            Load_to_Excel_Sheet2()
                                        End If
                                    End If
                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If

                    ' The Consolidated pass is again last, so its output is loaded after the other
                    ' checked options.
                    If Chk_Consolidated.Checked = True Then
                        Try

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

                                Dim _Frm As New FrmNavigate

                                STartProgressBar()

                                With _Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()

                                        Else

                                            Load_to_Excel_Sheet2()

                                        End If
                                    End If
                                    EndProgressBar()

                                End With
                            End If

                        Catch ex As Exception
                            EndProgressBar()

                        End Try
                    End If
                    ' Sheets resolves against the active workbook, and with alerts off the
                    ' deletions ask for no confirmation. If one of the three names is absent, that
                    ' lookup throws and the Catch skips any deletion after it.
                    Try
                        Globals.ThisAddIn.Application.Sheets("Sheet1").Delete
                        Globals.ThisAddIn.Application.Sheets("Sheet2").Delete
                        Globals.ThisAddIn.Application.Sheets("Sheet3").Delete

                    Catch ex As Exception

                    End Try

                    ' Include_Index_Sheets runs only on the new-workbook path, after the default
                    ' sheets have been removed.
                    Include_Index_Sheets()
                End If
            End If
            ' Normal completion ends the progress bar and restores Excel alerts, screen updating
            ' and the default cursor.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Catch ex As Exception
            ' An exception not handled inside a branch closes the form and performs the same
            ' restore.
            Close()

            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        End Try
        ' These two settings are applied again whenever control reaches the end of the method,
        ' whether through the Try block or its Catch.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
