' Windows Forms dialog inside an Excel add-in that collects the settings for a stratified sample
' on a character field and then either records them as a template or runs the sample. Choosing a
' field queries its minimum and maximum from the current data source, and the first letter of each
' gives a suggested step between letters. The interval grid is then filled from that step or typed
' by hand. On OK, the intervals, fields, range and condition are copied into shared variables (the
' gRe* and ALgRe* names, gLowerBound and gUpperBound). Results come back through cDs, which is
' shown in FrmNavigate or written to a new worksheet.
Option Compare Text
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.VisualStudio.Tools.Applications
Imports System.Text.RegularExpressions
Imports System.Math
Imports System
Imports System.Collections
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Reflection
Imports SolroTix.ExtensionMethods
''' <summary>
''' Form behind the stratified character sampling option. It holds only the two letter lists;
''' everything it produces goes to shared variables read elsewhere.
''' </summary>
Public Class FrmStratifiedRandomCharacter
    ''' <summary>
    ''' Rebuilt by LoadValuesToArrayList before each fill, with "a" at index 0 through "z" at index
    ''' 25.
    ''' </summary>
    Dim LAlphaLst As New ArrayList
    Dim UAlphaLst As New ArrayList
    ''' <summary>
    ''' Fills the field lists before any template values are applied, because
    ''' Read_Fields_From_Global_DataTable looks up items that must already be in lstGrpSelFlds.
    ''' </summary>
    Private Sub FrmStratifiedRandomCharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        QuickTip = "Stratified - Character"
        SamplingLoadFields.Clear()
        Try
            Stylize(Me)

            cboCharStratFieldToStrat.Items.Clear()
            cboCharStratFieldToTotal.Items.Clear()
            txtResultCharStratMinValue.Clear()
            txtResultCharStratMaxValue.Clear()
            txtResultCharStratIncrementValue.Clear()

            For i = 0 To gCFStr.Count - 1
                cboCharStratFieldToStrat.Items.Add(gCFStr(i))
                ' Adding the first item and setting index 0 raises SelectedIndexChanged, which
                ' runs the min and max queries. Later passes set the same index again.
                cboCharStratFieldToStrat.SelectedIndex = 0
            Next

            For i = 0 To gCFNum.Count - 1
                ' Numeric and money fields share one list with the numeric fields first, so the
                ' first numeric field is preselected if there is one.
                cboCharStratFieldToTotal.Items.Add(gCFNum(i))
                cboCharStratFieldToTotal.SelectedIndex = 0
            Next

            For i = 0 To gCFMoney.Count - 1
                cboCharStratFieldToTotal.Items.Add(gCFMoney(i))
                cboCharStratFieldToTotal.SelectedIndex = 0
            Next

            OptAll.Checked = True

            AddGroupByFieldsPre(lstGrpSelFlds)

        Catch ex As Exception

        End Try

        If temp_Edit_Template = True Then
            Read_Fields_From_Global_DataTable()
        End If

        If gCFMoney.Count = 0 And gCFNum.Count = 0 Then
            ' With no numeric or money fields the list stays empty, and buttonOk_Click then sets
            ' gReSecFld to Nothing.
            cboCharStratFieldToTotal.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Runs each time the stratify field changes. It queries the field's MIN and MAX, shows both,
    ''' and derives a suggested letter step from their first characters.
    ''' </summary>
    Private Sub cboCharStratFieldToStrat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCharStratFieldToStrat.SelectedIndexChanged
        Dim strNewConverter1 As String = ""
        Dim strNewConverter2 As String = ""
        ' The field name comes from the combo's own text and is wrapped in brackets so names with
        ' spaces still work.
        Dim sqlqryminv = "Select min([" & sender.Text & "]) From [" & tabname & "]"

        Dim cmdNewMin As OleDbCommand
        Dim conNewMin As OleDbConnection
        If gREeCAATDemo = True Then
            ' Demo mode reads the bundled Access database. Otherwise the connection string targets
            ' an Excel 12.0 source whose first row holds the headers.
            conNewMin = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conNewMin = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Try
        conNewMin.Open()

        cmdNewMin = New OleDbCommand(sqlqryminv, conNewMin)
        cmdNewMin.CommandType = CommandType.Text

        Dim rdrNewMin As OleDbDataReader = cmdNewMin.ExecuteReader()

        While rdrNewMin.Read()
            ' The aggregate returns a single row, so the loop leaves that row's value in
            ' resultqry. A NULL result becomes an empty string.
            resultqry = rdrNewMin(0).ToString
        End While
        rdrNewMin.Close()
        strNewConverter1 = resultqry

        Dim sqlqrymaxv = "Select max([" & sender.Text & "]) From [" & tabname & "]"
        Dim cmdNewMax As OleDbCommand = New OleDbCommand(sqlqrymaxv, conNewMin)

        cmdNewMax.CommandType = CommandType.Text

        Dim rdrNewMax As OleDbDataReader = cmdNewMax.ExecuteReader()

        While rdrNewMax.Read()
            resultqry = rdrNewMax(0).ToString
        End While
        rdrNewMax.Close()
        strNewConverter2 = resultqry
        conNewMin.Close()
        txtResultCharStratMinValue.Text = strNewConverter1
        txtResultCharStratMaxValue.Text = strNewConverter2

        ' *************************************************
        ' Find out Two Characters from Min and Max Values
        '**************************************************
        Dim FirstChar, LastChar As Char

        ' An empty string equals Nothing in VB, so a null or empty minimum or maximum leaves
        ' FirstChar or LastChar as Chr(0), which maps to index 0.
        If strNewConverter1 <> Nothing Then
            ' Only the first character counts, so "apple" and "axe" both start the range at 'a'.
            FirstChar = strNewConverter1.Substring(0, 1)
        End If

        If strNewConverter2 <> Nothing Then
            LastChar = strNewConverter2.Substring(0, 1)
        End If

        Dim StartP As Integer
        Dim EndP As Integer


        Try
            ' Characters outside a to z, such as digits, map to 0. For example, a minimum of
            ' "1000" and a maximum of "zeta" give 0 and 26, so (26 - 0) / 10 = 2.6 rounds to 3.
            StartP = GetCHaracterIndex(FirstChar)
            EndP = GetCHaracterIndex(LastChar)

        Catch ex As Exception

        End Try
        Try
            Dim incrmentV As Long
            ' Conversion to Long rounds half to even. For example, "a" to "z" gives (26 - 1) / 10
            ' = 2.5, shown as 2, and "a" to "p" gives 1.5, also shown as 2. Letters fewer than six
            ' apart would give 0, so the increment is at least 1.
            incrmentV = Val(Val(EndP - StartP) / 10)
            If incrmentV < 1 Then incrmentV = 1
            ' This is only a suggestion. The increment box still accepts typing, unlike the min
            ' and max boxes.
            txtResultCharStratIncrementValue.Text = incrmentV
        Catch ex As Exception

        End Try
        Catch ex As Exception
            ' A failure to open or query skips every later step here, so the boxes keep their
            ' earlier values.
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Runs on success and on failure, after the connection has been closed on the normal
            ' path.
            conNewMin.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Maps a letter to its place in the alphabet, 1 for a up to 26 for z. Any other character
    ''' matches no case and returns the Integer default 0.
    ''' </summary>
    Private Function GetCHaracterIndex(ByVal CH As Char) As Integer
        CH = LCase(CH)
        Select Case CH
            Case "a"c
                GetCHaracterIndex = 1
            Case "b"c
                GetCHaracterIndex = 2
            Case "c"c
                GetCHaracterIndex = 3
            Case "d"c
                GetCHaracterIndex = 4
            Case "e"c
                GetCHaracterIndex = 5
            Case "f"c
                GetCHaracterIndex = 6
            Case "g"c
                GetCHaracterIndex = 7
            Case "h"c
                GetCHaracterIndex = 8
            Case "i"c
                GetCHaracterIndex = 9
            Case "j"c
                GetCHaracterIndex = 10
            Case "k"c
                GetCHaracterIndex = 11
            Case "l"c
                GetCHaracterIndex = 12
            Case "m"c
                GetCHaracterIndex = 13
            Case "n"c
                GetCHaracterIndex = 14
            Case "o"c
                GetCHaracterIndex = 15
            Case "p"c
                GetCHaracterIndex = 16
            Case "q"c
                GetCHaracterIndex = 17
            Case "r"c
                GetCHaracterIndex = 18
            Case "s"c
                GetCHaracterIndex = 19
            Case "t"c
                GetCHaracterIndex = 20
            Case "u"c
                GetCHaracterIndex = 21
            Case "v"c
                GetCHaracterIndex = 22
            Case "w"c
                GetCHaracterIndex = 23
            Case "x"c
                GetCHaracterIndex = 24
            Case "y"c
                GetCHaracterIndex = 25
            Case "z"c
                GetCHaracterIndex = 26
        End Select

    End Function

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Cancelling clears the modified flag, so a template being edited is not treated as
        ' changed.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Restores Excel alert and screen settings that may have been switched off while the
        ' add-in worked.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Validates the inputs, copies the settings into shared variables and builds the WHERE clause.
    ''' It then either logs a template (eCTemp = "Yes") or runs the sample and shows it.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        Try
            ' With no field selected, SelectedItem is Nothing and the empty Catch skips the add.
            SamplingLoadFields.Add(cboCharStratFieldToStrat.SelectedItem.ToString)
        Catch ex As Exception
        End Try

        ' Shared state is reset first, so everything set below comes from this form alone.
        EmptyGlobalVariables()

        STartProgressBar()
        gReActualcond = Nothing

        Try
            ' An empty string equals Nothing here. Unlike the interval checks below, this case
            ' also closes the form.
            If cboCharStratFieldToStrat.Text = Nothing Then
                EndProgressBar()
                MessageBox.Show("No Character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' DialogResult None keeps a modal caller from treating the click as OK.
                Me.DialogResult() = Windows.Forms.DialogResult.None
                Me.Close()
                Exit Sub
            End If

            If dgIntervals.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult() = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' The editable grid's blank new row counts in RowCount, so one row with an empty first
            ' cell means no interval was typed.
            If dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                EndProgressBar()
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult() = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            With dgIntervals
                Dim KI As New Integer
                KI = .Rows.Count
                ' The bound lists are cleared before every run, so the condition below always
                ' holds and nothing is carried over between runs.
                gLowerBound.Clear()
                gUpperBound.Clear()

                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    For a = 0 To KI - 1
                        ' Only rows with both cells set are kept, in grid order. For example, a
                        ' row with "a" and no upper bound is dropped without a message.
                        If Not .Rows(a).Cells(0).Value = Nothing And Not .Rows(a).Cells(1).Value = Nothing Then
                            gLowerBound.Add(.Rows(a).Cells(0).Value)
                            gUpperBound.Add(.Rows(a).Cells(1).Value)
                        End If
                    Next
                End If

            End With

            gReFirstFld = "[" & cboCharStratFieldToStrat.Text & "]"
            ' Without numeric or money fields there is nothing to total, and the second field
            ' becomes Nothing.
            If cboCharStratFieldToTotal.Items.Count <> 0 Then
                gReSecFld = "[" & cboCharStratFieldToTotal.Text & "]"
            Else
                gReSecFld = Nothing
            End If


            ' The values are stored as the text shown. The increment stays in whatever form the
            ' user left it.
            gReMinVal = txtResultCharStratMinValue.Text
            gReMaxVal = txtResultCharStratMaxValue.Text
            gReIncrVal = txtResultCharStratIncrementValue.Text

            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)

            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            gReTblNo = gCurrentFileNo

            'check Group by fields and agreegate field
            'The field selected in the group by list should not be selected in the aggrefate field list
            'for example say a table has three fields A,B and C and the group by fields has A and B.The computed fields should
            'not be A and B *********************************

            For i = 0 To lstGrpSelFlds.Items.Count - 1
                ' The stratify field may not also be a checked group-by field. Option Compare Text
                ' makes the name match ignore case.
                If lstGrpSelFlds.GetItemChecked(i) Then
                    If cboCharStratFieldToStrat.Text = lstGrpSelFlds.Items(i) Then
                        EndProgressBar()
                        MessageBox.Show("Cannot Group by field " & cboCharStratFieldToStrat.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult() = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If
            Next

            Try
                ' When an existing saved template is being updated, its selected row is removed
                ' and the template is flagged as modified.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            '**********************Conditions**************************

            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                ' For example, From 1 and To 50 give " WHERE  sc_no BETWEEN 1 AND 50". The display
                ' text stays empty because only the user's condition is shown.
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If

            '***********************************************************
            AddGroupByFieldsPost(lstGrpSelFlds)
            ' GFName and the ALgRe* copies record this run under the SCharacter function names.
            GFName = "SRSCharacter"
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "SCharacter"
            ALgRechkFunc = "SCharacter"
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            ' The form closes before the sample runs. The rest of this handler still runs and
            ' shows its results in a separate dialog.
            Me.Close()

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                '******************************* Added Template code lines
                gReReRunStatus = False
                temp_GFunName = "Sampling- Stratified-Character"
                ' In template mode the settings are only logged. No query runs.
                AddTo_TemplateLog(1)
            Else
                Dim Results As New FrmNavigate
                STartProgressBar()
                With Results

                    ' A False result means the run failed. With the harmonised status the method
                    ' returns right after restoring Excel settings, without showing a grid.
                    If FrmResultsEarlyBinding() Then

                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        Else

                            ' Zero rows stops before the audit log and the result dialog.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    Else

                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    EndProgressBar()
                    ' The audit log gets the row count of the shown result.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    Results.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            End If

        Catch ex As Exception
            Me.Close()
            ' Any unexpected error still colours the active sheet's tab and autofits its columns
            ' before the generic message.
            Globals.ThisAddIn.Application.ActiveSheet.tab.colorindex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Exit Sub
        End Try
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' The filter dialog leaves its text in gSoAPAnalyticalFilter, which replaces the condition box
    ''' once the dialog closes.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FAF As New FrmAnaliticalFilter
        FAF.ShowDialog()

        txtCondition.Text = gSoAPAnalyticalFilter
        FAF.Dispose()
    End Sub

    ''' <summary>
    ''' Free mode clears the grid, lets the user type and add rows, and locks out the automatic
    ''' fill.
    ''' </summary>
    Private Sub radioFreeIntervals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFreeIntervals.CheckedChanged
        If radioFreeIntervals.Checked Then 'allowing user to change the character tricks
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToResizeRows = True
            txtResultCharStratMinValue.Enabled = False
            txtResultCharStratMaxValue.Enabled = False
            txtResultCharStratIncrementValue.Enabled = False

            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.ReadOnly = False
            Label5.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        ' Clears the intervals only. The min, max and increment boxes keep their values.
        dgIntervals.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Auto mode makes the grid read-only and empty. Only buttonFill can then put rows in it.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked Then
            txtResultCharStratMinValue.Enabled = True
            txtResultCharStratMaxValue.Enabled = True
            txtResultCharStratIncrementValue.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            buttonFill.Enabled = True

            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label5.Text = "STEP 3:"
        End If
    End Sub

    Private Sub txtResultCharStratMinValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMinValue.KeyDown
        ' Every key is swallowed, so min and max stay as read from the data.
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultCharStratMaxValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRSCharacterStratification.html")

    End Sub

    ''' <summary>
    ''' From and To are used only in range mode.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Range mode starts with the whole table, 1 to gCFTotalRows, and caps both boxes at that
    ''' count.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new worksheet placed after the active one. It bolds and freezes
    ''' the header row and records the sheet name in temp_sheetnames.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()

        Dim frmRes As New FrmNavigate
        With frmRes
            Dim strFromTable As String = tabname


            If cDs.Tables(0).Rows.Count <> 0 Then
                frmRes.DataGridView1.DataSource = cDs.Tables(0)
            End If

            ' An empty table leaves the grid without rows, so the method stops before any sheet is
            ' added.
            If frmRes.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim objNewsheet As Object
            objNewsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Try
                ' A name already used in this session gets "_" and the current second appended. A
                ' rename that fails is retried the same way.
                If temp_sheetnames.Contains("Temp_Stratified_Character") Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Character" & "_" & Now.Second
                Else

                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Character"
                End If


            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Character" & "_" & Now.Second
            End Try
            Dim K As Integer
            For K = 0 To cDs.Tables(0).Columns.Count - 1
                ' Row 1 holds the column names. The data goes below it, from row 2.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, K + 1) = cDs.Tables(0).Columns(K).ToString
            Next


            Dim YourWorkSheet As Object
            objNewsheet = Globals.ThisAddIn.Application.ActiveSheet

            Dim strPasteRange As Object = Missing.Value
            YourWorkSheet = objNewsheet
            YourWorkSheet.Range("A1", strPasteRange).EntireRow.Font.Bold = True

            ' The grid is copied without headers because row 1 already has them, and the clipboard
            ' carries it as tab-separated Unicode text.
            frmRes.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            frmRes.DataGridView1.SelectAll()
            Dim results As String

            results = TryCast(frmRes.DataGridView1.GetClipboardContent() _
                  .GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(results, TextDataFormat.UnicodeText)

            ' The paste target runs from A2 to the last grid column and row RowCount + 1. For
            ' example, 10 rows end on sheet row 11.
            YourWorkSheet.Range("A2" & ":" & ConvertToLetter(frmRes.DataGridView1.ColumnCount) & frmRes.DataGridView1.RowCount + 1, strPasteRange).Select()
            YourWorkSheet.Paste()
            Clipboard.Clear()



            YourWorkSheet = Nothing

            ' The recorded name lets a later call detect the clash and choose a suffixed name.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(objNewsheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' Selecting row 2 before freezing keeps row 1 fixed while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Close()
            frmRes.Hide()
            frmRes.Dispose()
        End With
        Me.Cursor = Cursors.Default


    End Sub
    ''' <summary>
    ''' Releases the COM wrapper for a sheet, then forces a collection. A release error is ignored.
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

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#Region "Updated Template Functionality"
    ''' <summary>
    ''' Reapplies saved settings while a template is edited. The bracketed, comma-separated field
    ''' names are checked in the group-by list, and the saved condition is restored.
    ''' </summary>
    Private Sub Read_Fields_From_Global_DataTable()

        Temp_rerun_ALgRetypofFunc = Temp_rerun_ALgRetypofFunc.Replace("[", String.Empty).Replace("]", String.Empty)
        ' For example, "[A],[B]" becomes "A" and "B". Names with no exact list match are skipped.
        Dim Fstratifiedrst As String() = Temp_rerun_ALgRetypofFunc.Split(",")
        For F = 0 To Fstratifiedrst.Length - 1
            lstGrpSelFlds.SelectedIndex = lstGrpSelFlds.FindStringExact(Fstratifiedrst(F))
            If lstGrpSelFlds.SelectedIndex = -1 Then
                Continue For
            Else
                lstGrpSelFlds.SetItemCheckState(lstGrpSelFlds.SelectedIndex, CheckState.Checked)
            End If

        Next
        txtCondition.Text = Temp_rerun_ALgReCondtoDisp

    End Sub
#End Region
    ''' <summary>
    ''' Builds two fresh alphabet lists, lowercase and uppercase, each indexed 0 to 25. The fill
    ''' reads only the lowercase list.
    ''' </summary>
    Private Sub LoadValuesToArrayList()
        Try
            LAlphaLst = New ArrayList
            UAlphaLst = New ArrayList

            LAlphaLst.Add("a")
            LAlphaLst.Add("b")
            LAlphaLst.Add("c")
            LAlphaLst.Add("d")
            LAlphaLst.Add("e")
            LAlphaLst.Add("f")
            LAlphaLst.Add("g")
            LAlphaLst.Add("h")
            LAlphaLst.Add("i")
            LAlphaLst.Add("j")
            LAlphaLst.Add("k")
            LAlphaLst.Add("l")
            LAlphaLst.Add("m")
            LAlphaLst.Add("n")
            LAlphaLst.Add("o")
            LAlphaLst.Add("p")
            LAlphaLst.Add("q")
            LAlphaLst.Add("r")
            LAlphaLst.Add("s")
            LAlphaLst.Add("t")
            LAlphaLst.Add("u")
            LAlphaLst.Add("v")
            LAlphaLst.Add("w")
            LAlphaLst.Add("x")
            LAlphaLst.Add("y")
            LAlphaLst.Add("z")

            UAlphaLst.Add("A")
            UAlphaLst.Add("B")
            UAlphaLst.Add("C")
            UAlphaLst.Add("D")
            UAlphaLst.Add("E")
            UAlphaLst.Add("F")
            UAlphaLst.Add("G")
            UAlphaLst.Add("H")
            UAlphaLst.Add("I")
            UAlphaLst.Add("J")
            UAlphaLst.Add("K")
            UAlphaLst.Add("L")
            UAlphaLst.Add("M")
            UAlphaLst.Add("N")
            UAlphaLst.Add("O")
            UAlphaLst.Add("P")
            UAlphaLst.Add("Q")
            UAlphaLst.Add("R")
            UAlphaLst.Add("S")
            UAlphaLst.Add("T")
            UAlphaLst.Add("U")
            UAlphaLst.Add("V")
            UAlphaLst.Add("W")
            UAlphaLst.Add("X")
            UAlphaLst.Add("Y")
            UAlphaLst.Add("Z")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the increment into consecutive, non-overlapping letter ranges that start at "a" and
    ''' end at "z", one grid row each.
    ''' </summary>
    Private Sub FillintervalValue()
        Try
            Try
                LoadValuesToArrayList()
                dgIntervals.Rows.Clear()

            Catch ex As Exception

            End Try

            Dim Myarratlist As New ArrayList

            ' A blank increment is flagged on the box itself and no rows are added.
            If txtResultCharStratIncrementValue.Text = Nothing Or Len(txtResultCharStratIncrementValue.Text) = 0 Then
                ErrorProvider1.SetError(txtResultCharStratIncrementValue, "Please Provide Increment Value")
                Exit Sub
            End If

            Dim J As Integer
            Try
                ' Non-numeric text throws here and is rethrown to the outer Catch, which asks for
                ' a valid value.
                J = txtResultCharStratIncrementValue.Text
                J = J - 1
            Catch ex As Exception
                Throw
            End Try

            If UAlphaLst.Count <> 0 Or LAlphaLst.Count <> 0 Then
                With dgIntervals
                    Dim Ln As String
                    Dim Un As String

                    ' The extra i + 1 in the body makes the real step J + 1, the increment. For
                    ' example, increment 3 gives a-c, d-f, up to v-x and then y-z.
                    For i = 0 To 25 Step J
                        Ln = Nothing
                        Un = Nothing
                        Ln = LAlphaLst(i)

                        ' Ranges that would pass "z" are cut there. Increment 10 gives a-j, k-t
                        ' and u-z.
                        If i + J <= 25 Then
                            Un = LAlphaLst(i + J)
                            .Rows.Add(New String() {Ln, Un})
                        Else
                            Un = LAlphaLst(25) 'ENTERING LAST ALPHAHPET 
                            .Rows.Add(New String() {Ln, Un})
                        End If
                        ' With increment 1 the loop step is 0, so only this line moves i, and each
                        ' letter forms its own row from a-a to z-z.
                        i = i + 1
                    Next
                End With

            End If
        Catch ex As Exception
            MessageBox.Show("Please provide valid interval value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' In free mode this does nothing, because the rows are typed by hand.
    ''' </summary>
    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        Try
            If radioAutoFill.Checked = True Then
                FillintervalValue()
            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' This local QuickTip is a separate variable from the QuickTip value set on load.
        Using QuickTip As New Frm_TipOftheDay
            QuickTip.ShowDialog()
        End Using
    End Sub
End Class
