' Drives the cascading worksheet choice for a four-sheet comparison: picking the second sheet
' refills the third-sheet combo, and picking the third refills the fourth. Each pick also reads
' that sheet's row-1 headers into two field list boxes and a matching array list. Each combo lists
' AvailableSheets minus the sheets already chosen (AVSheet, SecFld, ThdFld), so a later list
' depends on earlier picks and is reset when an earlier pick changes. Chosen names, table names
' and used-row counts go into shared fields such as SecTable and Validation2, and Option Compare
' Text makes the placeholder check ignore case.
Option Compare Text

Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    'Event handler for the Cancel button.
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Excel alerts and screen redrawing are switched back on after closing, so the workbook is
        ' left interactive once the dialog is cancelled.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The BI flag is tested first, so if both edition flags are set the BI help file wins;
        ' with neither set the default file is used, and all three open the same topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ThreeWayMatching.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ThreeWayMatching.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ThreeWayMatching.html")
        End If
    End Sub

    'To populate the secondary table column into the checkbox and list box.
    Private Sub Cbo_SecSht_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_SecSht.SelectedIndexChanged

        Try
            Dim tempsheetname1 As String, Cntsheet1 As Integer
            Try
                ' Choosing the placeholder leaves later combos and lists untouched and also skips
                ' the Select All refresh at the end, because Exit Sub leaves the whole handler.
                If Cbo_SecSht.SelectedItem.ToString() = "--Please select worksheet--" Then
                    Exit Sub
                End If
                ' A new second sheet invalidates everything chosen after it, so the third and
                ' fourth combos go back to just the placeholder and the fourth sheet's fields are
                ' dropped.
                Cbo_3WaySht.Items.Clear()
                Cbo_3WaySht.Items.Add("--Please select worksheet--")
                Cbo_4thSht.Items.Clear()
                Cbo_4thSht.Items.Add("--Please select worksheet--")
                Lst_4thWayFld.Items.Clear()
                Lst_SF_3_FourthFld.Items.Clear()
                AryFourthFldList.Clear()
                SecFld = Cbo_SecSht.SelectedItem.ToString
                SecTable = SecFld

                For Cntsheet1 = 0 To AvailableSheets.Count - 1
                    tempsheetname1 = AvailableSheets(Cntsheet1)
                    ' Dollar signs and single quotes are stripped before listing; the Remove calls
                    ' below compare against these stripped names, so AVSheet and SecFld are only
                    ' taken out when stored in the same form.
                    tempsheetname1 = tempsheetname1.Replace("$", "")
                    tempsheetname1 = tempsheetname1.Replace("'", "")
                    Cbo_3WaySht.Items.Add(tempsheetname1)
                Next
                ' Remove does nothing when the item is absent, so a name that does not match
                ' leaves the list unchanged.
                Cbo_3WaySht.Items.Remove(AVSheet)
                Cbo_3WaySht.Items.Remove(SecFld)
            Catch ex As Exception

            End Try
            ' After Items.Clear the index is -1, so this raises the third combo's
            ' SelectedIndexChanged, which stops at its placeholder check; it runs even if the
            ' block above threw.
            Cbo_3WaySht.SelectedIndex = 0
            Try
                Dim SelectSheetName As String = Nothing
                Lst_SecFld.Items.Clear()
                Lst_SF_3_SecFld.Items.Clear()
                SelectSheetName = Cbo_SecSht.SelectedItem.ToString()
                ArySecondaryFldList.Clear()

                Try
                    ' Headers are read from row 1, columns 1 to the last column of the UsedRange.
                    Dim Ctnumber = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    ' Rows.Count counts rows inside UsedRange, not the last row number; for C3:F10
                    ' it is 8.
                    Validation2 = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Rows.Count

                    For iColumnCnt = 1 To Ctnumber
                        ' Empty header cells are skipped, so the three collections stay aligned by
                        ' position with each other but not with column numbers.
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, iColumnCnt).value IsNot Nothing Then
                            Lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Unable to read the headers of the selected worksheet. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception

            End Try

            ' Unchecking first guarantees a real change, since CheckedChanged is raised only when
            ' Checked changes, so the Select All box raises it for the new field list even when it
            ' was already checked.
            If Lst_SF_3_SecFld_SelectAll.Checked = True Then
                Lst_SF_3_SecFld_SelectAll.Checked = False
            End If
            Lst_SF_3_SecFld_SelectAll.Checked = True

        Catch ex As Exception

        End Try

    End Sub

    'To populate the third table column into the checkbox and list box.
    Private Sub Cbo_3WaySht_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_3WaySht.SelectedIndexChanged

        Try
            Dim tempsheetname2 As String, Cntsheet2 As Integer
            Try
                If Cbo_3WaySht.SelectedItem.ToString() = "--Please select worksheet--" Then
                    Exit Sub
                End If
                ' A new third sheet resets only the fourth combo; the second sheet's lists stay as
                ' they were.
                Cbo_4thSht.Items.Clear()
                Cbo_4thSht.Items.Add("--Please select worksheet--")
                ThdFld = Cbo_3WaySht.SelectedItem.ToString
                ThdTable = ThdFld

                For Cntsheet2 = 0 To AvailableSheets.Count - 1
                    tempsheetname2 = AvailableSheets(Cntsheet2)
                    tempsheetname2 = tempsheetname2.Replace("$", "")
                    tempsheetname2 = tempsheetname2.Replace("'", "")
                    Cbo_4thSht.Items.Add(tempsheetname2)
                Next
                ' The primary, second and third sheets are all removed so none of the earlier
                ' picks is offered again.
                Cbo_4thSht.Items.Remove(AVSheet)
                Cbo_4thSht.Items.Remove(SecFld)
                Cbo_4thSht.Items.Remove(ThdFld)

                Lst_3WayFld.Items.Clear()
                Lst_SF_3_ThdFld.Items.Clear()


                ThdFld = Cbo_3WaySht.SelectedItem.ToString
                ThdTable = ThdFld
                AryThirdFldList.Clear()

                Try
                    Dim Ctnumber = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    Validation3 = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Rows.Count

                    For iColumnCnt = 1 To Ctnumber
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, iColumnCnt).value IsNot Nothing Then
                            Lst_3WayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            AryThirdFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Unable to read the headers of the selected worksheet. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception

            End Try

            ' Index -1 to 0 raises the fourth combo's handler, which stops at its placeholder
            ' check; this handler does not clear the fourth field lists.
            Cbo_4thSht.SelectedIndex = 0
            If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
                Lst_SF_3_ThdFld_SelectAll.Checked = False
            End If
            Lst_SF_3_ThdFld_SelectAll.Checked = True

        Catch ex As Exception

        End Try

    End Sub

    'To populate the fourth table column into the checkbox and list box.
    Private Sub Cbo_4thSht_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_4thSht.SelectedIndexChanged

        Try
            Try
                ' The placeholder exits before any list is cleared, so the previous fourth sheet's
                ' fields remain shown.
                If Cbo_4thSht.SelectedItem.ToString() = "--Please select worksheet--" Then
                    Exit Sub
                End If
                Lst_4thWayFld.Items.Clear()
                Lst_SF_3_FourthFld.Items.Clear()

                FourthFld = Cbo_4thSht.SelectedItem.ToString
                FourthTable = FourthFld
                AryFourthFldList.Clear()

                Try
                    ' Same last-column sum as the other handlers; Validation4 keeps this sheet's
                    ' used row count alongside Validation2 and Validation3.
                    Dim Ctnumber = Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    Validation4 = Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).UsedRange.Rows.Count

                    For iColumnCnt = 1 To Ctnumber
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).Cells(1, iColumnCnt).value IsNot Nothing Then
                            Lst_4thWayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            Lst_SF_3_FourthFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                            AryFourthFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_4thSht.SelectedItem.ToString).Cells(1, iColumnCnt).value)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Unable to read the headers of the selected worksheet. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception

            End Try

            ' Same uncheck-then-check, so the fourth Select All raises CheckedChanged for the
            ' newly loaded headers.
            If Lst_SF_3_FourthFld_SelectAll.Checked = True Then
                Lst_SF_3_FourthFld_SelectAll.Checked = False
            End If
            Lst_SF_3_FourthFld_SelectAll.Checked = True

        Catch ex As Exception

        End Try

    End Sub

End Class
