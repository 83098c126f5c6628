' Handles the OK click of a dialog that joins a primary worksheet with secondary files. It turns
' the chosen fields into SQL select lists and join conditions, checks the dialog's inputs, and
' then, for each workbook, runs the one join option that is checked through
' FrmResultsEarlyBinding. The rows are shown either through Load_Excel or in a modal FrmNavigate.
' A final consolidated query over all workbooks follows, after which sheets, surplus columns and
' unchecked fields are deleted from the workbook. Data moves through shared fields such as
' gReMinVal, gReMaxVal1, SecFldToDisplay, gReintFld and gReIncrVal rather than arguments, so each
' string is built before the query step that follows it. Option Compare Text makes the file's =
' string comparisons, such as the workbook-name test, ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every step below reads the dialog's controls directly, and most failures end the handler
    ''' early with a message box rather than returning a status.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        ' （1）Primary File 选取的字段
        FirstFld = "" & Me.lst_PriFld.SelectedItem & ""
        ' （2）Selected File选取的字段
        SecFld = "" & Me.lst_SecFld.SelectedItem & ""

        ' These are counts of all listed fields, not only the selected one, and they size the
        ' result sheet's columns later on.
        FirstFldLen = Me.lst_PriFld.Items.Count
        SecFldLen = Me.lst_SecFld.Items.Count
        ' Multiply by workbook count
        AryLstWbName.Remove(Cp)
        ' Cp has just been removed from AryLstWbName, so this count covers only the other
        ' workbooks. ArrayList.Remove drops only the first occurrence and does nothing if Cp is
        ' absent. The count is held as text and converted back to a number by the multiplication
        ' below.
        Dim gCount As String = AryLstWbName.Count
        SecFldLen = SecFldLen * gCount
        ' Worked example: 3 primary fields, 2 secondary fields and 2 other workbooks give
        ' SecFldLen 2 × 2 = 4 and FinalLen 3 + 4 + 1 = 8. FinalFldLen keeps that count for the
        ' column trim near the end, and FinalLen bounds the field-removal search in the last step.
        FinalLen = FirstFldLen + SecFldLen + 1
        FinalFldLen = FinalLen

        '【(1) 查询条件】
        Try
            ' Builds one equality condition per other workbook, each comparing the primary field
            ' in table [1] with the secondary field in table [w + 1]. With two other workbooks and
            ' fields Id and Code the result is "[1].[p_Id] = [2].[p_Code] AND [1].[p_Id] =
            ' [3].[p_Code] AND ", trailing AND included.
            AItem1 = ""
            For w As Integer = 1 To AryLstWbName.Count
                AItem1 = (AItem1 & "[1].[p_" & FirstFld & "] = [" & w + 1 & "].[p_" & SecFld & "] AND ")
            Next
        Catch ex As Exception

        End Try

        '<<  Remove code  >>
        Try
            ' MulWB is a string flag, not a Boolean. Each TrimEnd call strips every trailing copy
            ' of one character, case-sensitively. A string ending in " AND " is reduced step by
            ' step: "x = y AND " becomes "x = y".
            If Me.Rb_MultipleWorkbook.Checked = True Then
                MulWB = "True"
                AItem = AItem.TrimEnd(" ")
                AItem = AItem.TrimEnd("D")
                AItem = AItem.TrimEnd("N")
                AItem = AItem.TrimEnd("A")
                AItem = AItem.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        Try
            ' Cp is appended back at the end of the list, so the workbook loop below handles every
            ' other workbook first and the primary one last.
            AryLstWbName.Add(Cp)
            'Excluding the Primary File Name
            SecFldToDisplay = ""
            AryLstSecFile.Clear()
            For z = 0 To Me.Chlb_SecFile.CheckedItems.Count - 1
                'Secondary File  Fld
                Dim gSecFile As String = Nothing
                ' Each checked file name gets a "$" suffix. The suffix is kept in AryLstSecFile
                ' but removed from SecFldToDisplay once the loop ends.
                gSecFile = Chlb_SecFile.CheckedItems(z).ToString & "$"
                AryLstSecFile.Add(gSecFile)
                'Secondary   Fld
                For j = 0 To Me.lst_SecFld.Items.Count - 1
                    ' Each field of each checked file adds a column such as "[Sales$].[Amt] as
                    ' [Sales$_Amt],", which after the "$" removal below reads "[Sales].[Amt] as
                    ' [Sales_Amt]". Because the alias starts with the file name, same-named fields
                    ' from different files get different column names.
                    SecFldToDisplay = SecFldToDisplay & "" & "[" & gSecFile & "].[" & Me.lst_SecFld.Items(j) & "] as [" & gSecFile & "_" & Me.lst_SecFld.Items(j) & "],"
                    'into dB
                    If gCFDate.Contains(Me.lst_SecFld.Items(j)) Or gCFStr.Contains(Me.lst_SecFld.Items(j)) Then
                        gReMaxVal1 = gReMaxVal1 & " " & "' '" & " as [" & "s_" & Me.lst_SecFld.Items(j) & "],"
                    Else
                        gReMaxVal1 = gReMaxVal1 & " 0" & " as [" & "s_" & Me.lst_SecFld.Items(j) & "],"
                    End If
                Next
            Next
            ' Replace removes every "$", including any inside field names, and TrimEnd drops the
            ' trailing comma. When no file is checked, SecFldToDisplay stays empty.
            SecFldToDisplay = SecFldToDisplay.Replace("$", "")
            SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
            gReMaxVal1 = gReMaxVal1.TrimEnd(",")
        Catch ex As Exception

        End Try

        Try

            ' The whole query-and-display sequence below repeats once per workbook name, so with
            ' Cp and two other workbooks it runs three times. For this pass, s receives the open
            ' workbook's full name for the primary file. For any other file it receives xDirect
            ' joined to the file name, with no separator added.
            For q = 0 To Me.AryLstWbName.Count - 1
                ActiveWorkBook = AryLstWbName.Item(q)
                ' Under Option Compare Text this name comparison ignores case.
                If ActiveWorkBook = Cp Then
                    s = objExcel.ActiveWorkbook.FullName
                Else
                    s = xDirect & ActiveWorkBook
                End If
                Try
                    ' This check sits inside the loop, so it fires on the first pass, before the
                    ' progress bar starts or any Excel setting changes. Exit Sub then leaves the
                    ' whole handler, not just this pass.
                    If Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = False And Me.Chk_AllRecordsBoth.Checked = False And Me.Chk_UnmatchBoth.Checked = False Then
                        MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                ' Alerts and screen updating are switched off here. They are switched back on at
                ' the end of this pass or in its Catch. EmptyGlobalVariables runs before the query
                ' strings are rebuilt.
                STartProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                EmptyGlobalVariables()
                gReActualcond = Nothing
                Try
                    ' The checks run in order and only the first failure is reported. Each exit
                    ' sets DialogResult to None so the dialog stays open for the user to correct
                    ' the input. A CheckedListBox's Text is the text of its selected item, so an
                    ' empty Text means no file is selected.
                    If Me.Chlb_SecFile.Text = vbNullString Then
                        EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    ElseIf Me.lst_SecFld.SelectedItem = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    ElseIf Me.Cbo_PriFile.SelectedItem = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    ElseIf Me.lst_Cond.Items.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    Else
                        'gReFirstFld
                        gReFirstFld = "[" & lst_PriFld.SelectedItem & "]"
                        'gReSecFld
                        gReSecFld = "[" & lst_SecFld.SelectedItem & "]"
                        ' Second TabPage (Display Result)
                        gReintFld = Nothing
                        ' Builds the primary select list with the alias "p_", e.g. "pf.[Id] as
                        ' [p_Id],pf.[Date] as [p_Date]" for fields Id and Date. It also builds a
                        ' matching placeholder list in which fields found in gCFDate or gCFStr
                        ' become ' ' and the rest 0. Both strings are appended to, so they start
                        ' from whatever they hold on entry.
                        For i = 0 To lst_PriFld.Items.Count - 1
                            gReMinVal = gReMinVal & "pf.[" & lst_PriFld.Items(i) & "] as [" & "p_" & lst_PriFld.Items(i) & "],"
                            'Into DB
                            If gCFDate.Contains(Me.lst_PriFld.Items(i)) Or gCFStr.Contains(Me.lst_PriFld.Items(i)) Then
                                gReMinVal1 = gReMinVal1 & " " & "' '" & " as [" & "p_" & Me.lst_PriFld.Items(i) & "],"
                            Else
                                gReMinVal1 = gReMinVal1 & " 0" & " as [" & "p_" & Me.lst_PriFld.Items(i) & "],"
                            End If
                        Next
                        gReMinVal = gReMinVal.TrimEnd(",")
                        gReMinVal1 = gReMinVal1.TrimEnd(",")
                        'Secondary   Fld
                        For j = 0 To Me.lst_SecFld.Items.Count - 1
                            ' This follows the same pattern for the secondary fields, using the
                            ' "sf." qualifier and "s_" alias. gReMaxVal1 continues from the list
                            ' built for the checked files above rather than starting empty.
                            gReMaxVal = gReMaxVal & "sf.[" & lst_SecFld.Items(j) & "] as [" & "s_" & lst_SecFld.Items(j) & "],"
                            'into dB
                            If gCFDate.Contains(Me.lst_SecFld.Items(j)) Or gCFStr.Contains(Me.lst_SecFld.Items(j)) Then
                                gReMaxVal1 = gReMaxVal1 & " " & "' '" & " as [" & "s_" & Me.lst_SecFld.Items(j) & "],"
                            Else
                                gReMaxVal1 = gReMaxVal1 & " 0" & " as [" & "s_" & Me.lst_SecFld.Items(j) & "],"
                            End If
                        Next
                        gReMaxVal = gReMaxVal.TrimEnd(",")
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                        gReTblNo = gCurrentFileNo
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ' The dialog is closed before any query runs, yet the code below keeps
                        ' reading its check boxes, lists and grid.
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True
                        Me.Close()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        ' Only one join option may be checked. Each branch below requires its own
                        ' box to be checked and all five others to be clear. With two or more
                        ' boxes checked no branch runs, and this pass only restores the Excel
                        ' settings.
                        GFName = "JoinSheets"
                        If Me.Chk_MatchBothTabl.Checked = True And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = False And Me.Chk_UnmatchBoth.Checked = False And Me.Chk_AllRecordsBoth.Checked = False Then
                            Try
                                ' Only this branch assigns PrimaryVal and SecondaryVal. gReIncrVal
                                ' joins the aliased primary list with the per-file secondary list,
                                ' and gReintFld carries the branch's label.
                                gReintFld = "Records From Both the Files"
                                PrimaryVal = gReMinVal
                                SecondaryVal = SecFldToDisplay
                                gReIncrVal = PrimaryVal & "," & SecondaryVal
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                'BROWSE
                                STartProgressBar()
                                With FrmNavigate
                                    ' FrmResultsEarlyBinding reports failure through its return
                                    ' value and PRISAREX_Err_Msg. When it succeeds, cDs.Tables(0)
                                    ' holds the rows used below.
                                    If FrmResultsEarlyBinding() Then
                                        ' An empty result ends the whole handler, not just this
                                        ' pass. Later workbooks, the consolidation and the sheet
                                        ' cleanup therefore do not run.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                ' The audit log receives the row count of the result that was just
                                ' bound.
                                AddToAuditLog(cDs.Tables(0).Rows.Count)

                                ResultDataGridViewSettings()

                                Me.DataGridView2.DoubleBuffered(True)
                                Me.DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Binding can fail when the new columns push the grid's total
                                    ' FillWeight past the 65535 a DataGridView allows; for
                                    ' example, 656 columns at the default weight of 100 would
                                    ' total 65600. The retry lowers each existing column's
                                    ' FillWeight to 1 through late binding and binds again.
                                    Me.DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In Me.DataGridView2.Columns
                                            column.fillweight = 1
                                        Next

                                        'Attempt to set the datasource again
                                        Me.DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        ' If the second bind also fails, the first exception's
                                        ' message goes to the console. The form is then closed, a
                                        ' garbage collection is forced and the handler ends.
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try

                                ' This branch hands the bound rows to Load_Excel. The FrmNavigate
                                ' instance is never shown here and is only disposed.
                                Load_Excel()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ElseIf Me.Chk_UnmatchBoth.Checked = True And Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = False And Me.Chk_AllRecordsBoth.Checked = False Then
                            Try
                                gReintFld = "Unmatched Records from both Tables"
                                ' PrimaryVal is not assigned in this branch, so the query text is
                                ' whatever PrimaryVal already holds when the branch starts.
                                gReIncrVal = CStr(PrimaryVal)
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                FrmNavigate.DataGridView1.DoubleBuffered(True)
                                ' Unlike the first branch, this one shows FrmNavigate modally, so
                                ' the workbook loop waits until the user closes it.
                                FrmNavigate.ShowDialog()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ElseIf Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = True And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = False And Me.Chk_UnmatchBoth.Checked = False And Me.Chk_AllRecordsBoth.Checked = False Then
                            Try
                                gReintFld = "All Primary Files"
                                ' This branch uses the primary select list alone, taking
                                ' PrimaryVal as it stands on entry.
                                gReIncrVal = CStr(PrimaryVal)
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                FrmNavigate.DataGridView1.DoubleBuffered(True)
                                FrmNavigate.ShowDialog()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ElseIf Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = True And Me.Chk_AllPriFile.Checked = False And Me.Chk_UnmatchBoth.Checked = False And Me.Chk_AllRecordsBoth.Checked = False Then
                            Try
                                gReintFld = "All Secondary Files"
                                ' SecondaryVal is likewise taken as it stands on entry, without
                                ' the primary list.
                                gReIncrVal = SecondaryVal
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                STartProgressBar()
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                FrmNavigate.DataGridView1.DoubleBuffered(True)
                                FrmNavigate.ShowDialog()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ElseIf Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = True And Me.Chk_UnmatchBoth.Checked = False And Me.Chk_AllRecordsBoth.Checked = False Then
                            Try
                                gReintFld = "All Records in Primary"
                                ' This branch and the next pass the combined primary and secondary
                                ' lists. Like the three branches before them, they display the
                                ' rows through a modal FrmNavigate.
                                gReIncrVal = PrimaryVal & "," & SecondaryVal
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                'BROWSE
                                STartProgressBar()
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                FrmNavigate.DataGridView1.DoubleBuffered(True)
                                FrmNavigate.ShowDialog()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ElseIf Me.Chk_AllRecordsBoth.Checked = True And Me.Chk_MatchBothTabl.Checked = False And Me.Chk_PriFile.Checked = False And Me.Chk_SecFile.Checked = False And Me.Chk_AllPriFile.Checked = False And Me.Chk_UnmatchBoth.Checked = False Then
                            Try
                                gReintFld = "All Records in Both Files"
                                gReIncrVal = PrimaryVal & "," & SecondaryVal
                                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                                'BROWSE
                                STartProgressBar()
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                FrmNavigate.DataGridView1.DoubleBuffered(True)
                                FrmNavigate.ShowDialog()
                                FrmNavigate.Dispose()
                                FrmNavigate = Nothing
                                Me.Cursor = Cursors.Default
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                EndProgressBar()
                                Me.Close()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        End If

                        ' Restores Excel's cursor, progress bar, alerts and screen updating at the
                        ' end of every pass. This also happens on passes where no branch matched.
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                Catch ex As Exception
                    ' A failure anywhere in this pass closes the form and restores the Excel
                    ' settings without a message. The loop then continues with the next workbook.
                    Me.Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                End Try
            Next
            'consolidate all sheet 
            Try
                ' After all passes, one consolidated query runs whichever option was chosen, using
                ' the combined lists. Its rows go through the same empty-result check, bind and
                ' FillWeight retry as the first branch before being handed to Load_Excel1.
                gReintFld = "Consolidate All Workbook"
                gReIncrVal = PrimaryVal & "," & SecondaryVal
                Dim FrmNavigate As FrmNavigate = New FrmNavigate
                'BROWSE
                STartProgressBar()
                With FrmNavigate
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else

                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                End With
                EndProgressBar()
                AddToAuditLog(cDs.Tables(0).Rows.Count)

                ResultDataGridViewSettings()

                Me.DataGridView2.DoubleBuffered(True)
                Me.DataGridView2.DoubleBuffered(True)
                Try
                    Me.DataGridView2.DataSource = cDs.Tables(0).DefaultView

                Catch ex As Exception
                    Try
                        For Each column As Object In Me.DataGridView2.Columns
                            column.fillweight = 1
                        Next

                        'Attempt to set the datasource again
                        Me.DataGridView2.DataSource = cDs.Tables(0).DefaultView
                    Catch ex1 As Exception
                        Console.WriteLine(ex.Message)
                        EndProgressBar()
                        Try
                            Me.Close()
                        Catch
                        End Try
                        GC.Collect()
                        Exit Sub
                    End Try

                End Try

                Load_Excel1()
                FrmNavigate.Dispose()
                FrmNavigate = Nothing
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            'Delete the REST OF SHEET 
            Try
                ' DisplayAlerts is off so Excel deletes sheets without asking for confirmation. A
                ' sheet named in ShtNo survives only when Chlb_DisplayResult is empty or when its
                ' name contains one of the display items.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                For j = 0 To ShtNo.Count - 1
                    Dim KeepSht As Boolean = (Chlb_DisplayResult.Items.Count = 0)
                    For q = 0 To Chlb_DisplayResult.Items.Count - 1
                        Dim dd As String = Nothing
                        Dim de As String = Nothing
                        dd = ShtNo.Item(j).ToString()
                        de = Chlb_DisplayResult.Items(q).ToString
                        ' The last five characters of each display item are cut off before the
                        ' test, so "Sales.xlsx" is compared as "Sales". An item shorter than five
                        ' characters makes Substring throw, which jumps to the Catch below and
                        ' skips the column trim as well.
                        de = de.Substring(0, de.Length - 5)
                        ' String.Contains is an ordinal, case-sensitive test; Option Compare Text
                        ' does not affect it. The test runs against every display item, so a sheet
                        ' is kept if its name contains the trimmed text of any one of them.
                        If dd.Contains(de) Then
                            KeepSht = True
                        End If
                    Next
                    If KeepSht = False Then
                        Globals.ThisAddIn.Application.Sheets(ShtNo.Item(j).ToString()).Delete
                    End If
                Next
                Globals.ThisAddIn.Application.DisplayAlerts = True
                ' Counts from 1 to 26 are turned into a column letter here. A larger count takes
                ' its column letters from the address of that column's first cell.
                If FinalFldLen = 1 Then
                    FinalFldLen = "A"
                ElseIf FinalFldLen = 2 Then
                    FinalFldLen = "B"
                ElseIf FinalFldLen = 3 Then
                    FinalFldLen = "C"
                ElseIf FinalFldLen = 4 Then
                    FinalFldLen = "D"
                ElseIf FinalFldLen = 5 Then
                    FinalFldLen = "E"
                ElseIf FinalFldLen = 6 Then
                    FinalFldLen = "F"
                ElseIf FinalFldLen = 7 Then
                    FinalFldLen = "G"
                ElseIf FinalFldLen = 8 Then
                    FinalFldLen = "H"
                ElseIf FinalFldLen = 9 Then
                    FinalFldLen = "I"
                ElseIf FinalFldLen = 10 Then
                    FinalFldLen = "J"
                ElseIf FinalFldLen = 11 Then
                    FinalFldLen = "K"
                ElseIf FinalFldLen = 12 Then
                    FinalFldLen = "L"
                ElseIf FinalFldLen = 13 Then
                    FinalFldLen = "M"
                ElseIf FinalFldLen = 14 Then
                    FinalFldLen = "N"
                ElseIf FinalFldLen = 15 Then
                    FinalFldLen = "O"
                ElseIf FinalFldLen = 16 Then
                    FinalFldLen = "P"
                ElseIf FinalFldLen = 17 Then
                    FinalFldLen = "Q"
                ElseIf FinalFldLen = 18 Then
                    FinalFldLen = "R"
                ElseIf FinalFldLen = 19 Then
                    FinalFldLen = "S"
                ElseIf FinalFldLen = 20 Then
                    FinalFldLen = "T"
                ElseIf FinalFldLen = 21 Then
                    FinalFldLen = "U"
                ElseIf FinalFldLen = 22 Then
                    FinalFldLen = "V"
                ElseIf FinalFldLen = 23 Then
                    FinalFldLen = "W"
                ElseIf FinalFldLen = 24 Then
                    FinalFldLen = "X"
                ElseIf FinalFldLen = 25 Then
                    FinalFldLen = "Y"
                ElseIf FinalFldLen = 26 Then
                    FinalFldLen = "Z"
                Else
                    ' For a count above 26, Address(True, False) makes the row absolute and the
                    ' column relative, e.g. "AB$1" for 28, and splitting on "$" keeps "AB".
                    FinalFldLen = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CInt(FinalFldLen)).Address(True, False), "$")(0)
                End If
                ' Deletes every column from FinalFldLen through XFD, the last column of the sheet
                ' grid, on the active sheet only. With FinalLen 8 that range is H:XFD, which
                ' leaves A to G: seven columns for the 3 primary and 4 secondary fields of the
                ' earlier example.
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FinalFldLen & ":" & "XFD").Select
                Globals.ThisAddIn.Application.Selection.Delete
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
            Catch ex As Exception
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' Return all Field exclude selected all from display Result tab
            'Under Each Sheet
            Try
                Dim FldValuesOnly As New ArrayList
                Dim AllSelectChkitems As New ArrayList
                ' Collects the names of the unchecked fields; checked fields are left on the
                ' sheet.
                For k = 0 To Chlb_SelectFld.Items.Count - 1
                    If Chlb_SelectFld.GetItemChecked(k) = True Then
                    Else
                        AllSelectChkitems.Add(Chlb_SelectFld.Items(k).ToString)
                    End If
                Next
                For j = 0 To AllSelectChkitems.Count - 1
                    Dim s As String = AllSelectChkitems.Item(j).ToString()
                    Dim sa As String = Nothing
                    ' This local s is separate from the path s set in the workbook loop. The added
                    ' underscore ties the search to the alias suffix, so "Amt" becomes "_Amt".
                    s = "_" & s
                    Try
                        ' Each field is searched up to FinalLen - 1 times, e.g. 7 times when
                        ' FinalLen is 8, with one deletion per match. When Find returns Nothing,
                        ' calling Select on it throws, and the empty Catch ends this field's loop
                        ' and moves on to the next field.
                        For u = 1 To FinalLen - 1
                            ' A leading "*" with xlWhole and MatchCase False makes this a
                            ' case-insensitive search for cells ending in the field, so "_Amt"
                            ' matches "p_Amt" but not "p_AmtDue". The search starts after the
                            ' active cell, so A1 is reselected after each deletion.
                            Globals.ThisAddIn.Application.Cells.Find("*" & s, Globals.ThisAddIn.Application.ActiveCell, xlFindLookIn.xlFormulas, xlLookAt.xlWhole, xlSearchOrder.xlByRows, xlSearchDirection.xlNext, False, Missing.Value, False).Select()
                            ' The found cell's address passes through REMOVEALPHA, and the result
                            ' names both ends of the Columns range that is selected. That
                            ' selection is extended to its xlDown end and deleted before A1 is
                            ' reselected for the next search.
                            sa = Globals.ThisAddIn.Application.Selection.Address
                            sa = REMOVEALPHA(sa)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(sa & ":" & sa & "").Select()
                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.Delete
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select
                        Next
                    Catch ex As Exception

                    End Try

                Next

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
