' Handles worksheet choices for a three-way link analysis through two parallel sets of controls,
' one with an "_Auto" suffix and one without. Picking the second worksheet rebuilds the
' third-worksheet combo from AvailableSheets, leaving out AVSheet and the chosen sheet, and stores
' the choice in SecFld. It then lists that sheet's row-1 headers. Picking the third worksheet
' stores its name in ThdFld and ThdTable and lists its headers the same way. Both sets write into
' the shared Lst_SF_3_SecFld and Lst_SF_3_ThdFld lists, so whichever set fired last decides their
' contents.
Option Compare Text

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form


    Private Sub Cbo_SecSht_Auto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht_Auto.SelectedIndexChanged
        Try
            ' Option Compare Text makes this placeholder check case-insensitive. Choosing the
            ' placeholder leaves the third-worksheet combo as it was.
            If Cbo_SecSht_Auto.SelectedItem.ToString = "--Please select worksheet--" Then
            Else
                Cbo_3WaySht_Auto.Items.Clear()
                Cbo_3WaySht_Auto.Items.Add("--Please select worksheet--")
                SecFld = Cbo_SecSht_Auto.SelectedItem.ToString

                For i = 0 To AvailableSheets.Count - 1
                    Dim TmpSht As String = AvailableSheets.Item(i)
                    ' Strips sheet-name decoration, so an entry such as 'My Data$' is shown as My
                    ' Data. This plain form is what the Remove calls below match against.
                    TmpSht = TmpSht.Replace("$", "")
                    TmpSht = TmpSht.Replace("'", "")

                    Cbo_3WaySht_Auto.Items.Add(TmpSht)
                Next

                ' Removing AVSheet and the second sheet keeps the three picks distinct. Remove
                ' does nothing when the name is not in the list.
                Cbo_3WaySht_Auto.Items.Remove(AVSheet)
                Cbo_3WaySht_Auto.Items.Remove(SecFld)

            End If
        Catch ex As Exception

        End Try


        ' This sits outside the Try, so it runs even if the rebuild failed. The combo was just
        ' cleared, so moving to index 0 fires Cbo_3WaySht_Auto_SelectedIndexChanged with the
        ' placeholder selected.
        Cbo_3WaySht_Auto.SelectedIndex = 0   ' Setting the default - This will prevent the combo being blank

        Try
            Dim SelIndex As String = Nothing
            Lst_SecFld_Auto.Items.Clear()
            Lst_SF_3_SecFld.Items.Clear()
            SelIndex = Cbo_SecSht_Auto.SelectedItem.ToString
            Try
                Dim j
                ' The upper bound is the last used column. For a used range of C1:F10 it is 3 + 4
                ' - 1 = 6, so columns 1 to 6 are scanned. Empty columns A and B are dropped by the
                ' Nothing check.
                For j = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).UsedRange.Columns.Count() - 1     'LastColumn
                    ' Only row 1 is read as headers. Each non-empty header goes into both lists,
                    ' so the two lists stay in the same order.
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).Cells(1, j).value Is Nothing Then
                    Else
                        Lst_SecFld_Auto.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).Cells(1, j).value)

                        Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).Cells(1, j).value)
                    End If

                Next j
            Catch ex As Exception
                ' The error is only kept in a local, so a failure partway through leaves the lists
                ' partly filled and shows no message.
                Dim tj As Exception = ex
            End Try

        Catch exxx As Exception
            Dim das As Exception = exxx
        End Try

    End Sub

    ''' <summary>
    ''' Runs whenever the third-worksheet combo changes, including the reset made by the
    ''' second-sheet handler.
    ''' </summary>
    Private Sub Cbo_3WaySht_Auto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_3WaySht_Auto.SelectedIndexChanged
        Try
            Lst_3WayFld_Auto.Items.Clear()
            Lst_SF_3_ThdFld.Items.Clear()
            ' ThdFld and ThdTable get the same sheet name, which may be the placeholder right
            ' after a reset.
            ThdFld = Cbo_3WaySht_Auto.SelectedItem.ToString
            ThdTable = ThdFld

            Try
                Dim j
                ' Uses the same last-used-column bound as the second-sheet handler.
                For j = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).UsedRange.Columns.Count() - 1     'LastColumn
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).Cells(1, j).value Is Nothing Then
                    Else
                        Lst_3WayFld_Auto.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).Cells(1, j).value)

                        Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).Cells(1, j).value)
                    End If

                Next j
            Catch ex As Exception
                Dim innerError As Exception = ex
            End Try

        Catch exx As Exception
            Dim outerError As Exception = exx
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Auto handler for the plain controls. It clears and refills the same
    ''' Lst_SF_3_SecFld list, replacing whatever the Auto set put there.
    ''' </summary>
    Private Sub Cbo_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht.SelectedIndexChanged
        Try
            If Cbo_SecSht.SelectedItem.ToString = "--Please select worksheet--" Then
            Else
                Cbo_3WaySht.Items.Clear()
                Cbo_3WaySht.Items.Add("--Please select worksheet--")
                SecFld = Cbo_SecSht.SelectedItem.ToString

                For i = 0 To AvailableSheets.Count - 1
                    Dim TmpSht As String = AvailableSheets.Item(i)
                    TmpSht = TmpSht.Replace("$", "")
                    TmpSht = TmpSht.Replace("'", "")

                    Cbo_3WaySht.Items.Add(TmpSht)
                Next

                Cbo_3WaySht.Items.Remove(AVSheet)
                Cbo_3WaySht.Items.Remove(SecFld)

            End If
        Catch ex As Exception

        End Try

        ' This also fires Cbo_3WaySht_SelectedIndexChanged at once, which resets ThdFld and
        ' ThdTable.
        Cbo_3WaySht.SelectedIndex = 0   ' Setting the default - This will prevent the combo being blank

        Try
            Dim SelIndex As String = Nothing
            Lst_SecFld.Items.Clear()
            Lst_SF_3_SecFld.Items.Clear()
            SelIndex = Cbo_SecSht.SelectedItem.ToString
            Try
                Dim j
                ' Scans columns 1 through the last used column, as in the Auto version.
                For j = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Columns.Count() - 1     'LastColumn
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, j).value Is Nothing Then
                    Else
                        Lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, j).value)

                        Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, j).value)
                    End If

                Next j
            Catch ex As Exception
                Dim tj As Exception = ex
            End Try

        Catch exxx As Exception
            Dim das As Exception = exxx
        End Try

    End Sub

    ''' <summary>
    ''' Writes into Lst_SF_3_ThdFld, which the Auto third-sheet handler also fills.
    ''' </summary>
    Private Sub Cbo_3WaySht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_3WaySht.SelectedIndexChanged
        Try
            Lst_3WayFld.Items.Clear()
            Lst_SF_3_ThdFld.Items.Clear()
            ThdFld = Cbo_3WaySht.SelectedItem.ToString
            ThdTable = ThdFld

            Try
                Dim j
                ' Reads row-1 headers up to the last used column, skipping empty cells.
                For j = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Columns.Count() - 1     'LastColumn
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, j).value Is Nothing Then
                    Else
                        Lst_3WayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, j).value)

                        Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, j).value)
                    End If

                Next j
            Catch ex As Exception
                Dim innerError As Exception = ex
            End Try

        Catch exx As Exception
            Dim outerError As Exception = exx
        End Try

    End Sub

End Class
