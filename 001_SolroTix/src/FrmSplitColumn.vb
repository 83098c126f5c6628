' Builds SQL select expressions that split one chosen column into left, right, middle or date
' parts, runs the query and shows the result or exports it to Excel. The load handler lists column
' names, and the click handlers switch the matching inputs on and off. OkayButton_Click checks the
' choices and appends one aliased expression per option to the shared gReFirstFld string. It then
' copies the query globals into the GlobalVariable1 audit fields and hands off to
' Server_Connection when Svr_sCAAT_Active is set, or to GlobalVariable1 otherwise. The column type
' that decides each expression comes from CompPriFlds for workbooks or CompPriFlds_SQL_Version for
' the server, and both append to the PriColName and PriColType lists. Option Compare Text makes
' every = and Select Case string comparison here case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Public Class FrmSplitColumn
    Inherits System.Windows.Forms.Form
    Dim DataColumn As String
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Declared without a type, so these hold ArrayList objects as Object and are used late-bound.
    ''' Both lookup functions append to them and nothing in this class clears them, so each lookup
    ''' adds the whole column list again; the search loops stop at the first match, so the type
    ''' recorded for a name by the earliest lookup wins.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Name of the workbook saved in the New_WB branch of OkayButton_Click, used to bring that
    ''' workbook back to the front after sheets are deleted from the source workbook.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Filled only by Load_to_Excel_Sheet, which adds the same new sheet name to both lists.
    ''' </summary>
    Dim ArySplitFld As New ArrayList
    Dim ArySplitDel As New ArrayList
    ''' <summary>
    ''' Name of the workbook that was active when the query started, kept so the New_WB branch can
    ''' return to it and delete the exported sheets there.
    ''' </summary>
    Dim Cp As String = Nothing


    ''' <summary>
    ''' Runs when the form opens. It fills the column list from server field names or the active
    ''' sheet's header row, disables every detail input until its option is clicked, and fills the
    ''' select-fields list. Errors in either Try block are swallowed, so a failure while filling the
    ''' column list skips the disabling steps, but the select-fields list is still filled.
    ''' </summary>
    Private Sub FrmSplitColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Every branch assigns the same text, so which product state flag is set does not change
        ' QuickTip.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Split "
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Split "
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split "
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Split "
        Else
            QuickTip = "Split "
        End If

        Try
            Stylize(Me)

            'Splitcolumn checklistbox 
            SplitCheckedListBox.Items.Clear()

            'Fill the Check List Box with the column names
            If Svr_sCAAT_Active = True Then
                ' In server mode the names come from gCFAllFields rather than from the worksheet.
                For Each ItrSelFields In gCFAllFields
                    SplitCheckedListBox.Items.Add(ItrSelFields)
                Next
            ElseIf Svr_sCAAT_Active = False Then
                ' Walks the used columns of the active sheet and lists the non-empty row 1 value
                ' of each as a column name.
                Dim RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                ' RowCount holds the used range's column count, so with 4 used columns the loop
                ' reads A1 to D1. A blank header is left out, so list positions need not match
                ' sheet column positions.
                For i = 1 To RowCount
                    Dim ColumnType = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value
                    If ColumnType IsNot Nothing Then
                        SplitCheckedListBox.Items.Add(ColumnType)
                    End If
                Next
            End If

            'Disable all the labels and text boxes 
            CBRemainderLeftCol.Enabled = False
            CBRemainderRightCol.Enabled = False
            LabelLeftColumnName.Enabled = False
            LabelLeftColumnValue.Enabled = False
            LabelRightColumnName.Enabled = False
            LabelRightColumnValue.Enabled = False

            LabelMiddleColumnName.Enabled = False
            LabelMiddleStChar.Enabled = False
            LabelMiddleNoChar.Enabled = False
            LabelYearColumnName.Enabled = False
            LabelMonthColumnName.Enabled = False
            LabelDayColumnName.Enabled = False
            LabelDOWColumnName.Enabled = False

            ' The name boxes stay disabled even after their option is clicked, because
            ' OkayButton_Click builds each output column name itself; only the value boxes become
            ' editable.
            TextLeftColumnName.Enabled = False
            TextLeftColumnValue.Enabled = False
            TextRightColumnName.Enabled = False
            TextRightColumnValue.Enabled = False
            TextMIddleCNoValue.Enabled = False
            TextMiddleColumnName.Enabled = False
            TextMiddleCStartingValue.Enabled = False
            TextSplitYear.Enabled = False
            TextSplitMonth.Enabled = False
            TextSplitDay.Enabled = False
            TextSplitDayOfWeek.Enabled = False

        Catch ex As Exception
            'If any error occurs then goes to catch block
        End Try


        ' Lists the fields that can be carried into the result; OkayButton_Click later gathers the
        ' checked ones into gRESelFld_ToDis.
        Try
            Dim iLbx As Integer
            For iLbx = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(iLbx).ToString)
            Next iLbx
            ' If the box was unchecked, setting it raises Chk_LstSelFldSelAll_CheckedChanged,
            ' which ticks every entry, so all fields start selected.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
    End Sub


    'When left hand side checkbox Is clicked
    Private Sub CheckSplitFLHSide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitFLHSide.Click
        'When Left Hand side is clicked then enable the value
        If CheckSplitFLHSide.Checked = True Then
            LabelLeftColumnName.Enabled = True
            LabelLeftColumnValue.Enabled = True
            ' Only the count box and the remainder option become usable; the name box stays
            ' disabled because the output is always named Left_n_column.
            TextLeftColumnName.Enabled = False
            TextLeftColumnValue.Enabled = True
            CBRemainderLeftCol.Enabled = True
        Else
            LabelLeftColumnName.Enabled = False
            LabelLeftColumnValue.Enabled = False
            TextLeftColumnName.Enabled = False
            TextLeftColumnValue.Enabled = False
            CBRemainderLeftCol.Enabled = False
        End If
    End Sub

    'When right hand side checkbox is clicked
    Private Sub CheckSplitFRHSide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitFRHSide.Click
        'When Right Hand side is clicked then enable the value
        If CheckSplitFRHSide.Checked = True Then
            LabelRightColumnName.Enabled = True
            LabelRightColumnValue.Enabled = True
            ' Mirrors the left-hand handler: the output is named Right_n_column, so only the count
            ' box and the remainder option are enabled.
            TextRightColumnName.Enabled = False
            TextRightColumnValue.Enabled = True
            CBRemainderRightCol.Enabled = True
        Else
            LabelRightColumnName.Enabled = False
            LabelRightColumnValue.Enabled = False
            TextRightColumnName.Enabled = False
            TextRightColumnValue.Enabled = False
            CBRemainderRightCol.Enabled = False
        End If
    End Sub


    'When middle checkbox is clicked
    Private Sub CheckSplitMiddle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitMiddle.Click

        'When Enabled, Enable the field
        If CheckSplitMiddle.Checked = True Then
            LabelMiddleColumnName.Enabled = True
            LabelMiddleNoChar.Enabled = True
            LabelMiddleStChar.Enabled = True
            TextMIddleCNoValue.Enabled = True
            ' The middle split needs a start position and a length; the name box stays disabled
            ' because the output is named Midstart_length_column.
            TextMiddleColumnName.Enabled = False
            TextMiddleCStartingValue.Enabled = True

        Else
            LabelMiddleColumnName.Enabled = False
            LabelMiddleNoChar.Enabled = False
            LabelMiddleStChar.Enabled = False
            TextMIddleCNoValue.Enabled = False
            TextMiddleColumnName.Enabled = False
            TextMiddleCStartingValue.Enabled = False

        End If
    End Sub

    'When Check Box split year wise is checked
    Private Sub CheckSplitColumnYearWise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitColumnYearWise.Click

        'When Enabled, Enable the field
        If CheckSplitColumnYearWise.Checked = True Then
            LabelYearColumnName.Enabled = True
            ' The year, month, day and weekday options take no input, so only their labels change
            ' and the text boxes stay disabled in both states.
            TextSplitYear.Enabled = False
        Else
            LabelYearColumnName.Enabled = False
            TextSplitYear.Enabled = False
        End If
    End Sub

    'When split month wise column check box is checked
    Private Sub CheckSplitMonthColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitMonthColumn.Click
        If CheckSplitMonthColumn.Checked = True Then
            LabelMonthColumnName.Enabled = True
            TextSplitMonth.Enabled = False
        Else
            LabelMonthColumnName.Enabled = False
            TextSplitMonth.Enabled = False
        End If
    End Sub

    'When separate day of the week is clicked
    Private Sub CheckSplitDOWColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitDOWColumn.Click
        If CheckSplitDOWColumn.Checked = True Then
            LabelDOWColumnName.Enabled = True
            TextSplitDayOfWeek.Enabled = False
        Else
            LabelDOWColumnName.Enabled = False
            TextSplitDayOfWeek.Enabled = False
        End If
    End Sub

    ' When separate day is clicked
    Private Sub CheckSplitDayColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSplitDayColumn.Click
        If CheckSplitDayColumn.Checked = True Then
            LabelDayColumnName.Enabled = True
            TextSplitDay.Enabled = False
        Else
            LabelDayColumnName.Enabled = False
            TextSplitDay.Enabled = False
        End If
    End Sub


    'CLICK EVENT FOR THE OK BUTTON

    Private Sub OkayButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkayButton.Click
        EmptyGlobalVariables()
        ' These workbook-location checks run before DisplayAlerts and ScreenUpdating are turned
        ' off, so exiting here leaves those Excel settings as they were.
        If (Rb_ExcelSheet.Checked) Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                End If
            Else
            End If
        End If

        'To hide the alerts
        Globals.ThisAddIn.Application.DisplayAlerts = False


        'To hide the worksheets
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Every exit from this block, including the Exit Sub paths, passes through Finally, which
        ' turns ScreenUpdating and DisplayAlerts back on.
        Try

            'Fetch the column name chosen by the user from the column list
            Dim ArySelCol = New ArrayList
            ' gReFirstFld collects comma-terminated select expressions, one per chosen option, and
            ' is reset so text from an earlier run is not reused.
            gReFirstFld = ""
            ' This tests the highlighted entry, not the ticked ones. Every later step reads
            ' SelectedItem, so one column is split per run.
            If SplitCheckedListBox.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select the columns first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            ' ArySelCol only ever holds this one entry, so the For loops over it below each run
            ' exactly once.
            ArySelCol.Add(SplitCheckedListBox.SelectedItem.ToString)
            ' At least one split option must be ticked; the empty Then branch lets the flow
            ' continue.
            If CheckSplitColumnYearWise.Checked = True Or CheckSplitDayColumn.Checked = True Or CheckSplitDOWColumn.Checked = True Or CheckSplitFLHSide.Checked = True Or CheckSplitFRHSide.Checked = True Or CheckSplitMiddle.Checked = True Or CheckSplitMonthColumn.Checked = True Then
            Else
                MessageBox.Show("Please select on option and then click OK!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Exit Sub
            End If

            ' Holds the column type name (Number, Currency, text or Date), or Nothing when the
            ' lookup finds no match; it decides which SQL form is built for each option.
            Dim ReCheckfieldType
            ReCheckfieldType = Nothing

            If Svr_sCAAT_Active = True Then
                ReCheckfieldType = CompPriFlds_SQL_Version(SplitCheckedListBox.SelectedItem.ToString)
            ElseIf Svr_sCAAT_Active = False Then
                ReCheckfieldType = CompPriFlds(SplitCheckedListBox.SelectedItem.ToString)
                ' TyrpReturn hands back the string it receives, so the value compared below is the
                ' one CompPriFlds produced.
                ReCheckfieldType = TyrpReturn(CStr(ReCheckfieldType))
            End If

            If CheckSplitFLHSide.Checked = True Then
                ' An empty count stops the run; any other text is accepted and converted below.
                If TextLeftColumnValue.Text = "" Then
                    MessageBox.Show("Please enter the number of character from left", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' Val reads the leading number and CInt rounds half to even, so '12abc' gives
                ' '12', '2.5' gives '2' and 'abc' gives '0'.
                Dim nText As String = CStr(CInt(Val(TextLeftColumnValue.Text)))
                If Svr_sCAAT_Active = True Then
                    ' For column Code and count 3 this appends: left([Code],3) as [Left_3_Code] ,
                    gReFirstFld = gReFirstFld & "left([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText & ") as [Left_" & nText & "_" & SplitCheckedListBox.SelectedItem.ToString & "] ,"
                    If CBRemainderLeftCol.Checked = True Then
                        ' Number columns get a guarded Right, so values no longer than the count
                        ' give an empty string. With count 3, the value 12345 leaves a remainder
                        ' of 45.
                        If ReCheckfieldType = "Number" Then
                            gReFirstFld = gReFirstFld & " case when Len([" & SplitCheckedListBox.SelectedItem.ToString & "])>" & nText & " then Right([" & SplitCheckedListBox.SelectedItem.ToString & "],len([" & SplitCheckedListBox.SelectedItem.ToString & "])-" & nText & ") else '' end  as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        Else
                            ' nText + 1 is added as a number before & joins the text, so count 3
                            ' gives SUBSTRING([Code],4,len([Code])), the characters from position
                            ' 4 onward.
                            gReFirstFld = gReFirstFld & "SUBSTRING([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText + 1 & ",len([" & SplitCheckedListBox.SelectedItem.ToString & "]))  as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"

                        End If
                    End If
                ElseIf Svr_sCAAT_Active = False Then
                    ' Local workbook queries use the same left expression; the loop runs once for
                    ' the single selected column.
                    For i = 0 To ArySelCol.Count - 1
                        gReFirstFld = gReFirstFld & "left([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText & ") as [Left_" & nText & "_" & SplitCheckedListBox.SelectedItem.ToString & "] ,"
                        If CBRemainderLeftCol.Checked = True Then
                            ' mid starting one past the count returns the rest of the value:
                            ' 'ABCDE' with count 2 gives 'CDE'.
                            gReFirstFld = gReFirstFld & "mid([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText + 1 & ",len([" & SplitCheckedListBox.SelectedItem.ToString & "]))  as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        End If
                    Next
                End If
            End If

            If CheckSplitFRHSide.Checked = True Then
                If TextRightColumnValue.Text = "" Then
                    MessageBox.Show("Please enter the number of character From right", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' Same conversion as the left count, so text such as a single space passes the
                ' empty check and becomes '0'.
                Dim nText As String = CStr(CInt(Val(TextRightColumnValue.Text)))
                If Svr_sCAAT_Active = True Then
                    ' On the server, numeric columns use Right and a guarded Left; other types use
                    ' the guarded SUBSTRING below.
                    If ReCheckfieldType = "Number" Then
                        ' On the server, count 2 on 12345 gives a Right_2 column holding 45.
                        gReFirstFld = gReFirstFld & "Right([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText & ") as [Right_" & nText & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        If CBRemainderRightCol.Checked = True Then
                            ' The leading part is kept only when the value is longer than the
                            ' count: 12345 with count 2 gives 123, while 12 gives an empty string.
                            gReFirstFld = gReFirstFld & " case when Len([" & SplitCheckedListBox.SelectedItem.ToString & "])>" & nText & " then Left([" & SplitCheckedListBox.SelectedItem.ToString & "],len([" & SplitCheckedListBox.SelectedItem.ToString & "])-" & nText & ") else '' end  as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        End If
                    Else
                        For i = 0 To ArySelCol.Count - 1
                            gReFirstFld = gReFirstFld & "Right([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText & ") as [Right_" & nText & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                            If CBRemainderRightCol.Checked = True Then
                                ' Non-numeric server columns take the leading part with SUBSTRING
                                ' from position 1 under the same length test: 'ABCDE' with count 2
                                ' gives 'ABC'.
                                gReFirstFld = gReFirstFld & " case when Len([" & SplitCheckedListBox.SelectedItem.ToString & "])>" & nText & " then SUBSTRING([" & SplitCheckedListBox.SelectedItem.ToString & "],1,len([" & SplitCheckedListBox.SelectedItem.ToString & "])- " & nText & " ) else '' end   as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                            End If
                        Next
                    End If
                ElseIf Svr_sCAAT_Active = False Then
                    For i = 0 To ArySelCol.Count - 1
                        gReFirstFld = gReFirstFld & "Right([" & SplitCheckedListBox.SelectedItem.ToString & "]," & nText & ") as [Right_" & nText & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        If CBRemainderRightCol.Checked = True Then
                            ' Locally the remainder is mid from position 1 for the length minus
                            ' the count, so 'ABCDE' with count 2 yields 'ABC'.
                            gReFirstFld = gReFirstFld & "mid([" & SplitCheckedListBox.SelectedItem.ToString & "],1,len([" & SplitCheckedListBox.SelectedItem.ToString & "])-" & nText & ")  as [Remainder_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        End If
                    Next
                End If
            End If

            If CheckSplitMiddle.Checked = True Then
                ' The run only stops when both boxes are empty; a single empty box is converted to
                ' 0 below.
                If TextMiddleCStartingValue.Text = "" And TextMIddleCNoValue.Text = "" Then
                    MessageBox.Show("Please Enter the Start and End Character ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' Start and length are 1-based character counts: start 2 and length 3 on 'ABCDE'
                ' give 'BCD', in a column named Mid2_3_column.
                Dim nStartChar As String = CStr(CInt(Val(TextMiddleCStartingValue.Text)))
                Dim nNumChar As String = CStr(CInt(Val(TextMIddleCNoValue.Text)))
                If Svr_sCAAT_Active = True Then
                    For i = 0 To ArySelCol.Count - 1
                        If ReCheckfieldType = "Number" Then
                            ' Numeric server columns are cast to varchar(30) first, so SUBSTRING
                            ' works on their text.
                            gReFirstFld = gReFirstFld & "SUBSTRING(cast([" & SplitCheckedListBox.SelectedItem.ToString & "] as varchar(30)), " & nStartChar & "," & nNumChar & ") as [Mid" & nStartChar & "_" & nNumChar & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        Else
                            gReFirstFld = gReFirstFld & "SUBSTRING([" & SplitCheckedListBox.SelectedItem.ToString & "], " & nStartChar & "," & nNumChar & ") as [Mid" & nStartChar & "_" & nNumChar & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                        End If
                    Next
                ElseIf Svr_sCAAT_Active = False Then
                    For i = 0 To ArySelCol.Count - 1
                        ' The local form uses Mid with the same start and length values.
                        gReFirstFld = gReFirstFld & "Mid([" & SplitCheckedListBox.SelectedItem.ToString & "], " & nStartChar & "," & nNumChar & ") as [Mid" & nStartChar & "_" & nNumChar & "_" & SplitCheckedListBox.SelectedItem.ToString & "],"
                    Next
                End If
            End If

            ' Date parts are built only when the column type is Date. For any other type the date
            ' options are disabled instead, and nothing in this class enables them again.
            If Svr_sCAAT_Active = True Then
                If ReCheckfieldType = "Date" Then
                    If CheckSplitColumnYearWise.Checked = True Then
                        ' Each date option adds one column with a fixed alias, so the output gains
                        ' at most Year, Month, Day and DateOfWeek.
                        gReFirstFld = gReFirstFld & "Year([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Year],"
                    End If
                    If CheckSplitMonthColumn.Checked = True Then
                        gReFirstFld = gReFirstFld & "Month([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Month],"
                    End If
                    If CheckSplitDayColumn.Checked = True Then
                        gReFirstFld = gReFirstFld & "Day([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Day],"
                    End If
                    If CheckSplitDOWColumn.Checked = True Then
                        gReFirstFld = gReFirstFld & "DATENAME(dw,[" & SplitCheckedListBox.SelectedItem.ToString & "]) as [DateOfWeek],"
                    End If
                Else
                    CheckSplitColumnYearWise.Enabled = False
                    CheckSplitDayColumn.Enabled = False
                    CheckSplitDOWColumn.Enabled = False
                    CheckSplitMonthColumn.Enabled = False

                End If
            ElseIf Svr_sCAAT_Active = False Then
                If ReCheckfieldType = "Date" Then
                    If CheckSplitColumnYearWise.Checked = True Then
                        gReFirstFld = gReFirstFld & "Year([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Year],"
                    End If
                    If CheckSplitMonthColumn.Checked = True Then
                        gReFirstFld = gReFirstFld & "Month([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Month],"
                    End If
                    If CheckSplitDayColumn.Checked = True Then
                        gReFirstFld = gReFirstFld & "Day([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [Day],"
                    End If
                    If CheckSplitDOWColumn.Checked = True Then
                        ' Here Weekday returns a day number, while the server branch's DATENAME
                        ' with dw returns the day name, so DateOfWeek holds a different kind of
                        ' value on each path.
                        gReFirstFld = gReFirstFld & "Weekday([" & SplitCheckedListBox.SelectedItem.ToString & "]) as [DateOfWeek],"
                    End If
                Else
                    CheckSplitColumnYearWise.Enabled = False
                    CheckSplitDayColumn.Enabled = False
                    CheckSplitDOWColumn.Enabled = False
                    CheckSplitMonthColumn.Enabled = False

                End If

            End If


            ' Drops the trailing comma left by the last expression. If no option added text (for
            ' example, date options ticked on a non-date column), gReFirstFld is empty, Substring
            ' throws, and the outer Catch reports the error.
            gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)

            Try
                ' gRESelFld_ToDis receives the checked field names in list order; errors here are
                ' swallowed by the inner Catch and the run goes on.
                gRESelFld_ToDis = New ArrayList()

                Dim nLst As Integer = 0


                ' Start for Select Field 
                For nLst = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(nLst) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(nLst).ToString())
                    End If
                Next
                ' With no field checked, the form stays shown so the choice can be corrected; the
                ' outer Finally still restores the Excel settings on this exit.
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' End Select Fields 
            Catch ex As Exception
            End Try


            ' Closing here takes the dialog off screen before the query and the result window run.
            Me.Close()


            ' GFName tags the run as SplitColumn and is copied into both audit function fields
            ' below.
            GlobalVariable1.GFName = "SplitColumn"

            GlobalVariable1.EmptyAuditLogVariables()

            ' Of these globals, only gReFirstFld is filled by this form; the others carry whatever
            ' values they hold at this point.
            GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
            GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
            GlobalVariable1.ALgReFirstFld = gReFirstFld
            GlobalVariable1.ALgReSecFld = gReSecFld
            GlobalVariable1.ALgReMinVal = gReMinVal
            GlobalVariable1.ALgReMaxVal = gReMaxVal
            GlobalVariable1.ALgReIncrVal = gReIncrVal
            GlobalVariable1.ALgRePeriodType = gRePeriodType
            GlobalVariable1.ALgReCondtoDisp = gReCondtoDisp
            GlobalVariable1.ALgReActualcond = gReActualcond
            GlobalVariable1.ALgReRngFrom = gReRngFrom
            GlobalVariable1.ALgReRngTo = gReRngTo
            GlobalVariable1.ALgReintFld = gReintFld

            ' Remembers the source workbook before the result steps can create and activate a new
            ' one.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' FrmNavigate is the result window. In the local Excel-sheet path it is used only to
            ' load and export and is never shown.
            Using ofrmquery As New FrmNavigate
            '' Call for progress bar
            GlobalVariable1.STartProgressBar()
            With ofrmquery
                ' Server runs go through Server_Connection.FrmResultsEarlyBinding and read the
                ' rows from cDs; on False the message shown is GlobalVariable1.WINCER_Err_Msg.
                If Svr_sCAAT_Active = True Then
                    If Server_Connection.FrmResultsEarlyBinding() Then

                        ' An empty first table ends the run before any audit entry is written.
                        If (cDs.Tables(0).Rows.Count = 0) Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    ' Server runs log the row count and go on to the result window whichever
                    ' output option is chosen, because this branch never checks Rb_ExcelSheet.
                    Call Server_Connection.AddToAuditLog_sCAAT(cDs.Tables(0).Rows.Count)
                ElseIf Svr_sCAAT_Active = False Then
                    ' Local runs use GlobalVariable1.FrmResultsEarlyBinding and the same cDs
                    ' result set.
                    If GlobalVariable1.FrmResultsEarlyBinding() Then

                        If (cDs.Tables(0).Rows.Count = 0) Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        '' Call for progress bar
                        GlobalVariable1.STartProgressBar()

                        ' The Excel-sheet output leaves the method inside this block through Exit
                        ' Sub, so it skips both AddToAuditLog and the result window.
                        If Rb_ExcelSheet.Checked = True Then
                            ' Both lists are cleared so LoadClassify and ExportToExcel start from
                            ' empty lists; the New_WB code below reads them.
                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            ofrmquery.LoadClassify()
                            ofrmquery.ExportToExcel()
                            Try
                                ' Only the New_WB choice copies sheets to a new workbook and saves
                                ' it; otherwise both Try blocks do nothing.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim PathName As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Dim CVal As Integer = 0

                                    CVal = AryClassifyFld.Count
                                    ' Copying a group of sheets with no destination makes Excel
                                    ' create a new workbook holding them and activate it. One or
                                    ' two sheet names are handled; any other count copies nothing,
                                    ' so SaveAs acts on whichever workbook is active.
                                    Select Case CVal
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()

                                    End Select

                                    ChDir(PathName)
                                    ' PathName and NewFileName are joined with no separator, so
                                    ' the stored location must already end in a path separator for
                                    ' the file to land in that folder. The file is saved in the
                                    ' Open XML workbook format.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(PathName & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                End If
                            Catch ex As Exception
                                ' A failed copy or save restores the Excel settings and ends the
                                ' run with the exception text.
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End Try

                            ' After the save, the source workbook is activated so the sheets
                            ' listed in AryClassifyDel can be deleted from it, and then the new
                            ' workbook is brought back; errors here are ignored.
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For CF As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim SheetFileName As String = Nothing
                                        SheetFileName = AryClassifyDel(CF).ToString
                                        ' Alerts are switched off before each delete so Excel does
                                        ' not ask for confirmation.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(SheetFileName).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                End If
                            Catch ex As Exception
                            End Try
                            GlobalVariable1.EndProgressBar()

                            ' (To show the alerts)
                            Globals.ThisAddIn.Application.DisplayAlerts = True


                            ' (To show the worksheets)
                            Globals.ThisAddIn.Application.ScreenUpdating = True

                            ' Ends the Excel-sheet path; the Finally block still runs on the way
                            ' out.
                            Exit Sub

                        End If
                    Else
                        MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    ' This local audit entry is reached only when the result goes to the window.
                    Call GlobalVariable1.AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If

                Call ExtensionMethods.ExtensionMethods.DoubleBuffered(ofrmquery.DataGridView1, True)
                ' End progress bar
                GlobalVariable1.EndProgressBar()
                ' ShowDialog blocks until the user closes the result window.
                .ShowDialog()
                .Dispose()
            End With
            End Using
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        Catch ex As Exception
            ' Any error in the run closes the dialog and shows WINCER_Err_Msg rather than the
            ' exception text.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try


        ' Reached only after the Try completes or its Catch runs; the Exit Sub paths inside the
        ' Try skip these lines.
        Globals.ThisAddIn.Application.ScreenUpdating = True

        ' (To show the alerts)
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

    End Sub

    'Column type lookup from the workbook schema
    Private Function CompPriFlds(ByVal SelCol As String) As String
        ' Looks up a workbook column's type through the ACE OLE DB schema, sorting each column's
        ' DATA_TYPE code into Number, Currency, text or Date. Returns Nothing when the name is not
        ' in the lists or its code fits none of the groups.
        Dim ColName As String = Nothing
        Dim ColType As String = Nothing

        ' HDR=YES makes the provider read the first sheet row as column names, which is what lets
        ' the header text chosen in the list match COLUMN_NAME.
        Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cn1.Open()

        Dim i As Integer
        Dim tType As Object
        Dim numberType As Boolean
        Dim Block

        ' The table schema is used only to keep columns that belong to a real table; the column
        ' schema is filtered by tabname.
        Dim dtTable As System.Data.DataTable = cn1.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim dtColumns As System.Data.DataTable = cn1.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For i = 0 To dtColumns.Rows.Count - 1
            ' Apostrophes in a table name are doubled so the DataTable.Select filter string stays
            ' valid.
            If (dtTable.Select("TABLE_NAME = '" & dtColumns.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0) Then
                tType = dtColumns.Rows(i)("DATA_TYPE")
                ' The codes are tested in a fixed order of groups: text, Number, Date, Currency. A
                ' code in none of them adds nothing to the lists.
                numberType = tType = 130 OrElse tType = 201 OrElse tType = 129 OrElse tType = 202
                If numberType = True Then
                    PriColName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                Else
                    numberType = tType = 3 OrElse tType = 4 OrElse tType = 2 OrElse tType = 14 OrElse tType = 5 OrElse tType = 131 _
                        OrElse tType = 16 OrElse tType = 21 OrElse tType = 19 OrElse tType = 18 OrElse tType = 17 OrElse tType = 20

                    If numberType = True Then
                        PriColName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Else
                        ' 131 is also in the Number group, which is tested first, so a column with
                        ' that code is recorded as Number.
                        numberType = tType = 7 OrElse tType = 133 OrElse tType = 135 OrElse tType = 131
                        If numberType = True Then
                            PriColName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                            PriColType.Add("Date")
                        Else
                            numberType = tType = 6
                            If numberType = True Then
                                PriColName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                PriColType.Add("Currency")
                            End If

                        End If
                    End If
                End If
            End If
        Next

        ' Searches from the start, so when earlier calls already filled the lists, the first
        ' matching name decides the type; under Option Compare Text the name match ignores case.
        For Block = 0 To PriColName.Count - 1
            If PriColName(Block) = SelCol Then
                ColName = PriColName(Block)
                ColType = PriColType(Block)
                Exit For
            End If
        Next

        ' The connection is closed after the lookup; the entries added to the lists stay.
        cn1.Close()
        Return ColType
    End Function

    ''' <summary>
    ''' Each Case returns the text it matched and Case Else returns its input, so the result always
    ''' equals ttypeName. The first literal contains an embedded quote, so plain Number reaches Case
    ''' Else and still comes back unchanged.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"" 'Int"
                TyrpReturn = "Number"
            Case "Currency"
                TyrpReturn = "Currency"
            Case "text"
                TyrpReturn = "text"
            Case "Date"
                TyrpReturn = "Date"
            Case Else
                TyrpReturn = (ttypeName)
        End Select
    End Function

    ''' <summary>
    ''' Closes without running anything and then forces a garbage collection.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click

        ' The same SplitColumns.html topic opens from whichever help file matches the active mode:
        ' server, BI, TS, Pro or the default.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, GlobalVariable1.sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitColumns.html")

        ElseIf Svr_sCAAT_Active = False Then

            If eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitColumns.html")

            ElseIf eCAAT_TS_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitColumns.html")

            Else
                If eCAAT_Pro_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SplitColumns.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitColumns.html")

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires whenever the highlighted column changes and runs the type lookup again, which adds the
    ''' column list to PriColName and PriColType each time.
    ''' </summary>
    Private Sub SplitCheckedListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitCheckedListBox.SelectedIndexChanged


        ' SelectedItem is read directly, so an item must be highlighted when the event fires.
        Dim ColWitType As String = SplitCheckedListBox.SelectedItem.ToString

        Dim ReCheckfieldType As String = Nothing

        If Svr_sCAAT_Active = True Then
            ReCheckfieldType = CompPriFlds_SQL_Version(ColWitType)
        ElseIf Svr_sCAAT_Active = False Then
            ReCheckfieldType = CompPriFlds(ColWitType)
        End If

        ' text and Number enable the text split group and clear the date options, and Date does
        ' the reverse. Currency or Nothing leaves both groups and their ticks as they were.
        If ReCheckfieldType = "text" Or ReCheckfieldType = "Number" Then
            SplitTextGroup.Enabled = True
            SplitDateGroup.Enabled = False

            'Uncheck all the fields in the Date when the value contains the Text
            CheckSplitDayColumn.Checked = False
            CheckSplitDOWColumn.Checked = False
            CheckSplitColumnYearWise.Checked = False
            CheckSplitMonthColumn.Checked = False
        ElseIf ReCheckfieldType = "Date" Then
            SplitTextGroup.Enabled = False
            SplitDateGroup.Enabled = True

            'Uncheck the Text field when value contains dates
            CheckSplitFLHSide.Checked = False
            CheckSplitFRHSide.Checked = False
            CheckSplitMiddle.Checked = False

        End If

    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Ticks or unticks every entry in the select-fields list to follow this box.
        If Chk_LstSelFldSelAll.Checked = True Then
            Call SelectAll(Lst_SelInputFld)
        Else
            Call UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Server counterpart of CompPriFlds: reads the table's columns through sp_columns and maps
    ''' each type name to Number, Currency, text or Date. Any unlisted type becomes text, so only a
    ''' name that is not found returns Nothing.
    ''' </summary>
    Private Function CompPriFlds_SQL_Version(ByVal SelCol As String) As String
        Dim ColName As String = Nothing
        Dim ColType As String = Nothing
        Dim rs As System.Data.IDataReader
        ' Ordinals 3 and 5 of the sp_columns result are the column name and its type name.
        rs = Server_Connection.ExecuteReader("sp_columns [" & Svr_gReTblNo & "]", CommandType.Text, Nothing)
        While rs.Read() = True
            PriColName.Add(rs(3))
            PriColType.Add(rs(5))
        End While
        rs.Close()

        Dim Block
        For Block = 0 To PriColName.Count - 1
            If PriColName(Block) = SelCol Then
                ColName = PriColName(Block)
                ' Type names are lowercased before matching; identity columns are reported as 'int
                ' identity', which has its own Case.
                Select Case LCase(PriColType(Block))
                    Case "float", "smallint", "bigint", "int", "real", "tinyint"
                        ColType = "Number"
                    Case "money"
                        ColType = "Currency"
                    Case "varchar", "nvarchar", "char", "ntext", "text", "nchar"
                        ColType = "text"
                    Case "datetime", "date", "smalldatetime"
                        ColType = "Date"
                    Case "int identity"
                        ColType = "Number"
                    ' Types such as decimal, numeric or bit land here and are treated as text.
                    Case Else
                        ColType = "text"
                End Select
                Exit For
            End If
        Next
        Return ColType
    End Function

    ''' <summary>
    ''' Opens the location dialog modally each time the Excel-sheet option becomes checked;
    ''' OkayButton_Click later reads ExcelSheetLoc_NewWB, ExcelSheetLoc_WBLocation and
    ''' ExcelSheetLoc_WBName.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim ofrm_ExcelSheet_location As New Frm_ExcelSheet_Location
            ofrm_ExcelSheet_location.ShowDialog()
            ofrm_ExcelSheet_location.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Rb_ResultForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ResultForm.CheckedChanged
        If Rb_ResultForm.Checked = True Then
        ElseIf Rb_ExcelSheet.Checked = True Then
        End If
    End Sub

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new worksheet placed after the active sheet and named through
    ''' ListOfSheetNames. It then formats the header row, freezes it and styles the percentage and
    ''' average columns.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()

        Dim ofrmquery As New FrmNavigate
        With ofrmquery
            'DO NOT Remove, this to show result
            If cDs.Tables(0).Rows.Count <> 0 Then
                .DataGridView1.DataSource = cDs.Tables(0)
            End If

            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Worksheets.Add with only the After argument places the new sheet after the active
            ' one and makes it active, so every later ActiveSheet call targets it.
            Dim ws As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim isSuccess As String
            isSuccess = GlobalClassFunctRecheck_AryToStringSCategory()
            Dim fldName As String = "SplitColumn"
            Try
                ' The name returned for SplitColumn goes into both ArySplitFld and ArySplitDel; if
                ' naming fails, the sheet keeps its default name.
                SheetFileName = ListOfSheetNames(fldName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                ArySplitFld.Add(SheetFileName)
                ArySplitDel.Add(SheetFileName)

            Catch ex As Exception
            End Try

            Dim i As Integer
            For i = 0 To cDs.Tables(0).Columns.Count - 1
                ' Row 1 gets the column names and data starts in row 2, so grid row i goes to
                ' sheet row i+2.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns.Item(i).ToString
            Next
            For i = 0 To .DataGridView1.Rows.Count - 1
                Try
                    Dim szcell As String = Nothing
                    For j = 0 To .DataGridView1.Columns.Count - 1
                        Try
                            szcell = .DataGridView1.Rows(i).Cells(j).Value.ToString
                            ' Values containing a dot are tried as decimals; text that CDec cannot
                            ' parse falls to the Catch and is written as it stands.
                            If szcell.Contains(".") Then
                                Try
                                    Dim N As String = CDec(szcell)
                                    .DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", N)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value

                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                            End If


                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = .DataGridView1.Rows(i).Cells(j).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1", Type.Missing).EntireRow.Font.Bold = True

            ' The grid is then copied without headers through the clipboard and pasted over the
            ' data area, replacing the values the cell loop wrote.
            .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


            .DataGridView1.SelectAll()

            Dim dataObj As String = .DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText)

            System.Windows.Forms.Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

            ' The target runs from A2 to the letter ConvertToLetter returns for the column count,
            ' down to row RowCount+1; for 10 rows it ends in row 11.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & ConvertToLetter(.DataGridView1.ColumnCount) & .DataGridView1.RowCount + 1, Type.Missing).Select()


            Globals.ThisAddIn.Application.ActiveSheet.Paste()
            System.Windows.Forms.Clipboard.Clear()

            ' ReleaseComObject drops the runtime wrapper held for ws; the sheet itself stays in
            ' the workbook.
            releaseObject1(ws)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33


            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            'Setting ACTIVESHEET Property
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            ' Selecting row 2 before FreezePanes keeps row 1, the header row, fixed while
            ' scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select


            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()



                Globals.ThisAddIn.Application.ScreenUpdating = False


                Dim v As String = Nothing
                ' Scans the header cells of columns 50 down to 1. A blank header leaves v as
                ' Nothing, so Contains throws and the Catch skips that column.
                For ii = 50 To 1 Step -1

                    v = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Value
                    Try
                        ' Headers containing Perc give their whole column the Comma style; the
                        ' column reference passed to Columns is the selected cell's address after
                        ' REMOVEALPHA.
                        If v.Contains("Perc") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Select()
                            Dim cms As Object = Globals.ThisAddIn.Application.Selection.Address
                            cms = GlobalVariable1.REMOVEALPHA(cms)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & cms & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                        ' Headers containing Avg_ give their column a two-decimal number format.
                        If v.Contains("Avg_") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii).Select()
                            Dim cms As Object = Globals.ThisAddIn.Application.Selection.Address
                            cms = GlobalVariable1.REMOVEALPHA(cms)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & cms & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        End If

                    Catch ex As Exception
                    End Try
                Next

            Catch ex As Exception
            End Try

            ' The header row is centred and bolded after the sheet-wide alignment set earlier, so
            ' only row 1 differs from the rest.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()

            ' The dialog and the result form are closed once the sheet is written.
            Me.Close()

            ofrmquery.Hide()
            ofrmquery.Dispose()
            Me.Cursor = Cursors.Default
        End With

    End Sub

    ''' <summary>
    ''' Releases the COM wrapper and forces a collection; failures are swallowed. Setting obj to
    ''' Nothing only clears this ByVal parameter, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the tip window modally and disposes it when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click


        Using ofrmTipOftheDay As New Frm_TipOftheDay
            ofrmTipOftheDay.ShowDialog()
        End Using
    End Sub
End Class
