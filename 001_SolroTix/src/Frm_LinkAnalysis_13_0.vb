' Event handlers for the link-analysis form switch which option panels are visible and fill the
' sheet and field lists each panel needs. They draw on shared state: the primary sheet name in
' tabname, the field lists gCFAllFields and gCFOrderFields, and the workbook sheet names in
' AvailableSheets and AVSheet. RelSecFlds opens the workbook through OLE DB and returns the type
' label of a named column on the chosen secondary sheet. Option Compare Text makes the "=" string
' comparisons in this file, such as the column match in RelSecFlds, ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.DataTable
Imports System.Data
Imports System.Linq
Imports System.Math
Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows either the user-defined or the automatic two-file panel; Rb_2_Auto_CheckedChanged
    ''' mirrors this and also loads the automatic panel's lists.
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

    ''' <summary>
    ''' The panel is shown before the Try, so if a later step throws, the panel is visible but its
    ''' lists may be only partly filled.
    ''' </summary>
    Private Sub Rb_2_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_2_Auto.CheckedChanged
        If Rb_2_Auto.Checked = True Then
            Grp_2_User.Visible = False
            Grp_2_Auto.Visible = True
            Try
                AItem = Nothing
                AItem1 = Nothing
                AItem2 = Nothing
                AItem3 = Nothing
                AItem4 = Nothing
                AItem5 = Nothing
                AItem6 = Nothing
                ' Clearing the join worksheet list ensures each switch to automatic mode starts
                ' from an empty selection.
                AryJoinWorkSheets.Clear()
                Stylize(Me)
                Auto_cboJoinPriFiles.Items.Clear()
                Auto_cboJoinSecFiles.Items.Clear()
                Dim setabname As String = tabname
                ' Sheet names arrive in OLE DB form, so "'Sales Data$'" is shown as "Sales Data"
                ' once the dollar sign and quotes are removed.
                setabname = setabname.Replace("$", "")
                setabname = setabname.Replace("'", "")
                Auto_cboJoinPriFiles.Items.Add(setabname)

                Auto_cboJoinPriFiles.Focus()
                ' The primary combo holds only this one item, so index 0 selects it; if tabname is
                ' Nothing, the Replace call throws first and the catch leaves the combo empty.
                Auto_cboJoinPriFiles.SelectedIndex = 0

                Auto_lstJoinPriFlds.Items.Clear()
                Lst_SF_2_PriFld.Items.Clear()

                ' The ordered field list is used only when it has as many entries as the full
                ' list; otherwise the full list is used.
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        Auto_lstJoinPriFlds.Items.Add(gCFOrderFields(i))
                        Lst_SF_2_PriFld.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For j As Integer = 0 To gCFAllFields.Count - 1
                        Auto_lstJoinPriFlds.Items.Add(gCFAllFields(j))
                        Lst_SF_2_PriFld.Items.Add(gCFAllFields(j))
                    Next
                End If
                For k As Integer = 0 To AvailableSheets.Count - 1
                    Dim setabname1 As String = AvailableSheets(k)
                    setabname1 = setabname1.Replace("$", "")
                    setabname1 = setabname1.Replace("'", "")
                    Auto_cboJoinSecFiles.Items.Add(setabname1)

                Next
                ' Items.Remove compares with Equals, so it drops the primary sheet only when
                ' AVSheet matches a cleaned name exactly, case included.
                Auto_cboJoinSecFiles.Items.Remove(AVSheet)

            Catch ex As Exception

            End Try
        ElseIf Rb_2_User.Checked = True Then
            Grp_2_User.Visible = True
            Grp_2_Auto.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This handles Click rather than CheckedChanged, so setting the six option boxes from code
    ''' does not fire it again. The result is that every option box follows the Select All state.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click

        If Chk_SelectAll.Checked = True Then
            Chk_Only_In_Primary.Checked = True
            Chk_Only_In_Secondary.Checked = True
            Chk_Avl_Pri_NotIn_Sec.Checked = True
            Chk_Avl_Sec_NotIn_Pri.Checked = True
            Chk_FullyMatched.Checked = True
            Chk_Consolidated.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_Only_In_Primary.Checked = False
            Chk_Only_In_Secondary.Checked = False
            Chk_Avl_Pri_NotIn_Sec.Checked = False
            Chk_Avl_Sec_NotIn_Pri.Checked = False
            Chk_FullyMatched.Checked = False
            Chk_Consolidated.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' The CheckedChanged event fires for the button being cleared as well, so the else branch is
    ''' what hides the name and path controls when another choice is made.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        If Rb_NewWorkbook.Checked = True Then
            Txt_TempName.Visible = True
            Label1.Visible = True
            Txt_Selectedpath.Visible = True
            Btn_Selectpath.Visible = True
        Else
            Txt_TempName.Visible = False
            Label1.Visible = False
            Txt_Selectedpath.Visible = False
            Btn_Selectpath.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only the name box and its label are hidden here; the path controls are hidden by
    ''' Rb_NewWorkbook_CheckedChanged when that button clears.
    ''' </summary>
    Private Sub Rb_ExistingWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        If Rb_ExistingWorkbook.Checked = True Then
            Txt_TempName.Visible = False
            Label1.Visible = False
        End If
    End Sub

    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        Try
            ' The path box changes only when the dialog returns OK; on cancel it keeps its
            ' previous text.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A Click handler runs for the clicked button, so the ElseIf branches set visibility from
    ''' whichever of the three link-count buttons is actually checked.
    ''' </summary>
    Private Sub Rb_TwoFiles_Click(sender As Object, e As EventArgs) Handles Rb_TwoFiles.Click


        If Rb_TwoFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = True
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = False
        ElseIf Rb_ThreeFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = True
            Grp_SelectLink_Greater_Three.Visible = False
        ElseIf Rb_GreaterThenThree.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = True
        End If
    End Sub

    Private Sub Rb_ThreeFiles_Click(sender As Object, e As EventArgs) Handles Rb_ThreeFiles.Click
        If Rb_ThreeFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = True
            Grp_SelectLink_Greater_Three.Visible = False
            Try
                AItem = ""
                Cbo_SecSht.Items.Clear()
                Cbo_3WaySht.Items.Clear()
                Cbo_PriSht.Items.Clear()
                ' The placeholder is added before anything that can throw, so setting
                ' SelectedIndex to 0 after the Try still has an item to select.
                Cbo_SecSht.Items.Add("--Please select worksheet--")
                Cbo_3WaySht.Items.Add("--Please select worksheet--")
                Stylize(Me)
                Dim setabname As String = tabname
                setabname = setabname.Replace("$", "")
                setabname = setabname.Replace("'", "")
                Cbo_PriSht.Items.Add(setabname)

                Cbo_PriSht.Focus()
                Cbo_PriSht.SelectedIndex = 0

                Lst_PriFld.Items.Clear()
                Lst_SF_3_PriFld.Items.Clear()
                Dim FirstCol As String = Nothing
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        Lst_PriFld.Items.Add(gCFOrderFields(i))
                        Lst_SF_3_PriFld.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For j As Integer = 0 To gCFAllFields.Count - 1
                        FirstCol = Nothing
                        ' In the full-field branch a "#" is turned into ".", so "Unit#Price" is
                        ' listed as "Unit.Price". If the Replace throws, the value from CStr is
                        ' added unchanged.
                        FirstCol = CStr(gCFAllFields(j))
                        Try
                            FirstCol = FirstCol.Replace("#", ".")
                        Catch ex As Exception

                        End Try
                        Lst_PriFld.Items.Add(FirstCol)
                        Lst_SF_3_PriFld.Items.Add(FirstCol)
                    Next
                End If
                For k As Integer = 0 To AvailableSheets.Count - 1
                    Dim setabname1 As String = AvailableSheets(k)
                    setabname1 = setabname1.Replace("$", "")
                    setabname1 = setabname1.Replace("'", "")
                    Cbo_SecSht.Items.Add(setabname1)

                Next
                ' The secondary list is built from the existing AvailableSheets, which this
                ' handler does not refresh, and the primary sheet is then removed from it.
                Cbo_SecSht.Items.Remove(AVSheet)
            Catch ex As Exception

            End Try
            Cbo_SecSht.SelectedIndex = 0
            Cbo_3WaySht.SelectedIndex = 0
        ElseIf Rb_TwoFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = True
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = False

        ElseIf Rb_GreaterThenThree.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = True

        End If
    End Sub

    Private Sub Rb_GreaterThenThree_Click(sender As Object, e As EventArgs) Handles Rb_GreaterThenThree.Click

        If Rb_GreaterThenThree.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = True
            ' The multi-file lists are emptied on each entry, so every time this option is chosen
            ' the selection starts over.
            Mul_AppendTBlList.Clear()
            Ary_Mul_AppendFile.Clear()
            Ary_Mul_AppendFile_Del.Clear()
            AryLstWorksheets.Clear()
            ' Recalculation and refresh run before the sheet names are read, so the lists reflect
            ' the workbook's current state.
            Globals.ThisAddIn.Application.Calculate()
            Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll()

            AppendTBlList = New ArrayList
            Try
                Stylize(Me)
                lstRelationAppendFiles.Items.Clear()
                lstSelFlds.Items.Clear()
                cboAppendSecondaryFile.Items.Clear()
                cboAppendPrimaryFile.Items.Clear()
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        lstRelationAppendFiles.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For j As Integer = 0 To gCFAllFields.Count - 1
                        lstRelationAppendFiles.Items.Add(gCFAllFields(j))
                    Next
                End If

                ' Unlike the two- and three-file handlers, this one rebuilds AvailableSheets from
                ' the live Worksheets collection rather than reusing the earlier list.
                AvailableSheets.Clear()
                For Each ws In Globals.ThisAddIn.Application.Worksheets
                    AvailableSheets.Add(ws.Name)
                Next
                For k As Integer = 0 To AvailableSheets.Count - 1
                    Dim setabname1 As String = AvailableSheets(k)
                    setabname1 = setabname1.Replace("$", "")
                    setabname1 = setabname1.Replace("'", "")
                    cboAppendSecondaryFile.Items.Add(setabname1)
                    ' Every sheet goes into the primary combo, while the secondary combo loses
                    ' AVSheet just after the loop.
                    cboAppendPrimaryFile.Items.Add(setabname1)
                Next
                cboAppendSecondaryFile.Items.Remove(AVSheet)

                cboAppendPrimaryFile.Focus()

                ' AVSheet is preselected as primary and becomes the first entry of
                ' AryLstWorksheets, which the multi-file selection builds on.
                cboAppendPrimaryFile.SelectedItem = AVSheet
                AryLstWorksheets.Add(AVSheet)
            Catch ex As Exception

            End Try
        ElseIf Rb_TwoFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = True
            Grp_SelectLink_Three.Visible = False
            Grp_SelectLink_Greater_Three.Visible = False
        ElseIf Rb_ThreeFiles.Checked = True Then
            Grp_SelectLink_Two.Visible = False
            Grp_SelectLink_Three.Visible = True
            Grp_SelectLink_Greater_Three.Visible = False
        End If
    End Sub

    Private Sub Rb_3_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_3_User.CheckedChanged


        If Rb_3_User.Checked = True Then
            Grp_Three_User.Visible = True
            Grp_Three_Auto.Visible = False
        ElseIf Rb_3_Auto.Checked = True Then
            Grp_Three_User.Visible = False
            Grp_Three_Auto.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Apart from the automatic-panel controls, this follows Rb_ThreeFiles_Click. It refills
    ''' Lst_SF_3_PriFld as well, the same list that handler fills.
    ''' </summary>
    Private Sub Rb_3_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_3_Auto.CheckedChanged
        If Rb_3_Auto.Checked = True Then
            Grp_Three_User.Visible = False
            Grp_Three_Auto.Visible = True
            Try
                AItem = ""

                Cbo_SecSht_Auto.Items.Clear()
                Cbo_3WaySht_Auto.Items.Clear()
                Cbo_PriSht_Auto.Items.Clear()
                Cbo_SecSht_Auto.Items.Add("--Please select worksheet--")
                Cbo_3WaySht_Auto.Items.Add("--Please select worksheet--")
                Stylize(Me)

                Dim setabname As String = tabname
                setabname = setabname.Replace("$", "")
                setabname = setabname.Replace("'", "")
                Cbo_PriSht_Auto.Items.Add(setabname)

                Cbo_PriSht_Auto.Focus()
                Cbo_PriSht_Auto.SelectedIndex = 0
                Lst_PriFld_Auto.Items.Clear()
                Lst_SF_3_PriFld.Items.Clear()
                Dim FirstCol As String = Nothing
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        Lst_PriFld_Auto.Items.Add(gCFOrderFields(i))
                        Lst_SF_3_PriFld.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For j As Integer = 0 To gCFAllFields.Count - 1
                        FirstCol = Nothing
                        FirstCol = CStr(gCFAllFields(j))
                        Try
                            FirstCol = FirstCol.Replace("#", ".")
                        Catch ex As Exception

                        End Try

                        Lst_PriFld_Auto.Items.Add(FirstCol)
                        Lst_SF_3_PriFld.Items.Add(FirstCol)
                    Next
                End If
                For k As Integer = 0 To AvailableSheets.Count - 1
                    Dim setabname1 As String = AvailableSheets(k)
                    setabname1 = setabname1.Replace("$", "")
                    setabname1 = setabname1.Replace("'", "")
                    Cbo_SecSht_Auto.Items.Add(setabname1)

                Next
                Cbo_SecSht_Auto.Items.Remove(AVSheet)

            Catch ex As Exception

            End Try
            ' As in the user variant, these indexes point at the placeholder added at the start of
            ' the Try.
            Cbo_SecSht_Auto.SelectedIndex = 0
            Cbo_3WaySht_Auto.SelectedIndex = 0

        ElseIf Rb_3_User.Checked = True Then
            Grp_Three_User.Visible = True
            Grp_Three_Auto.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for the column named SelCol on the selected
    ''' secondary sheet. It returns Nothing when no column matches, when the type code fits no
    ''' group, or when any step throws.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim SecRelTye As String = Nothing
        Dim SecRelName1 As String = Nothing
        Dim i As Integer
        Try
            ' setabname is a class field, not a local, so this call overwrites whatever value
            ' other code left in it.
            setabname = Nothing
            setabname = cboJoinSecFiles.SelectedItem
            ' The OLE DB sheet name is rebuilt from the display name: "Sales Data" becomes "'Sales
            ' Data$'" and "Orders" becomes "Orders$". If nothing is selected, Contains throws and
            ' the function returns Nothing.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"

            Else
                setabname = setabname & "$"
            End If


            Using con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            con1.Open()
            ' The first schema query lists every table so each column row can be checked against
            ' it; the second limits the column rows to the chosen sheet.
            Dim schema1 As System.Data.DataTable = con1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            Dim dataTypeTable1 As System.Data.DataTable = con1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            Dim ofssd = New FrmJoinFiles
            For k As Integer = 0 To dataTypeTable1.Rows.Count() - 1

                ' Single quotes in the table name are doubled so the DataTable.Select filter
                ' parses; only rows whose table is of type TABLE are classified.
                If schema1.Select("TABLE_NAME = '" & dataTypeTable1.Rows(k)("TABLE_NAME").ToString().Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                    Dim data1 = dataTypeTable1.Rows(k)("DATA_TYPE")
                    ' The DATA_TYPE codes are sorted into four labels, and the first branch that
                    ' lists a code wins. Columns with any other code are skipped, so a lookup on
                    ' them returns Nothing.
                    If data1 = 130 OrElse data1 = 201 OrElse data1 = 129 OrElse data1 = 202 Then
                        ' SecRelName and SecRelType are appended to in step and never cleared
                        ' here, so index m in one always matches index m in the other.
                        SecRelName.Add(dataTypeTable1.Rows(k)("COLUMN_NAME").ToString())
                        SecRelType.Add("text")
                    ElseIf data1 = 3 OrElse data1 = 4 OrElse data1 = 2 OrElse data1 = 14 OrElse data1 = 5 OrElse data1 = 131 OrElse data1 = 16 OrElse data1 = 21 OrElse data1 = 19 OrElse data1 = 18 OrElse data1 = 17 OrElse data1 = 20 Then
                        SecRelName.Add(dataTypeTable1.Rows(k)("COLUMN_NAME").ToString())
                        SecRelType.Add("Number")
                    ElseIf data1 = 7 OrElse data1 = 133 OrElse data1 = 135 OrElse data1 = 131 Then
                        SecRelName.Add(dataTypeTable1.Rows(k)("COLUMN_NAME").ToString())
                        SecRelType.Add("Date")
                    ElseIf data1 = 6 Then
                        SecRelName.Add(dataTypeTable1.Rows(k)("COLUMN_NAME").ToString())
                        SecRelType.Add("Currency")
                    End If
                End If

            Next
            ' The search stops at the first name equal to SelCol, ignoring case under Option
            ' Compare Text. Entries added by earlier calls remain in the lists and can be matched
            ' first.
            For m = 0 To SecRelName.Count - 1
                If SecRelName(m) = SelCol Then
                    SecRelName1 = SecRelName(m)
                    SecRelTye = SecRelType(m)
                    Exit For
                End If
            Next
            con1.Close()
            End Using


        Catch ex As Exception

        End Try
        ' SecRelTye stays Nothing unless the loop found a match, and the empty Catch also leads
        ' here.
        Return SecRelTye
    End Function

End Class
