' Dialog for an Excel add-in that sets up a character-gap test. The user picks a text field and a
' C/N mask, where C is any non-digit and N is a digit; the mask is prefilled from the sheet's
' first data row. The user can also set an optional filter or row range and an optional group-by
' field. On OK the inputs are validated, the mask is checked against the field's first non-null
' value, and the choices go into shared globals: gRe* for the run and ALgRe* for the audit log.
' FrmResultsEarlyBinding then runs, and its results are either shown in FrmNavigate or exported as
' sheets and optionally saved to a new workbook. When eLambda_Status is "True" the same setup
' repeats over every listed worksheet of every listed workbook, and Option Compare Text makes the
' = and <> string comparisons here ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods
Public Class FrmGAPSCharacter
    
    ''' <summary>
    ''' Name under which the copied result sheets are saved and later reactivated; the eLambda path
    ''' rebuilds it for each workbook and sheet.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the source workbook, recorded so it can be reactivated, because Sheets.Copy with no
    ''' destination leaves the new workbook active.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Disables the start, end and interval inputs, fills the field list from gCFStr with the first
    ''' field shown, and fills the group-by list from gCFAllFields.
    ''' </summary>
    Private Sub FrmGAPSCharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' QuickTip holds a label chosen by product edition; the Pro edition uses a different
        ' wording from the other two cases.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Gaps (Character)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Character Gaps"
        Else
            QuickTip = "Character Gaps"
        End If
        Try
            Stylize(Me)
            txtResultCharacterGapDetectionInputStartingVal.Enabled = False
            txtResultCharacterGapDetectionInputEndingVal.Enabled = False
            txtResultCharacterGapDetectionInputIntervalVal.Enabled = False
            Dim i As Integer
            ' With an empty gCFStr there is no field to test, so the form closes before any list
            ' is filled.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' Text is reassigned on every pass, so after the loop the first field is shown
            ' whatever the count.
            For i = 0 To gCFStr.Count - 1
                cboDataCharacterGap.Items.Add(gCFStr(i))
                cboDataCharacterGap.Text = gCFStr(0)
            Next
      
        Catch ex As Exception

        End Try
        txtResultCharacterGapDetectionFieldMaskVal2.Focus()
        ' populate the grouped by list box with all fields.
        lstGrpSelFlds.Items.Clear()
        ' One selection at most, since OK reads only SelectedItem as the group-by field.
        lstGrpSelFlds.SelectionMode = SelectionMode.One
        Dim j As Integer
        For j = 0 To (gCFAllFields.Count - 1)
            lstGrpSelFlds.Items.Add(gCFAllFields(j))
        Next
        ' Checking Rb_ExcelSheet raises its CheckedChanged handler, so in eLambda mode the
        ' workbook-location dialog opens while this form loads.
        If eLambda_Status = "True" Then Rb_ExcelSheet.Checked = True

    End Sub
    ''' <summary>
    ''' Returns True when the first non-null value of gReFirstFld has the mask's length and every
    ''' checked position agrees: c means a character outside ASCII 48-57, n means an ASCII digit.
    ''' Any other mask character, such as a space, is not checked. gReFirstFld and the shared s and
    ''' tabname must be set before the call.
    ''' </summary>
    Private Function CheckMaskValid(ByVal MaskVal As String) As Boolean
        ' to check if value entered matches mask selected
        Dim strtext As String = Nothing    ' value from the number picker
        Dim vldCheck As Boolean


        If Not Svr_sCAAT_Active Then

            Dim sCnct As OleDbConnection
            ' In demo mode the query goes to a bundled Access database; otherwise it goes to the
            ' Excel file named by s, with HDR=YES so the first sheet row supplies column names
            ' such as gReFirstFld.
            If gREeCAATDemo = True Then
                sCnct = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                sCnct = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & """" & "Excel 12.0;HDR=YES;" & """")
            End If

            sCnct.Open()


            ' tabname names the sheet table and gReFirstFld arrives bracketed; only one non-null
            ' value is fetched, so only that row is compared with the mask.
            Dim sQry = "select top 1 " & gReFirstFld & " from [" & tabname & "] where " & gReFirstFld & " is not null"
            Dim sCmd As New OleDbCommand(sQry, sCnct)
            sCmd.CommandType = CommandType.Text

            Try
                Dim Dr2 As OleDbDataReader
                Dr2 = sCmd.ExecuteReader()
                While Dr2.Read()
                    strtext = Dr2(0).ToString
                End While
                Dr2.Close()
                sCmd.Cancel()
                sCnct.Close()

            Catch ex As Exception
                ' After a failure strtext stays Nothing, whose Len is 0, so the length test below
                ' returns False for any non-empty mask.
                sCmd.Cancel()
                sCnct.Close()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If


        ' Example: value "AB12" with mask "CCNN" passes; with "CCCN", position 2 holds '1' (ASCII
        ' 49), which a c rejects, so the loop exits with False. A length mismatch fails without
        ' looking at any character.
        If Len(strtext) = Len(MaskVal) Then
            Dim charval As Array = strtext.ToCharArray
            Dim charMask As Array = MaskVal.ToCharArray
            Dim j As Integer
            ' vldCheck starts False and changes only at c or n positions, so a position under
            ' another mask character keeps the previous result: "C N" against "A-5" returns True,
            ' while a mask made only of spaces returns False.
            For j = 0 To charval.Length - 1
                Dim Char1 As String = Asc(LCase(charval(j).ToString))
                If LCase(charMask(j).ToString) = "c" Then
                    If Asc(LCase(charval(j).ToString)) < 48 Or Asc(LCase(charval(j).ToString)) > 57 Then                            ' 48-57 is asci value for numeric
                        vldCheck = True
                    Else
                        vldCheck = False
                        Exit For
                    End If
                ElseIf LCase(charMask(j).ToString) = "n" Then
                    If Asc(LCase(charval(j).ToString)) > 47 And Asc(LCase(charval(j).ToString)) < 58 Then
                        vldCheck = True
                    Else
                        vldCheck = False

                        Exit For
                    End If
                End If
            Next
        Else
            vldCheck = False
        End If
        If vldCheck = True Then
            Return True
        Else
            Return False
        End If
    End Function
    
    ''' <summary>
    ''' Validates the dialog, writes the run settings into shared globals, then either exports the
    ''' results to Excel or shows them in FrmNavigate; in eLambda mode the whole job goes to
    ''' eLambda_CharacterGaps_Function instead.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        If eLambda_Status = "True" Then
            eLambda_CharacterGaps_Function()
            Exit Sub
        End If
        Try
            ' When a saved template is being updated, its selected row is removed and the template
            ' marked modified before the new settings are gathered.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        ' Globals are cleared first so settings from an earlier run cannot carry into this run's
        ' query or audit entry.
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        Try
            If Me.txtResultCharacterGapDetectionFieldMaskVal.Text = Nothing Then
                ErrorProvider1.SetError(txtResultCharacterGapDetectionFieldMaskVal, "Please input " & """" & "Mask value" & """" & " to proceed")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' DialogResult None keeps a modal dialog open so the user can correct the input
                ' flagged by ErrorProvider1.
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            ' gReFirstFld must be set before CheckMaskValid, whose query selects this bracketed
            ' field.
            gReFirstFld = "[" & Me.cboDataCharacterGap.Text & "]"
            If CheckMaskValid(Me.txtResultCharacterGapDetectionFieldMaskVal.Text) = False Then
                ErrorProvider1.SetError(txtResultCharacterGapDetectionFieldMaskVal, "Invalid Mask Character")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            ' A new workbook needs both a folder and a name from Frm_ExcelSheet_Location before
            ' any query runs.
            If Rb_ExcelSheet.Checked Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' Both strings start as the raw filter and are then settled by four cases. Example:
            ' filter "[Amount] > 100" with range 1 to 50 gives " WHERE [Amount] > 100 AND  sc_no
            ' BETWEEN 1 AND 50". With All and no filter both become Nothing, so no WHERE clause is
            ' built; gReCondtoDisp keeps only the user's filter for display.
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = Me.txtFrom.Text
            gReRngTo = Me.txtTo.Text
            ' gReSecFld carries the mask string into the gap run.
            gReSecFld = txtResultCharacterGapDetectionFieldMaskVal.Text
            ' let's get the condition from the filter condition and also from the range
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text

            End If

            ' ----------------------------------------------------------------------------------------------------------------------
            ' replace [] 
            ' ----------------------------------------------------------------------------------------------------------------------
            If Not gReActualcond = Nothing Then
                ' Brackets are stripped so each field name, typed with or without them, is
                ' bracketed exactly once. The example becomes " WHERE l.[Amount]  > 100 AND
                ' l.[sc_no] BETWEEN 1 AND 50", with each found field and sc_no prefixed by the
                ' alias l.
                gReActualcond = gReActualcond.Replace("[", "")
                gReActualcond = gReActualcond.Replace("]", "")
                Dim j As Integer
                Dim fldNames As New System.Collections.Generic.List(Of String)
                For j = 0 To gCFAllFields.Count - 1
                    ' String.Contains is ordinal and unaffected by Option Compare Text, so a field
                    ' is prefixed only when typed in the same case as in gCFAllFields.
                    If gReActualcond.Contains(gCFAllFields(j)) Then
                        fldNames.Add(Regex.Escape(CType(gCFAllFields(j), String)))
                    End If
                Next
                If fldNames.Count > 0 Then
                    ' Longest names go first in the alternation. With "Amount" and "Amount Paid"
                    ' both present, "Amount" first would match the start of "Amount Paid", because
                    ' a space satisfies (?!\w), leaving " Paid" outside the brackets.
                    fldNames.Sort(Function(a, b) b.Length.CompareTo(a.Length))
                    ' The lookarounds stop a name from matching inside a longer word, such as
                    ' "Amount" within "TotalAmount".
                    gReActualcond = Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)", "l.[$1] ")
                End If

                ' Unlike the field names above, sc_no is matched regardless of case.
                If LCase(gReActualcond).Contains("sc_no") Then
                    gReActualcond = Regex.Replace(gReActualcond, "(?<!\w)sc_no(?!\w)", "l.[sc_no]", RegexOptions.IgnoreCase)
                End If
            End If
            ' ----------------------------------------------------------------------------------------------------------------------

            ' groupby
            If Not lstGrpSelFlds.SelectedItems.Count = 0 Then
                ' The tested field cannot also be the group-by field; under Option Compare Text
                ' this match ignores case.
                If gReFirstFld = "[" & lstGrpSelFlds.SelectedItem.ToString & "]" Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString & "]"
            End If

            ' The active workbook is recorded again so the export below can return to it after
            ' copying sheets out.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            
            ' Closing the form does not end this handler; the remaining steps still run.
            Me.Close()
            GFName = "CharGaps"
            ' The ALgRe* values are a snapshot of the run settings. gReMinVal, gReMaxVal,
            ' gReIncrVal, gRePeriodType and gReintFld are not set by this form and carry whatever
            ' EmptyGlobalVariables left.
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

            Try
                Dim FrmNav As New FrmNavigate
                STartProgressBar()
               
                With FrmNav

                    If Svr_sCAAT_Active = False Then

                        ' FrmResultsEarlyBinding returns False on failure, and then WINCER_Err_Msg
                        ' is shown; on success the row count is read from cDs.Tables(0).
                        If FrmResultsEarlyBinding() = True Then
                            ' A harmonised sheet skips the row check and export and jumps to ylp,
                            ' which only restores Excel's display settings.
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                GoTo ylp
                            End If
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            ' AryClassifyFld and AryClassifyDel are emptied before LoadClassify
                            ' and ExportToExcel and read afterwards for the sheets to copy and
                            ' delete. Alerts and screen updating stay off until each exit of this
                            ' branch turns them back on.
                            If Rb_ExcelSheet.Checked = True Then
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                .LoadClassify()
                                .ExportToExcel()
                                Try

                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim Sloc As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        ' One or two result sheets are copied together;
                                        ' Sheets(...).Copy with no destination creates a new
                                        ' workbook holding them, which becomes active and is what
                                        ' SaveAs writes in .xlsx format.
                                        Select Case AryClassifyFld.Count
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                        End Select


                                        ' Sloc and NewFileName are joined as they stand, so Sloc
                                        ' needs its trailing separator for the file to land inside
                                        ' that folder.
                                        ChDir(Sloc)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Sloc & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    End If

                                Catch ex As Exception
                                    ' After a save failure, display settings are restored and the
                                    ' handler ends without deleting sheets or writing the audit
                                    ' log.
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try
                                Try

                                    ' The source workbook is reactivated by name so the sheets in
                                    ' AryClassifyDel are deleted from it rather than from the new
                                    ' copy. DisplayAlerts off suppresses Excel's delete
                                    ' confirmation, and the new workbook is then brought back to
                                    ' front.
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For i As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim DFld As String = Nothing
                                            DFld = AryClassifyDel(i).ToString

                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(DFld).Delete()
                                        Next

                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                    End If

                                Catch ex As Exception
                                End Try
                                EndProgressBar()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' The Excel-sheet path ends here, so it neither writes the audit
                                ' log nor opens FrmNavigate.
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        ' The result-form path logs the returned row count before the form is
                        ' shown.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)

                    End If


                    ' In server mode all the steps above are skipped and FrmNavigate opens
                    ' directly.
                    EndProgressBar()
                    .DataGridView1.DoubleBuffered(True)
                    ' ShowDialog blocks until the results form closes, after which it is disposed.
                    .ShowDialog()
                    .Dispose()
                End With
          
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Me.Close()


            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault


        Catch ex As System.Exception
            ' Any failure in validation or setup closes the form and restores the cursor, skipping
            ' ylp.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub

        End Try

