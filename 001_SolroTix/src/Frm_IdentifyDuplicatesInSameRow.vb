' Asks for a set of fields that must hold equal values in a row and one other field that must
' differ from them, then builds a filter condition from that choice. When its handle is created,
' the form fills the checked field list from the shared field collections, and each change there
' rebuilds the second list from the unchecked fields. On OK, the choice is checked for a single
' data type and then stored in shared globals (GFName, gReIncrVal, gReFirstFld, gReTblNo,
' gReCondtoDisp), which FrmResultMain.Display_Result uses after this dialog closes. Option Compare
' Text makes string comparisons such as the placeholder test case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_IdentifyDuplicatesInSameRow

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Runs on HandleCreated rather than Load, so this setup happens once the window handle exists.
    ''' </summary>
    Private Sub Frm_IdentifyDuplicatesInSameRow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        Try
            Me.AcceptButton = buttonOK
            Me.CancelButton = buttonCancel
            ' Giving both buttons a DialogResult lets Enter and Escape close the dialog;
            ' validation failures in buttonOK_Click reset DialogResult to None to keep it open.
            CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch

        End Try

        Try
            Me.SuspendLayout()

            Stylize(Me)

            Call EmptyGlobalVariables()
            Dim icount As Integer
            cboFieldToDetect.Items.Clear()
            cbo_different.Items.Clear()

            ' Uses the ordered field list only when it holds as many names as the full list, and
            ' falls back to the full list otherwise.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For icount = 0 To gCFOrderFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFOrderFields.Item(icount))
                Next
            Else
                For icount = 0 To gCFAllFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFAllFields.Item(icount))
                Next
            End If
            ' The placeholder stays at index 0 so later code can tell that no comparison field has
            ' been chosen yet.
            cbo_different.Items.Add("--Select Field--")
            cbo_different.SelectedIndex = 0
            cboFieldToDetect.Text = cboFieldToDetect.Items(0)
            Me.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        Me.Close()
        ' Forces a collection after closing, which also releases the form's resources.
        GC.Collect()

    End Sub

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click

        Try
            ErrorProvider1.Clear()
            Dim icount As Integer = 0

            ' Clears the shared globals first, because the string building below appends to them.
            Call EmptyGlobalVariables()

            Dim GrpingFld As String = Nothing
            GFName = "DuplicatesInSameRow"
            ' gReIncrVal collects every listed field, checked or not, as a comma list; the
            ' trailing comma is removed afterwards.
            gReIncrVal = Nothing 'for appending duplicate field name in increment total field list 
            For icount = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(icount) = True Then
                    ' With A and C checked, GrpingFld becomes "A,C," and then "A,C" after the trim
                    ' below. It stays Nothing when nothing is checked, which the test below relies
                    ' on.
                    GrpingFld = GrpingFld & cboFieldToDetect.Items(icount) & ","
                End If
                gReIncrVal = gReIncrVal & cboFieldToDetect.Items(icount) & ","

            Next
            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
            If GrpingFld Is Nothing Then
                MessageBox.Show("Please Select atleast One Field for detecting Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' Cancels the OK DialogResult so the dialog stays open for correction.
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            GrpingFld = GrpingFld.Substring(0, GrpingFld.Length - 1)
            Dim Selectedfields() As String = GrpingFld.Split(",")
            'Different field validation can validate it as well as date, number & money fields
            If gCFDate.Contains(Selectedfields(0)) Then 'Date validation
                If Selectedfields.Count > 1 Then
                    For icount = 0 To Selectedfields.Count - 1 'For checking of date filed is selected or not
                        If gCFDate.Contains(Selectedfields(icount)) Then
                        Else
                            ErrorProvider1.SetError(cboFieldToDetect, "Select all the field's of same data type")
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    Next
                End If
                ' The placeholder belongs to no type group, so when the first field has a known
                ' type, an unselected comparison field is reported here as a type mismatch.
                If gCFDate.Contains(cbo_different.SelectedItem.ToString) Then
                Else
                    ErrorProvider1.SetError(cbo_different, "Select the field of same data type")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            ElseIf gCFNum.Contains(Selectedfields(0)) Then 'Number Validation
                If Selectedfields.Count > 1 Then
                    For icount = 0 To Selectedfields.Count - 1
                        If gCFNum.Contains(Selectedfields(icount)) Then
                        Else
                            ErrorProvider1.SetError(cboFieldToDetect, "Select all the field's of same data type")
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    Next
                End If
                If gCFNum.Contains(cbo_different.SelectedItem.ToString) Then
                Else
                    ErrorProvider1.SetError(cbo_different, "Select the field of same data type")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            ElseIf gCFMoney.Contains(Selectedfields(0)) Then 'Amount Validation
                If Selectedfields.Count > 1 Then
                    For icount = 0 To Selectedfields.Count - 1
                        If gCFMoney.Contains(Selectedfields(icount)) Then
                        Else
                            ErrorProvider1.SetError(cboFieldToDetect, "Select all the field's of same data type")
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    Next
                End If
                If gCFMoney.Contains(cbo_different.SelectedItem.ToString) Then
                Else
                    ErrorProvider1.SetError(cbo_different, "Select the field of same data type")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            ElseIf gCFStr.Contains(Selectedfields(0)) Then 'Text validation
                If Selectedfields.Count > 1 Then
                    For icount = 0 To Selectedfields.Count - 1
                        If gCFStr.Contains(Selectedfields(icount)) Then
                        Else
                            ErrorProvider1.SetError(cboFieldToDetect, "Select all the field's of same data type")
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    Next
                End If
                If gCFStr.Contains(cbo_different.SelectedItem.ToString) Then
                Else
                    ErrorProvider1.SetError(cbo_different, "Select the field of same data type")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            Dim GFields As String = Nothing
            For icount = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(icount) = True Then
                    ' Builds a bracketed list such as "[A],[C]" for the result step.
                    gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items(icount).ToString & "],"
                End If
            Next
            Try
                ' TrimEnd removes only the trailing comma; if nothing had been appended, the Catch
                ' shows the same "select a field" message.
                gReFirstFld = gReFirstFld.TrimEnd(",")
            Catch ex As Exception
                MessageBox.Show("Please Select atleast One Field for detecting Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End Try

            Try
                ' This placeholder check is reached only when the first field fell into none of
                ' the type groups above.
                If cbo_different.SelectedItem = "--Select Field--" Then
                    ErrorProvider1.SetError(cbo_different, "Select the field")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Records the current file number so the result step knows which table to query.
            gReTblNo = gCurrentFileNo
            gReCondtoDisp = Nothing
            Try
                If Selectedfields.Count > 1 Then

                    ' For selected fields A, B, C and comparison field D, this gives "[A] = [B]
                    ' And [A] = [C] And [A] <> [D]": rows where all selected fields match field A
                    ' but D differs.
                    For icount = 1 To Selectedfields.Count - 1

                        gReCondtoDisp = gReCondtoDisp & "[" & Selectedfields(0) & "] = [" & Selectedfields(icount) & "] And "
                    Next
                    gReCondtoDisp = gReCondtoDisp & "[" & Selectedfields(0) & "] <> [" & cbo_different.SelectedItem.ToString & "]"
                Else

                    ' With one selected field A, the condition is just "[A] <> [D]".
                    gReCondtoDisp = "[" & Selectedfields(0) & "] <> [" & cbo_different.SelectedItem.ToString & "]"
                End If

            Catch ex As Exception

            End Try
            ' The dialog closes before the result is built, so FrmResultMain depends only on the
            ' globals set above.
            Me.Close()
            Dim frm As New FrmResultMain
            frm.Display_Result()
            ' cDs holds the rows returned by Display_Result. The progress bar is ended, the row
            ' count is logged and the result form is shown only when at least one row came back.
            If Not cDs.Tables(0).Rows.Count = 0 Then 'If no record is found, the result form is not shown
                EndProgressBar()
                AddToAuditLog(cDs.Tables(0).Rows.Count)
                frm.ShowDialog()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Try
                ' Ends the progress bar in its own Try, so a failure there cannot hide the
                ' original error message.
                EndProgressBar()
            Catch
            End Try
            ' Resets the Excel cursor, which may have been changed while the result was being
            ' prepared.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cboFieldToDetect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFieldToDetect.KeyDown
        ' Suppresses every key press, so typing has no effect on the field list.
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
    End Sub

    ''' <summary>
    ''' Rebuilds the comparison list from the unchecked fields only, so a field cannot be compared
    ''' with itself, and resets it to the placeholder. This discards any earlier choice.
    ''' </summary>
    Private Sub cboFieldToDetect_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFieldToDetect.SelectedValueChanged
        Try
            ErrorProvider1.Clear()
            cbo_different.Items.Clear()
            cbo_different.Items.Add("--Select Field--")
            Dim iCount As Integer
            For iCount = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(iCount) = True Then
                Else
                    cbo_different.Items.Add(cboFieldToDetect.Items.Item(iCount))
                End If
            Next
            cbo_different.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cbo_different_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbo_different.SelectedIndexChanged
        ' Clears validation marks as soon as a different comparison field is picked.
        ErrorProvider1.Clear()
    End Sub

End Class
