' Menu handlers that check the active worksheet's state and then open a modal form for one
' feature. Each handler first calls LoadGlobalVariables, which sets the shared CheckVal flag and
' the field collections that the checks read. The trend-line handler sets TrendLineStatus,
' TrendLinefunctionType and BG_TrendLine_Status before FrmMIS_Sampling opens, then clears the
' first two afterwards. Text comparison makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' The sheet needs at least one date field and one numeric field. Once the two trend-line flags
    ''' are set, every exit path clears them: cancel, normal return and a caught exception. They
    ''' therefore hold their values only while the form is open.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Rst_ForMIS()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Any CheckVal other than 1 is set back to 0 before the field checks run.
                CheckVal = 0
                If gCFDate.Count = 0 Then 'Checking Whether Any Date Field Availabe  .....
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then 'Checking Whether Any Numeric Field Availabe  .....
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                TrendLineStatus = True
                TrendLinefunctionType = "MIS"
                Dim ActRowcount As Integer = 0
                ' One row is subtracted from the used range, treating it as a header row. For
                ' example, 3002 used rows give 3001, which is over 3000 and brings up the prompt.
                ' Exactly 3001 used rows give 3000, which skips the prompt and runs in normal
                ' mode.
                ActRowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                If ActRowcount > 3000 Then
                    Dim Rs As Object
                    Rs = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    ' Yes and No open the same form. The only difference is the
                    ' BG_TrendLine_Status value the form can read.
                    If Rs = Windows.Forms.DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim FrmObj_MIS = New FrmMIS_Sampling
                        FrmObj_MIS.ShowDialog()
                    ElseIf Rs = Windows.Forms.DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim FrmObj_MIS = New FrmMIS_Sampling
                        FrmObj_MIS.ShowDialog()
                    ElseIf Rs = Windows.Forms.DialogResult.Cancel Then
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim FrmObj_MIS = New FrmMIS_Sampling
                    FrmObj_MIS.ShowDialog()
                End If
                ' ShowDialog blocks, so this reset runs only after the form has closed.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' The exception is swallowed with no message, and only the flags are reset.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' Needs at least one field of any type. The usage count is updated after the Try block.
    ''' </summary>
    Public Shared Sub Mnu_EC_ListToDelete()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then 'Checking Whether Any Field Availabe  .....
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This Exit Sub skips the usage update at the end. Sheets with no fields are
                    ' not counted, but the invalid-name path and caught exceptions still are.
                    Exit Sub
                End If
                Dim FrmObj As New Frm_ListToDelete
                FrmObj.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("List To Delete")
    End Sub
    ''' <summary>
    ''' Same guards and usage rule as the List To Delete handler, but this one opens the filter-list
    ''' form.
    ''' </summary>
    Public Shared Sub Mnu_EC_ListToFilters()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then 'Checking Whether Any Field Availabe  .....
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmObj As New Frm_ListToFilter
                FrmObj.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("List To Filters")
    End Sub
    ''' <summary>
    ''' Same guards and usage rule again, but this one opens the filter-and-extract form.
    ''' </summary>
    Public Shared Sub Mnu_EC_FilterAndExtract()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then 'Checking Whether Any Field Availabe  .....
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmObj As New Frm_FilterAndExtractVch
                FrmObj.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Filter And Extract")
    End Sub

End Class
