' Lists the column names of a chosen secondary worksheet and turns pairs of chosen primary and
' secondary fields into SQL condition text for later joins. Picking a sheet reads its header row
' through Excel interop and its columns through an OLE DB schema query, fills two field lists and
' stores the quoted sheet name in setabname. Each "=" click then appends a "pf.[x] = sf.[y] AND "
' condition to AItem and grows LA_TwoFiles, LA_TwoFiles1 and the Not IN fragments AItem2 to
' AItem7, which embed setabname and tabname, so a sheet must be picked before fields are matched.
' The three-file buttons pass their selections to LinkAnalysisShared.AddThreeFileMatch. Option
' Compare Text makes = on strings ignore case, while String.Contains calls stay case-sensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Rb_SingleWorkbook is checked, fills Auto_lstJoinSecFlds and Lst_SF_2_SecFld with the
    ''' columns of the sheet picked in Auto_cboJoinSecFiles and sets setabname, which later "="
    ''' clicks write into their subqueries; with the radio unchecked it only starts and ends the
    ''' progress bar.
    ''' </summary>
    Private Sub Auto_cboJoinSecFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Auto_cboJoinSecFiles.SelectedIndexChanged

        Try
            Call STartProgressBar()

            If Rb_SingleWorkbook.Checked = True Then
                ' SecFldArray holds the live header-row values in column order; if reading them
                ' fails, the empty Catch leaves it partly filled or empty, which only matters for
                ' the count comparison further down.
                Dim SecFldArray As New ArrayList
                Try
                    Dim UsedCols As Object
                    Dim UsedColsCount As Object
                    Dim i As Object

                    UsedCols = Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns
                    ' Column is the first used column and Count its width, so this gives the last
                    ' used column index: a used range starting at C and 4 columns wide gives 3 + 4
                    ' - 1 = 6, and the loop reads A1 to F1.
                    UsedColsCount = UsedCols.Column + UsedCols.Count - 1

                    For i = 1 To UsedColsCount
                        ' Empty header cells are skipped, so SecFldArray can be shorter than the
                        ' number of columns read.
                        If Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString).Cells(1, i).value Is Nothing Then
                        Else
                            SecFldArray.Add(Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString).Cells(1, i).value)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim cnSF As New OleDb.OleDbConnection
                Try
                    Dim SecFldArray2 As New ArrayList
                    Auto_lstJoinSecFlds.Items.Clear()
                    Lst_SF_2_SecFld.Items.Clear()

                    Dim Tbl_SF As New DataTable
                    Dim Tbl_SF_Cln As New DataTable

                    ' HDR=YES makes the first row supply the column names that the schema query
                    ' reports.
                    cnSF = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cnSF.Open()
                    ' Table list with no restrictions, used below only to check that each column's
                    ' table has TABLE_TYPE "TABLE".
                    Tbl_SF = cnSF.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    setabname = Auto_cboJoinSecFiles.SelectedItem
                    ' Sheet names with a space or a leading digit are quoted with the $ inside:
                    ' "Sales 2020" becomes 'Sales 2020$', while "Data" becomes Data$. The result
                    ' restricts the column query and is reused by the "=" handlers.
                    If setabname.Contains(" ") = True OrElse Char.IsDigit(setabname(0)) Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If

                    ' The third restriction is TABLE_NAME, so only the selected sheet's columns
                    ' come back.
                    Tbl_SF_Cln = cnSF.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns,
                                                                      New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim tbcl_Sf As Integer
                    For tbcl_Sf = 0 To Tbl_SF_Cln.Rows.Count - 1
                        Dim i As Integer
                        ' Linear search for the column's table; when nothing matches, the For loop
                        ' leaves i at Rows.Count, which the check below tests before indexing.
                        For i = 0 To Tbl_SF.Rows.Count - 1
                            If Tbl_SF.Rows(i)("TABLE_NAME").ToString() = Tbl_SF_Cln.Rows(tbcl_Sf)("TABLE_NAME").ToString() Then Exit For
                        Next
                        If i < Tbl_SF.Rows.Count AndAlso Tbl_SF.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then

                            ' Every listed branch does the same thing, adding the column name to
                            ' both list boxes and to SecFldArray2; a column whose DATA_TYPE
                            ' matches no Case is left out of all three.
                            Select Case Tbl_SF_Cln.Rows(tbcl_Sf)("DATA_TYPE")
                                Case 130, 201, 129, 202
                                    Auto_lstJoinSecFlds.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    Lst_SF_2_SecFld.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    SecFldArray2.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)

                                Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                    Auto_lstJoinSecFlds.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    Lst_SF_2_SecFld.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    SecFldArray2.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)

                                Case 7, 133, 135, 131
                                    Auto_lstJoinSecFlds.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    Lst_SF_2_SecFld.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    SecFldArray2.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)

                                Case 6

                                    Auto_lstJoinSecFlds.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    Lst_SF_2_SecFld.Items.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                                    SecFldArray2.Add(Tbl_SF_Cln.Rows(tbcl_Sf)("COLUMN_NAME").ToString)
                            End Select
                        End If
                    Next
                    cnSF.Close()
                    ' Ok is enabled once the schema read finishes, even if no column was listed.
                    Btn_Ok.Enabled = True

                    ' When the schema and header-row counts agree, both lists are refilled from
                    ' the header cells so they follow the worksheet's column order; any difference
                    ' in count keeps the schema names.
                    If SecFldArray2.Count = SecFldArray.Count Then

                        Auto_lstJoinSecFlds.Items.Clear()
                        Lst_SF_2_SecFld.Items.Clear()

                        Dim NFlds As Integer
                        For NFlds = 0 To SecFldArray.Count - 1
                            Auto_lstJoinSecFlds.Items.Add(SecFldArray(NFlds).ToString)
                            Lst_SF_2_SecFld.Items.Add(SecFldArray(NFlds).ToString)
                        Next
                    End If
                Catch ex As Exception
                    ' Errors opening the provider or reading the schema are shown, and the lists
                    ' stay cleared or partly filled.
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Finally
                    ' Runs on every path; closing an already closed OleDbConnection does not
                    ' throw, so the earlier Close does no harm.
                    cnSF.Close()
                End Try
            End If

        Catch ex As Exception
            ' The error path ends the progress bar here and again after End Try.
            Call EndProgressBar()
        End Try
        Call EndProgressBar()
    End Sub

    ''' <summary>
    ''' Adds one primary/secondary field pair to the join conditions; a failed check sets
    ''' DialogResult to None so the click does not close the dialog.
    ''' </summary>
    Private Sub btnEquals_Click(sender As Object, e As EventArgs) Handles btnEquals.Click

        ' With nothing selected, SelectedItem is Nothing, which VB's = treats as equal to "", so
        ' an empty selection shows the message.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        For CtrlWhile As Integer = 0 To lstJoinMatchingFlds.Items.Count - 1
            Try
                ' The matching list holds one entry, the whole AItem ending in " AND "; prefixing
                ' " AND " lets the first pair be found too. With AItem "pf.[A] = sf.[B] AND pf.[C]
                ' = sf.[D] AND ", picking A and B again finds " AND pf.[A] = sf.[B] AND " and
                ' leaves every string unchanged. Contains is case-sensitive despite Option Compare
                ' Text.
                If (" AND " & lstJoinMatchingFlds.Items.Item(CtrlWhile).ToString).Contains(" AND pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND ") Then
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        Next

        ' The list is rebuilt with a single entry holding the full AItem.
        lstJoinMatchingFlds.Items.Clear()
        AItem = AItem & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "

        ' Check_Click only moves from 0 to 1, so only the first pair is written as = in
        ' LA_TwoFiles and <> in LA_TwoFiles1, and each later pair is reversed. Pairs A/B then C/D
        ' give LA_TwoFiles "pf.[A] = sf.[B] AND pf.[C] <> sf.[D] AND " and LA_TwoFiles1 the mirror
        ' image.
        If Check_Click = 0 Then
            LA_TwoFiles = LA_TwoFiles & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
            LA_TwoFiles1 = LA_TwoFiles1 & "pf.[" & lstJoinPriFlds.SelectedItem & "] <> sf.[" & lstJoinSecFlds.SelectedItem & "] AND "

            Check_Click = Check_Click + 1
        Else
            LA_TwoFiles = LA_TwoFiles & "pf.[" & lstJoinPriFlds.SelectedItem & "] <> sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
            LA_TwoFiles1 = LA_TwoFiles1 & "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "

        End If


        ' A primary field whose name contains "GSTIN" (case-sensitive) sets AItem2 and AItem3 only
        ' while AItem2 is Nothing, so later GSTIN pairs leave them as they are; any other primary
        ' field appends one more fragment to AItem4. setabname and tabname are written into the
        ' subqueries as they stand, so they must already hold sheet names.
        If lstJoinPriFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
            If AItem2 = Nothing Then
                AItem2 = "pf.[" & lstJoinPriFlds.SelectedItem & "] Not IN (Select sf.[" & lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] sf " &
                    "Where pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] or "
                AItem3 = "pf.[" & lstJoinPriFlds.SelectedItem & "] Not IN (Select pf.[" & lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] pf " &
                             "Where pf.[" & lstJoinPriFlds.SelectedItem & "] Is Not NULL"
            End If
        Else
            AItem4 = AItem4 & "pf.[" & lstJoinPriFlds.SelectedItem & "] Not In (Select sf.[" & lstJoinPriFlds.SelectedItem & "] " &
                                    "From [" & tabname & "] sf Where pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinPriFlds.SelectedItem & "] or "
        End If

        ' Same rule for the secondary field: AItem5 and AItem6 are set once, AItem7 grows with
        ' each non-GSTIN field, and each growing fragment ends in " or " so the next one can
        ' follow.
        If lstJoinSecFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
            If AItem5 = Nothing Then
                AItem5 = "pf.[" & lstJoinSecFlds.SelectedItem & "] Not IN (Select sf.[" & lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] sf " &
                    "Where pf.[" & lstJoinSecFlds.SelectedItem & "] = sf.[" & lstJoinPriFlds.SelectedItem & "] or "
                AItem6 = "pf.[" & lstJoinSecFlds.SelectedItem & "] Not IN (Select pf.[" & lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] pf " &
                             "Where pf.[" & lstJoinSecFlds.SelectedItem & "] Is Not NULL"
            End If
        Else
            AItem7 = AItem7 & "pf.[" & lstJoinSecFlds.SelectedItem & "] Not In (Select sf.[" & lstJoinSecFlds.SelectedItem & "] " &
                                    "From [" & setabname & "] sf Where pf.[" & lstJoinSecFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] or "
        End If

        lstJoinMatchingFlds.Items.Add(AItem)
    End Sub


    ''' <summary>
    ''' "=" of the three-file match: the fields picked in the primary, secondary and third lists
    ''' become one more matching condition (LinkAnalysisShared.AddThreeFileMatch).
    ''' </summary>
    Private Sub Btn_Equal1_Click(sender As Object, e As EventArgs) Handles Btn_Equal1.Click
        ' A False result keeps the dialog open; lstJoinMatchingFlds is the same list the two-file
        ' handlers rebuild.
        If Not LinkAnalysisShared.AddThreeFileMatch(Lst_PriFld.SelectedItem, Lst_SecFld.SelectedItem, Lst_3WayFld.SelectedItem,
                                                    Cbo_SecSht.SelectedItem, Cbo_3WaySht.SelectedItem, Check_Click1, lstJoinMatchingFlds) Then
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Same call as Btn_Equal1 but fed from the _Auto lists and sheet combos; both buttons share
    ''' Check_Click1 and lstJoinMatchingFlds.
    ''' </summary>
    Private Sub Btn_Equal1_Auto_Click(sender As Object, e As EventArgs) Handles Btn_Equal1_Auto.Click
        If Not LinkAnalysisShared.AddThreeFileMatch(Lst_PriFld_Auto.SelectedItem, Lst_SecFld_Auto.SelectedItem, Lst_3WayFld_Auto.SelectedItem,
                                                    Cbo_SecSht_Auto.SelectedItem, Cbo_3WaySht_Auto.SelectedItem, Check_Click1, lstJoinMatchingFlds) Then
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    ' The two-file auto match, as Frm_LinkAnalysis_SelectFiles has it.
    Private Sub Auto_btnEquals_Click(sender As Object, e As EventArgs) Handles Auto_btnEquals.Click

        ' The primary field is recorded in GetCount before any check; only the duplicate branch
        ' below removes it again, so a rejected or mismatched click leaves its entry in place.
        If Auto_lstJoinPriFlds.SelectedItem IsNot Nothing Then
            GetCount.Add(Auto_lstJoinPriFlds.SelectedItem.ToString)
        End If



        If Auto_lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Return
        End If

        If Auto_lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Return
        End If

        ' Any exception inside this block is swallowed and control falls through to the rebuild at
        ' the end, so the list then shows whatever AItem holds.
        Try

            ' Auto matching needs the two field names to be equal; under Option Compare Text case
            ' is ignored, so "Invoice No" pairs with "INVOICE NO".
            If Auto_lstJoinPriFlds.SelectedItem = Auto_lstJoinSecFlds.SelectedItem Then

                For i As Integer = 0 To lstJoinMatchingFlds.Items.Count - 1
                    Try

                        ' Unlike btnEquals_Click, the list is not cleared until the end, so
                        ' returning here leaves it untouched.
                        If (" AND " & lstJoinMatchingFlds.Items.Item(i).ToString).Contains(" AND pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND ") Then
                            ' The pair is already matched: its entry in GetCount goes again.
                            GetCount.RemoveAt(GetCount.Count - 1)
                            Return
                        End If
                    Catch ex As Exception


                    End Try

                Next

                AItem = AItem & "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                ' Shares Check_Click with btnEquals_Click, so the first pair added by either
                ' handler is the one written with = into LA_TwoFiles.
                If Check_Click = 0 Then


                    LA_TwoFiles = LA_TwoFiles + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    LA_TwoFiles1 = LA_TwoFiles1 + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    Check_Click = Check_Click + 1
                Else
                    LA_TwoFiles = LA_TwoFiles + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    LA_TwoFiles1 = LA_TwoFiles1 + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                End If

                If Auto_lstJoinPriFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
                    If AItem2 = Nothing Then
                        AItem2 = "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not IN (Select sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] sf " & "Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] or "
                        AItem3 = "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not IN (Select pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] pf " & "Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Is Not NULL"
                    End If
                Else
                    ' The non-GSTIN primary fragment here subqueries setabname, and the secondary
                    ' one below uses tabname.
                    AItem4 = AItem4 & "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not In (Select sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] " & "From [" & setabname & "] sf Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] or "
                End If

                If Auto_lstJoinSecFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
                    If AItem5 = Nothing Then
                        AItem5 = "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not IN (Select sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] sf " & "Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] = sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] or "
                        AItem6 = "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not IN (Select pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] pf " & "Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Is Not NULL"
                    End If
                Else
                    AItem7 = AItem7 & "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not In (Select sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] " & "From [" & tabname & "] sf Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] or "
                End If

            Else

                ' A name mismatch returns before the final rebuild, so the matching list keeps its
                ' previous entry.
                MessageBox.Show("Selected column not matched, Please select matched column and perform this.")
                Return
            End If

        Catch ex As Exception

        End Try

        ' Reached after a successful add or a swallowed exception; the list always ends with
        ' exactly one entry, the full AItem.
        lstJoinMatchingFlds.Items.Clear()
        lstJoinMatchingFlds.Items.Add(AItem)

    End Sub
End Class
