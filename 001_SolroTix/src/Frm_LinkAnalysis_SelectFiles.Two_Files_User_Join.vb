' Lets the user pick the secondary worksheet for a two-file link analysis and build join
' conditions between primary and secondary fields. Choosing a sheet fills two field lists, from
' the sheet's row-1 headers or from the OLE DB column schema. It also stores the quoted sheet name
' in setabname, which btnEquals_Click later puts into its subqueries. Each Equals click appends
' the chosen field pair to shared strings (AItem, LA_TwoFiles, LA_TwoFiles1, AItem2 to AItem7) and
' to GetCount, and Remove clears all of them together. Option Compare Text makes = string
' comparisons in this file case-insensitive, while String.Contains stays case-sensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    Private Sub cboJoinSecFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged
        Dim sheetcount As Object
        Dim SFList As New ArrayList
        Try
            If Svr_sCAAT_Active = False Then
                ' The last used column is the used range's first column plus its column count
                ' minus one: a range that starts at column 2 and spans 4 columns ends at column 5,
                ' so headers 1 to 5 are read. Errors here are swallowed and leave SFList partly or
                ' wholly empty.
                sheetcount = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count - 1
                For Col1 = 1 To sheetcount Step 1
                    ' Only non-empty row-1 cells are kept, so SFList counts the header names that
                    ' actually appear on the sheet.
                    If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, Col1).value IsNot Nothing Then
                        SFList.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, Col1).value)
                    End If
                Next Col1
            End If
        Catch ex As Exception
        End Try

        Dim SecFieldList As ArrayList
        Dim exccn As OleDbConnection
        Dim sn As DataTable
        Dim dttable As DataTable
        Try
            SecFieldList = New ArrayList
            lstJoinSecFlds.Items.Clear()
            Lst_SF_2_SecFld.Items.Clear()
            SecondaryFields.Clear()
            If Svr_sCAAT_Active = False Then
                exccn = New OleDbConnection
                sn = New DataTable
                dttable = New DataTable
                ' HDR=YES makes the first row supply the column names, which is why their count
                ' can be compared with the row-1 headers read above.
                exccn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                exccn.Open()
                'GET ALL TABLE NAMES FROM SELECTED EXCEL FILE...
                sn = exccn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                ' OLE DB names a worksheet table with a trailing $ and quotes it when the name has
                ' a space: "Sales" becomes Sales$ and "Sales Data" becomes 'Sales Data$'. This
                ' same form is used for the column lookup and inside the join subqueries.
                setabname = cboJoinSecFiles.SelectedItem
                If setabname.Contains(" ") = True Then
                    setabname = "'" & setabname & "$'"
                Else
                    setabname = setabname & "$"
                End If
                'GETING COLUMN FROM TABLE SELECTED BY USER
                dttable = exccn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                For j = 0 To dttable.Rows.Count - 1 Step 1
                    ' A column is kept only when its table is listed as type TABLE in the schema.
                    ' Doubling the quotes keeps a sheet name with an apostrophe from breaking the
                    ' Select filter.
                    If sn.Select("TABLE_NAME = '" & dttable.Rows(j)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                        ' Each DATA_TYPE group below adds the name in the same way. Columns whose
                        ' code falls in none of the groups are left out of all three lists.
                        If dttable.Rows(j)("DATA_TYPE") = 130 Or dttable.Rows(j)("DATA_TYPE") = 201 Or dttable.Rows(j)("DATA_TYPE") = 129 Or dttable.Rows(j)("DATA_TYPE") = 202 Then
                            lstJoinSecFlds.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            SecFieldList.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                        ElseIf dttable.Rows(j)("DATA_TYPE") = 3 Or dttable.Rows(j)("DATA_TYPE") = 4 Or dttable.Rows(j)("DATA_TYPE") = 2 Or dttable.Rows(j)("DATA_TYPE") = 14 Or dttable.Rows(j)("DATA_TYPE") = 5 Or dttable.Rows(j)("DATA_TYPE") = 131 Or dttable.Rows(j)("DATA_TYPE") = 16 Or dttable.Rows(j)("DATA_TYPE") = 21 Or dttable.Rows(j)("DATA_TYPE") = 19 Or dttable.Rows(j)("DATA_TYPE") = 18 Or dttable.Rows(j)("DATA_TYPE") = 17 Or dttable.Rows(j)("DATA_TYPE") = 20 Then
                            lstJoinSecFlds.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            SecFieldList.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                        ElseIf dttable.Rows(j)("DATA_TYPE") = 7 Or dttable.Rows(j)("DATA_TYPE") = 133 Or dttable.Rows(j)("DATA_TYPE") = 135 Or dttable.Rows(j)("DATA_TYPE") = 131 Then
                            lstJoinSecFlds.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            SecFieldList.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                        ElseIf dttable.Rows(j)("DATA_TYPE") = 6 Then
                            lstJoinSecFlds.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            Lst_SF_2_SecFld.Items.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                            SecFieldList.Add(dttable.Rows(j)("COLUMN_NAME").ToString)
                        End If
                    End If
                Next j
                exccn.Close()
            End If
            ' OK is enabled even when Svr_sCAAT_Active is True and nothing was loaded. In that
            ' case both counts are 0, so the branch below runs with nothing to add.
            Btn_Ok.Enabled = True
            ' When the OLE DB column count equals the number of non-empty header cells, the lists
            ' are rebuilt from the raw cell text. SecondaryFields is filled only in this branch,
            ' after it was cleared with the lists above.
            If SecFieldList.Count = SFList.Count Then
                lstJoinSecFlds.Items.Clear()
                Lst_SF_2_SecFld.Items.Clear()
                For J = 0 To SFList.Count - 1 Step 1
                    lstJoinSecFlds.Items.Add(SFList.Item(J).ToString)
                    Lst_SF_2_SecFld.Items.Add(SFList.Item(J).ToString)
                    SecondaryFields.Add(SFList.Item(J).ToString)
                Next J
            End If
        Catch ex As Exception
            Btn_Ok.Enabled = False
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' exccn stays Nothing when the OLE DB branch is skipped, so this check avoids closing
            ' a connection that was never made. Closing an OleDbConnection that is already closed
            ' does nothing.
            If exccn IsNot Nothing Then exccn.Close()
        End Try
        ' This runs even after an error, and the progress bar is always ended. False first, so
        ' that CheckedChanged is raised when the box was already checked.
        Chk_SF_2_SecFld_SelectAll.Checked = False
        Chk_SF_2_SecFld_SelectAll.Checked = True
        EndProgressBar()
    End Sub
    Private Sub btnEquals_Click(sender As Object, e As EventArgs) Handles btnEquals.Click
        ' SelectedItem is Nothing when no row is picked, and VB treats Nothing as equal to "", so
        ' an empty selection is caught here. Resetting DialogResult to None keeps the form from
        ' closing on this click.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        ' AItem keeps growing across clicks and the list is cleared before a new pair is added.
        ' The list therefore holds one entry with every pair so far, e.g. "pf.[A] = sf.[B] AND pf.[C] = sf.[D] AND ".
        'Check the condition is already exist or not
        Try
            ' A pair already in AItem is ignored, and Exit Sub leaves before the list is touched,
            ' so the existing entry stays. AItem & "" turns a Nothing AItem into an empty string.
            If CStr(AItem & "").Contains("pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND ") Then
                Exit Sub
            End If
            ' GetCount gets one primary field name for each new pair.
            GetCount.Add(lstJoinPriFlds.SelectedItem.ToString)
            lstJoinMatchingFlds.Items.Clear()
            AItem = AItem & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
            ' Check_Click is 0 only before the first pair since the last Remove. The first pair
            ' goes into LA_TwoFiles as = and into LA_TwoFiles1 as <>, and each later pair is
            ' written the other way round. For pairs A-B and then C-D, LA_TwoFiles is "pf.[A] =
            ' sf.[B] AND pf.[C] <> sf.[D] AND " and LA_TwoFiles1 is "pf.[A] <> sf.[B] AND pf.[C] =
            ' sf.[D] AND ".
            If Check_Click = 0 Then
                LA_TwoFiles = LA_TwoFiles & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
                LA_TwoFiles1 = LA_TwoFiles1 & "pf.[" & lstJoinPriFlds.SelectedItem & "] <> sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
                Check_Click = Check_Click + 1
            Else
                LA_TwoFiles = LA_TwoFiles & "pf.[" & lstJoinPriFlds.SelectedItem & "] <> sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
                LA_TwoFiles1 = LA_TwoFiles1 & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
            End If
            ' Contains is case-sensitive here despite Option Compare Text. For a primary field
            ' whose name has GSTIN, AItem2 and AItem3 are written only for the first such pair,
            ' because later ones find AItem2 already set. Each other primary field appends a NOT
            ' IN clause over tabname to AItem4, ending in " or ".
            If lstJoinPriFlds.SelectedItem.ToString.Contains("GSTIN") Then
                If AItem2 = Nothing Then
                    AItem2 = "pf.[" & lstJoinPriFlds.SelectedItem & "] Not IN (Select sf.[" & lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] sf " & "Where pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] or "
                    AItem3 = "pf.[" & lstJoinPriFlds.SelectedItem & "] Not IN (Select pf.[" & lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] pf " & "Where pf.[" & lstJoinPriFlds.SelectedItem & "] Is Not NULL"
                End If

            Else
                AItem4 = AItem4 & "pf.[" & lstJoinPriFlds.SelectedItem & "] Not In (Select sf.[" & lstJoinPriFlds.SelectedItem & "] " & "From [" & tabname & "] sf Where pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinPriFlds.SelectedItem & "] or "
            End If
            ' The secondary field follows the same rule. AItem5 and AItem6 are set once, for the
            ' first GSTIN field, and AItem7 grows by one clause per other field. AItem6 and AItem7
            ' query setabname, and AItem5 queries tabname.
            If lstJoinSecFlds.SelectedItem.ToString.Contains("GSTIN") Then
                If AItem5 = Nothing Then
                    AItem5 = "pf.[" & lstJoinSecFlds.SelectedItem & "] Not IN (Select sf.[" & lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] sf " & "Where pf.[" & lstJoinSecFlds.SelectedItem & "] = sf.[" & lstJoinPriFlds.SelectedItem & "] or "
                    AItem6 = "pf.[" & lstJoinSecFlds.SelectedItem & "] Not IN (Select pf.[" & lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] pf " & "Where pf.[" & lstJoinSecFlds.SelectedItem & "] Is Not NULL"
                End If

            Else
                AItem7 = AItem7 & "pf.[" & lstJoinSecFlds.SelectedItem & "] Not In (Select sf.[" & lstJoinSecFlds.SelectedItem & "] " & "From [" & setabname & "] sf Where pf.[" & lstJoinSecFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] or "
            End If
        Catch ex As Exception
        End Try
        ' After an exception the list may already have been cleared, so the current AItem is added
        ' back here. This line is skipped only on the empty-selection and duplicate exits.
        lstJoinMatchingFlds.Items.Add(AItem)
    End Sub
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Clearing AItem makes the next pair start a new combined entry. The other join strings
        ' and counters of every mode are cleared with the entry, which holds every pair.
        AItem = Nothing
        Try
            ' AItem was cleared above, so it is reset even when nothing is selected and only the
            ' message is shown.
            If lstJoinMatchingFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim RemoveItem As Integer
                RemoveItem = lstJoinMatchingFlds.SelectedIndex
                lstJoinMatchingFlds.Items.RemoveAt(RemoveItem)
                LA_TwoFiles = Nothing
                LA_TwoFiles1 = Nothing
                AItem1 = Nothing
                AItem2 = Nothing
                AItem3 = Nothing
                AItem4 = Nothing
                AItem5 = Nothing
                AItem6 = Nothing
                AItem7 = Nothing
                LA_ThreeFiles = Nothing
                LA_ThreeFiles1 = Nothing
                LA_GrThreeFiles = Nothing
                LA_GrThreeFiles1 = Nothing
                ' With Check_Click back at 0, the next pair again goes into LA_TwoFiles as = and
                ' into LA_TwoFiles1 as <>.
                Check_Click = 0
                Check_Click1 = 0
                Check_Click2 = 0
                GetCount.Clear()
            End If
        Catch
        End Try
    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Closing leaves the shared join strings and GetCount as they are.
        Me.Close()
    End Sub
End Class
