' Collects the settings for a key-field stratification and runs it: a numeric field is split into
' value bands, a second field is totalled, and results are grouped by the values of a chosen key
' field. Loading fills the combos from the shared field lists. Choosing the field to stratify
' queries its minimum and maximum through OLE DB and suggests a tenth of that range as the
' increment. Fill turns these into at most 50 interval rows, and OK rebuilds gLowerBound and
' gUpperBound from the grid, writes the other choices into shared globals, and opens the result
' form with its key-field combo filled by a distinct query. When eLambda_Status is "True", OK
' repeats the run for each listed workbook and worksheet and saves each workbook. Option Compare
' Text makes the string comparisons here case-insensitive, including the sort-letter test and the
' group-by clash check.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Public Class FrmAnaKeyfieldSatisfication
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded. It stays Nothing if no workbook
    ''' was open.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Fills the combos and sets the interval defaults. Setting SelectedIndex and
    ''' radioAutoFill.Checked here also fires their handlers, so the min/max query and the auto-fill
    ''' grid setup already run during load.
    ''' </summary>
    Private Sub FrmAnaKeyfieldSatisfication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Globals.ThisAddIn.Application.ActiveWorkbook IsNot Nothing Then
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        End If

        ' Cleared so that the sum-of-two-fields option gets a fresh name from its dialog and does
        ' not reuse one from an earlier run.
        StratifySumOfTwoFlds = Nothing

        If eCAAT_BI_SelectState = True Then
            QuickTip = "KeyField Stratify"
        Else
            QuickTip = "KeyField Stratify"
        End If

        Try
            Stylize(Me)
            dgIntervals.Rows.Clear()

            ' Both lists are tested, and the form is disposed only when neither has a field,
            ' because only money and numeric fields can be stratified or totalled.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If

            Dim i As Integer
            ' Each field appears twice, with "/A" or "/D" appended. OK reads the last character as
            ' the sort direction and drops the last two characters to get the column name, so
            ' "Amount/D" gives the sort "D" and the column "Amount".
            For i = 0 To gCFAllFields.Count - 1
                cboAnalysisStratKeyFieldAvailIndex.Items.Add(gCFAllFields(i) & "/A")
                cboAnalysisStratKeyFieldAvailIndex.Items.Add(gCFAllFields(i) & "/D")
            Next
            cboAnalysisStratKeyFieldAvailIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            ' This throws if gCFAllFields is empty. The Catch then skips the rest of the setup
            ' and shows a message.
            cboAnalysisStratKeyFieldAvailIndex.SelectedIndex = 0
            'AVAILABLE GROUP CODE FIELD


            'fields to stratify
            cboFieldToStratify.Items.Clear()
            cboFieldToTotal.Items.Clear()
            ' These zeros are placeholders. Selecting the first item further down fires
            ' cboFieldToStratify_SelectedIndexChanged, which replaces them with the real minimum,
            ' maximum and increment.
            txtResultMinValue.Text = 0
            txtResultMaxValue.Text = 0
            txtResultIncrementValue.Text = 0

            Dim j As Integer
            ' Money fields go in before numeric fields, so index 0 is the first money field when
            ' one exists. ReloadFieldCombos keeps the same order.
            For j = 0 To gCFMoney.Count - 1
                cboFieldToStratify.Items.Add(gCFMoney(j))
                cboFieldToTotal.Items.Add(gCFMoney(j))
            Next

            For j = 0 To gCFNum.Count - 1
                cboFieldToStratify.Items.Add(gCFNum(j))
                cboFieldToTotal.Items.Add(gCFNum(j))
            Next
            cboFieldToStratify.SelectedIndex = 0
            cboFieldToTotal.SelectedIndex = 0

            gAvailIndex.Clear()


            cboAnalysisStratKeyFieldPeriodType.Visible = False

            ' Checking this fires radioAutoFill_CheckedChanged, which clears the grid and makes it
            ' read-only until Fill runs.
            radioAutoFill.Checked = True

            lblPeriodType.Visible = False

            'GROUP BY TAB
            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
            ' Any failure during setup lands here. The form stays open with only the steps that
            ' ran before the failure applied.
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Queries MIN and then MAX of the selected column from the sheet table in tabname. Both
    ''' queries share one connection. In demo mode the connection goes to a local database file.
    ''' Otherwise it goes to the workbook path in s, with HDR=YES so that row 1 supplies the column
    ''' names.
    ''' </summary>
    Private Sub cboFieldToStratify_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFieldToStratify.SelectedIndexChanged

        If Svr_sCAAT_Active = False Then
            dgIntervals.Rows.Clear()
            Dim cboValue As String = cboFieldToStratify.SelectedItem.ToString()
            Dim StrGetRecQr As String = "select min([" & cboValue & "]) from [" & tabname & "]"
            Dim cnn As System.Data.OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cnn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ' Open comes before the Try, so the Finally only ever closes a connection that opened.
            cnn.Open()
            Try
            Dim cmnd As New OleDbCommand(StrGetRecQr, cnn)
            cmnd.CommandType = System.Data.CommandType.Text
            Dim dr As OleDbDataReader = cmnd.ExecuteReader()
            ' An aggregate query returns a single row. The loop keeps that row's value, and an
            ' empty column gives DBNull, whose ToString is "". An empty value then makes Fill
            ' report that no values are available.
            While dr.Read()
                resultqry = dr(0).ToString()
            End While
            dr.Close()
            txtResultMinValue.Text = resultqry

            StrGetRecQr = "select max([" & cboValue & "]) from [" & tabname & "]"
            cmnd = New OleDbCommand(StrGetRecQr, cnn)
            cmnd.CommandType = System.Data.CommandType.Text
            dr = cmnd.ExecuteReader()
            While dr.Read()
                resultqry = dr(0).ToString()
            End While
            dr.Close()
            Finally
                cnn.Close()
            End Try
            'Result and Caption

            txtResultMaxValue.Text = resultqry

            Dim divby As Long
            ' The range divided by 10 is a Double, and assigning it to a Long rounds to even. For
            ' example, min 0 and max 25 give 2.5, which becomes 2, while min 5 and max 1000 give
            ' 99.5, which becomes 100. Val turns empty text into 0.
            divby = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / 10

            txtResultIncrementValue.Text = divby
        End If

    End Sub

    ''' <summary>
    ''' Builds interval rows from min, max and increment. Each row covers Interval to Interval +
    ''' increment - 1, and the last row's upper bound is then forced to the maximum.
    ''' </summary>
    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click

        ' In VB a string compared with Nothing is compared with "", so both tests catch an empty
        ' box. Whitespace is caught only by the Trim test.
        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtResultMinValue.Text.Trim) = 0 Or Len(txtResultMaxValue.Text.Trim) = 0 Then
            MessageBox.Show("No values available for the selected field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Interval As Integer
        Dim intCounter As Integer
        Dim lintCount As Integer
        Dim Minvalue, MaxValue As Integer

        Interval = 0
        ' Turning on the new-row placeholder here means the grid always ends with a blank row. OK
        ' relies on this when it skips the last row.
        dgIntervals.AllowUserToAddRows = True
        dgIntervals.Rows.Clear()
        ' The text converts to Integer here. A non-numeric min or max throws, and this
        ' handler has no Try.
        Minvalue = txtResultMinValue.Text
        MaxValue = txtResultMaxValue.Text
        'AUTO
        If Val(txtResultIncrementValue.Text) > Val(txtResultMaxValue.Text) Then
            MessageBox.Show("Interval Cannot be more than the Maximum Value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim i, j, k As Integer

            ' Val results are rounded into Integers here, so a maximum of 99.6 gives an upper
            ' limit of 100.
            Dim Lb As Integer = Val(txtResultMinValue.Text)
            Dim Ub As Integer = Val(txtResultMaxValue.Text)
            Dim Interval2 As Integer = Val(txtResultIncrementValue.Text)

            ' A trace with min 0, max 100 and increment 25: rows are [0,24], [25,49], [50,74],
            ' [75,99] and [100,124]. The last one is then changed to [100,100] below.
            For Interval = Lb To Ub Step Interval2

                i = dgIntervals.Rows.Add
                lintCount = i
                intCounter = intCounter + 1
                ' intCounter already includes the row just added, so the 51st row trips the check.
                ' At most 50 intervals survive. An increment of 0 never advances the loop, and
                ' this cap is what ends it.
                If intCounter > 50 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                With dgIntervals
                    .Rows(lintCount).Cells(0).Value = IIf(InStr(CStr(Interval), ".", CompareMethod.Text) > 0, Format(Interval, "###################0.00"), Interval)
                    ' Fill does not clear gLowerBound or gUpperBound, so repeated fills keep
                    ' appending to them. OK clears both and reads the bounds from the grid
                    ' instead.
                    gLowerBound.Add(.Rows(lintCount).Cells(0).Value)
                    .Rows(lintCount).Cells(1).Value = IIf(InStr(CStr(Interval + Val(txtResultIncrementValue.Text) - 1), ".", CompareMethod.Text) > 0, Format(Interval + Val(txtResultIncrementValue.Text) - 1, "###################0.00"), Interval + Val(txtResultIncrementValue.Text) - 1)
                    gUpperBound.Add(.Rows(lintCount).Cells(1).Value)

                End With
            Next

            ' Caps the final band at the maximum so that the last stratum ends exactly at the
            ' field's largest value. The matching last entry in gUpperBound is changed as well.
            dgIntervals.Rows(lintCount).Cells(1).Value = MaxValue
            k = gUpperBound.Count - 1
            gUpperBound(k) = MaxValue

        End If
    End Sub

    ''' <summary>
    ''' Auto mode: the user edits only the bounds and the increment, and the grid becomes read-only
    ''' and is filled only by Fill.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label4.Text = "STEP 5:"
        End If
    End Sub

    ''' <summary>
    ''' This handles both Click and CheckedChanged, so it can run twice for one click. Every step
    ''' sets a fixed state, so the second run changes nothing.
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click, radioFreeInterval.CheckedChanged
        If radioFreeInterval.Checked = True Then
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            ' EditOnKeystroke together with ReadOnly = False lets the user type custom bounds
            ' straight into the cells. OK then reads them the same way it reads filled rows.
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
        End If
    End Sub

    ''' <summary>
    ''' Only the grid rows are removed. The global bound lists are left as they are, and OK rebuilds
    ''' them from the grid anyway.
    ''' </summary>
    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' OK: when eLambda_Status is "True", the batch version below does all the work. Otherwise this
    ''' validates the grid, stores every choice in shared globals for the result form and the audit
    ''' log, and then either logs a template step or runs the key-field query and shows the results.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click

        If eLambda_Status = "True" Then
            eLambda_Stratify_Keyfield_Function()
        Else
            EmptyGlobalVariables()
            gReActualcond = Nothing

            Try
                ' Counted before the validations. The count includes the blank new-row
                ' placeholder, which is why the copy loop below stops at numRowCount - 2.
                Dim numRowCount As Integer = dgIntervals.Rows.Count

                gLowerBound.Clear()
                gUpperBound.Clear()
                ' A grid holding only the placeholder has RowCount 1 with an empty first cell, so
                ' both branches mean that no intervals were entered. DialogResult None keeps the
                ' form open.
                If dgIntervals.RowCount = 0 Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                Else
                End If

                'Count and Percentage Status
                Try
                    If Chk_CountSelection.Checked = True Then
                        Stratify_CountStatus = "True"
                    Else
                        Stratify_CountStatus = "False"
                    End If

                    If Chk_PercentageSelection.Checked = True Then
                        Stratify_PercentageStatus = "True"
                    Else
                        Stratify_PercentageStatus = "False"
                    End If
                Catch ex As Exception
                End Try

                'INCORRECT MANIPULATION IN INTERVALS

                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    With dgIntervals
                        For intRCount = 0 To numRowCount - 2
                            gLowerBound.Add(.Rows(intRCount).Cells(0).Value)
                            gUpperBound.Add(.Rows(intRCount).Cells(1).Value)
                        Next
                    End With
                Else
                End If


                Dim strCol As String = Nothing
                Dim Sort As String = Nothing
                ' When no item is selected, strCol and Sort stay Nothing. The distinct query then
                ' falls through to DESC and uses an empty column name.
                If cboAnalysisStratKeyFieldAvailIndex.SelectedItem <> Nothing Then
                    strCol = cboAnalysisStratKeyFieldAvailIndex.Text
                    Sort = strCol.Substring(strCol.Length - 1, 1)
                    strCol = strCol.Substring(0, strCol.Length - 2)
                Else
                End If
                ' The field names are wrapped in brackets so that they can go straight into the
                ' SQL built from these globals.
                gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                gReSecFld = "[" & cboFieldToTotal.Text & "]"
                gReMinVal = txtResultMinValue.Text
                gReMaxVal = txtResultMaxValue.Text
                ' gRePeriodType keeps the full combo text with its suffix, such as "Amount/A",
                ' while strCol and ALgRePeriodType hold only "Amount".
                gRePeriodType = cboAnalysisStratKeyFieldAvailIndex.Text
                gReIncrVal = txtResultIncrementValue.Text

                'STRATIFY-KEYFIELD CONDTION RANGE
                gReCondtoDisp = txtCondition.Text
                gReActualcond = txtCondition.Text
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                ' With OptRange checked, a range of 1 to 500 and the condition "[Qty] > 0", this
                ' gives " WHERE [Qty] > 0 AND  sc_no BETWEEN 1 AND 500". If neither option is
                ' checked, gReActualcond keeps the raw condition text without WHERE.
                If OptAll.Checked = True And txtCondition.Text = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And txtCondition.Text <> Nothing Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                ElseIf OptRange.Checked = True And txtCondition.Text = Nothing Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And txtCondition.Text <> Nothing Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                End If


                ' The stratified field may not also be a checked group-by field. Under Option
                ' Compare Text the match ignores case.
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) = True Then

                        If cboFieldToStratify.Text = lstGrpSelFlds.Items(i) Then
                            TabControl1.SelectedIndex = 0
                            MessageBox.Show("Cannot Group By Field " & IIf(cboFieldToStratify.Text <> Nothing, cboFieldToStratify.Text, "") & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If

                    End If
                Next

                ' Called only after the clash check passes, so the selected group-by fields are
                ' not committed while the dialog is still blocked.
                AddGroupByFieldsPost(lstGrpSelFlds)

                'FOR AUDIT LOG
                EmptyAuditLogVariables()
                ALgReFirstFld = cboFieldToStratify.Text
                ALgReSecFld = cboFieldToTotal.Text
                ALgReMinVal = txtResultMinValue.Text
                ALgReMaxVal = txtResultMaxValue.Text
                ALgReIncrVal = txtResultIncrementValue.Text
                ALgRePeriodType = strCol

                Try
                    For i = 0 To gLowerBound.Count - 1
                        ' The bounds are joined as comma lists for the audit log, and the trailing
                        ' comma is trimmed, so bounds 0, 25 and 50 become "0,25,50". Any failure
                        ' leaves the lists partly built and does not stop the run.
                        ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")


                    For i = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")

                Catch ex As Exception

                End Try

                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReActualFuncName = "SKeyfield"

                ' The single-field and sum-of-two-fields modes both report "SKeyfield". Only
                ' Rb_Sum2Flds selects the "SKeyfield_Two" function.
                If Rb_SingleFld.Checked = True Then
                    GFName = "SKeyfield"
                ElseIf Rb_Sum2Flds.Checked = True Then
                    GFName = "SKeyfield_Two"
                ElseIf Rb_StratifySumOfTwoFlds.Checked = True Then
                    GFName = "SKeyfield"
                End If

                ' In template mode nothing is queried: the step is recorded with AddTo_TemplateLog
                ' and the form closes.
                If eCTemp = "Yes" Then
                    gReReRunStatus = False
                    temp_GFunName = "Stratify- Keyfield"
                    AddTo_TemplateLog(1)
                    Me.Close()
                Else

                    Dim fanaStrat As New FrmAnaKeyFieldStratisficationResult

                    fanaStrat.LabelIndex.Text = strCol
                    fanaStrat.Label4.Text = cboFieldToStratify.Text
                    fanaStrat.Label5.Text = cboFieldToTotal.Text

                    ' Without this condition, the result form is created but never shown, and this
                    ' form simply closes.
                    If Svr_sCAAT_Active = False Then
                        ' CompPriFlds gives the data type of the key column. The value "Date"
                        ' switches the combo entries to short-date form.
                        Dim strFldDataType As String = CompPriFlds(strCol)
                        Dim cnn As System.Data.OleDb.OleDbConnection
                        If gREeCAATDemo = True Then
                            cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cnn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        cnn.Open()
                        Try


                        Dim sql As String = Nothing
                        ' strCol is bracketed here for the SQL, so ALgRePeriodType is the source
                        ' for the plain column name.
                        strCol = "[" & ALgRePeriodType & "]"
                        'for SKeyfield  distinct values for KeyFields combo

                        If Sort = "A" Then

                            sql = "SELECT distinct " & strCol & " from [" & tabname & "] order by " & strCol & " ASC"
                        Else
                            sql = "SELECT distinct " & strCol & " from [" & tabname & "] order by " & strCol & " DESC"
                        End If

                        Dim cmnd As New OleDbCommand(sql, cnn)

                        cmnd.CommandType = System.Data.CommandType.Text

                        Dim dtr2 As OleDbDataReader = cmnd.ExecuteReader()


                        'COMBO VALUES PLACED IN CONDCOMBO COMBO OF THE


                        fanaStrat.CBOKeyField.Items.Add("None")

                        While dtr2.Read()

                            If strFldDataType = "Date" Then
                                Dim k As String = dtr2(0).ToString
                                ' Null or empty dates become a blank entry, so the entries stay
                                ' aligned with the distinct rows.
                                If k = Nothing Or k = "" Then
                                    fanaStrat.CBOKeyField.Items.Add("")
                                Else
                                    Dim a As Date = (dtr2(0))
                                    ' FormatDateTime returns text, and assigning it back to a Date
                                    ' parses it again. This drops any time of day before the value
                                    ' is added.
                                    a = FormatDateTime(a, vbShortDate)
                                    fanaStrat.CBOKeyField.Items.Add(a)
                                End If
                            Else
                                fanaStrat.CBOKeyField.Items.Add(dtr2(0).ToString())
                            End If

                        End While

                        Finally
                            cnn.Close()
                        End Try

                        ' Set before LoadStrataResults, which runs on the result form using the
                        ' globals written above.
                        eCAATFamily_FuncName = "KeyField"
                        fanaStrat.LoadStrataResults()
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        fanaStrat.DataGridView1.DoubleBuffered(True)
                        ' The result dialog is modal. This form closes only after the user
                        ' dismisses it.
                        fanaStrat.ShowDialog()
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    End If
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault


                End If

            Catch ex As Exception
                ' Any failure in the run closes the form and shows the generic message. The column
                ' cleanup below is skipped.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End Try
            ' In sum-of-two-fields mode, the header cell in row 1 that matches
            ' StratifySumOfTwoFlds is found. Its address is passed to REMOVEALPHA, and the result
            ' is used as both ends of a column range that gets deleted. If the header is missing,
            ' Find returns Nothing and the empty Catch absorbs the error.
            Try
                If Rb_StratifySumOfTwoFlds.Checked = True Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=StratifySumOfTwoFlds, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                        :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                        XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim cID As Object = Globals.ThisAddIn.Application.Selection.Address
                    Dim Column1 As String = REMOVEALPHA(cID)
                    Globals.ThisAddIn.Application.Columns(Column1 & ":" & Column1 & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                End If
            Catch ex As Exception
            End Try
            ' Restored outside the Try, so alerts and screen updating come back on even when the
            ' cleanup above failed partway through.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End If
    End Sub

    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        ' Any edit that leaves non-numeric text wipes the whole box. Typing "a" after "12" leaves
        ' it empty, and Fill then asks for an increment.
        If IsNumeric(txtResultIncrementValue.Text) Then
        Else
            txtResultIncrementValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' With typing blocked, the minimum and maximum come only from the queries in
    ''' cboFieldToStratify_SelectedIndexChanged.
    ''' </summary>
    Private Sub txtResultMinValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMinValue.KeyDown
        ' Make the KeyPress event never fire for this textbox
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultMaxValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMaxValue.KeyDown
        ' Make the KeyPress event never fire for this textbox
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click
        ' Help opens only when Svr_sCAAT_Active is False. BI mode uses a separate help file and a
        ' differently cased topic name.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "KeyfieldStratification.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "KeyFieldStratification.html")
            End If
        End If
    End Sub

    Private Sub CmdFX_Click(sender As System.Object, e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog leaves its result in gSoAPAnalyticalFilter, which is copied into the
        ' condition box after the dialog closes, whatever way it was closed.
        Dim frmAF As New FrmAnaliticalFilter
        frmAF.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frmAF.Dispose()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Maximum is set before Text on each spinner so that the new value fits. The range defaults to
    ''' the whole table, 1 to gCFTotalRows, which feeds the sc_no BETWEEN filter.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog after it closes.
        Using objfrmTipOft As New Frm_TipOftheDay
            objfrmTipOft.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The three mode radios are unchecked by hand, so only one stays checked even if they sit in
    ''' different containers.
    ''' </summary>
    Private Sub Rb_SingleFld_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SingleFld.CheckedChanged
        If Rb_SingleFld.Checked = True Then
            Rb_StratifySumOfTwoFlds.Checked = False
            Rb_Sum2Flds.Checked = False
            ' The combos are disabled only in sum-of-two-fields mode, which replaced their lists
            ' with one computed name. Leaving that mode therefore restores the full field lists.
            If Not cboFieldToStratify.Enabled Then ReloadFieldCombos()
            cboFieldToStratify.Enabled = True
            cboFieldToTotal.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog that is expected to set StratifySumOfTwoFlds. If it stays Nothing, the form
    ''' falls back to single-field mode, and that handler unchecks this radio.
    ''' </summary>
    Private Sub Rb_StratifySumOfTwoFlds_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_StratifySumOfTwoFlds.CheckedChanged
        If Rb_StratifySumOfTwoFlds.Checked = True Then
            Rb_SingleFld.Checked = False
            Rb_Sum2Flds.Checked = False
            Try
                Dim obj As New Frm_StratifySumOfTwoFlds

                obj.ShowDialog()

            Catch ex As Exception

            End Try
            If StratifySumOfTwoFlds Is Nothing Then
                Rb_SingleFld.Checked = True
                Exit Sub
            End If
            ' Both combos end up holding only the computed name. Selecting it runs the min/max
            ' query on that name, and OK later deletes the row-1 column with that header, so both
            ' steps expect the sheet to have such a column.
            cboFieldToStratify.Items.Clear()
            cboFieldToTotal.Items.Clear()
            cboFieldToStratify.Items.Add(StratifySumOfTwoFlds)
            cboFieldToTotal.Items.Add(StratifySumOfTwoFlds)
            cboFieldToStratify.SelectedIndex = 0
            cboFieldToTotal.SelectedIndex = 0
            Try
                cboFieldToStratify.SelectedItem = StratifySumOfTwoFlds
            Catch ex As Exception

            End Try
            ' Disabling the combos fixes the selection and also serves as the signal the other two
            ' radios check before reloading the lists.
            cboFieldToStratify.Enabled = False
            cboFieldToTotal.Enabled = False
        End If
    End Sub

    Private Sub Rb_Sum2Flds_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        If Rb_Sum2Flds.Checked = True Then
            Rb_SingleFld.Checked = False
            Rb_StratifySumOfTwoFlds.Checked = False
            If Not cboFieldToStratify.Enabled Then ReloadFieldCombos()
            cboFieldToStratify.Enabled = True
            cboFieldToTotal.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Refills both combos in the same money-then-numeric order as load. Setting SelectedIndex
    ''' fires the min/max query again, and it throws if both lists are empty.
    ''' </summary>
    Private Sub ReloadFieldCombos()
        cboFieldToStratify.Items.Clear()
        cboFieldToTotal.Items.Clear()
        For j As Integer = 0 To gCFMoney.Count - 1
            cboFieldToStratify.Items.Add(gCFMoney(j))
            cboFieldToTotal.Items.Add(gCFMoney(j))
        Next
        For j As Integer = 0 To gCFNum.Count - 1
            cboFieldToStratify.Items.Add(gCFNum(j))
            cboFieldToTotal.Items.Add(gCFNum(j))
        Next
        cboFieldToStratify.SelectedIndex = 0
        cboFieldToTotal.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Batch version of OK. It performs the same validation and global setup, then for each name in
    ''' eLambda_WorkbookNames it activates the workbook, runs the stratification on every listed
    ''' worksheet it contains, writes the results to the workbook through ExcelView, and saves it.
    ''' </summary>
    Private Sub eLambda_Stratify_Keyfield_Function()
        EmptyGlobalVariables()
        gReActualcond = Nothing

        Try
            Dim numRowCount As Integer = dgIntervals.Rows.Count

            gLowerBound.Clear()
            gUpperBound.Clear()
            If dgIntervals.RowCount = 0 Then
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            Else
            End If

            'Count and Percentage Status
            Try
                If Chk_CountSelection.Checked = True Then
                    Stratify_CountStatus = "True"
                Else
                    Stratify_CountStatus = "False"
                End If

                If Chk_PercentageSelection.Checked = True Then
                    Stratify_PercentageStatus = "True"
                Else
                    Stratify_PercentageStatus = "False"
                End If
            Catch ex As Exception
            End Try

            'INCORRECT MANIPULATION IN INTERVALS

            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                With dgIntervals
                    For intRCount = 0 To numRowCount - 2
                        gLowerBound.Add(.Rows(intRCount).Cells(0).Value)
                        gUpperBound.Add(.Rows(intRCount).Cells(1).Value)
                    Next
                End With
            Else
            End If


            Dim strCol As String = Nothing
            Dim Sort As String = Nothing
            If cboAnalysisStratKeyFieldAvailIndex.SelectedItem <> Nothing Then
                strCol = cboAnalysisStratKeyFieldAvailIndex.Text
                Sort = strCol.Substring(strCol.Length - 1, 1)
                strCol = strCol.Substring(0, strCol.Length - 2)
            Else
            End If
            gReFirstFld = "[" & cboFieldToStratify.Text & "]"
            gReSecFld = "[" & cboFieldToTotal.Text & "]"
            gReMinVal = txtResultMinValue.Text
            gReMaxVal = txtResultMaxValue.Text
            gRePeriodType = cboAnalysisStratKeyFieldAvailIndex.Text
            gReIncrVal = txtResultIncrementValue.Text

            'STRATIFY-KEYFIELD CONDTION RANGE
            gReCondtoDisp = txtCondition.Text
            gReActualcond = txtCondition.Text
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            If OptAll.Checked = True And txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text
            ElseIf OptRange.Checked = True And txtCondition.Text = Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

            End If


            Dim i As Integer
            For i = 0 To lstGrpSelFlds.Items.Count - 1
                If lstGrpSelFlds.GetItemChecked(i) = True Then

                    If cboFieldToStratify.Text = lstGrpSelFlds.Items(i) Then
                        TabControl1.SelectedIndex = 0
                        MessageBox.Show("Cannot Group By Field " & IIf(cboFieldToStratify.Text <> Nothing, cboFieldToStratify.Text, "") & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                End If
            Next

            AddGroupByFieldsPost(lstGrpSelFlds)

            'FOR AUDIT LOG
            EmptyAuditLogVariables()
            ALgReFirstFld = cboFieldToStratify.Text
            ALgReSecFld = cboFieldToTotal.Text
            ALgReMinVal = txtResultMinValue.Text
            ALgReMaxVal = txtResultMaxValue.Text
            ALgReIncrVal = txtResultIncrementValue.Text
            ALgRePeriodType = strCol


            Try
                For i = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")


                For i = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")

            Catch ex As Exception

            End Try

            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "SKeyfield"

            If Rb_SingleFld.Checked = True Then
                GFName = "SKeyfield"
            ElseIf Rb_Sum2Flds.Checked = True Then
                GFName = "SKeyfield_Two"
            ElseIf Rb_StratifySumOfTwoFlds.Checked = True Then
                GFName = "SKeyfield"
            End If


            ' The path of each activated workbook goes into s, so the OLE DB connection below
            ' reads from that workbook's file.
            For kCounter = 0 To eLambda_WorkbookNames.Count - 1

                Dim tempWb As String = Nothing
                tempWb = eLambda_WorkbookNames(kCounter).ToString

                Try
                    ' If no window has this name, the Catch skips this workbook.
                    Globals.ThisAddIn.Application.Windows(tempWb).Activate()
                Catch ex As Exception
                    Continue For

                End Try


                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' Sheet names are gathered first so that listed worksheets missing from this
                ' workbook are skipped rather than queried.
                Dim WorkSheetsCollection As New System.Collections.ArrayList
                Try
                    For Each Wb In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        WorkSheetsCollection.Add(Wb.Name)
                    Next
                Catch ex As Exception

                End Try

                Dim tempW As String
                For i = 0 To eLambda_WorksheetNames.Count - 1
                    tempW = eLambda_WorksheetNames(i).ToString

                    If WorkSheetsCollection.Contains(tempW) Then
                    Else
                        Continue For
                    End If
                    WINCER_PF.processThread.Show("Loading """ & tempW & """ Results...Please Wait")
                    ' OLE DB exposes a worksheet as a table whose name is the sheet name followed
                    ' by "$".
                    tabname = tempW & "$"


                    ' In template mode, the template log entry and Close happen once for every
                    ' matching sheet.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Stratify- Keyfield"
                        AddTo_TemplateLog(1)
                        Me.Close()
                    Else

                        Dim fanaStrat As New FrmAnaKeyFieldStratisficationResult

                        ' ALgRePeriodType is used because strCol is rebracketed at each pass.
                        ' Reusing strCol would wrap the name in brackets again.
                        fanaStrat.LabelIndex.Text = ALgRePeriodType
                        fanaStrat.Label4.Text = cboFieldToStratify.Text
                        fanaStrat.Label5.Text = cboFieldToTotal.Text

                        Dim strFldDataType As String = CompPriFlds(ALgRePeriodType)
                        Dim cnn As System.Data.OleDb.OleDbConnection
                        If gREeCAATDemo = True Then
                            cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cnn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        cnn.Open()
                        Try


                        Dim sql As String = Nothing
                        strCol = "[" & ALgRePeriodType & "]"
                        'for SKeyfield  distinct values for KeyFields combo

                        If Sort = "A" Then
                            sql = "SELECT distinct " & strCol & " from [" & tabname & "] order by " & strCol & " ASC"
                        Else
                            sql = "SELECT distinct " & strCol & " from [" & tabname & "] order by " & strCol & " DESC"
                        End If

                        Dim cmnd As New OleDbCommand(sql, cnn)

                        cmnd.CommandType = System.Data.CommandType.Text

                        Dim dtr2 As OleDbDataReader = cmnd.ExecuteReader()


                        'COMBO VALUES PLACED IN CONDCOMBO COMBO OF THE


                        fanaStrat.CBOKeyField.Items.Add("None")

                        While dtr2.Read()

                            If strFldDataType = "Date" Then
                                Dim k As String = dtr2(0).ToString
                                If k = Nothing Or k = "" Then
                                    fanaStrat.CBOKeyField.Items.Add("")
                                Else
                                    Dim a As Date = (dtr2(0))
                                    a = FormatDateTime(a, vbShortDate)
                                    fanaStrat.CBOKeyField.Items.Add(a)
                                End If
                            Else
                                fanaStrat.CBOKeyField.Items.Add(dtr2(0).ToString())
                            End If

                        End While

                        Finally
                            cnn.Close()
                        End Try

                        ' ExcelView replaces the modal dialog, so each sheet's results are
                        ' produced without waiting for the user.
                        fanaStrat.LoadStrataResults()
                        fanaStrat.ExcelView()
                    End If
                    Try
                        If Rb_StratifySumOfTwoFlds.Checked = True Then
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=StratifySumOfTwoFlds, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                                :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                                XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim cID As Object = Globals.ThisAddIn.Application.Selection.Address
                            Dim Column1 As String = REMOVEALPHA(cID)
                            Globals.ThisAddIn.Application.Columns(Column1 & ":" & Column1 & "").Delete()
                            Globals.ThisAddIn.Application.Range("A1").Select()
                        End If
                    Catch ex As Exception

                    End Try
                    'ExpandAllColumns
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    EndProgressBar()

                Next

                ' Saved once per workbook, after all of its listed sheets have been processed.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next

        Catch ex As Exception
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        ' Runs only when the batch finishes. The Catch above exits before reaching it.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
    End Sub

End Class
