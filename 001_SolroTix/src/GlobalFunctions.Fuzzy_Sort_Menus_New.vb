' Menu handlers that each reload the global field lists, check that the active sheet suits the
' command, and then either open that command's dialog or act on the workbook directly, recording
' the command name through eCAAT_UpdateMostUsedFunctions. LoadGlobalVariables runs first in each
' handler that reads CheckVal or the field collections gCFNum, gCFMoney, gCFStr and gCFAllFields,
' since those are tested right after it. Sort - All Sheets saves an undo copy and then sorts every
' visible sheet by column A. Random Sort may add a temporary serial column, which it removes and
' saves away after the navigation dialog closes. Option Compare Text makes the string tests
' against that column's header ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Opens the Relative Size Factor dialog only when the sheet has numeric fields, with
    ''' Sampling_Status True while it is open; a CheckVal of 1 after LoadGlobalVariables is answered
    ''' with the rename message.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_RSFResults()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaving here skips the usage record below, and Sampling_Status needs no
                    ' reset because it was never set.
                    Exit Sub
                Else
                    Sampling_Status = True
                    Dim X As New Frm_RSF
                    X.ShowDialog()
                End If
            End If
        Catch ex As Exception
        End Try

        ' Reset after the Try so it also runs when the dialog throws; the usage is then recorded
        ' on every path that reaches here, including after the rename message.
        Sampling_Status = False

        eCAAT_UpdateMostUsedFunctions("Relative Size Factor")

    End Sub


    ''' <summary>
    ''' Same flow as the Relative Size Factor handler, opening the Max. Variance Factor dialog
    ''' instead.
    ''' </summary>
    Public Shared Sub Mnu_Sampl_Profile_MVFResults()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                Else
                    Sampling_Status = True
                    Dim X As New Frm_MVF
                    X.ShowDialog()
                End If
            End If
        Catch ex As Exception
        End Try
        Sampling_Status = False

        eCAAT_UpdateMostUsedFunctions("Max. Variance Factor")

    End Sub

    Public Shared Sub Mnu_Sampl_Analysis_Benford()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' Benford analysis accepts either numeric or money fields, and is refused only
                ' when both lists are empty.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Sampling_Status = True
                    Dim X As New Samp_FrmBenfordsLaw
                    X.ShowDialog()

                End If
            End If
            ' Here the reset and the usage record sit inside the Try, so after an error only the
            ' Catch resets Sampling_Status and no usage is recorded.
            Sampling_Status = False

            eCAAT_UpdateMostUsedFunctions("Benford's Law")

        Catch ex As Exception
            Sampling_Status = False
        End Try
    End Sub

    Public Shared Sub Mnu_Arrange_Click_New()

        Try
            LoadGlobalVariables()
            ' A CheckVal of 1 shows nothing and opens no dialog, yet the usage below is still
            ' recorded; Near, Normalize, Similar and Sort - To New Sheet follow this same flow.
            If CheckVal = 1 Then
            Else

                CheckVal = 0
                ' An empty gCFAllFields stops with a message and records no usage.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim X As New Frm_Arrange
                    X.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Arrange")
        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub Mnu_Near_Click_New()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Same flow as Arrange, opening the Near dialog.
                    Dim X As New Frm_Fuzzy_Near
                    X.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Near")

        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub Mnu_Normalize_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Same flow as Arrange, opening the Normalize dialog.
                    Dim X As New Frm_Normalize
                    X.ShowDialog()
                End If
            End If

            eCAAT_UpdateMostUsedFunctions("Normalize")

        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub Mnu_Similar_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else

                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Same flow as Arrange, opening the Similar dialog.
                    Dim X As New Frm_Similar
                    X.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Similar")

        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_Soundex_SoundsLike_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then

            Else
                CheckVal = 0
                ' Needs at least one character field in gCFStr, not just any field.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim X As New Frm_SoundEx
                    X.ShowDialog()
                End If

            End If

            eCAAT_UpdateMostUsedFunctions("Soundex / SoundsLike")

        Catch ex As Exception
        End Try

        ' Screen updating and alerts are turned back on for every path that reaches the end,
        ' including a swallowed error; the early Exit Sub above skips this.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Public Shared Sub Mnu_Sort_To_New_Sheet_Click_New()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim X As New FrmSortToNewSheet
                    X.ShowDialog()

                End If
            End If

            eCAAT_UpdateMostUsedFunctions("Sort - To New Sheet")

        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub Mnu_SortAllSheet_Click_New()
        ' Cleared first so that a failure before the undo path is assigned leaves it Nothing
        ' rather than naming an older copy.
        UndoFileLocation = Nothing
        Try
            Dim UndoLoc As String = Nothing
            UndoLoc = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            ' The pattern splits only at the last dot, so "Q1.Sales.xlsm" gives "Q1.Sales" and
            ' "xlsm".
            Dim FileNamearr() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            If FileNamearr.Length = 1 Then FileNamearr = {FileNamearr(0), "xlsx"}

            ' For "Ledger.xlsx" the copy is "Ledger_undo.xlsx" in UndoFiles. Only the text before
            ' the last dot and the part after it are used. A name with no dot, such as an unsaved
            ' "Book1", gets the extension xlsx, so its copy is saved too.
            FileNamearr(0) = FileNamearr(0) & "_undo"
            ' Any earlier undo copy of this workbook is removed first; File.Delete does not fail
            ' when the file is simply absent.
            System.IO.File.Delete(UndoLoc & "\" & FileNamearr(0) & "." & FileNamearr(1))
            UndoFileLocation = UndoLoc & "\" & FileNamearr(0) & "." & FileNamearr(1) & ""
            ' The copy is taken before the question below, so it is refreshed even when the user
            ' answers No, and any failure here is ignored while the sort is still offered.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try

        Try

            If MessageBox.Show("This function sort all the sheet in the current workbook," & vbNewLine & " based on the first column. Do you want to perform?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Sheets are visited by position and then activated by name, because UsedRange and
                ' Range below are read from ActiveSheet.
                Dim wscount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count
                Dim j As Integer

                For j = 1 To wscount

                    Dim wsName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(j).Name
                    ' A hidden sheet cannot be activated, so it is left as it is.
                    If Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(j).Visible <> Excel.XlSheetVisibility.xlSheetVisible Then Continue For

                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).activate()

                    Dim sortBy As String

                    'get used range and set it select, thishelps for recording commands
                    sortBy = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address

                    ' An address such as "$A$1:$F$120" yields "F120", so the sort range is
                    ' "A2:F120". A one-cell used range has no colon and nothing to sort, so that
                    ' sheet is left as it is.
                    Dim Array1() As String = sortBy.Split(":")
                    If Array1.Length < 2 Then Continue For
                    Array1(1) = Array1(1).Replace("$", "")

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                    'clear existing sortfields, it will avoid multiple ranges

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsName).Sort.SortFields.Clear()

                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsName).Sort.SortFields
                        .Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("A2"), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    End With

                    ' The used range's last cell sets the far corner even when the used range
                    ' starts right of column A or below row 1, so "$C$3:$F$20" still gives the
                    ' range "A2:F20", sorted ascending on column A.
                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(wsName).Sort
                        'set range
                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & Array1(1)))

                        'process the sort
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo
                        ' Header is xlNo because row 1 is already outside the range, so row 2 is
                        ' sorted as data; MatchCase False makes the text ordering ignore case.
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With

                Next

                ' Restored only after the loop finishes; when a sheet fails, the Catch restores
                ' them instead, and sheets sorted before the failure stay sorted.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show("Successfully Sorted all the sheets.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception

            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        ' Recorded whether the user confirmed, declined or hit an error.
        eCAAT_UpdateMostUsedFunctions("Sort - All Sheets")
    End Sub


    Public Shared Sub Mnu_RandomSort_Click_New()

        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then

            Else

                ' Leaving here needs no restore, since screen updating and alerts have not been
                ' turned off yet.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                ' With no numeric field, a column headed eCAAT_TS_SC_No is added right after the
                ' used range and filled with each row's own number, so 100 used rows over five
                ' columns give the header in F1 and the values 2 to 100 in F2:F100.
                If gCFNum.Count = 0 Then
                    'updating empty column at last
                    'Get the total fieldcount from Last Column
                    Dim fldCount As Integer
                    fldCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count

                    Dim rowCount As Integer
                    rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.count
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, fldCount + 1).value = "eCAAT_TS_SC_No"
                    For rowIndex As Integer = 2 To rowCount
                        Globals.ThisAddIn.Application.ActiveSheet.cells(rowIndex, fldCount + 1).value = rowIndex
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If

                GFName = "Random Sort"
                CheckVal = 0
                ' X and r refer to the same form, which is created before the results are built.
                Dim X As FrmNavigate
                X = New FrmNavigate
                STartProgressBar()
                Dim r As FrmNavigate = X
                ' The first table of cDs is read only after FrmResultsEarlyBinding returns True;
                ' an empty table or a False result ends the command through
                ' RemoveRandomSortColumn, which takes the added column out again.
                If FrmResultsEarlyBinding() Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        RemoveRandomSortColumn()
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    RemoveRandomSortColumn()
                    Exit Sub
                End If

                EndProgressBar()
                ' The form is disposed once its modal dialog closes.
                r.ShowDialog()
                r.Dispose()
                r = Nothing

                ' The serial column is deleted only while it is still the last used column, tested
                ' by its header in row 1.
                If Globals.ThisAddIn.Application.ActiveSheet.cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count).value = "eCAAT_TS_SC_No" Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count).EntireColumn.Delete()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                End If
            End If
            ' Reached on both branches, so the workbook is saved and the usage recorded even when
            ' CheckVal was 1 and nothing else ran.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True


            eCAAT_UpdateMostUsedFunctions("Sort - By Random")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Saved even after an error, once the added column is removed.
            RemoveRandomSortColumn()
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

        End Try
    End Sub

    ''' <summary>
    ''' Removes the column that Random Sort added (while it is still the last used column), saves,
    ''' and turns screen updating and alerts back on.
    ''' </summary>
    Private Shared Sub RemoveRandomSortColumn()
        ' Compared under Option Compare Text, so the header matches in any letter case; when the
        ' last used column has another header, nothing is deleted or saved.
        If Globals.ThisAddIn.Application.ActiveSheet.cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count).value = "eCAAT_TS_SC_No" Then
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count).EntireColumn.Delete()
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class
