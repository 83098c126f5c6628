' Runs a date-sequence analysis dialog inside an Excel add-in. Load fills the field lists from the
' gCF globals, and the arrow buttons move fields between lstAvlFlds1 and lstSelFlds2. OK, or
' eLambda_DateSequence_Function when eLambda_Status is "True", turns the choices into gRe* and
' ALgRe* globals: bracketed field names, a WHERE clause, an increment word and a group-by list.
' FrmNavigate then shows the results in a grid or exports them to Excel; the 3D option then runs
' EmpCol, PivotTableMacro, CreateNewSheet and Alignment in that order, sharing sheet names through
' fields. Option Compare Text makes string = and <> case-insensitive, so "new_wb" matches
' "New_WB".
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Public Class FrmDateDifference

    ''' <summary>
    ''' ASheetName is the sheet active when PivotTableMacro starts, which is used as the pivot
    ''' source and deleted at the end. PivotTableMacro sets PSheetName and reads it back when
    ''' deleting; CreateNewSheet reads it to place its sheet after it.
    ''' </summary>
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    ''' <summary>
    ''' CreateNewSheet sets ResultShtName, and PivotTableMacro reads it to select the finished
    ''' sheet. The three sheet names live between calls, so the pivot steps have to run in one pass.
    ''' </summary>
    Dim ResultShtName As String = Nothing

    ''' <summary>
    ''' NewFileName is the name passed to SaveAs for a new workbook, and it is later used to
    ''' activate that workbook by name. In the eLambda path it is rebuilt for every sheet.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Cp holds the name of the workbook that was active before results were copied out. The code
    ''' uses it to switch back and delete the classified sheets there.
    ''' </summary>
    Dim Cp As String = Nothing
    Public MyCurSheet As String = Nothing
    Dim c As Integer = 0
    Private Sub FrmDateDifference_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Quick Tip  Status
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' The Cp value read just above is replaced in OK and in eLambda_DateSequence_Function
        ' before any use. All three product branches here assign the same tip text.
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "Date Sequence"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Date Sequence"
        Else
            GlobalVariable1.QuickTip = "Date Sequence"
        End If

        'Pivot Table Manipulate Variables*******************
        GlobalVariable1.MonthlyReportResultOption = ""
        ' PivotTableMacro and Alignment read these MonthlyReport globals. After this reset, row
        ' total, column total and pivot-sheet retention are all "False" and no grouping option is
        ' chosen. A pivot built later therefore uses only values assigned after this point.
        GlobalVariable1.MonthlyReportSumOfDays = ""
        GlobalVariable1.MonthlyReportDateFld = ""
        GlobalVariable1.MonthlyReportCharFld = ""
        GlobalVariable1.MonthlyReportNumFld = ""
        GlobalVariable1.MonthlyReportRowTotal = "False"
        GlobalVariable1.MonthlyReportColumnTotal = "False"
        GlobalVariable1.MonthlyReportPivotResult = "False"
        'Pivot Table Manipulate Variables------------------

        Try
            GlobalVariable1.Stylize(Me)
            ' These are the defaults: result name "DateDiffcol", Date increment, show all data and
            ' all records. The KeyDown handler swallows typing, so the name in the box is the one
            ' OK copies into gReSecFld.
            Me.txtResultDataDateDifferenceFieldNameVal.Text = "DateDiffcol"
            Me.radioDate.Checked = True
            Me.Radio_ShowAllData.Checked = True
            Me.OptAll.Checked = True 'Default All Records
            Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = True
            Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = True
            ' Exit Sub sits inside the Try, so on this path the tab pages are not removed and the
            ' order-field lists are not filled. Me.Close has already been called.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            ' Each date field is added to the combo. Setting Text on every pass leaves the first
            ' date field shown as the default choice.
            For i As Integer = 0 To gCFDate.Count - 1
                Me.cboDataDateDifferenceSelectFieldforDateDiffer.Items.Add(gCFDate(i))
                Me.cboDataDateDifferenceSelectFieldforDateDiffer.Text = gCFDate(0)
            Next
            ' Fields go into lstSelFlds2 grouped as numeric, money, string, then date, so the user
            ' starts with every field on the selected side.
            For lidx As Integer = 0 To gCFNum.Count - 1
                lstSelFlds2.Items.Add(gCFNum(lidx))
            Next
            For lidx As Integer = 0 To gCFMoney.Count - 1
                lstSelFlds2.Items.Add(gCFMoney(lidx))
            Next
            For lidx As Integer = 0 To gCFStr.Count - 1
                lstSelFlds2.Items.Add(gCFStr(lidx))
            Next
            For lidx As Integer = 0 To gCFDate.Count - 1
                lstSelFlds2.Items.Add(gCFDate(lidx))
            Next
            lstSelFlds2.Focus()
            ' At least one date field was added just above, so the list holds entries and index 0
            ' is valid here. Any failure in this block is swallowed, and loading goes on to the
            ' tab removal.
            lstSelFlds2.SelectedIndex = 0
        Catch ex As Exception

        End Try
        'Remove the Second and Third Tab Control
        Me.tabCtrlDataDateDifference.TabPages.RemoveAt(2)
        ' Index 2 was removed just before this, so index 1 still names the original second page.
        ' With the order reversed, the original second and fourth pages would be removed instead.
        Me.tabCtrlDataDateDifference.TabPages.RemoveAt(1)

        ' Lst_SelInputFld and lstGrpSelFlds both list gCFOrderFields in the same order. OK builds
        ' the column lists from the checked items of the first and the group-by list from the
        ' checked items of the second.
        Try
            For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Me.Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                Me.lstGrpSelFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
            Next
            ' Checking this box raises Chk_LstSelFldSelAll_CheckedChanged, which passes
            ' Lst_SelInputFld to GlobalVariable1.SelectAll. By default, then, the input fields
            ' start out selected for gReMaxVal and gReMinVal.
            Me.Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        '############################# Group By
        Me.lstGrpSelFlds_new.Items.Clear()
        ' Single selection keeps SelectedItem unambiguous in OK. That one field replaces any
        ' group-by built from the checked entries of lstGrpSelFlds.
        Me.lstGrpSelFlds_new.SelectionMode = 1 'Single Selection
        For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
            Me.lstGrpSelFlds_new.Items.Add(GlobalVariable1.gCFAllFields.Item(i))
        Next
        ' Checking Rb_ExcelSheet here raises Rb_ExcelSheet_CheckedChanged. Unless Chk_3DReports is
        ' already checked, that opens the workbook-location dialog while this form is still
        ' loading.
        If GlobalVariable1.eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place up: the entry above it is copied to just below the
    ''' selection, then the original above is removed. With A, B, C and B selected, A is inserted at
    ''' index 2 (A, B, A, C), and removing index 0 leaves B, A, C. An entry already at the top stays
    ''' where it is.
    ''' </summary>
    Private Sub buttonDataDateDifferencePriorityUpArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferencePriorityUpArrow.Click
        Try
            ' With nothing selected, the Else branch reads Items(-2) and throws before any change,
            ' and the Catch leaves the list as it was.
            If Me.lstSelFlds2.SelectedItem = Me.lstSelFlds2.Items(0) Then
                Me.buttonDataDateDifferencePriorityUpArrow.Enabled = True
                Me.buttonDataDateDifferencePriorityDownArrow.Enabled = True
            Else
                Me.lstSelFlds2.Items.Insert(Me.lstSelFlds2.SelectedIndex + 1, Me.lstSelFlds2.Items(Me.lstSelFlds2.SelectedIndex - 1))
                Me.lstSelFlds2.Items.RemoveAt(Me.lstSelFlds2.SelectedIndex - 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place down. With A, B, C and B selected, C is inserted at index
    ''' 1 (A, C, B, C), the selection moves with B to index 2, and removing index 3 leaves A, C, B.
    ''' The last entry is not moved.
    ''' </summary>
    Private Sub buttonDataDateDifferencePriorityDownArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferencePriorityDownArrow.Click
        Try
            ' abs is the index of the last entry. On an empty list it is -1, Items(-1) throws, and
            ' the Catch swallows it.
            Dim abs As Integer = Me.lstSelFlds2.Items.Count - 1
            If Me.lstSelFlds2.SelectedItem = Me.lstSelFlds2.Items(abs) Then
                Me.buttonDataDateDifferencePriorityDownArrow.Enabled = True
                Me.buttonDataDateDifferencePriorityUpArrow.Enabled = True
            Else
                Me.lstSelFlds2.Items.Insert(Me.lstSelFlds2.SelectedIndex, Me.lstSelFlds2.Items(Me.lstSelFlds2.SelectedIndex + 1))
                Me.lstSelFlds2.Items.RemoveAt(Me.lstSelFlds2.SelectedIndex + 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Also runs on a double-click in lstAvlFlds1. The selected available field is appended to
    ''' lstSelFlds2, so the left arrows can be enabled at once.
    ''' </summary>
    Private Sub buttonDataDateDifferenceSingleRightArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferenceSingleRightArrow.Click, lstAvlFlds1.MouseDoubleClick
        Try
            Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = True
            Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = True
            ' abs = 0 means the entry being moved is the last one available. That branch disables
            ' both right arrows, because the available list will be empty afterwards.
            Dim abs As Integer = Me.lstAvlFlds1.Items.Count - 1
            ' The comparison is by text under Option Compare Text. Taking the only remaining entry
            ' skips lstAvlFlds1.SelectedIndex = 0, which would throw if the list were now empty.
            If abs = 0 AndAlso Me.lstAvlFlds1.SelectedItem = Me.lstAvlFlds1.Items(abs) Then
                Me.lstSelFlds2.Items.Add(Me.lstAvlFlds1.SelectedItem)
                Me.lstAvlFlds1.Items.Remove(Me.lstAvlFlds1.SelectedItem)
                Me.lstSelFlds2.Focus()
                Me.lstSelFlds2.SelectedIndex = 0
                Me.buttonDataDateDifferenceSingleRightArrow.Enabled = False
                Me.buttonDataDateDifferenceDoubleRightArrow.Enabled = False
            Else
                ' When other entries remain, both lists get their first entry selected, so the
                ' next arrow click or double-click has a selection to act on.
                Me.lstSelFlds2.Items.Add(Me.lstAvlFlds1.SelectedItem)
                Me.lstAvlFlds1.Items.Remove(Me.lstAvlFlds1.SelectedItem)
                Me.lstAvlFlds1.Focus()
                Me.lstAvlFlds1.SelectedIndex = 0
                Me.lstSelFlds2.Focus()
                Me.lstSelFlds2.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves every available field, in its current order, to the end of lstSelFlds2. Right arrows
    ''' are disabled and priority arrows enabled, because only the selected side then holds entries.
    ''' </summary>
    Private Sub buttonDataDateDifferenceDoubleRightArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferenceDoubleRightArrow.Click
        Try
            Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = True
            Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = True
            Me.buttonDataDateDifferenceSingleRightArrow.Enabled = False
            Me.buttonDataDateDifferenceDoubleRightArrow.Enabled = False
            Me.buttonDataDateDifferencePriorityUpArrow.Enabled = True
            Me.buttonDataDateDifferencePriorityDownArrow.Enabled = True
            Dim IT As Object
            ' Copying first and clearing afterwards avoids removing items from the collection the
            ' For Each is walking. With no entries to move, SelectedIndex = 0 throws into the
            ' swallowed Catch before Clear runs.
            For Each IT In Me.lstAvlFlds1.Items
                Me.lstSelFlds2.Items.Add(IT)
            Next
            Me.lstSelFlds2.Focus()
            Me.lstSelFlds2.SelectedIndex = 0
            Me.lstAvlFlds1.Items.Clear()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the single right arrow and also runs on a double-click in lstSelFlds2. The selected
    ''' field goes back to the end of lstAvlFlds1.
    ''' </summary>
    Private Sub buttonDataDateDifferenceSingleLeftArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferenceSingleLeftArrow.Click, lstSelFlds2.MouseDoubleClick
        Try
            Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = True
            Me.buttonDataDateDifferenceSingleRightArrow.Enabled = True
            Me.buttonDataDateDifferenceDoubleRightArrow.Enabled = True
            Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = True
            ' When the entry leaving is the only selected field, the left arrows and the priority
            ' arrows are disabled, because there is nothing left to move or reorder.
            Dim abs As Integer = Me.lstSelFlds2.Items.Count - 1
            ' The only-entry branch avoids setting SelectedIndex on lstSelFlds2 once it has
            ' become empty.
            If abs = 0 AndAlso Me.lstSelFlds2.SelectedItem = Me.lstSelFlds2.Items(abs) Then
                Me.lstAvlFlds1.Items.Add(Me.lstSelFlds2.SelectedItem)
                Me.lstSelFlds2.Items.Remove(Me.lstSelFlds2.SelectedItem)
                Me.lstAvlFlds1.Focus()
                Me.lstAvlFlds1.SelectedIndex = 0
                Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = False
                Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = False
                Me.buttonDataDateDifferencePriorityUpArrow.Enabled = False
                Me.buttonDataDateDifferencePriorityDownArrow.Enabled = False
            Else
                ' When entries remain on the selected side, both lists get their first entry
                ' selected again.
                Me.lstAvlFlds1.Items.Add(Me.lstSelFlds2.SelectedItem)
                Me.lstSelFlds2.Items.Remove(Me.lstSelFlds2.SelectedItem)
                Me.lstSelFlds2.Focus()
                Me.lstSelFlds2.SelectedIndex = 0
                Me.lstAvlFlds1.Focus()
                Me.lstAvlFlds1.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns every selected field to lstAvlFlds1 in order and clears lstSelFlds2. Left and
    ''' priority arrows are disabled, because the selected side is then empty.
    ''' </summary>
    Private Sub buttonDataDateDifferenceDoubleLeftArrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDataDateDifferenceDoubleLeftArrow.Click
        Try
            Me.buttonDataDateDifferenceSingleRightArrow.Enabled = True
            Me.buttonDataDateDifferenceDoubleRightArrow.Enabled = True
            Me.buttonDataDateDifferenceSingleLeftArrow.Enabled = False
            Me.buttonDataDateDifferenceDoubleLeftArrow.Enabled = False
            Me.buttonDataDateDifferencePriorityUpArrow.Enabled = False
            Me.buttonDataDateDifferencePriorityDownArrow.Enabled = False
            ' As with the double right arrow, the entries are copied first and the source is
            ' cleared only after the loop.
            For Each IT In Me.lstSelFlds2.Items
                Me.lstAvlFlds1.Items.Add(IT)
            Next
            Me.lstAvlFlds1.Focus()
            Me.lstAvlFlds1.SelectedIndex = 0
            Me.lstSelFlds2.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every key press is swallowed, so the date field can only be picked from the drop-down that
    ''' Load filled, never typed in.
    ''' </summary>
    Private Sub cboDataDateDifferenceSelectFieldforDateDiffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDataDateDifferenceSelectFieldforDateDiffer.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Typed keys never reach the result-name box, so gReSecFld gets the name Load placed there.
    ''' </summary>
    Private Sub txtResultDataDateDifferenceFieldNameVal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultDataDateDifferenceFieldNameVal.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' No help opens while Svr_sCAAT_Active is set. The BI product opens the DateDifference topic
    ''' in its own help file; the other products open the DateSequence topic in theirs.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        If Not Svr_sCAAT_Active Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, Windows.Forms.HelpNavigator.Topic, "DateDifference.html")
            ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, Windows.Forms.HelpNavigator.Topic, "DateSequence.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, Windows.Forms.HelpNavigator.Topic, "DateSequence.html")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each of these handlers runs whenever its button changes state, unchecked as well as checked.
    ''' Choosing all records disables the row bounds. OK still copies them into gReRngFrom and
    ''' gReRngTo but keeps them out of the WHERE clause.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        Me.txtFrom.Enabled = False
        Me.txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Each Maximum is raised before its value is set, so the value fits the range. With
    ''' gCFTotalRows at 500, both boxes accept up to 500 and start at 1 and 500. OK then builds
    ''' "sc_no BETWEEN 1 AND 500".
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        Me.txtFrom.Enabled = True
        Me.txtTo.Enabled = True
        Me.txtFrom.Maximum = GlobalVariable1.gCFTotalRows
        Me.txtFrom.Text = 1
        Me.txtTo.Maximum = GlobalVariable1.gCFTotalRows
        Me.txtTo.Text = GlobalVariable1.gCFTotalRows
    End Sub

    ''' <summary>
    ''' The filter form runs modally. After it closes, gSoAPAnalyticalFilter is copied into
    ''' txtCondition, and OK places that text, trimmed, straight after WHERE.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        Dim frmAnaFilter As Form
        frmAnaFilter = New FrmAnaliticalFilter
        frmAnaFilter.ShowDialog()
        Me.txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
        frmAnaFilter.Dispose()
    End Sub

    ''' <summary>
    ''' The modified flag is cleared so a template being edited is not marked as changed.
    ''' DisplayAlerts and ScreenUpdating are switched back on in case an earlier export left them
    ''' off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True 'Added on 13/10/11
        Globals.ThisAddIn.Application.ScreenUpdating = True 'Added on 13/10/11
    End Sub


    ''' <summary>
    ''' The steps run in this order. The destination is validated and the shared criteria reset; the
    ''' controls are turned into gRe* values and the group-by choice checked. Then a template row
    ''' may be replaced, the form closed, the audit globals filled, and FrmNavigate produces the
    ''' results. With eLambda_Status "True", eLambda_DateSequence_Function does this for each listed
    ''' workbook and sheet instead.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click
        Try
            ' The flag is set before any validation, so it stays "Yes" even when OK returns early.
            GlobalVariable1.DateSequence = "Yes"
        Catch ex As Exception
        End Try


        'eLambda 1.4.1 Validation
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_DateSequence_Function()
        Else

            '******************************Insert data to Saved Template****************************

            '******************************Insert data to Saved Template----------------------

            'Excel Sheet Destination Validation..

            If Rb_ExcelSheet.Checked = True Then
                ' A new workbook needs both a folder and a name. Compared with vbNullString,
                ' Nothing and "" count as equal, so either missing value stops the handler here
                ' with the form still open.
                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                    If GlobalVariable1.ExcelSheetLoc_WBLocation = vbNullString Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf GlobalVariable1.ExcelSheetLoc_WBName = vbNullString Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' gReFirstFld, gReSecFld, gReIncrVal and gReActualcond are cleared explicitly. A value
            ' not set below, such as the increment when no unit button is checked, is therefore
            ' Nothing and not left over from an earlier run.
            GlobalVariable1.EmptyGlobalVariables()
            GlobalVariable1.gReActualcond = Nothing
            gReFirstFld = Nothing
            gReSecFld = Nothing
            gReIncrVal = Nothing
            Try
                ' Field names are wrapped in square brackets, so Invoice Date becomes [Invoice
                ' Date]. The group-by check below compares against this same bracketed form.
                gReFirstFld = "[" & Me.cboDataDateDifferenceSelectFieldforDateDiffer.Text & "]"
                Dim FileFirstName As String = Me.cboDataDateDifferenceSelectFieldforDateDiffer.Text

                gReSecFld = Me.txtResultDataDateDifferenceFieldNameVal.Text
                Dim gMaxVal, gMinVal As String
                gMaxVal = Nothing : gMinVal = Nothing


                Try
                    ' With A and B checked, gMaxVal grows to "t.[A],t.[B]," and gMinVal to
                    ' "[A],[B],", and Substring cuts the trailing comma. With none checked, both
                    ' stay Nothing, Substring throws, and the Catch skips those two assignments
                    ' while gRESelFld_ToDis stays an empty list.
                    gRESelFld_ToDis = New ArrayList ' Collection Object for the Display of the Selected Fields by user on the Analysis Form
                    Dim ldx As Integer
                    For ldx = 0 To Me.Lst_SelInputFld.Items.Count - 1 Step 1
                        If Me.Lst_SelInputFld.GetItemChecked(ldx) = True Then
                            gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(ldx).ToString) 'Selected Fields Display
                            gMaxVal = gMaxVal & "t.[" & Me.Lst_SelInputFld.Items(ldx).ToString & "],"

                            gMinVal = gMinVal & "[" & Me.Lst_SelInputFld.Items(ldx).ToString & "],"
                        End If

                    Next
                    gReMaxVal = gMaxVal.Substring(0, gMaxVal.Length - 1)
                    gReMinVal = gMinVal.Substring(0, gMinVal.Length - 1)
                Catch ex As Exception

                End Try

                gReActualcond = Nothing
                ' The bounds are copied even when all records are chosen, so gReRngFrom and
                ' gReRngTo always hold whatever the boxes show.
                gReRngFrom = Me.txtFrom.Text
                gReRngTo = Me.txtTo.Text
                gReTblNo = gCurrentFileNo
                ' The WHERE clause depends on the record option and on whether a condition was
                ' given. A range of 10 to 50 with condition [Amt] > 100 gives " WHERE [Amt] > 100
                ' AND  sc_no BETWEEN 10 AND 50". All records with no condition leaves both values
                ' Nothing. In the range-only case gReCondtoDisp is the empty trimmed text rather
                ' than Nothing.
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = (" WHERE " & Trim(txtCondition.Text))
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = (" WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = (" WHERE " & Trim(txtCondition.Text)) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' The increment is passed on as a word. If no unit button is checked, gReIncrVal
                ' keeps the Nothing set above.
                If radioDate.Checked = True Then
                    gReIncrVal = "Date"
                ElseIf radioMonth.Checked = True Then
                    gReIncrVal = "Month"
                ElseIf radioYear.Checked = True Then
                    gReIncrVal = "Year"
                ElseIf radioQuarter.Checked = True Then
                    gReIncrVal = "Quarter"
                ElseIf Radioweek.Checked = True Then
                    gReIncrVal = "Week"
                End If

                ' The same display choice goes into both gReintFld and sCAAT_Cond. If neither
                ' button is checked, neither variable is assigned here.
                If Radio_ShowAllData.Checked = True Then
                    gReintFld = "ShowAllData"
                    sCAAT_Cond = "ShowAllData"
                ElseIf Radio_ShowDifferenceOnly.Checked = True Then
                    gReintFld = "ShowDifferenceOnly"
                    sCAAT_Cond = "ShowDifferenceOnly"
                End If

                '*************************Group By
                Dim gRegrp As String = Nothing
                ' Checked fields A and C give "[A],[C],", and the comma is cut below to leave
                ' "[A],[C]". With none checked, gRegrp stays Nothing and is passed on as Nothing.
                Try
                    Dim lidx As Integer
                    For lidx = 0 To Me.lstGrpSelFlds.Items.Count - 1 Step 1
                        If Me.lstGrpSelFlds.GetItemChecked(lidx) = True Then
                            gRegrp = gRegrp & "[" & Me.lstGrpSelFlds.Items(lidx) & "],"
                        End If
                    Next
                Catch ex As Exception

                End Try
                Try

                    If IsNothing(gRegrp) Then
                        'Okay
                    Else
                        gRegrp = gRegrp.Substring(0, gRegrp.Length - 1)
                    End If
                    gReGroupBy = gRegrp
                Catch ex As Exception

                End Try

                ' A field picked in lstGrpSelFlds_new replaces the checked list with that single
                ' bracketed field. Grouping by the date field being sequenced is refused: the
                ' cursor is reset, DialogResult None keeps a modal dialog open, and nothing below
                ' runs.
                If Me.lstGrpSelFlds_new.SelectedItems.Count <> 0 Then
                    If gReFirstFld = "[" & Me.lstGrpSelFlds_new.SelectedItem.ToString & "]" Then
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    Else
                        gReGroupBy = "[" & Me.lstGrpSelFlds_new.SelectedItem.ToString & "]"
                    End If
                End If
                Try
                    ' When a saved template is being updated, its selected row is deleted here,
                    ' once the input checks have passed, and the modified flag is set.
                    If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                        GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                ' Me.Close is called before the results work, but everything below still runs to
                ' the end of this handler.
                Me.Close()
                ' Cp is read again here, so it names the workbook active while results are
                ' produced. After Sheets.Copy makes a new workbook active, Cp is how the code
                ' switches back.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                GlobalVariable1.GFName = "DateDifference"
                ' The audit-log globals are cleared, then refilled from the gRe* values as they
                ' stand. gRePeriodType is copied but not assigned anywhere in this form.
                GlobalVariable1.EmptyAuditLogVariables()
                'Assign Audit Log Variables*********************** 
                ALgRechkFunc = GlobalVariable1.GFName 'Recently Used Function
                ALgRetypofFunc = GlobalVariable1.GFName 'Type of Test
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
                'Assign Audit Log Variables---------------------------

                Try
                    ' The FrmNavigate instance supplies LoadClassify and ExportToExcel on the
                    ' Excel path. On the grid path it is shown modally and disposed.
                    Dim ild As New FrmNavigate
                    GlobalVariable1.STartProgressBar()
                    With ild
                        ' While Svr_sCAAT_Active is set, every check and export below is skipped,
                        ' and the grid opens directly with no audit entry.
                        If Not Svr_sCAAT_Active Then
                            If GlobalVariable1.FrmResultsEarlyBinding = True Then
                                ' A harmonised sheet status ends the run with no record check,
                                ' export or grid. The jump still restores Excel's display
                                ' settings.
                                If GlobalVariable1.HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GlobalVariable1.EndProgressBar()
                                    GoTo RestoreExcelSettings
                                End If
                                ' An empty first table in cDs ends the run with a message. Excel's
                                ' display settings have not been changed yet on this path.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' For Excel output, the classify lists are cleared, and alerts and
                                ' screen updating are turned off while FrmNavigate's LoadClassify
                                ' and ExportToExcel run.
                                If Rb_ExcelSheet.Checked = True Then
                                    'Classify Codes
                                    GlobalVariable1.AryClassifyFld.Clear()
                                    GlobalVariable1.AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False 'Added on 01/06/11
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    'Relocate the classified sheets to a new book
                                    Try
                                        ' Sheets.Copy with no position puts the copied sheets into
                                        ' a new workbook that becomes active, so the SaveAs below
                                        ' applies to that copy. Only counts of one and two
                                        ' classified sheets have a branch here.
                                        If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim strdir As String = GlobalVariable1.ExcelSheetLoc_WBLocation
                                            NewFileName = GlobalVariable1.ExcelSheetLoc_WBName
                                            Dim cnt As Integer = 0
                                            cnt = GlobalVariable1.AryClassifyFld.Count
                                            Select Case cnt
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                    'First Sheet copied to new WB
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                    'First Sheet copied to new WB
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Copy()
                                            End Select
                                            ' Folder and name are joined as they are, so the
                                            ' folder needs its trailing separator: "Reports\" and
                                            ' "Seq" give "Reports\Seq". Any failure shows its
                                            ' message and jumps to restore settings, which skips
                                            ' the sheet deletion and the 3D steps.
                                            ChDir(strdir)
                                            CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(strdir & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)

                                        End If
                                    Catch ex As Exception
                                        GlobalVariable1.EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo RestoreExcelSettings
                                    End Try
                                    'Delete Classifycodes from the sheet
                                    Try
                                        ' Back in the workbook named by Cp, each sheet listed in
                                        ' AryClassifyDel is deleted with alerts off, so Excel asks
                                        ' for no confirmation. The new workbook is then activated
                                        ' by NewFileName. Errors here are swallowed.
                                        If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For i As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                                Dim xstr As String = Nothing
                                                xstr = GlobalVariable1.AryClassifyDel.Item(i).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False 'Added on 13/10/11
                                                Globals.ThisAddIn.Application.Sheets(xstr).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    'Classify Codes------------------------ Over

                                    '****************************3D Monthly Reports
                                    If Chk_3DReports.Checked = True Then
                                        'Eliminate Empty Columns  
                                        EmpCol()
                                        ''PivotTable
                                        PivotTableMacro()
                                        'Pivot Table-------------
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    End If
                                    '****************************3D Monthly Reports-----------------

                                    GlobalVariable1.EndProgressBar()
                                    ' By now, if Chk_3DReports is ticked, EmpCol, PivotTableMacro
                                    ' and a save have run on the active workbook. The Excel path
                                    ' restores alerts and screen updating itself and leaves with
                                    ' Exit Sub, so it writes no audit entry and shows no grid.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True 'Added on 13/10/11
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                            Else : MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' This is reached when FrmResultsEarlyBinding is False: the
                                ' standard error text is shown and the handler returns.
                                GlobalVariable1.EndProgressBar()
                                Exit Sub
                            End If
                            ' Only the grid path gets here, so only it records the row count of
                            ' cDs's first table in the audit log.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        End If
                        GlobalVariable1.EndProgressBar()
                        .DataGridView1.DoubleBuffered(True)
                        ' ShowDialog blocks until the results form closes, and Dispose frees it
                        ' before the cursor is reset below.
                        .ShowDialog()
                        .Dispose()
                    End With
                Catch ex As Exception
                    ' Any error while producing results shows the generic WINCER_Err_Msg rather
                    ' than the exception's own text.
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
            Catch ex As Exception
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
                MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            End Try 'Err Trap Blk Ends Here
' Execution arrives here by falling through or by the GoTo jumps above. Paths that leave with Exit
' Sub do not pass this label.
RestoreExcelSettings:
            Globals.ThisAddIn.Application.DisplayAlerts = True 'Added on 13/10/11
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If

    End Sub

    ''' <summary>
    ''' Checking or unchecking the box hands Lst_SelInputFld to GlobalVariable1.SelectAll or
    ''' UnSelectAll, which decides which fields feed gReMaxVal and gReMinVal.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Me.Chk_LstSelFldSelAll.Checked = True Then
            GlobalVariable1.SelectAll(Me.Lst_SelInputFld)
        Else
            GlobalVariable1.UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' This runs on both check and uncheck. The location dialog opens only when Rb_ExcelSheet
    ''' becomes checked while Chk_3DReports is clear. With 3D reports, Chk_3DReports_CheckedChanged
    ''' fixes the destination to "Old_WB", so the dialog is skipped.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged

        If Me.Chk_3DReports.Checked = True Then
            Exit Sub
        Else
            If Me.Rb_ExcelSheet.Checked = True Then
                Dim FrmSelDesc As New Frm_ExcelSheet_Location
                FrmSelDesc.ShowDialog()
                FrmSelDesc.Dispose()
            ElseIf Me.Rb_ResultForm.Checked = True Then
                'Do Nothing-instantiate form at the OK_Click/Preview_Click Event
            End If
        End If
    End Sub

    ''' <summary>
    ''' Using disposes the tip form as soon as its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        Using my_QuickTipForm As New Frm_TipOftheDay
            my_QuickTipForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 3D reports force Excel output. Rb_ExcelSheet is checked while this box is already checked,
    ''' so its handler skips the location dialog. "Old_WB" then keeps OK from moving sheets to a new
    ''' workbook, so the pivot steps run in the active one.
    ''' </summary>
    Private Sub Chk_3DReports_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Me.Chk_3DReports.Checked = True Then 'Invoke Form 3DMonthly- business decision-Add to Saved Template 
            ' With no date fields, unchecking the box here re-enters this handler through the
            ' False branch, which checks Rb_ResultForm again and re-enables both destination
            ' buttons.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
            Else
                Rb_ResultForm.Checked = False
                Rb_ResultForm.Enabled = False
                Rb_ExcelSheet.Checked = True
                Rb_ExcelSheet.Enabled = False
                GlobalVariable1.ExcelSheetLoc_NewWB = "Old_WB"
                Dim FrmMnthRpt As New Frm_3DMonthlyReports
                FrmMnthRpt.ShowDialog()
            End If

        ElseIf Me.Chk_3DReports.Checked = False Then


            ' Unchecking restores result-form output and makes both destination buttons usable
            ' again.
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Deletes empty columns from the active sheet, walking from the last used column leftward so a
    ''' deletion never shifts a column not yet checked. With columns 1 to 5 and column 3 empty:
    ''' column 3 goes, and the old 4 and 5, already checked, become 3 and 4. Errors are swallowed,
    ''' and columns already deleted stay deleted.
    ''' </summary>
    Private Sub EmpCol()
        Try


            Dim F As Long
            ' The used range's column count serves as the index of the last column to check.
            F = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For a = F To 1 Step -1
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(a)) = 0) Then
                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, a).value Is System.DBNull.Value) = False Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(a).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the 3D report from the active sheet. It saves, adds a pivot sheet, and pivots the
    ''' sheet's used range by the MonthlyReport row, sum and date fields, grouping the dates.
    ''' CreateNewSheet copies the pivot to a values sheet; the pivot sheet is deleted unless
    ''' MonthlyReportPivotResult is "True". Alignment formats the result, then the source sheet is
    ''' deleted.
    ''' </summary>
    Private Sub PivotTableMacro()
        'ACtivate CAAT Sheet
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ' The sheet active on entry becomes ASheetName, the pivot source. It is deleted once the
        ' result sheet has been formatted.
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        'ACtivate CAAT Sheet----------------------------------

        'Add a new worksheet for Pivot Table
        Try
            Dim str As Excel.Range
            Dim Fname As String = Nothing
            Dim Fname1 As String = Nothing
            Dim Fname2 As String = Nothing
            Dim Fname3 As String = Nothing
            Dim Fname4 As String = Nothing
            Dim Fname5 As String = Nothing

            Try
                ' Both branches assign the same names: "PT_3D_DateSeq" for the pivot sheet and
                ' "3D_DateSeq_PT" for the pivot table.
                If ASheetName.Length > 28 Then
                    Fname1 = ASheetName.Substring(0, 25)
                    PSheetName = ("PT_3D_DateSeq")
                    Fname4 = "3D_DateSeq_PT"
                Else
                    PSheetName = ("PT_3D_DateSeq")
                    Fname4 = "3D_DateSeq_PT"
                End If
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Sheets.Add activates the new sheet, so the rename below applies to it. If the name
            ' already exists, the retry appends the current second, giving for example
            ' "PT_3D_DateSeq_42". A second clash goes to the outer Catch.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            'Pivot Table Macro
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

            ' The whole used range of the source sheet, header row included, feeds a new pivot
            ' cache. The table is placed at A1 of the pivot sheet.
            str = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            'Change Source Data
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=str).CreatePivotTable(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), Fname4)

            'Change Source Data ------------ End

            'Row Fields
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportCharFld & "").Orientation = Excel.XlPivotFieldOrientation.xlRowField
            ' MonthlyReportCharFld gives the row labels, MonthlyReportNumFld is summed as the data
            ' field, and MonthlyReportDateFld spreads across the columns. Appending "" passes each
            ' global to PivotFields as a string.
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportCharFld & "").Position = 1
            'Row Fields-------------Over

            'Data Field
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportNumFld & "").Orientation = Excel.XlPivotFieldOrientation.xlDataField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportNumFld & "").Function = Excel.XlConsolidationFunction.xlSum
            'Data Fields------End

            'Column Fields
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportDateFld & "").Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Fname4).PivotFields(MonthlyReportDateFld & "").Position = 1
            'Column Fields------------- Over

            Globals.ThisAddIn.Application.Range("B2").Select()
            ' Excel's Periods array runs seconds, minutes, hours, days, months, quarters, years,
            ' so the True entry picks days, 7-day blocks, months, quarters or years. "Sum of Days"
            ' uses MonthlyReportSumOfDays as the block size, so "10" gives ten-day groups. An
            ' unmatched option, such as the empty value set in Load, leaves the dates ungrouped.
            ' Group acts on the selected cell B2.
            If MonthlyReportResultOption = "Day of Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Weekly" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})

            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})

            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})

            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If

            '' -----------------------------OverAdd Result Sheet---------------
            CreateNewSheet()
            ' CreateNewSheet has just copied the pivot as values into ResultShtName. Alerts are
            ' turned off so the pivot sheet and, below, the source sheet are deleted without
            ' prompts. They stay off when this method ends, and OK turns them back on.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If MonthlyReportPivotResult = "True" Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If

            ' Alignment works on whatever sheet is active, so the result sheet is selected first.
            ' The source sheet is deleted only after formatting, and the result sheet is selected
            ' again afterwards.
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            'Arrange Column/Row Alignment
            Alignment()
            '-----------------
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            'Eliminating the Results Sheet after Completing Macro
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            GlobalVariable1.EndProgressBar()

        Catch ex As Exception
            ' On an error, the progress bar ends, alerts and screen updating are restored, and the
            ' exception text is shown. Sheets already added or deleted stay that way.
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try 'Err Trap Blk Ends Here
    End Sub

    ''' <summary>
    ''' Runs with the pivot sheet active. It copies that sheet's used range into a new sheet named
    ''' "3D_DateSequence", using the same retry as the pivot sheet, and pastes everything, then
    ''' values only, so the result keeps its look but holds no pivot. It then autofits, removes the
    ''' top row, marks the last row and saves.
    ''' </summary>
    Private Sub CreateNewSheet()
        Dim FirstCaaTStr As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(FirstCaaTStr).Select()
        'First Sheet copied to new WB
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)

        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))

        Try
            ResultShtName = "3D_DateSequence"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ResultShtName = "3D_DateSequence" & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' Sheets.Add leaves the new sheet active with A1 selected, so both pastes land at A1. The
        ' values paste follows the full paste and replaces the cell contents with plain values.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        ' Autofit All Columns
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

        'Clear the Contents from the Clipboard
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' CutCopyMode False ends the copy now that the pastes are done. Row 1 is then deleted with
        ' xlUp, so the rest of the table moves up one row.
        Globals.ThisAddIn.Application.CutCopyMode = False 'Clear the Content of Clipboard
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp) 'Delete the first row temporarily
        Globals.ThisAddIn.Application.Range("A1").Select()

        'Make sure to save the workbook
        'Save
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim rstr As String = Nothing
        ' The table now starts in row 1, so the used-row count is also the last row's number: with
        ' 20 used rows, row 20 is bolded and filled. Unless MonthlyReportRowTotal is "True",
        ' Alignment later deletes this same row.
        rstr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim test2 As String = Nothing
        test2 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        test2 = Split(test2, ":")(1)
        test2 = test2.Replace("$", "")
        test2 = REMOVEALPHA(test2)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(rstr, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        '******************************************************Shade Column Header
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The tab colour is set, and the workbook is saved again so the finished sheet is on disk.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

    ''' <summary>
    ''' Formats the active result sheet. It puts the row-field name in A1, applies Comma style to
    ''' every used column and styles the header row. It shows row 1 as abbreviated month and
    ''' two-digit year, then removes the Grand Total column and the last row unless their
    ''' MonthlyReport flags are "True".
    ''' </summary>
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' A1 holds the row-label heading from the pivot, and it is overwritten with the row
        ' field's name.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld & ""

        Dim dtest2 As String = Nothing
        ' The used range "$A$1:$F$20" becomes "F20" after the split and the "$" removal.
        ' REMOVEALPHA's result then closes the column span "A:" & dtest2 and the header span "A1:"
        ' & dtest2 & "1".
        dtest2 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        dtest2 = Split(dtest2, ":")(1)
        dtest2 = dtest2.Replace("$", "")
        dtest2 = REMOVEALPHA(dtest2)

        Globals.ThisAddIn.Application.Columns("A:" & dtest2 & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.Range("A1:" & dtest2 & "1").Select()
        With Globals.ThisAddIn.Application.Selection
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Because row 1 carries the grouped date headings, the "mmm-yy" format shows each of them
        ' as a month name and a two-digit year.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()

        'Delete Grand Total Column
        If MonthlyReportColumnTotal = "True" Then
        Else
            Dim dfcol As String = Nothing
            ' LookAt xlPart also matches any header that contains "Grand Total". If nothing
            ' matches, Find returns Nothing and no column is deleted.
            Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Excel.XlLookAt.xlPart, LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                ' The found cell's address goes through REMOVEALPHA, and the result serves as both
                ' ends of a column span. That column is deleted with xlToLeft, so later columns
                ' close the gap.
                dfcol = Globals.ThisAddIn.Application.Selection.Address
                dfcol = REMOVEALPHA(dfcol)
                Globals.ThisAddIn.Application.Columns("" & dfcol & ":" & dfcol & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

        'Delete Grand Total Column---OVER

        'Delete Grand Total Row
        Dim frow As String = Nothing
        ' frow is the used-row count, which is the last row when the table starts in row 1. It is
        ' the row that CreateNewSheet bolded and filled.
        frow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        If MonthlyReportRowTotal = "True" Then
        Else
            Globals.ThisAddIn.Application.Rows("" & frow & ":" & frow & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If
        'Delete Grand Total Row---OVER
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

    ''' <summary>
    ''' Does the work of OK for each workbook in eLambda_WorkbookNames and each sheet in
    ''' eLambda_WorksheetNames. Unlike OK, it never updates a saved template, shows no grid and
    ''' writes no audit entry. A sheet with no records shows a message and the loop goes on; each
    ''' sheet and each workbook is saved.
    ''' </summary>
    Private Sub eLambda_DateSequence_Function()
        If Rb_ExcelSheet.Checked = True Then
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                If GlobalVariable1.ExcelSheetLoc_WBLocation = vbNullString Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf GlobalVariable1.ExcelSheetLoc_WBName = vbNullString Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        GlobalVariable1.EmptyGlobalVariables()
        GlobalVariable1.gReActualcond = Nothing
        gReFirstFld = Nothing
        gReSecFld = Nothing
        gReIncrVal = Nothing
        Try
            gReFirstFld = "[" & Me.cboDataDateDifferenceSelectFieldforDateDiffer.Text & "]"
            Dim FileFirstName As String = Me.cboDataDateDifferenceSelectFieldforDateDiffer.Text

            gReSecFld = Me.txtResultDataDateDifferenceFieldNameVal.Text
            Dim gMaxVal, gMinVal As String
            gMaxVal = Nothing : gMinVal = Nothing


            Try
                gRESelFld_ToDis = New ArrayList ' Collection Object for the Display of the Selected Fields by user on the Analysis Form
                Dim ldx As Integer
                For ldx = 0 To Me.Lst_SelInputFld.Items.Count - 1 Step 1
                    If Me.Lst_SelInputFld.GetItemChecked(ldx) = True Then
                        gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(ldx).ToString) 'Selected Fields Display
                        gMaxVal = gMaxVal & "t.[" & Me.Lst_SelInputFld.Items(ldx).ToString & "],"

                        gMinVal = gMinVal & "[" & Me.Lst_SelInputFld.Items(ldx).ToString & "],"
                    End If

                Next
                gReMaxVal = gMaxVal.Substring(0, gMaxVal.Length - 1)
                gReMinVal = gMinVal.Substring(0, gMinVal.Length - 1)
            Catch ex As Exception

            End Try

            gReActualcond = Nothing
            gReRngFrom = Me.txtFrom.Text
            gReRngTo = Me.txtTo.Text
            gReTblNo = gCurrentFileNo
            If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = (" WHERE " & Trim(txtCondition.Text))
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = (" WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = (" WHERE " & Trim(txtCondition.Text)) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            If radioDate.Checked = True Then
                gReIncrVal = "Date"
            ElseIf radioMonth.Checked = True Then
                gReIncrVal = "Month"
            ElseIf radioYear.Checked = True Then
                gReIncrVal = "Year"
            ElseIf radioQuarter.Checked = True Then
                gReIncrVal = "Quarter"
            ElseIf Radioweek.Checked = True Then
                gReIncrVal = "Week"
            End If

            If Radio_ShowAllData.Checked = True Then
                gReintFld = "ShowAllData"
                sCAAT_Cond = "ShowAllData"
            ElseIf Radio_ShowDifferenceOnly.Checked = True Then
                gReintFld = "ShowDifferenceOnly"
                sCAAT_Cond = "ShowDifferenceOnly"
            End If

            '*************************Group By
            Dim gRegrp As String = Nothing
            Try
                Dim lidx As Integer
                For lidx = 0 To Me.lstGrpSelFlds.Items.Count - 1 Step 1
                    If Me.lstGrpSelFlds.GetItemChecked(lidx) = True Then
                        gRegrp = gRegrp & "[" & Me.lstGrpSelFlds.Items(lidx) & "],"
                    End If
                Next
            Catch ex As Exception

            End Try
            Try

                If IsNothing(gRegrp) Then
                    'Okay
                Else
                    gRegrp = gRegrp.Substring(0, gRegrp.Length - 1)
                End If
                gReGroupBy = gRegrp
            Catch ex As Exception

            End Try

            If Me.lstGrpSelFlds_new.SelectedItems.Count <> 0 Then
                If gReFirstFld = "[" & Me.lstGrpSelFlds_new.SelectedItem.ToString & "]" Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                Else
                    gReGroupBy = "[" & Me.lstGrpSelFlds_new.SelectedItem.ToString & "]"
                End If
            End If
            Me.Close()
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            GlobalVariable1.GFName = "DateDifference"
            GlobalVariable1.EmptyAuditLogVariables()
            'Assign Audit Log Variables*********************** 
            ALgRechkFunc = GlobalVariable1.GFName 'Recently Used Function
            ALgRetypofFunc = GlobalVariable1.GFName 'Type of Test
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
            'Assign Audit Log Variables---------------------------

            For iwb As Integer = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1 Step 1

                Dim ws As String
                ' The workbook is activated through its window caption. If that fails, the whole
                ' workbook is skipped.
                ws = GlobalVariable1.eLambda_WorkbookNames(iwb).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(ws & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' GlobalVariable1.s is set to the full path of the workbook about to be processed.
                GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' Sheet names are collected once per workbook. ArrayList.Contains uses
                ' String.Equals, which is case-sensitive and not affected by Option Compare Text,
                ' so "sales" does not match a sheet named "Sales".
                Dim sheetNames As New ArrayList
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheetNames.Add(sheet.Name)

                    Next
                Catch ex As Exception

                End Try

                ' Every requested sheet name is tried in every workbook. A name missing from this
                ' workbook jumps to NextSheet, which still ends the progress bar and saves the
                ' active workbook.
                For jws As Integer = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1 Step 1

                    Dim wsII As String
                    wsII = GlobalVariable1.eLambda_WorksheetNames(jws).ToString
                    If sheetNames.Contains(wsII) Then

                    Else
                        GoTo NextSheet
                    End If
                    ' The wait message names the sheet being processed.
                    WINCER_PF.processThread.Show("Loading """ & wsII & """ Results...Please Wait")
                    ' The sheet name gets "$" appended, so "Sales" becomes "Sales$".
                    GlobalVariable1.tabname = wsII & "$"

                    'Sheet Selected for Group Analysis

                    Try
                        Dim ild As New FrmNavigate
                        GlobalVariable1.STartProgressBar()
                        With ild
                            If Not Svr_sCAAT_Active Then
                                If GlobalVariable1.FrmResultsEarlyBinding = True Then
                                    ' A harmonised status leaves both loops at once and jumps to
                                    ' restore settings, so the remaining sheets and workbooks are
                                    ' not processed.
                                    If GlobalVariable1.HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Me.Close()
                                        GlobalVariable1.EndProgressBar()
                                        GoTo RestoreExcelSettings
                                    End If
                                    ' With no records, only a message is shown. The sheet is then
                                    ' saved and the loop moves on.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        GlobalVariable1.EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        If Rb_ExcelSheet.Checked = True Then
                                            'Classify Codes
                                            GlobalVariable1.AryClassifyFld.Clear()
                                            GlobalVariable1.AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False 'Added on 01/06/11
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            .LoadClassify()
                                            .ExportToExcel()
                                            'Relocate the classified sheets to a new book
                                            Try
                                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Dim strdir As String = GlobalVariable1.ExcelSheetLoc_WBLocation
                                                    ' The file name carries the sheet, the 1-based
                                                    ' workbook position and the chosen name. Sheet
                                                    ' "Sales" in the second listed workbook with name
                                                    ' "Seq" gives "Sales_2_Seq".
                                                    NewFileName = wsII & "_" & (iwb + 1) & "_" & GlobalVariable1.ExcelSheetLoc_WBName
                                                    Dim cnt As Integer = 0
                                                    cnt = GlobalVariable1.AryClassifyFld.Count
                                                    Select Case cnt
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                            'First Sheet copied to new WB
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                            'First Sheet copied to new WB
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Copy()
                                                    End Select
                                                    ChDir(strdir)
                                                    CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveAs(strdir & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)

                                                End If
                                            Catch ex As Exception
                                                ' If the copy or save fails, its message is shown,
                                                ' the workbook named by Cp is activated again, and
                                                ' processing goes on with the next sheet, skipping
                                                ' deletion and the 3D steps.
                                                GlobalVariable1.EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                GoTo NextSheet
                                            End Try
                                            'Delete Classifycodes from the sheet
                                            Try
                                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    For i As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                                        Dim xstr As String = Nothing
                                                        xstr = GlobalVariable1.AryClassifyDel.Item(i).ToString
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False 'Added on 13/10/11
                                                        Globals.ThisAddIn.Application.Sheets(xstr).Delete()
                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            'Classify Codes------------------------ Over

                                            '****************************3D Monthly Reports
                                            If Chk_3DReports.Checked = True Then
                                                'Eliminate Empty Columns  
                                                EmpCol()
                                                ''PivotTable
                                                PivotTableMacro()
                                                'Pivot Table-------------
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                            End If
                                            '****************************3D Monthly Reports-----------------

                                        End If
                                    End If
                                Else : MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' When FrmResultsEarlyBinding is False, the method returns at
                                    ' once, without processing further sheets or passing
                                    ' RestoreExcelSettings.
                                    GlobalVariable1.EndProgressBar()

                                    Exit Sub
                                End If

                            End If

                        End With
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
' Reached after each sheet, whether it finished, failed to save or was absent. The active workbook
' is saved every time.
NextSheet:
                    GlobalVariable1.EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next 'Loop Code- Sheet Selection

                ' After all sheet names have been tried, the workbook active at that moment is
                ' saved once more.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next 'Loop Code- Book Selection
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        End Try 'Err Trap Blk Ends Here
' Reached after both loops finish or by the harmonised jump. The early Exit Sub paths do not pass
' here.
RestoreExcelSettings:
        Globals.ThisAddIn.Application.DisplayAlerts = True 'Added on 13/10/11
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