' Reached by normal completion or by the harmonised-sheet jump; turns alerts and screen updating
' back on.
ylp:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
    ''' <summary>
    ''' Opens the CharacterGaps topic in the help file of the active edition; does nothing in server
    ''' mode.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CharacterGaps.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "CharacterGaps.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CharacterGaps.html")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Cancelling marks the saved template as unmodified and turns alerts and screen updating back
    ''' on, in case an earlier step left them off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' FrmAnaliticalFilter hands back its result through gSoAPAnalyticalFilter, which is copied
    ''' into the filter box once the dialog closes.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frmfx As New FrmAnaliticalFilter
        frmfx.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frmfx.Dispose()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False

        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Range mode spans rows 1 to gCFTotalRows, the bounds used by the sc_no BETWEEN clause built
    ''' on OK.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True

        txtTo.Enabled = True

        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows


    End Sub

    Private Sub txtResultCharacterGapDetectionFieldMaskVal2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtResultCharacterGapDetectionFieldMaskVal2.KeyPress
        If Char.IsLetter("c"c) Or Char.IsLetter("n"c) Or Char.IsLetter("C"c) Or Char.IsLetter("N"c) Then
            'True
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Prefills the mask from the active sheet: it finds the column whose row-1 header equals the
    ''' chosen field and turns that column's row-2 value into one mask letter per character.
    ''' </summary>
    Private Sub cboDataCharacterGapDetectionFieldsToDetect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataCharacterGap.SelectedIndexChanged
        txtResultCharacterGapDetectionFieldMaskVal2.Focus()
        Dim sFld = "[" & cboDataCharacterGap.SelectedItem & "]"

        Try
            ' this sub set the character mask value for the selected field.
            Dim regexItem1 As String = "^[a-zA-Z]"        ' setup for letter /character
            Dim regexItem2 As String = "^[0-9]"       ' setup for number
            Dim space = " "
            Dim strResut As String = Nothing

            Dim strField As String = Nothing
            If Not Server_Connection.Svr_sCAAT_Active Then
                ' Only the first gCFOrderFields.Count columns of the active sheet are searched.
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).Value = cboDataCharacterGap.SelectedItem.ToString Then
                        strField = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Value
                        Exit For
                    End If
                Next
            End If

            ' When no header matches, or in server mode, strField is Nothing, so ToString throws,
            ' the Catch absorbs it, and the mask box keeps its previous text.
            Dim charval() As Char = strField.ToString
            For k As Integer = 0 To charval.Count - 1
                Dim strchk As String = Nothing
                strchk = charval(k)
                Dim regexMatch1 As Match = Regex.Match(strchk, regexItem1)
                Dim regexMatch2 As Match = Regex.Match(strchk, regexItem2)
                ' ASCII letters and all other non-digits give C and ASCII digits give N, the same
                ' split CheckMaskValid applies; "AB-12" becomes "CCCNN".
                If regexMatch1.Success Then
                    ' check if its to be CCCCC (always Character)
                    strResut += "C"
                ElseIf regexMatch2.Success Then
                    strResut += "N"
                Else
                    strResut += "C"
                End If
            Next
            txtResultCharacterGapDetectionFieldMaskVal.Text = strResut
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Lets through only Backspace, Space and c or n in either case; setting Handled discards any
    ''' other key typed into the mask box.
    ''' </summary>
    Private Sub txtResultCharacterGapDetectionFieldMaskVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtResultCharacterGapDetectionFieldMaskVal.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then

        ElseIf Asc(e.KeyChar) = Keys.Space Then

        Else
            If e.KeyChar = "c" Or e.KeyChar = "n" Or e.KeyChar = "C" Or e.KeyChar = "N" Then
                'True
            Else
                e.Handled = True
            End If
        End If


    End Sub
    ''' <summary>
    ''' Checking the Excel-sheet option opens Frm_ExcelSheet_Location, which supplies the
    ''' ExcelSheetLoc_* values checked on OK.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim fm As New Frm_ExcelSheet_Location
            fm.ShowDialog()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub
    ''' <summary>
    ''' Frm_TipOftheDay is shown modally and disposed when the Using block ends.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using FrmQTip As New Frm_TipOftheDay
            FrmQTip.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Batch form of the OK handler for eLambda mode. It applies the same validation and condition
    ''' building, then repeats the results query and optional export for every listed worksheet of
    ''' every listed workbook. No result form is shown and no audit entry is written.
    ''' </summary>
    Private Sub eLambda_CharacterGaps_Function()
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        Try
            If Me.txtResultCharacterGapDetectionFieldMaskVal.Text = Nothing Then
                ErrorProvider1.SetError(txtResultCharacterGapDetectionFieldMaskVal, "Please input " & """" & "Mask value" & """" & " to proceed")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            gReFirstFld = "[" & Me.cboDataCharacterGap.Text & "]"
            ' CheckMaskValid reads the shared s and tabname, so it checks against whatever source
            ' they hold before the loop below reassigns them per workbook.
            If CheckMaskValid(Me.txtResultCharacterGapDetectionFieldMaskVal.Text) = False Then
                ErrorProvider1.SetError(txtResultCharacterGapDetectionFieldMaskVal, "Invalid Mask Character")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
            If Rb_ExcelSheet.Checked Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = Me.txtFrom.Text
            gReRngTo = Me.txtTo.Text
            gReSecFld = txtResultCharacterGapDetectionFieldMaskVal.Text
            ' let's get the condition from the filter condition and also from the range
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text

            End If

            ' ----------------------------------------------------------------------------------------------------------------------
            ' replace [] 
            ' ----------------------------------------------------------------------------------------------------------------------
            If Not gReActualcond = Nothing Then
                gReActualcond = gReActualcond.Replace("[", "")
                gReActualcond = gReActualcond.Replace("]", "")
                Dim j As Integer
                Dim fldNames As New System.Collections.Generic.List(Of String)
                For j = 0 To gCFAllFields.Count - 1
                    If gReActualcond.Contains(gCFAllFields(j)) Then
                        fldNames.Add(Regex.Escape(CType(gCFAllFields(j), String)))
                    End If
                Next
                If fldNames.Count > 0 Then
                    fldNames.Sort(Function(a, b) b.Length.CompareTo(a.Length))
                    gReActualcond = Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)", "l.[$1] ")
                End If

                If LCase(gReActualcond).Contains("sc_no") Then
                    gReActualcond = Regex.Replace(gReActualcond, "(?<!\w)sc_no(?!\w)", "l.[sc_no]", RegexOptions.IgnoreCase)
                End If
            End If
            ' ----------------------------------------------------------------------------------------------------------------------

            ' groupby
            If Not lstGrpSelFlds.SelectedItems.Count = 0 Then
                If gReFirstFld = "[" & lstGrpSelFlds.SelectedItem.ToString & "]" Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString & "]"
            End If

            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Me.Close()
            GFName = "CharGaps"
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

            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' ELAMBDA PROCESS BLOCK
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim sWSfld As String = eLambda_WorkbookNames(i).ToString
                Try
                    ' Activation is by window caption. If it fails, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(sWSfld & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try


                ' s becomes the data source for the results query of this workbook, and Cp the
                ' workbook the exported sheets are deleted from.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' Sheet names of the active workbook, so that only listed worksheets present in it
                ' are processed.
                Dim wsArr As New ArrayList
                Try
                    For Each openWorksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        wsArr.Add(openWorksheet.Name)
                    Next
                Catch ex As Exception
                End Try

                For j As Integer = 0 To (eLambda_WorksheetNames.Count - 1)
                    Dim sWSGroup As String = eLambda_WorksheetNames(j).ToString
                    If wsArr.Contains(sWSGroup) Then
                        WINCER_PF.processThread.Show("Loading " & """" & sWSGroup & """" & " Results...Please Wait")
                        ' The OLE DB Excel provider names a worksheet as a table by appending $ to
                        ' the sheet name.
                        tabname = sWSGroup & "$"
                        Try
                            Dim FrmNav As New FrmNavigate
                            STartProgressBar()


                            With FrmNav

                                If Svr_sCAAT_Active = False Then

                                    If FrmResultsEarlyBinding() = True Then
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            GoTo ylp
                                        End If
                                        ' An empty result jumps to rfn, disposing FrmNav and
                                        ' moving on to the next sheet rather than ending the
                                        ' batch.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            GoTo rfn
                                        End If

                                        If Rb_ExcelSheet.Checked = True Then
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            .LoadClassify()
                                            .ExportToExcel()
                                            Try

                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Dim Sloc As String = ExcelSheetLoc_WBLocation
                                                    ' Each export gets its own file name; WBName
                                                    ' "Out.xlsx", workbook "Sales.xlsx" and sheet "Jan"
                                                    ' give "Out_Sales_Jan.xlsx".
                                                    NewFileName = System.IO.Path.GetFileNameWithoutExtension(ExcelSheetLoc_WBName) & "_" & System.IO.Path.GetFileNameWithoutExtension(sWSfld) & "_" & sWSGroup & System.IO.Path.GetExtension(ExcelSheetLoc_WBName)
                                                    Select Case AryClassifyFld.Count
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                        Case 2

                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                    End Select
                                                    ChDir(Sloc)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Sloc & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                End If

                                            Catch ex As Exception
                                                ' A save failure ends the whole batch, so later
                                                ' sheets and workbooks are not processed.
                                                EndProgressBar()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Exit Sub
                                            End Try
                                            Try

                                                ' Exported sheets are deleted from the source
                                                ' workbook Cp, which stays active for the next
                                                ' listed sheet.
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    For k As Integer = 0 To AryClassifyDel.Count - 1
                                                        Dim DFld As String = Nothing
                                                        DFld = AryClassifyDel(k).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(DFld).Delete()
                                                    Next


                                                End If

                                            Catch ex As Exception
                                            End Try

                                        End If
                                    Else
                                        ' A failed results query also ends the whole batch.
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End If


rfn:
                            End With
                            FrmNav.Dispose()


                        Catch ex As Exception

                        End Try
                    End If
                    EndProgressBar()
                    ' Saves after each listed sheet and again after each workbook. With New_WB the
                    ' source stays active, so later sheets export into it.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Reached once every listed workbook has been processed or skipped.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------


        Catch ex As System.Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub

        End Try

' Reached by normal completion or the harmonised-sheet jump; restores alerts, screen updating and
' the cursor.
ylp:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

    End Sub
End Class
