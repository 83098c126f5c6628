' Resets the link-analysis selections shared through GlobalVariable1, then sets up this form for
' the mode in LA_TwoFiles_Flds ("Two", "Three" or "GrThree"), showing only that mode's link group.
' Field lists are filled from gCFOrderFields when its count equals gCFAllFields, otherwise from
' gCFAllFields. Sheet combo boxes take workbook sheet names with "$" and "'" stripped.
' Workbook-sheet filling is skipped when Server_Connection.Svr_sCAAT_Active is True. Option
' Compare Text makes the "=" tests on the mode string case-insensitive, so "three" also selects
' the three-file layout.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Principal

Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    Private Sub Frm_LinkAnalysis_SelectFiles_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' PrimaryFields is emptied here and refilled further down only in the ordered-field
        ' branch.
        GlobalVariable1.PrimaryFields.Clear()
        GlobalVariable1.SecondaryFields.Clear()
        GlobalVariable1.EmptyGlobalVariables()
        GlobalVariable1.LA_Matched = Nothing
        Try
            ' A mode string other than the three checked values leaves every group at its designer
            ' visibility.
            If GlobalVariable1.LA_TwoFiles_Flds = "Two" Then
                Me.Grp_SelectLink_Two.Visible = True
                Me.Rb_2_Auto.Checked = True
                Me.Grp_SelectLink_Three.Visible = False
                Me.Grp_SelectLink_Greater_Three.Visible = False
                Me.Grp_SF_TwoFiles.Visible = True
                Me.Grp_SF_ThreeFiles.Visible = False
            ElseIf GlobalVariable1.LA_TwoFiles_Flds = "Three" Then
                Me.Grp_SelectLink_Two.Visible = False
                Me.Grp_SelectLink_Three.Visible = True
                Me.Rb_3_Auto.Checked = True
                Me.Grp_SelectLink_Greater_Three.Visible = False
                Me.Grp_SF_TwoFiles.Visible = False
                Me.Grp_SF_ThreeFiles.Visible = True
            ElseIf GlobalVariable1.LA_TwoFiles_Flds = "GrThree" Then
                Me.Grp_SelectLink_Two.Visible = False
                Me.Grp_SelectLink_Three.Visible = False
                Me.Grp_SelectLink_Greater_Three.Visible = True
                ' The three append lists are cleared so a new multi-file selection starts empty.
                GlobalVariable1.Mul_AppendTBlList.Clear()
                GlobalVariable1.Ary_Mul_AppendFile.Clear()
                GlobalVariable1.Ary_Mul_AppendFile_Del.Clear()
                ' Recalculates, then refreshes all data connections of the active workbook, before
                ' its sheets are read.
                Globals.ThisAddIn.Application.Calculate()
                Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll()
                AppendTBlList = New ArrayList()
                Try
                    GlobalVariable1.Stylize(Me)
                    Me.lstRelationAppendFiles.Items.Clear()
                    Me.lstSelFlds.Items.Clear()
                    ' Equal counts use the ordered list; for example 5 fields in each list shows
                    ' the 5 in gCFOrderFields order, while 5 against 3 shows all 5 from
                    ' gCFAllFields.
                    If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                        For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                            Me.lstRelationAppendFiles.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
                        Next
                    Else


                        For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                            Me.lstRelationAppendFiles.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
                        Next

                    End If

                    ' AvailableSheets is rebuilt only in this branch; the "Two" and "Three" modes
                    ' read it as it stands after the earlier calls.
                    GlobalVariable1.AvailableSheets.Clear()
                    For Each ws As Object In Globals.ThisAddIn.Application.Worksheets
                        GlobalVariable1.AvailableSheets.Add(ws.Name)
                    Next

                    If Server_Connection.Svr_sCAAT_Active = False Then
                        For I As Integer = 0 To GlobalVariable1.AvailableSheets.Count - 1
                            Dim AVsheets As String
                            AVsheets = GlobalVariable1.AvailableSheets(I)

                            ' Strips the quoting and "$" suffix found on sheet names, so "'Sales
                            ' Data$'" becomes "Sales Data".
                            AVsheets = AVsheets.Replace("$", "")
                            AVsheets = AVsheets.Replace("'", "")

                            Me.cboAppendSecondaryFile.Items.Add(AVsheets)
                            Me.cboAppendPrimaryFile.Items.Add(AVsheets)
                        Next

                        ' AVSheet is not offered as a secondary file but is preselected as the
                        ' primary one; Remove does nothing when no item matches.
                        Me.cboAppendSecondaryFile.Items.Remove(GlobalVariable1.AVSheet)
                        Me.cboAppendPrimaryFile.Focus()
                        Me.cboAppendPrimaryFile.SelectedItem = GlobalVariable1.AVSheet
                        GlobalVariable1.AryLstWorksheets.Add(GlobalVariable1.AVSheet)
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        ' This block has its own Try, so it still runs when the mode block above throws.
        Try
            GetCount.Clear()
            GlobalVariable1.AItem = Nothing
            GlobalVariable1.AItem1 = Nothing
            GlobalVariable1.AItem2 = Nothing
            GlobalVariable1.AItem3 = Nothing
            GlobalVariable1.AItem4 = Nothing
            GlobalVariable1.AItem5 = Nothing
            GlobalVariable1.AItem6 = Nothing
            GlobalVariable1.GSTR2_Condition1 = Nothing
            GlobalVariable1.GSTR2_Condition2 = Nothing
            GlobalVariable1.LA_TwoFiles = Nothing
            GlobalVariable1.LA_TwoFiles1 = Nothing
            GlobalVariable1.LA_ThreeFiles = Nothing
            GlobalVariable1.LA_ThreeFiles1 = Nothing
            GlobalVariable1.LA_GrThreeFiles = Nothing
            GlobalVariable1.LA_GrThreeFiles1 = Nothing
            GlobalVariable1.LA_GrThreeFilesNotIn = Nothing
            GlobalVariable1.AryJoinWorkSheets.Clear()
            GlobalVariable1.Stylize(Me)
            Me.cboJoinPriFiles.Items.Clear()
            Me.cboJoinSecFiles.Items.Clear()
            ' Stays Nothing in server mode, which the guard on the "Three" branch below depends
            ' on.
            Dim ActiveSheetName As String = Nothing
            If Server_Connection.Svr_sCAAT_Active = False Then
                ' tabname goes through the same "$" and "'" stripping as the sheet lists.
                ActiveSheetName = GlobalVariable1.tabname
                ActiveSheetName = ActiveSheetName.Replace("$", "")
                ActiveSheetName = ActiveSheetName.Replace("'", "")

                Me.cboJoinPriFiles.Items.Add(ActiveSheetName)

            End If

            ' Gives focus to the primary combo before its first item is selected.
            Me.cboJoinPriFiles.Focus()

            ' Selects the first item only when the list has one; in server mode it is empty.
            If Me.cboJoinPriFiles.Items.Count > 0 Then
                Me.cboJoinPriFiles.SelectedIndex = 0
            End If

            Me.lstJoinPriFlds.Items.Clear()
            Me.Lst_SF_2_PriFld.Items.Clear()

            Me.Auto_lstJoinPriFlds.Items.Clear()


            ' Each field goes to four lists and to Ary_TwoFiles; only this branch also records it
            ' in PrimaryFields.
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Me.lstJoinPriFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
                    Me.Auto_lstJoinPriFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
                    Me.Lst_SF_2_PriFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
                    GlobalVariable1.PrimaryFields.Add(CStr(GlobalVariable1.gCFOrderFields.Item(i)))
                    Ary_TwoFiles.Add(GlobalVariable1.gCFOrderFields.Item(i))
                    Me.Lst_PriFld_Auto.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
                Next
            Else
                ' In this branch PrimaryFields keeps the empty state set at the top of the
                ' handler.
                For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                    Me.lstJoinPriFlds.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
                    Me.Auto_lstJoinPriFlds.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
                    Me.Lst_SF_2_PriFld.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
                    Ary_TwoFiles.Add(GlobalVariable1.gCFAllFields.Item(i))
                    Me.Lst_PriFld_Auto.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
                Next
            End If
            Me.Cbo_PriSht_Auto.Items.Clear()
            Me.Cbo_SecSht_Auto.Items.Clear()
            Me.Cbo_3WaySht_Auto.Items.Clear()

            If Server_Connection.Svr_sCAAT_Active = False Then
                ' The secondary join list is all available sheets except AVSheet, built only
                ' outside server mode.
                For i As Integer = 0 To GlobalVariable1.AvailableSheets.Count - 1
                    Dim AVsheets As String
                    AVsheets = GlobalVariable1.AvailableSheets(i)
                    AVsheets = AVsheets.Replace("$", "")
                    AVsheets = AVsheets.Replace("'", "")
                    Me.cboJoinSecFiles.Items.Add(AVsheets)
                Next
                Me.cboJoinSecFiles.Items.Remove(GlobalVariable1.AVSheet)
            End If
            ' Unlike the join list above, the secondary and three-way auto lists are filled from
            ' AvailableSheets whatever the server mode.
            If GlobalVariable1.LA_TwoFiles_Flds = "Three" Then
                ' Items.Add throws on Nothing, so in server mode the primary list stays empty.
                If ActiveSheetName IsNot Nothing Then Me.Cbo_PriSht_Auto.Items.Add(ActiveSheetName)
                For i As Integer = 0 To GlobalVariable1.AvailableSheets.Count - 1
                    Dim AVsheets As String
                    AVsheets = GlobalVariable1.AvailableSheets(i)
                    AVsheets = AVsheets.Replace("$", "")
                    AVsheets = AVsheets.Replace("'", "")
                    Me.Cbo_SecSht_Auto.Items.Add(AVsheets)
                    Me.Cbo_3WaySht_Auto.Items.Add(AVsheets)
                Next
            End If
            ' Cbo_PriSht_Auto only gets an item in "Three" mode, so the first item is selected
            ' only when one exists.
            If Me.Cbo_PriSht_Auto.Items.Count > 0 Then
                Me.Cbo_PriSht_Auto.SelectedIndex = 0
            End If
            ' AVSheet is removed from the secondary auto list only, so it can still appear in the
            ' three-way list.
            Me.Cbo_SecSht_Auto.Items.Remove(GlobalVariable1.AVSheet)
            ' Cp keeps the active workbook's name for later use.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Catch ex As Exception

        End Try
        ' Runs outside both Try blocks, so the select-all box for the primary fields is checked
        ' even when loading failed partway.
        Chk_SF_2_PriFld_SelectAll.Checked = True
    End Sub
End Class
