' Adds SoundEx codes of a chosen worksheet column to the active sheet and runs a query over them,
' either for a single column (whole codes or duplicates) or, on the Group tab, for a primary and a
' secondary column ("sounds like"). The form's radio buttons only toggle which groups and text
' boxes are visible or enabled; Btn_Ok_Click reads them all at once. It calls WriteSoundExColumn,
' which calls SoundExCode for each row, then fills the gRe* query globals and copies them into the
' ALgRe* audit globals. Only then does it show FrmNavigate or export the rows to a sheet. Option
' Compare Text makes this file's string comparisons case-insensitive, so a status of "true"
' matches "True".
Option Compare Text

Public Class Frm_SoundEx
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the active workbook, taken on load and again after the save in Btn_Ok_Click. The
    ''' Excel export uses it to reactivate the source workbook after the result sheet is copied out.
    ''' </summary>
    Dim Cp As String = Nothing
    Dim FstVal As String = Nothing
    Dim RemVal As String = Nothing
    Dim FlVal As String = Nothing
    Dim SE_FinalVal As String = Nothing
    Dim SE_FstVal As String = Nothing
    Dim SE_RemVal As String = Nothing
    Dim SE_FlVal As String = Nothing
    ''' <summary>
    ''' One-based worksheet column of the chosen field, taken from its position in gCFOrderFields.
    ''' </summary>
    Dim FldPos As Integer = 0
    Dim FldPos1 As Integer = 0
    Dim LastCol_Position As Integer = 0
    Dim TotUsed_Rows As Integer = 0
    Dim ChkColName As String = Nothing
    Dim FldVal As String = Nothing
    Dim lst As List(Of String) = New List(Of String)
    Dim MySource As New AutoCompleteStringCollection()
    ''' <summary>
    ''' Distinct codes from the most recent WriteSoundExColumn call; each call clears it first.
    ''' </summary>
    Dim AryLstVal As New ArrayList
    Dim AryLstVal1 As New ArrayList
    Dim AryLstFld As New ArrayList
    Dim NewColName As String = Nothing

    Private Sub Frm_SoundEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The workbook name is kept before anything else changes the active workbook.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' Setting Checked here raises Rb_ExcelSheet_CheckedChanged, so the sheet-location dialog
        ' opens while the form loads.
        If GlobalVariable1.eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If (eCAAT_BI_SelectState = True) Then
            QuickTip = "Soundex"
        Else
            If (SCAAT_SelectState = True) Then
                QuickTip = "Soundex"
            Else
                QuickTip = "Soundex"
            End If
        End If

        Try
            ' Index 0 of every column combo is a placeholder, which is why Btn_Ok_Click rejects
            ' SelectedIndex <= 0. The columns from gCFStr follow in the same order in each combo.
            Cbo_SelectFlds.Items.Add("--Please select column name--")
            Cbo_UserSelectFld.Items.Add("--Please select column name--")

            For i As Integer = 0 To gCFStr.Count - 1
                Cbo_SelectFlds.Items.Add(gCFStr(i))
                Cbo_UserSelectFld.Items.Add(gCFStr(i))
            Next


        Catch ex As Exception

        End Try

        Cbo_SelectFlds.SelectedIndex = 0
        Cbo_UserSelectFld.SelectedIndex = 0

        Grp_SoundExDupOpt.Visible = True
        Label4.Visible = False
        Txt_ExactText.Visible = False

        Try
            Cbo_Def_PriFld.Items.Add("--Please select primary column--")
            Cbo_Def_SecFld.Items.Add("--Please select secondary column--")
            Cbo_User_PriFld.Items.Add("--Please select primary column--")
            Cbo_User_SecFld.Items.Add("--Please select secondary column--")

            For i As Integer = 0 To gCFStr.Count - 1

                Cbo_Def_PriFld.Items.Add(gCFStr(i))
                Cbo_Def_SecFld.Items.Add(gCFStr(i))

                Cbo_User_PriFld.Items.Add(gCFStr(i))
                Cbo_User_SecFld.Items.Add(gCFStr(i))

            Next

        Catch ex As Exception

        End Try

        Cbo_Def_PriFld.SelectedIndex = 0
        Cbo_Def_SecFld.SelectedIndex = 0
        Cbo_User_PriFld.SelectedIndex = 0
        Cbo_User_SecFld.SelectedIndex = 0

        Label5.Visible = False
        Txt_SL_ExactText.Visible = False

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel clears the template-modified flag. It also restores the alert and screen-update
        ' settings that Btn_Ok_Click may have switched off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The help file depends on which product flag is set; the sCAAT check wins and returns
        ' before the others are tested.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SoundExSoundsLike.html")
            Exit Sub
        End If

        If Svr_sCAAT_Active = False Then
            If (eCAAT_BI_SelectState = True) Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SoundEx_SoundsLike.htm")
            Else
                If eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SoundExSoundsLike.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SoundExSoundsLike.html")
                End If

            End If
        End If
    End Sub


    Private Sub Rb_DefaultSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DefaultSelection.CheckedChanged
        If Rb_DefaultSelection.Checked = True Then
            Grp_SelectColName.Visible = True
            Grp_EnterText.Visible = False
        Else
            Grp_SelectColName.Visible = False
            Grp_EnterText.Visible = True
        End If
    End Sub

    Private Sub Rb_Usertext_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Usertext.CheckedChanged
        If Rb_Usertext.Checked = True Then
            Grp_EnterText.Visible = True
            Grp_SelectColName.Visible = False
        Else
            Grp_EnterText.Visible = False
            Grp_SelectColName.Visible = True
        End If

    End Sub

    Private Sub Rb_SoundExStr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundExStr.CheckedChanged
        If Rb_SoundExStr.Checked = True Then
            Grp_SoundExDupOpt.Visible = False
        Else
            Grp_SoundExDupOpt.Visible = True
        End If
    End Sub

    Private Sub Rb_SoundExDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundExDup.CheckedChanged
        If Rb_SoundExDup.Checked = True Then
            Grp_SoundExDupOpt.Visible = True
        Else
            Grp_SoundExDupOpt.Visible = False
        End If
    End Sub

    Private Sub Rb_Exact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Exact.CheckedChanged
        ' The exact-text box is only used when column values are compared with typed text in
        ' default mode; in user mode the text comes from Txt_EnterText.
        If Rb_Exact.Checked = True And Rb_DefaultSelection.Checked = True Then
            Label4.Visible = True
            Txt_ExactText.Visible = True
        Else
            Label4.Visible = False
            Txt_ExactText.Visible = False
        End If
    End Sub


    Private Sub Rb_SL_DefaultSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SL_DefaultSelection.CheckedChanged
        If Rb_SL_DefaultSelection.Checked = True Then
            Grp_SL_Def_Select.Visible = True
            Grp_SL_UserText.Visible = False
        Else
            Grp_SL_Def_Select.Visible = False
            Grp_SL_UserText.Visible = True
        End If
    End Sub

    Private Sub Rb_SL_Usertext_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SL_Usertext.CheckedChanged
        If Rb_SL_Usertext.Checked = True Then
            Grp_SL_UserText.Visible = True
            Grp_SL_Def_Select.Visible = False
        Else
            Grp_SL_UserText.Visible = False
            Grp_SL_Def_Select.Visible = True
        End If
    End Sub

    Private Sub Rb_SL_Exact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SL_Exact.CheckedChanged
        If Rb_SL_Exact.Checked = True And Rb_SL_DefaultSelection.Checked = True Then
            Label5.Visible = True
            Txt_SL_ExactText.Visible = True
        Else
            Label5.Visible = False
            Txt_SL_ExactText.Visible = False
        End If
    End Sub

    Private Sub Rb_SL_Approximate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SL_Approximate.CheckedChanged
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Each time the Excel-sheet option becomes checked, the location dialog runs again, and it
        ' can set the ExcelSheetLoc_* values that Btn_Ok_Click validates.
        If Rb_ExcelSheet.Checked = True Then
            Dim ObjExcelLoc As New Frm_ExcelSheet_Location
            ObjExcelLoc.ShowDialog()
            ObjExcelLoc.Dispose()
        Else
            If Rb_ResultForm.Checked = True Then

            End If
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objTipoftheday As New Frm_TipOftheDay
            objTipoftheday.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_SoundEx_Ignore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundEx_Ignore.CheckedChanged
        If Rb_SoundEx_Ignore.Checked = True Then
            Chlb_IgnoreTxt.Enabled = True
        Else
            Chlb_IgnoreTxt.Enabled = False
        End If
    End Sub

    Private Sub Rb_SoundEx_Others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundEx_Others.CheckedChanged
        If Rb_SoundEx_Others.Checked = True Then
            Txt_Others.Enabled = True
        Else
            Txt_Others.Enabled = False
        End If
    End Sub

    Private Sub Rb_SoundsLike_Ignore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundsLike_Ignore.CheckedChanged
        If Rb_SoundsLike_Ignore.Checked = True Then
            Chlb_IgnoreText.Enabled = True
        Else
            Chlb_IgnoreText.Enabled = False
        End If

    End Sub

    Private Sub Rb_SoundsLike_Others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundsLike_Others.CheckedChanged
        If Rb_SoundsLike_Others.Checked = True Then
            Txt_SL_Others.Enabled = True
        Else

            Txt_SL_Others.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Sets the globals of GlobalVariable1.SoundEx from the options of the chosen tab and shows its rows in the result
    ''' form or on an Excel sheet. The SoundEx codes of the chosen column(s) are first written into new columns of the
    ''' sheet, which is saved so that the query reads them. Approximate matches by the SoundEx code (of the entered
    ''' text, when searching), Exact by the entered text itself.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' The Group tab selects "sounds like" mode, which needs a secondary column; the other tab
        ' selects plain SoundEx. Every control below is picked from the matching set of that mode.
        Dim SoundsLike As Boolean = tabDataTopLast.SelectedTab Is Group
        Dim User As Boolean = If(SoundsLike, Rb_SL_Usertext.Checked, Rb_Usertext.Checked)
        Dim Exact As Boolean = If(SoundsLike, Rb_SL_Exact.Checked, Rb_Exact.Checked)
        Dim Full As Boolean = If(SoundsLike, Rb_SoundsLike_FullString.Checked, Rb_SoundEx_FullString.Checked)
        Dim Cbo As ComboBox = If(SoundsLike, If(User, Cbo_User_PriFld, Cbo_Def_PriFld), If(User, Cbo_UserSelectFld, Cbo_SelectFlds))
        ' The secondary combo is only read in "sounds like" mode; the plain SoundEx tab never uses
        ' it.
        Dim Cbo_Sec As ComboBox = If(User, Cbo_User_SecFld, Cbo_Def_SecFld)
        Dim Txt As String = If(SoundsLike, If(User, Txt_SL_EnterText, Txt_SL_ExactText), If(User, Txt_EnterText, Txt_ExactText)).Text
        ' Index 0 is the placeholder added on load, so this also rejects a combo with nothing
        ' chosen.
        If Cbo.SelectedIndex <= 0 Then
            MsgBox(If(SoundsLike, "Please select primary column", "Please select column name"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If SoundsLike And Cbo_Sec.SelectedIndex <= 0 Then
            MsgBox("Please select secondary column", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' A new workbook needs both a folder and a name before any sheet is changed; these checks
        ' run before the SoundEx column is written.
        If Rb_ExcelSheet.Checked = True And ExcelSheetLoc_NewWB = "New_WB" Then
            If ExcelSheetLoc_WBLocation = Nothing Then
                MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If ExcelSheetLoc_WBName = Nothing Then
                MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        Try
            ' Any error while removing the saved-template row is ignored, and the run goes on.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        ' The texts to remove from each cell before its code is taken: the ticked titles or the comma-separated others.
        Dim Texts As New List(Of String)
        If If(SoundsLike, Rb_SoundsLike_Ignore, Rb_SoundEx_Ignore).Checked Then
            For Each Item As Object In If(SoundsLike, Chlb_IgnoreText, Chlb_IgnoreTxt).CheckedItems
                Texts.Add(Item.ToString)
            Next
        ElseIf If(SoundsLike, Rb_SoundsLike_Others, Rb_SoundEx_Others).Checked Then
            ' The entries are not trimmed, so "Mr, Dr" removes " Dr" with its leading space, and
            ' not a bare "Dr" elsewhere in the cell.
            Texts.AddRange(If(SoundsLike, Txt_SL_Others, Txt_Others).Text.Split(","c))
        End If

        ' Alerts stay off until every exit path below turns them back on, so that saving the
        ' workbook raises no prompt.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        EmptyGlobalVariables()
        FldVal = Cbo.SelectedItem.ToString
        ' gRePeriodType is built from parts. For example, user text with approximate matching on
        ' the SoundEx tab with duplicates shown as a summary gives "User_Appr_Dup_Sum". Default
        ' selection, exact, cellwise on the Group tab gives "Default_Exact_Cellwise".
        gRePeriodType = If(User, "User_", "Default_") & If(Exact, "Exact_", "Appr_")
        gReFirstFld = WriteSoundExColumn(FldVal, Texts, Full)
        If SoundsLike Then
            ' The distinct codes of the primary column are copied into CellVal now, because the
            ' second WriteSoundExColumn call clears AryLstVal.
            CellVal.Clear()
            CellVal.AddRange(AryLstVal)
            gReSecFld = WriteSoundExColumn(Cbo_Sec.SelectedItem.ToString, Texts, Full)
            gRePeriodType = gRePeriodType & If(Rb_Cellwise.Checked, "Cellwise", "Colwise")
            ' Exact matching compares the original columns with the typed text, so the field
            ' globals point back at them; the code columns still stay on the sheet.
            If Exact Then
                gReFirstFld = FldVal
                gReSecFld = Cbo_Sec.SelectedItem.ToString
                gReMinVal = Txt
                gReMaxVal = Txt
            Else
                gReMinVal = SoundExCode(Txt, Full)
            End If
        Else
            gReSecFld = gReFirstFld
            gRePeriodType = gRePeriodType & If(Rb_SoundExStr.Checked, "Str", If(Rb_Summary.Checked, "Dup_Sum", "Dup_Det"))
            ' Summary mode passes a HAVING-style condition so that only codes that occur more than
            ' once are kept; detail and string modes pass none.
            gReMaxVal = If(Rb_Summary.Checked, "Count(*)>1", "")
            gReMinVal = "Asc"
            If Exact Then
                TextVal = Txt
                ' Single quotes in the text are doubled for the SQL literal, so O'Neil becomes
                ' 'O''Neil'.
                gReActualcond = " Where [" & FldVal & "] = '" & Replace(Txt, "'", "''") & "'"
                If Rb_SoundExStr.Checked Then gReSecFld = FldVal
            ElseIf User Then
                TextVal = SoundExCode(Txt, Full)
                gReActualcond = " Where [" & gReFirstFld & "] = '" & TextVal & "'"
            End If
        End If
        ' The table number and the saved workbook let the query read the code columns that were
        ' just written.
        gReTblNo = gCurrentFileNo
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        GFName = "SoundEx"
        Me.Close()
        ' The audit globals are filled from the query globals after they are final, so the log
        ' records exactly what was run.
        EmptyAuditLogVariables()
        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        ALgReIncrVal = gReIncrVal
        ALgRePeriodType = gRePeriodType
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReRngFrom = gReRngFrom
        ALgReRngTo = gReRngTo
        ALgReintFld = gReintFld

        Dim frm As FrmNavigate = New FrmNavigate
        STartProgressBar()
        With frm
            ' When FrmResultsEarlyBinding returns True, the result rows are read from
            ' cDs.Tables(0); otherwise WINCER_Err_Msg is shown.
            If FrmResultsEarlyBinding() Then
                ' No rows: the user is told and alerts are restored, and neither the audit log nor
                ' the result form is reached.
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                AddToAuditLog(cDs.Tables(0).Rows.Count)
                ' Excel output: LoadClassify and ExportToExcel are expected to fill AryClassifyFld
                ' and AryClassifyDel, whose first entries name the sheet to copy and the sheet to
                ' delete.
                If Rb_ExcelSheet.Checked = True Then
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    frm.LoadClassify()
                    frm.ExportToExcel()
                    Try
                        ' The result sheet goes into a workbook of its own, saved where the location dialog said.
                        If ExcelSheetLoc_NewWB = "New_WB" Then
                            NewFileName = ExcelSheetLoc_WBName
                            ' Copy with no arguments puts the sheet into a new workbook and makes
                            ' it active, so the SaveAs below saves that copy. The folder and name
                            ' are joined directly, so the folder must end with a path separator.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AryClassifyFld(0)).Copy()
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelSheetLoc_WBLocation & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            ' The source workbook is reactivated before its export sheet is
                            ' deleted, and the new workbook is brought to the front afterwards.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            Globals.ThisAddIn.Application.Sheets(AryClassifyDel(0)).Delete()
                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                        End If
                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' The sheet export ends the run here, so the navigation form is not shown.
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            End If
            EndProgressBar()
            ' In result-form mode the rows are shown modally, and the form is disposed once it
            ' closes.
            .ShowDialog()
            .Dispose()
        End With
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>Writes the SoundEx code of each row of the field (the texts removed from it first, without regard to
    ''' case) into a new column after the used range, adds the column to gCFOrderFields and returns its name. The codes
    ''' met are kept in AryLstVal, each once.</summary>
    Private Function WriteSoundExColumn(ByVal Fld As String, ByVal Texts As List(Of String), ByVal Full As Boolean) As String
        ' The code column is appended right after the used range. The cells are read by their
        ' position in gCFOrderFields, which assumes the sheet's columns follow that list.
        Dim Sht = Globals.ThisAddIn.Application.ActiveSheet
        FldPos = gCFOrderFields.IndexOf(Fld) + 1
        TotUsed_Rows = Sht.UsedRange.Rows.Count
        LastCol_Position = Sht.UsedRange.Columns.Count
        ChkColName = CheckListOfFieldName("SoundEx")
        Sht.Cells(1, LastCol_Position + 1).Value = ChkColName
        AryLstVal.Clear()
        ' Row 1 holds the headers, so the data starts at row 2.
        For Rnum As Integer = 2 To TotUsed_Rows
            ' An empty cell becomes "", which has the code "".
            Dim Str As String = CStr(If(Sht.Cells(Rnum, FldPos).Value, ""))
            For Each Txt As String In Texts
                ' The removal ignores case (CompareMethod.Text). For example, with "mr." listed,
                ' "Mr. Smith" becomes " Smith" before it is coded.
                Str = Replace(Str, Txt, "", Compare:=CompareMethod.Text)
            Next
            SE_FinalVal = SoundExCode(Str, Full)
            Sht.Cells(Rnum, LastCol_Position + 1).Value = SE_FinalVal
            If Not AryLstVal.Contains(SE_FinalVal) Then AryLstVal.Add(SE_FinalVal)
        Next
        ' The new column is registered, so a second call for the secondary field counts it as part
        ' of the used range and places its own column after it.
        gCFOrderFields.Add(ChkColName)
        Return ChkColName
    End Function

    ''' <summary>First letter, then the digits of the following consonants (same digits in a row, or split only by H/W,
    ''' count once; vowels split them), padded with 0 to four characters; cut to four unless Full (the code of the full
    ''' string).</summary>
    Private Shared Function SoundExCode(ByVal Str As String, ByVal Full As Boolean) As String
        ' One digit per letter A to Z, looked up by the letter's code minus 65; a "0" digit adds
        ' nothing to the result.
        Const Codes As String = "01230120022455012623010202"
        ' Everything except the letters A to Z is removed and the rest is upper-cased, so each
        ' index into Codes falls in 0..25; "O'Neil" is coded as "ONEIL".
        Str = UCase(System.Text.RegularExpressions.Regex.Replace(Str, "[^A-Za-z]", ""))
        If Str = "" Then Return ""
        Dim Result As String = Str(0)
        ' Last starts with the first letter's digit, so a following letter with the same digit is
        ' not added after it.
        Dim Last As Char = Codes(AscW(Str(0)) - 65)
        For i As Integer = 1 To Str.Length - 1
            Dim c As Char = Codes(AscW(Str(i)) - 65)
            If c <> "0"c AndAlso c <> Last Then Result &= c
            ' H and W leave Last unchanged, so equal digits on both sides of them count once. Any
            ' other letter, vowels included, sets Last, so a digit that is repeated after a vowel
            ' is added again.
            If Str(i) <> "H"c AndAlso Str(i) <> "W"c Then Last = c
        Next
        ' After padding the result has at least four characters, so Substring never fails. For
        ' example, "A" becomes "A000", and Full only keeps the extra digits of longer codes.
        Result = Result.PadRight(4, "0"c)
        Return If(Full, Result, Result.Substring(0, 4))
    End Function
End Class
