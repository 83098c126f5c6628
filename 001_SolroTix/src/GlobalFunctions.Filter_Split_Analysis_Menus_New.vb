' Handles an Excel add-in's commands for sorting, filtering, splitting, analysing and comparing
' worksheet data. Most handlers follow one pattern: call LoadGlobalVariables, read the shared
' CheckVal and field lists (gCFAllFields, gCFStr, gCFNum, gCFDate, AvailableSheets), reset
' CheckVal to 0, make sure the needed lists are not empty, then open a modal form. After that,
' eCAAT_UpdateMostUsedFunctions records the command's label. The sort handler saves an undo copy
' of the workbook in UndoFileLocation before it sorts, and Clear Filter sets that location back to
' Nothing. Nearly every exception is swallowed without a message, so a failing command often just
' does nothing.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.GlobalVariable1

Public Partial Class GlobalFunctions

#Region "Sort By Selection for Column"

    ''' <summary>
    ''' Saves an undo copy of the active workbook, then sorts the selection in the order the user
    ''' picks. An error in making the undo copy is swallowed; a failed sort is shown to the user.
    ''' </summary>
    Public Shared Sub Mnu_SortBySelection_Click_New()
        'Ver 3.0.1 New Function
        ' Below code Added on 29 Jan 2018
        UndoFileLocation = Nothing
        ' Any exception in this block leaves UndoFileLocation at Nothing and the sort still goes
        ' ahead. The folder is never created here: File.Delete throws DirectoryNotFoundException
        ' when the folder is missing, so control goes to the catch with no copy saved.
        Try
            Dim oSfile As String = Nothing
            ' The folder path includes the Windows user name, so each user on the machine keeps
            ' separate undo copies.
            oSfile = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            ' The workbook name is split at its last dot, so
            ' "Audit.xlsx" gives "Audit_undo.xlsx" in the UndoFiles folder. A name with no dot,
            ' such as an unsaved workbook, gets the extension xlsx, so its copy is made too.
            Dim i As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString, "\.(?=[^.]*$)")
            ' Regex.Split with the lookahead gives one element when there is no dot and two
            ' elements otherwise, so i(1) always exists after this line.
            If i.Length = 1 Then i = {i(0), "xlsx"}

            ' Only the last dot splits the name, so "Q1.v2.xlsx" gives the base "Q1.v2" and then
            ' "Q1.v2_undo.xlsx".
            i(0) = i(0) + "_undo"
            ' File.Delete does nothing when the file is absent, so a first run works. A copy left
            ' by an earlier sort of a workbook with the same name is replaced, which keeps one
            ' undo level per workbook name.
            File.Delete(oSfile + "\" + i(0) + "." + i(1))

            Dim name As String = i(0)

            ' The path is stored before SaveCopyAs runs, and the catch clears it again if the
            ' save fails.
            UndoFileLocation = oSfile + "\" + name + "." + i(1) + ""
            ' SaveCopyAs writes the workbook's current contents to the path but leaves the open
            ' workbook's own name and location unchanged.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception
            UndoFileLocation = Nothing
        End Try
        Try
            ' Yes sorts ascending and No sorts descending. Cancel, or closing the box (which also
            ' returns Cancel), leaves without sorting, yet the undo copy already saved stays on
            ' disk.
            Dim message = MessageBox.Show("Do you want to sort the selection by Ascending? " & vbCrLf & " Click Yes to sort ascending or No to Descending.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            If message = DialogResult.Yes Then
                With Globals.ThisAddIn.Application.ActiveSheet.Sort
                    ' The sheet's Sort object keeps its sort fields between applies. Clearing them
                    ' first makes the selection's first column the only key, instead of adding it
                    ' after keys left by an earlier sort.
                    .SortFields.Clear()
                    ' The key is the leftmost column of the selection, and SetRange then takes the
                    ' whole selection, so whole rows move together. For example, selecting B2:D10
                    ' reorders rows 2 to 10 by column B, and C and D follow.
                    .SortFields.Add(Key:=Globals.ThisAddIn.Application.Selection.Columns(1), Order:=XlSortOrder.xlAscending)
                    .SetRange(Globals.ThisAddIn.Application.Selection)
                    .Apply()
                End With
            ElseIf message = DialogResult.No Then
                With Globals.ThisAddIn.Application.ActiveSheet.Sort
                    .SortFields.Clear()
                    .SortFields.Add(Key:=Globals.ThisAddIn.Application.Selection.Columns(1), Order:=XlSortOrder.xlDescending)
                    .SetRange(Globals.ThisAddIn.Application.Selection)
                    .Apply()
                End With
            Else
                ' Leaving here also skips the usage record, so a cancelled sort is not counted.
                Exit Sub
            End If
            ' This is reached only after Apply succeeds, so a failed sort is reported by the
            ' catch and not counted.
            eCAAT_UpdateMostUsedFunctions("Sort - By Selection")
        Catch ex As Exception
            ' A failed sort is shown to the user, but the undo copy saved above is not removed.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Apply Dynamic Filter"

    ''' <summary>
    ''' Opens the dynamic filter form. If CheckVal is 1 it only ends the progress bar and asks for a
    ''' worksheet rename.
    ''' </summary>
    Public Shared Sub Mnu_DynamicFilter_Click_New()
        Try
            ' CheckVal and gCFAllFields are read right after this call, so it must come before
            ' either check.
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                ' The progress bar is ended before the message box, so it does not stay on screen
                ' behind the prompt.
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Any value other than 1 is set to 0 here: for example, 2 becomes 0 before the
                ' form opens.
                CheckVal = 0
                ' An empty field list ends the handler early. Exit Sub leaves before the usage
                ' call after End Try, so nothing is recorded.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fDynamicFilter As New Frm_DynamicFilter
                ' ShowDialog is modal, so the handler waits here until the form closes.
                fDynamicFilter.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        ' This sits outside the Try, so the command is counted even when CheckVal is 1 or the form
        ' throws. Only the early Exit Sub above skips it.
        eCAAT_UpdateMostUsedFunctions("Filter - Dynamic Filter")
    End Sub

#End Region

#Region "Apply Selected Filter"

    ''' <summary>
    ''' Runs SelectedFilter directly, without opening a form, after the same CheckVal and field
    ''' checks.
    ''' </summary>
    Public Shared Sub Mnu_SelectedFilter_Click_New()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1, nothing is shown and no filter runs, yet the usage call below is
            ' still reached.
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' SelectedFilter works on the shared state that LoadGlobalVariables has just
                ' loaded.
                Call SelectedFilter()
            End If
            eCAAT_UpdateMostUsedFunctions("Filter - Selected Filter")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Clear Filter"

    Public Shared Sub Mnu_ClearFilter_Click_New()
        ' Clears the path of any undo copy made by the sort handler, so code reading
        ' UndoFileLocation after this finds none.
        UndoFileLocation = Nothing
        Try
            ' Excel raises an error from ShowAllData when the sheet has no filter applied. The
            ' empty catch then swallows it and the usage call is skipped.
            Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
            eCAAT_UpdateMostUsedFunctions("Filter - Clear Filter")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Split By Group"

    ''' <summary>
    ''' Opens the split-by-group form. DemoLic_ValidationMsg runs inside the Try, after
    ''' LoadGlobalVariables and before the CheckVal test.
    ''' </summary>
    Public Shared Sub Mnu_SplitSheetByGroup_Click_New()

        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim fSplitsheetbyGroup As New FrmsplitsheetbyGroup
                fSplitsheetbyGroup.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Group")
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Split By Date"

    ''' <summary>
    ''' Same as split by group, but it needs at least one entry in gCFDate instead of gCFAllFields.
    ''' </summary>
    Public Shared Sub Mnu_SplitSheetByDate_Click_New()

        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fSplitSheetByDate As New FrmSplitSheetByDate()
                fSplitSheetByDate.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Date")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Split By Segment"

    ''' <summary>
    ''' Opens the split-by-segment form after checking for fields.
    ''' </summary>
    Public Shared Sub Mnu_SplitSegment_Click_New()

        ' Here DemoLic_ValidationMsg sits before the Try, unlike the other split handlers, so an
        ' exception from it reaches the caller.
        DemoLic_ValidationMsg()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fFrm_SplitSegment As New Frm_SplitSegment()
                fFrm_SplitSegment.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Segment")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Split By Value(s)"

    ''' <summary>
    ''' Opens Frm_LedgerSplit when at least one field exists. Its message text is "No Fields
    ''' Available", unlike the "No Field Available." used elsewhere.
    ''' </summary>
    Public Shared Sub Mnu_SplitByValues_Click_New()

        'Expcept Date/Numeric Condition
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fLedgerSplit As New Frm_LedgerSplit
                fLedgerSplit.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Value(s)")
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Pareto Analysis"

    ''' <summary>
    ''' Opens the Pareto form. The usage call after End Try runs even when CheckVal is 1 or the form
    ''' throws.
    ''' </summary>
    Public Shared Sub Mnu_ParatoAnalysis_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fParatoAnalysis As New Frm_ParatoAnalysis()
                fParatoAnalysis.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Pareto Analysis")
    End Sub

#End Region

#Region "ABC Analysis - Two Parameters"

    ''' <summary>
    ''' Opens the ABC form with the same checks as Pareto, and records usage the same way after the
    ''' Try.
    ''' </summary>
    Public Shared Sub Mnu_ABCAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fABCAnalysis As New Frm_ABCAnalysis()
                fABCAnalysis.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("ABC Analysis")
    End Sub

#End Region

#Region "ABCD Analysis"

    ''' <summary>
    ''' Needs both a character and a numeric field. The character list is checked first, so with
    ''' neither, only the character message appears.
    ''' </summary>
    Public Shared Sub Mnu_ABCD_Analysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This command opens Frm_PatternAnalysis. The quadrant handler below opens
                ' Frm_PatternAnalysis1.
                Dim ABCD_Analysis As New Frm_PatternAnalysis()
                ABCD_Analysis.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("ABCD Analysis")
    End Sub

#End Region

#Region "Quadrant Analysis"

    ''' <summary>
    ''' Quadrant analysis, using the same two field checks and usage placement as ABCD.
    ''' </summary>
    Public Shared Sub Mnu_PatternAnalysis_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fPatternAnalysis1 As New Frm_PatternAnalysis1()
                fPatternAnalysis1.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Quadrant Analysis")
    End Sub

#End Region

#Region "Percentile Analysis"

    ''' <summary>
    ''' Percentile analysis, with the same checks as the other character-and-numeric analyses.
    ''' </summary>
    Public Shared Sub Mnu_Perc_Analysis_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Pertype is set to 0 on every run before the form opens, so the form never starts
                ' from a value left by an earlier run.
                Pertype = 0
                Dim fPercAnalysis As New Frm_PercAnalysis()
                fPercAnalysis.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Percentile Analysis")
    End Sub

#End Region

#Region "Cluster Analysis"

    ''' <summary>
    ''' Cluster analysis. It needs a character field and a numeric field, and it records usage after
    ''' the Try.
    ''' </summary>
    Public Shared Sub Mnu_ClusterAnalysis_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fAnalysis_Cluster As New Frm_ClusterAnalysis()
                fAnalysis_Cluster.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Cluster Analysis")
    End Sub

#End Region

#Region "Pattern Analysis"

    ''' <summary>
    ''' Pattern analysis opens Frm_Analysis_Pattern, which is not the form used by the ABCD or
    ''' quadrant commands.
    ''' </summary>
    Public Shared Sub Mnu_Pattern_Analysis_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fAnalysis_Pattern As New Frm_Analysis_Pattern()
                fAnalysis_Pattern.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Pattern Analysis")
    End Sub

#End Region

#Region "Numeric Analysis"

    ''' <summary>
    ''' Numeric stratum needs only a numeric field. Usage is recorded inside the Try, so an
    ''' exception from the form skips it.
    ''' </summary>
    Public Shared Sub Mnu_NumericAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim fNumericAnalysis As New Frm_NumericAnalysis
                fNumericAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratum - Numeric")
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Date Analysis"

    ''' <summary>
    ''' Date stratum needs a date field and a numeric field. The date list is checked first.
    ''' </summary>
    Public Shared Sub Mnu_DateAnalysis_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fDateAnalysis As New Frm_DateAnalysis
                fDateAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratum - Date")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Character Analysis"

    'Character Analysis
    Public Shared Sub Mnu_CharAnalysis_Click_New()
        ' Character stratum needs both character and numeric fields, and records usage inside the
        ' Try.
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim fCharAnalysis As New Frm_CharAnalysis
                fCharAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratum - Character")
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "By Worksheet"

    ''' <summary>
    ''' Opens the sheet-compare form. DemoLic_ValidationMsg runs only after the field check passes.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByWorkSheet()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                DemoLic_ValidationMsg()
                ' The inner Try swallows errors from creating or showing the form, so control
                ' still reaches the usage call after the outer Try.
                Try
                    Dim fCompareSheets As New Frm_CompareSheets_Changes
                    fCompareSheets.ShowDialog()
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Compare Sheet")
    End Sub

#End Region

#Region "By Columns"

    ''' <summary>
    ''' Compare columns: asks for a worksheet rename when CheckVal is 1, otherwise needs at least
    ''' one field.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByColumns()

        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim CompareColumns As New Frm_CompareColumns
                CompareColumns.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compare Columns")
        Catch ex As Exception
        End Try
        ' This runs after the Try on every path that reaches End Try, including exceptions. The
        ' Exit Sub for an empty field list leaves before it, so it is skipped there.
        ExcelDisplayAndScreenupdationTrueStatus()


    End Sub

#End Region

#Region "By Files"

    ''' <summary>
    ''' Compare files: it needs a worksheet name that passes the CheckVal test, more than one
    ''' available sheet and at least one field, checked in that order.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByFiles()

        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                'added on 12 Jun 2020
                If AvailableSheets.Count <= 1 Then
                    ' A count of 0 or 1 ends here, before the field list is checked, and without
                    ' recording usage.
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Ds_CompareFiles As New Frm_CompareFiles
                Ds_CompareFiles.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compare Files")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "By Values"

    ''' <summary>
    ''' Value analysis needs a character field and a numeric field. Unlike the other compare
    ''' handlers, it does not call DemoLic_ValidationMsg.
    ''' </summary>
    Public Shared Sub Compare_Mnu_ByValues()

        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim ValueAnalysis As New Frm_ValueAnalysis
                ValueAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Value Analysis")
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
