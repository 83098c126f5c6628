' Runs the automatic two-sheet join mode of the link-analysis selection form. Choosing Auto clears
' all shared condition strings and fills the primary side. Choosing a secondary sheet loads its
' fields and sets setabname. Each "=" click then adds SQL condition fragments built from tabname
' and setabname, so the secondary sheet has to be chosen before pairs are added. The three-sheet
' "=" buttons hand their picks to LinkAnalysisShared.AddThreeFileMatch. Option Compare Text makes
' every "=" between strings here ignore case, but String.Contains still matches case exactly.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

#Region "Join"

    ''' <summary>
    ''' Does its work only when Auto becomes checked; the ElseIf branch just swaps group visibility.
    ''' </summary>
    Private Sub Rb_2_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_2_Auto.CheckedChanged
        If Rb_2_Auto.Checked = True Then

            Grp_2_User.Visible = False
            Grp_2_Auto.Visible = True
            Try
                ' Every fragment and counter starts over, so pairs from an earlier session never
                ' carry into the new join; Check_Click at 0 makes the next accepted pair count as
                ' the first.
                AItem = Nothing
                AItem1 = Nothing
                AItem2 = Nothing
                AItem3 = Nothing
                AItem4 = Nothing
                AItem5 = Nothing
                AItem6 = Nothing
                AItem7 = Nothing
                LA_TwoFiles = Nothing
                LA_TwoFiles1 = Nothing
                Check_Click = 0
                GetCount.Clear()
                lstJoinMatchingFlds.Items.Clear()

                AryJoinWorkSheets.Clear()
                Stylize(Me)

                Auto_cboJoinPriFiles.Items.Clear()
                Auto_cboJoinSecFiles.Items.Clear()


                ' Get the selected file:'
                Dim SelectedFile As String = Nothing
                ' When Svr_sCAAT_Active is True, SelectedFile stays Nothing and no sheets are
                ' listed, so both combos stay empty.
                If Svr_sCAAT_Active = False Then
                    SelectedFile = tabname
                    ' Strips the OLE DB sheet decoration, e.g. "'My Sheet$'" becomes "My Sheet".
                    SelectedFile = SelectedFile.Replace("$", "")
                    SelectedFile = SelectedFile.Replace("'", "")
                End If
                ' Fill Primary File Combo Box with Selected Role File only
                If SelectedFile IsNot Nothing Then
                    Auto_cboJoinPriFiles.Items.Add(SelectedFile)
                    Auto_cboJoinPriFiles.Focus()
                    ' The combo holds only this one entry, so index 0 selects it.
                    Auto_cboJoinPriFiles.SelectedIndex = 0
                End If


                Auto_lstJoinPriFlds.Items.Clear()

                Lst_SF_2_PriFld.Items.Clear()
                ' The ordered field list is used only when it holds as many entries as the full
                ' list; otherwise the full list is shown instead.
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        Auto_lstJoinPriFlds.Items.Add(gCFOrderFields(i))
                        Lst_SF_2_PriFld.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        Auto_lstJoinPriFlds.Items.Add(gCFAllFields(i))
                        Lst_SF_2_PriFld.Items.Add(gCFAllFields(i))
                    Next
                End If

                '' Get the names of the available worksheets(sheets) and Fill Secondary File Combo Box with Remaining Role Files Except Selected Role File Because It is Shown In First Combo Box
                If Svr_sCAAT_Active = False Then
                    For i As Integer = 0 To AvailableSheets.Count - 1
                        Dim RoleSheetname As String = AvailableSheets(i)
                        RoleSheetname = RoleSheetname.Replace("$", "")
                        RoleSheetname = RoleSheetname.Replace("'", "")
                        Auto_cboJoinSecFiles.Items.Add(RoleSheetname)
                    Next
                End If
                ' Keeps the primary sheet out of the secondary choices; if AVSheet is not in the
                ' list, nothing is removed.
                Auto_cboJoinSecFiles.Items.Remove(AVSheet)

            Catch ex As Exception
            End Try
        ElseIf Rb_2_User.Checked = True Then
            Grp_2_User.Visible = True
            Grp_2_Auto.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switching modes raises both radio handlers; this one only swaps visibility, so conditions
    ''' built in Auto survive until Auto is checked again.
    ''' </summary>
    Private Sub Rb_2_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_2_User.CheckedChanged
        If Rb_2_User.Checked = True Then
            Grp_2_User.Visible = True
            Grp_2_Auto.Visible = False
        ElseIf Rb_2_Auto.Checked = True Then
            Grp_2_User.Visible = False
            Grp_2_Auto.Visible = True
        End If
    End Sub

    Private Sub Auto_btnEquals_Click(sender As Object, e As EventArgs) Handles Auto_btnEquals.Click

        ' With no selection SelectedItem is Nothing, and Nothing = "" is True in VB, so this
        ' catches an empty pick; DialogResult None keeps the dialog open.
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

        Try

            ' Both sides must name the same field, ignoring case, e.g. "GSTIN" and "gstin" pass,
            ' "GSTIN" and "PAN" are rejected.
            If Auto_lstJoinPriFlds.SelectedItem = Auto_lstJoinSecFlds.SelectedItem Then

                ' AItem accumulates every accepted pair, so the single list entry added at the end
                ' shows all conditions so far; a pair it already holds is not added again.
                If CStr(AItem & "").Contains("pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND ") Then
                    ' A duplicate pair returns before any string or the list changes.
                    Return
                End If
                ' GetCount gets one primary field name for each accepted pair.
                GetCount.Add(Auto_lstJoinPriFlds.SelectedItem.ToString)

                AItem = AItem & "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                ' The first pair goes in as "=" to LA_TwoFiles and "<>" to LA_TwoFiles1; every
                ' later pair is reversed. Pairs A then B give LA_TwoFiles "pf.[A] = sf.[A] AND
                ' pf.[B] <> sf.[B] AND " and LA_TwoFiles1 "pf.[A] <> sf.[A] AND pf.[B] = sf.[B]
                ' AND ".
                If Check_Click = 0 Then


                    LA_TwoFiles = LA_TwoFiles + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    LA_TwoFiles1 = LA_TwoFiles1 + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    Check_Click = Check_Click + 1
                Else
                    LA_TwoFiles = LA_TwoFiles + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                    LA_TwoFiles1 = LA_TwoFiles1 + "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "

                End If

                ' Contains is case-sensitive here, so "gstin" goes to the AItem4 branch. Only the
                ' first GSTIN pair builds AItem2 and AItem3; later ones leave them unchanged.
                If Auto_lstJoinPriFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
                    If AItem2 = Nothing Then
                        ' The subquery reads the secondary sheet through setabname, which is set
                        ' when a secondary sheet is chosen.
                        AItem2 = "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not IN (Select sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] sf " & "Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] or "
                        AItem3 = "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not IN (Select pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] pf " & "Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Is Not NULL"
                    End If
                Else
                    ' Adds one " or "-ended fragment per non-GSTIN pair, using the primary name on
                    ' both sides, which works because the names already matched.
                    AItem4 = AItem4 & "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] Not In (Select sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] " & "From [" & setabname & "] sf Where pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] or "
                End If

                ' Mirrors the block above with the roles swapped: the secondary field is tested
                ' against subqueries over tabname.
                If Auto_lstJoinSecFlds.SelectedItem.ToString.Contains("GSTIN") = True Then
                    If AItem5 = Nothing Then
                        AItem5 = "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not IN (Select sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] From [" & tabname & "] sf " & "Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] = sf.[" & Auto_lstJoinPriFlds.SelectedItem & "] or "
                        AItem6 = "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not IN (Select pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] From [" & setabname & "] pf " & "Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Is Not NULL"
                    End If
                Else
                    AItem7 = AItem7 & "pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] Not In (Select sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] " & "From [" & tabname & "] sf Where pf.[" & Auto_lstJoinSecFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] or "
                End If

            Else

                ' A mismatched pair adds nothing to any string.
                MessageBox.Show("Selected column not matched, Please select matched column and perform this.")
                Return
            End If

        Catch ex As Exception

        End Try

        '--Below statement removes the items that are added in listbox
        lstJoinMatchingFlds.Items.Clear()
        ' The list always shows one entry, the whole accumulated AItem.
        lstJoinMatchingFlds.Items.Add(AItem)

    End Sub


    ''' <summary>
    ''' Loads the chosen sheet's fields in two ways, from the worksheet's header row and from the
    ''' OLE DB column schema, and keeps the header text when both give the same count.
    ''' </summary>
    Private Sub Auto_cboJoinSecFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Auto_cboJoinSecFiles.SelectedIndexChanged
        Try
            STartProgressBar()

            Dim TempList As New ArrayList()
            Try
                If Svr_sCAAT_Active = False Then
                    ' Runs to the last used column, e.g. a UsedRange starting at column 3 with 4
                    ' columns gives columns 1 to 6.
                    For i As Object = 1 To Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Columns.Count() - 1
                        ' Blank header cells are skipped, so TempList counts only non-empty
                        ' headers.
                        If Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                            TempList.Add(Globals.ThisAddIn.Application.Worksheets(Auto_cboJoinSecFiles.SelectedItem.ToString()).Cells(1, i).value)
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Dim cn As OleDbConnection = Nothing
            Try
                Dim flag1 As Boolean
                Dim SecField As New ArrayList
                Auto_lstJoinSecFlds.Items.Clear()

                Lst_SF_2_SecFld.Items.Clear()
                SecondaryFields.Clear()
                If Svr_sCAAT_Active = False Then
                    Dim schemaTable As New DataTable()
                    Dim schemaTable1 As New DataTable()
                    ' HDR=YES makes OLE DB take row 1 as column names, the same row read into
                    ' TempList.
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cn.Open()
                    '--Creating connecting to extract Table Names
                    schemaTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    ' setabname is kept for the subqueries built by the "=" button.
                    setabname = Auto_cboJoinSecFiles.SelectedItem

                    ' OLE DB sheet naming: "Sales Data" becomes "'Sales Data$'", "Sales" becomes
                    ' "Sales$".
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If


                    ' The restriction array limits the column rows to the chosen sheet.
                    schemaTable1 = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    For i As Integer = 0 To schemaTable1.Rows.Count - 1
                        ' Single quotes are doubled for the DataTable.Select filter; only rows
                        ' whose table is listed with type TABLE are kept.
                        If schemaTable.Select("TABLE_NAME = '" & schemaTable1.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                            Dim BADataType = schemaTable1.Rows(i)("DATA_TYPE")

                            ' The four nested checks each add the column the same way, so a column
                            ' whose DATA_TYPE is in any of the lists is kept and any other is
                            ' skipped.
                            flag1 = If(BADataType = 130 OrElse BADataType = 201 OrElse BADataType = 129 OrElse BADataType = 202, True, False)
                            If flag1 Then

                                Auto_lstJoinSecFlds.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())

                                Lst_SF_2_SecFld.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())

                                SecField.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                            Else
                                flag1 = If(BADataType = 3 OrElse BADataType = 4 OrElse BADataType = 2 OrElse BADataType = 14 OrElse BADataType = 5 OrElse BADataType = 131 OrElse BADataType = 16 OrElse BADataType = 21 OrElse BADataType = 19 OrElse BADataType = 18 OrElse BADataType = 17 OrElse BADataType = 20, True, False)
                                If flag1 Then

                                    Auto_lstJoinSecFlds.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())

                                    Lst_SF_2_SecFld.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())

                                    SecField.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())

                                Else
                                    flag1 = If(BADataType = 7 OrElse BADataType = 133 OrElse BADataType = 135 OrElse BADataType = 131, True, False)
                                    If flag1 Then
                                        Auto_lstJoinSecFlds.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                                        Lst_SF_2_SecFld.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                                        SecField.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())


                                    Else
                                        flag1 = BADataType = 6
                                        If flag1 Then
                                            Auto_lstJoinSecFlds.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                                            Lst_SF_2_SecFld.Items.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                                            SecField.Add(schemaTable1.Rows(i)("COLUMN_NAME").ToString())
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    cn.Close()
                End If

                ' OK is enabled even when no fields were found.
                Btn_Ok.Enabled = True

                ' When the counts agree, the schema names are replaced by header text in sheet
                ' order. SecondaryFields is filled only here and stays empty when the counts
                ' differ. With Svr_sCAAT_Active both counts are 0, so this block adds nothing.
                If SecField.Count = TempList.Count Then

                    Auto_lstJoinSecFlds.Items.Clear()
                    Lst_SF_2_SecFld.Items.Clear()
                    For q = 0 To TempList.Count - 1
                        Auto_lstJoinSecFlds.Items.Add(TempList.Item(q).ToString())
                        Lst_SF_2_SecFld.Items.Add(TempList.Item(q).ToString())

                        ' SecondaryFields is cleared with the lists above, so it holds only the
                        ' chosen sheet's fields.
                        SecondaryFields.Add(TempList.Item(q).ToString())
                    Next

                End If


            Catch ex As Exception
                ' A failure leaves OK disabled until a sheet loads without error.
                Btn_Ok.Enabled = False
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Also closes the connection when an error skipped the Close inside the Try.
                If cn IsNot Nothing Then cn.Close()
            End Try


        Catch ex As Exception
            ' The progress bar is ended again below, so it also ends on the normal path.
            EndProgressBar()
        End Try
        ' Starts with every secondary column checked once the lists are refilled; False first, so
        ' that CheckedChanged is raised when the box was already checked.
        Chk_SF_2_SecFld_SelectAll.Checked = False
        Chk_SF_2_SecFld_SelectAll.Checked = True
        EndProgressBar()
    End Sub


#End Region

    ''' <summary>
    ''' "=" of the three-file match: the fields picked in the primary, secondary and third lists
    ''' become one more matching condition (LinkAnalysisShared.AddThreeFileMatch).
    ''' </summary>
    Private Sub Btn_Equal1_Click(sender As Object, e As EventArgs) Handles Btn_Equal1.Click
        ' When AddThreeFileMatch returns False, DialogResult None keeps the form open.
        If Not LinkAnalysisShared.AddThreeFileMatch(Lst_PriFld.SelectedItem, Lst_SecFld.SelectedItem, Lst_3WayFld.SelectedItem,
                                                    Cbo_SecSht.SelectedItem, Cbo_3WaySht.SelectedItem, Check_Click1, lstJoinMatchingFlds) Then
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    Private Sub Btn_Equal1_Auto_Click(sender As Object, e As EventArgs) Handles Btn_Equal1_Auto.Click
        ' Same as Btn_Equal1_Click, using the Auto-mode lists and sheet combos.
        If Not LinkAnalysisShared.AddThreeFileMatch(Lst_PriFld_Auto.SelectedItem, Lst_SecFld_Auto.SelectedItem, Lst_3WayFld_Auto.SelectedItem,
                                                    Cbo_SecSht_Auto.SelectedItem, Cbo_3WaySht_Auto.SelectedItem, Check_Click1, lstJoinMatchingFlds) Then
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    ' The select-all boxes of the two-file field lists, as Frm_LinkAnalysis has them.
    Private Sub Chk_SF_2_PriFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SF_2_PriFld_SelectAll.CheckedChanged
        ' Checking the box selects every field in the list; unchecking clears all selections.
        If Chk_SF_2_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_2_PriFld)
        Else
            UnSelectAll(Lst_SF_2_PriFld)
        End If
    End Sub
    Private Sub Chk_SF_2_SecFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SF_2_SecFld_SelectAll.CheckedChanged
        If Chk_SF_2_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_2_SecFld)
        Else
            UnSelectAll(Lst_SF_2_SecFld)
        End If
    End Sub
End Class
