' Menu handlers that open search, replace, comment, error-cell, hyperlink and duplicate dialogs,
' or run a search themselves. Most start with LoadGlobalVariables, go ahead only when the shared
' CheckVal is not 1, and refuse to run when gCFAllFields is empty. Two handlers search directly:
' by-rows builds a SQL LIKE query over every field and shows the rows in FrmNavigate, and
' by-values scans the active worksheet and fills matching cells with colour. Each handler then
' logs its function name through eCAAT_UpdateMostUsedFunctions, but early exits skip that call.
' Option Compare Text makes every = comparison between strings here ignore case.
Option Compare Text

Imports SolroTix.ExtensionMethods

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Opens the column/value search dialog once the field list is known to be non-empty. The form
    ''' is disposed after its modal run ends.
    ''' </summary>
    Public Shared Sub Mnu_FindAllFromFields_Click_new()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1 no dialog opens, but the usage entry below is still recorded.
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                ' An empty field list ends the handler before the usage entry is written.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim objGlobalFindReplaceForm As New Frm_SearchByValuesAndColums
                objGlobalFindReplaceForm.ShowDialog()
                objGlobalFindReplaceForm.Dispose()
            End If
            eCAAT_UpdateMostUsedFunctions("By Column(s)/Value(s)")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same guard sequence as the column/value search, but opens the all-values dialog
    ''' instead.
    ''' </summary>
    Public Shared Sub Mnu_FindAllValues_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim objGlobalFindReplaceForm As New Frm_FindAllValues
                objGlobalFindReplaceForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("All Values")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for space-separated terms and keeps only the table rows where every term appears, in
    ''' any case, within at least one field. The SQL is built here and handed on through shared
    ''' fields.
    ''' </summary>
    Public Shared Sub Mnu_SmartSearchByRows_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    Dim filtervalue As String = InputBox("Specify the value to Find by Rows; " & vbNewLine &
                                                         "Note: To search for multiple values in the same row, add a space between search items. Example: 15000 jain", "Smart Search By Rows",
                                                         "")
                    ' Cancel or an empty entry returns "", which equals Nothing in a VB string
                    ' comparison, so the handler leaves without logging usage.
                    If filtervalue = Nothing Then
                        Exit Sub
                    End If
                    Try
                        Dim cDs As New DataSet
                        Dim cCmd As New OleDb.OleDbCommand
                        Dim mySqlString As String

                        Dim dataAdapter As New OleDb.OleDbDataAdapter
                        Dim dataSet As New DataSet
                        Try
                            Dim tot As Integer
                            Dim hdr As String = Nothing
                            Dim cri As String = Nothing
                            Dim newary As String()
                            ' For fields A and B this builds ",[A],[B]", and the TrimStart on the
                            ' next line removes the leading comma.
                            For tot = 0 To gCFOrderFields.Count - 1
                                hdr = hdr & ",[" & gCFOrderFields(tot) & "]"
                            Next
                            hdr = hdr.TrimStart(",")

                            ' The split is on each single space, so it keeps the empty entries
                            ' that doubled spaces produce. The by-values handler removes them.
                            newary = filtervalue.Split(" "c)

                            For cntr = 0 To newary.Count - 1
                                Dim NewFltr As String = Nothing
                                ' Single quotes are doubled so the term stays inside its SQL
                                ' literal, and [ % _ are put in brackets so they match as
                                ' themselves. The term and each field are lowercased, so the match
                                ' ignores case.
                                NewFltr = LCase(newary(cntr).ToString).Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
                                ' For the input "15000 jain" over fields A and B, the result is
                                ' "(lcase([A]) like '%15000%' or lcase([B]) like '%15000%' ) and
                                ' (… '%jain%' …)". The groups are ORed across fields and ANDed
                                ' across terms.
                                cri = cri & "("
                                For cntr1 = 0 To gCFOrderFields.Count - 1
                                    cri = cri & "lcase([" & gCFOrderFields(cntr1) & "]) like '%" & NewFltr & "%' or "
                                Next
                                ' The trailing space, then "r", then "o" are trimmed to remove the
                                ' last " or". The preceding quote stops any further trimming.
                                cri = cri.TrimEnd(" ")
                                cri = cri.TrimEnd("r")
                                cri = cri.TrimEnd("o")
                                cri = cri & ") and "
                            Next
                            ' These trims remove the final " and". The ")" before it keeps the
                            ' condition text intact.
                            cri = cri.TrimEnd(" ")
                            cri = cri.TrimEnd("d")
                            cri = cri.TrimEnd("n")
                            cri = cri.TrimEnd("a")

                            ' tabname is the shared table name, and the whole condition follows
                            ' WHERE.
                            mySqlString = "SELECT " & hdr & " from [" & tabname & "] where " & cri & ""

                            ' The query and its function name are stored only in these shared
                            ' fields. Nothing is passed to FrmResultsEarlyBinding as an argument.
                            GFName = "SmartSearchByRows"
                            gREQryStr = mySqlString

                            Try
                                Dim FrmResults As New FrmNavigate
                                STartProgressBar()
                                ' A False result means binding failed, and PRISAREX_Err_Msg is
                                ' shown. An empty result gets its own message.
                                If FrmResultsEarlyBinding() = True Then
                                    If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                                EndProgressBar()

                                ' The DoubleBuffered extension from ExtensionMethods is turned on
                                ' for the grid before the modal display.
                                FrmResults.DataGridView1.DoubleBuffered(True)
                                FrmResults.ShowDialog()
                                FrmResults.Dispose()
                                FrmResults = Nothing
                            Catch ex As Exception
                                ' Any failure while showing results reports PRISAREX_Err_Msg, not
                                ' the exception text.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End Try

                        Catch ex As Exception
                            ' Failures while building the query show the full exception text,
                            ' including the stack trace.
                            MsgBox(ex.ToString)
                            Exit Sub
                        End Try
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        ' Usage is logged when CheckVal is 1, when the results form closes, or after the silent
        ' catch above. Every Exit Sub skips it.
        eCAAT_UpdateMostUsedFunctions("By Rows")
    End Sub

    ''' <summary>
    ''' Colours every cell on the active sheet whose text contains any of the entered terms,
    ''' ignoring case, and reports whether anything matched.
    ''' </summary>
    Public Shared Sub Mnu_SmartSearchByValues_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                Try
                    Dim filtervalue As String = InputBox("Specify the value to Find; " & vbNewLine &
                                                         "Note: To search for multiple values in the same row, add a space between search items. Example: 15000 jain", "Smart Search By Values",
                                                         "")
                    If filtervalue = Nothing Then
                        Exit Sub
                    End If

                    StartPrB()

                    Dim colcount As Long
                    Dim rowcount As Integer
                    Dim i As Integer
                    Dim found As Integer = 0
                    Dim newary As String()

                    ' Unlike the by-rows split, empty entries are removed here, so "a  b" gives
                    ' two terms.
                    newary = filtervalue.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

                    ' The last used column is the first used column plus the column count minus 1.
                    ' A used range starting at column C with 4 columns gives 3+4-1=6. Rows are
                    ' computed the same way.
                    colcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                    ' Row 1 is never scanned. Columns always start at 1, whatever the used range's
                    ' first column is.
                    For cntr = 2 To rowcount
                        For cntr1 = 1 To colcount
                            Try
                                For cntr2 = 0 To newary.Count - 1
                                    Dim NewFltr As String = Nothing
                                    NewFltr = newary(cntr2).ToString
                                    ' An empty cell has no value, so ToString throws and the catch
                                    ' leaves the term loop. The search then moves on to the next
                                    ' cell.
                                    Try
                                        Dim beforechange As String = Nothing
                                        beforechange = Globals.ThisAddIn.Application.ActiveSheet.cells(cntr, cntr1).value.ToString
                                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(cntr, cntr1) Is DBNull.Value Then
                                            Exit For
                                        End If
                                    Catch ex As Exception
                                        Exit For
                                    End Try
                                    ' A cell is coloured if it contains any one term. found counts
                                    ' term hits, so a cell matching two terms adds 2.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(cntr, cntr1).value.ToString()).Contains(LCase(NewFltr)) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(cntr, cntr1).Interior.ColorIndex = 40
                                        found = found + 1
                                    End If
                                Next
                            Catch ex As Exception
                                ' A failure on any cell ends the whole search, and the cells
                                ' already coloured stay coloured.
                                EndPrb()
                                MessageBox.Show("Could not complete Search", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        Next
                    Next
                    If found = 0 Then
                        EndPrb()
                        MessageBox.Show("No records found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    EndPrb()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Activate()
                    MessageBox.Show("All results have been highlighted", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    EndPrb()
                    MessageBox.Show("Could not complete Search. Please check your input", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' This line is reached after success and after the catch above, so the progress
                ' bar is closed again on those paths.
                EndPrb()


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        eCAAT_UpdateMostUsedFunctions("By Values")
    End Sub

    ''' <summary>
    ''' Finds the row holding the Nth cell equal to a value in the active cell's column and selects
    ''' that entire row. The value and position come from the shared Occurrence_FindVal and
    ''' Occurrence_PositionNum.
    ''' </summary>
    Public Shared Sub Mnu_FindTheNthOccurance_Click_new()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1 the dialog is skipped, and the search runs on whatever values the
            ' shared fields already hold.
            If CheckVal = 1 Then
            Else

                CheckVal = 0
                Dim objFrmNthOccurrence As New Frm_NthOccurrence
                objFrmNthOccurrence.ShowDialog()
            End If

            Dim row As Long
            ' The search runs down the column of the active cell, from row 1 to the used
            ' range's last row.
            Dim col As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            Dim rowcount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Dim OccurrenceNum As Integer
            Dim FindVal As String

            FindVal = Nothing
            FindVal = Occurrence_FindVal

            ' With no value to find, the handler exits without recording usage.
            If FindVal = Nothing Then
                Exit Sub
            Else
                Dim PosiVal As String = Nothing
                PosiVal = Occurrence_PositionNum
                ' With no position given, the user can type one. That path always ends in Exit
                ' Sub, so usage is never logged for it.
                If PosiVal = Nothing Then
                    Dim myresult As DialogResult
                    myresult = MessageBox.Show("Do you want to enter an Occurrence to find", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If myresult.Equals(DialogResult.Yes) Then

                        Dim OccurrenceNumbr As String
                        OccurrenceNumbr = InputBox("Specify Occurrence to find")
                        For row = 1 To rowcount
                            ' A string cell value is compared without regard to case because of
                            ' Option Compare Text.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).value = FindVal Then
                                OccurrenceNum = OccurrenceNum + 1
                            End If
                            ' The typed text is converted to a number for this comparison.
                            ' Non-numeric input throws, and the outer catch shows "Please check
                            ' your input".
                            If OccurrenceNum = OccurrenceNumbr Then
                                Globals.ThisAddIn.Application.Cells(row, col).Entirerow.select()
                                Exit For
                            End If
                        Next
                        If OccurrenceNum = 0 Then
                            MessageBox.Show(OccurrenceNumbr & "th Occurence of " & FindVal & " is not available in the Specified Column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf OccurrenceNumbr > OccurrenceNum Then
                            MessageBox.Show(" Given Value " & FindVal & " is available in Only :- " & OccurrenceNum & " Places. " & vbNewLine & " So You Cannot to find is " & OccurrenceNumbr & "th Occurrence", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf myresult.Equals(DialogResult.No) Then
                        Exit Sub
                    End If
                    Exit Sub
                End If
                ' For value "abc" at position 2 with matches in rows 3 and 7, the count reaches 2
                ' at row 7. That row is selected and the loop stops.
                For row = 1 To rowcount
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).value = FindVal Then
                        OccurrenceNum = OccurrenceNum + 1
                    End If
                    If OccurrenceNum = PosiVal Then
                        Globals.ThisAddIn.Application.Cells(row, col).Entirerow.select()
                        Exit For
                    End If
                Next
                If OccurrenceNum = 0 Then
                    MessageBox.Show(Occurrence_PositionNum & "th Occurence of " & FindVal & " is not available in the Specified Column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf PosiVal > OccurrenceNum Then
                    MessageBox.Show(" Given Value " & FindVal & " is available in :- " & OccurrenceNum & " Places. " & vbNewLine & " So You Cannot to find the " & PosiVal & "th Occurrence", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Nth Occurrence")
        Catch ex As Exception
            MessageBox.Show("Please check your input", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Clears UndoFileLocation and opens the comments dialog. It does not load globals or check
    ''' CheckVal, and it logs usage even when the dialog fails.
    ''' </summary>
    Public Shared Sub Mnu_SpecificComments_Click_new()
        UndoFileLocation = Nothing

        Try
            Dim objFrmSpecificComments As New Frm_SpecificComments
            objFrmSpecificComments.ShowDialog()
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Comments")
    End Sub

    ''' <summary>
    ''' Opens the error-cell dialog without any field or CheckVal guard. Usage is logged even if an
    ''' exception was swallowed.
    ''' </summary>
    Public Shared Sub Mnu_ErrorCells_Click_new()

        Try
            Dim objFrmFindErrorCells As New Frm_FindErrorCells
            objFrmFindErrorCells.ShowDialog()
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Error Cells")
    End Sub

    ''' <summary>
    ''' SelOptions is set to 2 before the dialog is shown. Usage is logged only when no exception
    ''' occurs.
    ''' </summary>
    Public Shared Sub Mnu_ExtractHyperlink_Click_new()
        Try
            Dim objFrmFindRemoveExternalLinks As New Frm_FindRemoveExternalLinks
            objFrmFindRemoveExternalLinks.SelOptions = 2
            objFrmFindRemoveExternalLinks.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Extract Hyperlink(s)")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Screen updating is turned off while the confirmation and the replace dialog run, then turned
    ''' back on after the inner catch. A failure there therefore does not leave it off.
    ''' </summary>
    Public Shared Sub Mnu_Replace_Click_new()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    Dim myresult As DialogResult
                    myresult = MessageBox.Show("This function replaces the specified value to new value." & vbNewLine & " Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    ' The replace dialog opens only after the user accepts the warning that undo
                    ' is not possible. Usage is logged whatever the answer.
                    If myresult.Equals(DialogResult.Yes) Then
                        Dim FrmReplace As New Frm_ReplaceValue
                        FrmReplace.ShowDialog()

                    End If
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Replace (Multiple Values)")
    End Sub

    ''' <summary>
    ''' Has no exception handling. The dialog opens, and usage is logged, only when the user
    ''' confirms the backup warning.
    ''' </summary>
    Public Shared Sub Mnu_Global_Find_Replace_Click_new()
        UndoFileLocation = Nothing

        Dim msgboxresult As DialogResult = MessageBox.Show("Take the backup of your folder/files before replace." & vbNewLine & " Once you replace cannot revert back. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If (msgboxresult = DialogResult.Yes) Then

            Dim objFrm_Global_Find_Replace As New Frm_Global_Find_Replace
            objFrm_Global_Find_Replace.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Global Find And Replace")
        Else
        End If

    End Sub

    ''' <summary>
    ''' Opens the duplicate-identification dialog after the same CheckVal and field-list guards. Any
    ''' exception is swallowed without a message.
    ''' </summary>
    Public Shared Sub Mnu_DuplicateIdentify_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim objGlobalDPLNewForm As New FrmDataIdentifyDuplicatesNew
                objGlobalDPLNewForm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Duplicates")
        Catch ex As Exception

        End Try
    End Sub


End Class
