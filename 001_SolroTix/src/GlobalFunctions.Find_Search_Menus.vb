' Menu commands for an Excel add-in, each opening a dialog form or acting on the workbook
' directly. Most follow one pattern: call LoadGlobalVariables, stop if CheckVal is 1 (otherwise
' reset it to 0), check that the shared field lists are not empty, show a modal form, then record
' the command name with eCAAT_UpdateMostUsedFunctions. Exceptions are mostly swallowed by empty
' Catch blocks, so a failed command simply returns. Mnu_SmartSearchByRows_Click builds its own SQL
' over the loaded table and hands it to the shared results-form machinery through GFName,
' gREQryStr and cDs.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Management
Imports System.Net.Http
Imports System.Windows.Forms
Imports WINCER

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Needs at least one numeric field in gCFNum rather than any field. Exit Try on CheckVal 1
    ''' jumps past End Try, so usage is still recorded; the empty-list Exit Sub skips recording.
    ''' </summary>
    Public Shared Sub Mnu_MVF_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New Frm_MVF
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Maximum Variance Factor")
    End Sub
    ''' <summary>
    ''' Same gate as Mnu_MVF_Click: at least one entry in gCFNum must exist before the form opens.
    ''' </summary>
    Public Shared Sub Mnu_RSF_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New Frm_RSF
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Relative Size Factor")
    End Sub
    ''' <summary>
    ''' Exit Try leaves usage recording in place when CheckVal is 1, while an empty gCFAllFields
    ''' exits the whole sub unrecorded.
    ''' </summary>
    Public Shared Sub Mnu_ListToFind_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New Frm_ListToFind
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("List To Find")
    End Sub
    ''' <summary>
    ''' Usage is recorded inside the Try even when CheckVal is 1 and no form is shown; only an empty
    ''' field list skips it.
    ''' </summary>
    Public Shared Sub Mnu_FindAllFromFields_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_FindAllFromFields
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Search By Column(s)")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as Mnu_FindAllFromFields_Click, with Frm_FindAllValues as the dialog.
    ''' </summary>
    Public Shared Sub Mnu_FindAllValues_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_FindAllValues
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Search By Value(s)")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_SmartSearchByRows_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            Dim strFieldName As String
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Under Option Compare Text, comparing to Nothing treats it as an empty string, so an
            ' empty entry or Cancel (InputBox returns "") ends the command here.
            strFieldName = InputBox("Specify the value to Find by Rows")
            If strFieldName = Nothing Then Exit Sub
            Try
                Dim ds As New DataSet
                Dim command As New OleDbCommand
                Dim qrystr As String
                Dim daDATA As New OleDbDataAdapter
                Dim Tempds As New DataSet
                Try
                    Dim FieldNamesList As String = Nothing
                    Dim StrConditions As String = Nothing

                    Dim i As Integer
                    ' Builds the column list in gCFOrderFields order, e.g. fields A and B give
                    ' ",[A],[B]", and the leading comma is then trimmed to "[A],[B]".
                    For i = 0 To gCFOrderFields.Count - 1
                        FieldNamesList = FieldNamesList & ",[" & gCFOrderFields(i) & "]"
                    Next i
                    FieldNamesList = FieldNamesList.TrimStart(",")

                    ' Every space-separated word must appear in some column: the words are joined
                    ' with AND and the columns within each word with OR. For words "abc x_y" over
                    ' fields A and B the clause becomes "(lcase([A]) like '%abc%' or lcase([B])
                    ' like '%abc%') and (lcase([A]) like '%x[_]y%' or lcase([B]) like '%x[_]y%')".
                    Dim strArr As String() = strFieldName.Split(New Char() {" "c})
                    For i = 0 To strArr.Count - 1

                        Dim str As String = Nothing
                        ' Lowercasing the word and wrapping each column in lcase() makes the match
                        ' case-insensitive. Quotes are doubled for the SQL literal, and [, % and _
                        ' are bracketed so they match literally instead of acting as LIKE
                        ' wildcards.
                        str = LCase(strArr(i).ToString)
                        str = str.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
                        StrConditions = StrConditions + "("
                        For z = 0 To gCFOrderFields.Count - 1
                            StrConditions = StrConditions & "lcase([" & gCFOrderFields(z) & "]) like '%" & str & "%' or "
                        Next
                        ' These three TrimEnd calls strip the trailing " or" one character at a
                        ' time, leaving a space before ")" that the SQL ignores.
                        StrConditions = StrConditions.TrimEnd(" ")
                        StrConditions = StrConditions.TrimEnd("r")
                        StrConditions = StrConditions.TrimEnd("o")
                        StrConditions = StrConditions & ") and "
                    Next
                    ' Removes the final " and" the same way, character by character.
                    StrConditions = StrConditions.TrimEnd(" ")
                    StrConditions = StrConditions.TrimEnd("d")
                    StrConditions = StrConditions.TrimEnd("n")
                    StrConditions = StrConditions.TrimEnd("a")

                    qrystr = "SELECT " & FieldNamesList & " from [" & tabname & "] where " & StrConditions & ""
                    ' The query reaches the results machinery through the shared GFName and
                    ' gREQryStr rather than as arguments, so both must be set before
                    ' FrmResultsEarlyBinding is called.
                    GFName = "SmartSearchByRows"
                    gREQryStr = qrystr
                    Try
                        Dim frm As New FrmNavigate
                        ' Each exit path below calls EndProgressBar before any message box or the
                        ' dialog, so the progress bar never stays up after the command ends.
                        STartProgressBar()
                        With frm
                            If FrmResultsEarlyBinding() = False Then
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            Else
                                ' A True result is followed by a row count check on cDs.Tables(0);
                                ' zero rows show a message instead of an empty grid.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            End If
                            EndProgressBar()
                            frm.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End With
                    Catch ex As Exception
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End Try

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Smart Search By Rows")
    End Sub
    ''' <summary>
    ''' ScreenUpdating is switched off around the dialog and switched back on after the inner Try.
    ''' The CheckVal exit happens before it is changed, so that path leaves it untouched.
    ''' </summary>
    Public Shared Sub Mnu_Replace_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                ' The user must answer Yes to the no-undo warning before the replace form opens;
                ' No still records usage.
                If MessageBox.Show("This function replaces the specified value to new value." & vbCrLf & " Undo Operations is not Possible", "eCAAT",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                    Dim frm As New Frm_ReplaceValue
                    frm.ShowDialog()
                End If
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Replace (Multiple Values)")
    End Sub


    ''' <summary>
    ''' DemoLic_ValidationMsg runs before the Try, so an exception from it is not swallowed here.
    ''' </summary>
    Public Shared Sub Mnu_SplitSegment_Click()
        DemoLic_ValidationMsg()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_SplitSegment
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Split By Segment")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_SelectedFilter_Click()
        SelectedFilter()
    End Sub
    ''' <summary>
    ''' Shows all rows under the active sheet's AutoFilter. Errors, such as when no filter is
    ''' applied, are ignored.
    ''' </summary>
    Public Shared Sub Mnu_ClearFilter_Click()
        Try
            Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_OutMask_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New Frm_Mask
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Out Of Mask")
    End Sub
    ''' <summary>
    ''' Unlike the other commands, this has no Try, no field-list check and records no usage.
    ''' </summary>
    Public Shared Sub Mnu_FixDate_Click()
        LoadGlobalVariables()
        If CheckVal = 1 Then Exit Sub Else CheckVal = 0
        Dim frm As New Frm_FixDates
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Any copy already on disk is deleted first, so the PDF is written out from the embedded
    ''' resource again before being opened with its default program.
    ''' </summary>
    Public Shared Sub Mnu_Guidelines_Click()
        Try
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") = True Then
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If

            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") = True Then
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            Else
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf", My.Resources.Guidelines_for_Using_eCAAT)
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_SameSameSimilarity_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Try Else CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New Frm_SameSameSimilarity
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Same Same Different")
    End Sub
    Public Shared Sub Mnu_IdentifyDuplicatesRows_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Dim frm As New FrmDuplicatesInSameRow
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Duplicates In Same Row")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After OK, the add-in manifest at the fixed path is deleted and Excel quits only if that file
    ''' exists; otherwise nothing happens.
    ''' </summary>
    Public Shared Sub Mnu_Uninstall_Click()
        Try
            If MessageBox.Show("Do you want to uninstall eCAAT Add-in?", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                If File.Exists("D:\eCAAT Code\_eCAAT_Code\eCAAT\bin\Debug\eCAAT.VSTO") = True Then
                    File.Delete("D:\eCAAT Code\_eCAAT_Code\eCAAT\bin\Debug\eCAAT.VSTO")
                    Globals.ThisAddIn.Application.Quit()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The no-undo notice is shown before the sheet check, so it appears even when the command then
    ''' stops. Usage is not recorded.
    ''' </summary>
    Public Shared Sub Mnu_ArrangeSheets_Click()
        Try
            LoadGlobalVariables()
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If AvailableSheets.Count > 0 Then
                Dim frm As New Frm_ArrangeSheets
                frm.ShowDialog()
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' No field or CheckVal check here; the inner Try keeps a form failure from skipping usage
    ''' recording.
    ''' </summary>
    Public Shared Sub Mnu_Remove_Empty_Row_Click()
        Try
            LoadGlobalVariables()
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Try
                Dim frm As New Frm_RemoveEmptyRows
                frm.ShowDialog()
            Catch ex As Exception
            End Try
            eCAAT_UpdateMostUsedFunctions("Delete Empty Row(s)")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Usage is recorded whether the user answers Yes or No.
    ''' </summary>
    Public Shared Sub Mnu_Remove_Empty_Column_Click()
        Try
            If MessageBox.Show("Undo Operations is not Possible. Do you want to continue?", "eCAAT",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim frm As New Frm_RemoveEmptyColumn
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Delete Empty Column(s)")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A sheet is deleted only when CountA over its UsedRange is zero and it holds no shapes, so
    ''' sheets with only charts or pictures are kept. DisplayAlerts is off so Excel's delete
    ''' confirmation does not appear for each sheet.
    ''' </summary>
    Public Shared Sub Mnu_RemoveAllBlankSheets_Click()
        Try
            If MessageBox.Show("This function will remove all the blank sheets. " & vbCrLf & " Undo Options is not possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes _
                Then
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                For Each wsA As Object In Globals.ThisAddIn.Application.Worksheets
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(wsA.UsedRange) = 0 AndAlso wsA.Shapes.Count = 0 Then
                        wsA.Delete()
                    End If
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End If
        Catch ex As Exception
        End Try
        ' Restoring both settings again after the Try makes sure Excel returns to its normal state
        ' even when a deletion throws partway through the loop.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        eCAAT_UpdateMostUsedFunctions("Delete All Blank Sheet(s)")
    End Sub
    Public Shared Sub Mnu_FindRemoveExternalLinks_Click()
        Try
            Dim frm As New Frm_FindRemoveExternalLinks
            ' SelOptions is set before ShowDialog so the form has it when it loads.
            frm.SelOptions = 1
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Delete Internal / External Links")
    End Sub

    ''' <summary>
    ''' Opens the form directly with no global-variable load or field check; usage is recorded even
    ''' if the form fails.
    ''' </summary>
    Public Shared Sub Mnu_DeleteHiddenRowsCols_Click()
        Try
            Dim frm As New Frm_DeleteHiddenRowCols
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Delete Hidden Rows / Columns")
    End Sub


End Class
