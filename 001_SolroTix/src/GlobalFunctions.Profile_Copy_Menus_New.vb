' Shared menu handlers for an Excel add-in: some open analysis dialogs and others copy worksheet
' figures or workbook details to the clipboard. Most dialog handlers call LoadGlobalVariables
' first and do nothing further when CheckVal is 1. Otherwise they need the relevant field
' collections to be non-empty before opening their form as a modal dialog. Each handler names
' itself to eCAAT_UpdateMostUsedFunctions, and where that call sits relative to the Try and to the
' early Exit Sub statements decides whether a failed or refused run is still recorded. The
' clipboard handlers read the live Selection or ActiveWorkbook through
' Globals.ThisAddIn.Application and report the copied text in a message box.
Partial Public Class GlobalFunctions

    Public Shared Sub Mnu_Aging_Click_new()
        Try
            LoadGlobalVariables()
            ' A CheckVal of 1 skips the checks and the dialog, but the usage call below still
            ' runs. Any other value is reset to 0 before the checks.
            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                ' The date check comes before the numeric check, so a table lacking both gets only
                ' the date message.
                If (gCFDate.Count = 0) Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If (gCFNum.Count = 0) Then
                        MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Dim AgeDate As New FrmAging
                        AgeDate.ShowDialog()
                    End If
                End If

            End If
            ' This call is inside the Try after the dialog, so an exception from the form skips
            ' it, and so does either early Exit Sub.
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_Data_Cluster_Click_new()
        Try
            LoadGlobalVariables()
            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                ' Character fields are checked first, then numeric fields, and only the first
                ' empty collection is reported.
                If (gCFStr.Count = 0) Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If (gCFNum.Count = 0) Then
                        MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Dim MaxStr As New Frm_Cluster
                        MaxStr.ShowDialog()
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' This sits after the Try, but the Catch leaves early when the dialog throws. An early Exit
        ' Sub still skips it.
        eCAAT_UpdateMostUsedFunctions("Cluster")
    End Sub

    Public Shared Sub Mnu_Pattern_Click_new()
        Try
            LoadGlobalVariables()

            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                If (gCFStr.Count = 0) Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If (gCFNum.Count = 0) Then
                        MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Dim FrmDataPattern As New Frm_Pattern
                        FrmDataPattern.ShowDialog()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Pattern")
    End Sub

    Public Shared Sub Mnu_Percentile_Click_new()
        Try
            LoadGlobalVariables()
            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                If (gCFStr.Count = 0) Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If (gCFNum.Count = 0) Then
                        MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' Pertype is set before the form is constructed, so it is already 1 while
                        ' the form is created and shown.
                        Pertype = 1
                        Dim PercentileAnalysisdata As New Frm_PercentileAnalysisData
                        PercentileAnalysisdata.ShowDialog()
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Percentiles")
    End Sub

    Public Shared Sub Mnu_TopToLastXRecords_Click_new()
        Try
            LoadGlobalVariables()
            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                If (gCFAllFields.Count = 0) Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Using disposes the form as soon as the modal dialog closes, including when
                    ' ShowDialog throws.
                    Using TopToLastXRecord As New FrmTopToLastXRecords
                        TopToLastXRecord.ShowDialog()
                    End Using
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Top / Last X")
        Catch ex As Exception
            ' EndProgressBar runs before the modal error box, so it is not held up until the user
            ' dismisses the message.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_Statistics_Click_new()
        Try
            ' LoadStatistics runs before LoadGlobalVariables, and this handler has no CheckVal
            ' gate, so the field check always decides the path.
            LoadStatistics()
            LoadGlobalVariables()

            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' ExcelDisplayAndScreenupdationTrueStatus runs only on this empty-fields exit, not
                ' after the dialog or in the Catch.
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                Dim Frm_AnalysisStatistics_Obj As New Frm_AnalysisStatistics_Validate_New
                Frm_AnalysisStatistics_Obj.ShowDialog()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        eCAAT_UpdateMostUsedFunctions("Column Statistics")
    End Sub

    Public Shared Sub Mnu_Column_Properties_Click_new()
        ' UndoFileLocation is cleared outside the Try, so it is Nothing even when a later step
        ' fails or the handler exits early.
        UndoFileLocation = Nothing
        Try
            LoadGlobalVariables()
            If (CheckVal = 1) Then
            Else
                CheckVal = 0

                If (gCFAllFields.Count = 0) Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FieldPropertiesObj = New FrmColumnProperties
                    FieldPropertiesObj.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Column Properties")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_RowView_Click_new()
        Try
            LoadGlobalVariables()

            ' This gate uses the row count rather than field collections and ignores CheckVal. A
            ' count of zero or less shows the message and records nothing.
            If (gCFTotalRows > 0) Then
                Dim Frm_RowView As New FrmRowView
                Frm_RowView.ShowDialog()
            Else
                MessageBox.Show("No Rows available to perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            eCAAT_UpdateMostUsedFunctions("Row Properties")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_CopyAverage_Click_new()
        Try
            ' The worksheet results are stored as strings through implicit conversion. With no
            ' numeric cells, Average raises an error and control goes to the range message, while
            ' Min and Max alone would return 0. For cells 2, 4 and 9 the clipboard gets "Avg is :
            ' 5", "Min is : 2" and "Max is : 9" on three lines.
            Dim Average As String = Globals.ThisAddIn.Application.WorksheetFunction.Average(Globals.ThisAddIn.Application.Selection)
            Dim min As String = Globals.ThisAddIn.Application.WorksheetFunction.Min(Globals.ThisAddIn.Application.Selection)
            Dim max As String = Globals.ThisAddIn.Application.WorksheetFunction.Max(Globals.ThisAddIn.Application.Selection)
            Dim copystring As String = "Avg is : " & Average & vbCrLf & "Min is : " & min & vbCrLf & "Max is : " & max
            ' The clipboard is cleared before the new text is set, so only this text remains.
            Clipboard.Clear()
            Clipboard.SetText(copystring)
            MessageBox.Show("Selected cells Average is copied to clipboard: " & vbCrLf & "Average is : " & Average & " " & vbCrLf & vbCrLf &
                                        "Selected cells Minimum is copied to clipboard: " & vbCrLf & "Minimum is : " & min & vbCrLf & vbCrLf &
                                        "Selected cells Maximum is copied to clipboard: " & vbCrLf & "Maximum is : " & max & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' This inner Try keeps a failure while recording usage from reaching the outer Catch
            ' and showing a misleading range message after the copy has succeeded.
            Try
                eCAAT_UpdateMostUsedFunctions("Clipboard -Average")
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show("Check the selected range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Shared Sub Mnu_CopySum_Click_new()
        Try
            ' Sum adds only numeric cells and Count counts only numeric cells. For 3, "x" and 7
            ' the result is Count 2 and Sum 10. A selection with no numbers gives 0 and 0 rather
            ' than an error.
            Dim sum As String = Globals.ThisAddIn.Application.WorksheetFunction.Sum(Globals.ThisAddIn.Application.Selection)
            Dim count As String = Globals.ThisAddIn.Application.WorksheetFunction.Count(Globals.ThisAddIn.Application.Selection)
            Dim copystring As String = "Count is : " & count & vbCrLf & "Sum is : " & sum
            Clipboard.Clear()
            Clipboard.SetText(copystring)
            MessageBox.Show("Selected cells Count is copied to clipboard: " & vbCrLf & "Count is : " & count & "" & vbCrLf & vbCrLf &
                            "Selected cells Sum is copied to clipboard: " & vbCrLf & "Sum is :" & sum & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Try
                eCAAT_UpdateMostUsedFunctions("Clipboard - Sum")
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MessageBox.Show("Check the selected range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Shared Sub Mnu_CopyWorkbookNamePath_Click_new()
        Try
            ' With no workbook open, ActiveWorkbook is Nothing and reading FullName throws, which
            ' leads to the "not available" message. For an unsaved workbook, FullName equals Name.
            Clipboard.SetText("Workbook Path :" & Globals.ThisAddIn.Application.ActiveWorkbook.FullName & vbCrLf _
                               & "Workbook Name :" & Globals.ThisAddIn.Application.ActiveWorkbook.Name)

            ' Unlike the other copy handlers, usage is recorded before the confirmation box is
            ' shown.
            Try
                eCAAT_UpdateMostUsedFunctions("Clipboard - Workbook Name & Path")
            Catch ex As Exception

            End Try

            MessageBox.Show("File Details is copied to clipboard: " & vbCrLf & Globals.ThisAddIn.Application.ActiveWorkbook.FullName & " " & vbCrLf _
                           & " " & Globals.ThisAddIn.Application.ActiveWorkbook.Name, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("File Information is not available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
