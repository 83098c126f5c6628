' Joins a primary worksheet with a secondary worksheet, taken from the active workbook or from a
' workbook in a chosen folder, and writes each chosen result set to a new sheet. Load fills the
' primary field list and the sheet combos. Picking a secondary sheet reads its columns over ACE
' OLE DB. The Equal button checks that both chosen columns fall in the same type group and stores
' the join condition in AItem. OK then builds column-list strings in shared globals and, for each
' checked option, sets gReintFld, ShtName and gReIncrVal, calls FrmResultsEarlyBinding, binds
' cDs.Tables(0) to DataGridView2 and copies it out through Load_Excel.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
''' <summary>
''' Handlers share state through the fields below and through module-level values such as AItem, s,
''' setabname and cDs. They must run in order: Load, then a secondary sheet choice, then Equal, then
''' OK. Option Compare Text makes every plain string comparison in the class case-insensitive, so
''' "Sheet1" and "SHEET1" count as the same name.
''' </summary>
Public Class FrmJoinFiles1
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded. It is compared with folder file
    ''' names so that this workbook is not offered twice, and with each entry of AryLstWbName to
    ''' choose between its full path and a folder path.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' xDirect is the chosen folder with a trailing backslash, so a file name can be appended
    ''' directly; xFname is the name that Dir returned for it. Both are Object, so the joins that
    ''' use them are late-bound.
    ''' </summary>
    Dim xDirect, xFname As Object

    ''' <summary>
    ''' SecRelType and SecRelName are filled together by RelSecFlds, so the same index pairs a
    ''' column name with its type group. They are appended to on every call and never cleared here,
    ''' and the lookup stops at the first match, so the earliest entry for a name decides its type.
    ''' </summary>
    Public SecRelType = New ArrayList
    Public SecRelName = New ArrayList
    ''' <summary>
    ''' Parallel name and type lists for the primary sheet, filled by RelPriFlds on the same pairing
    ''' rule as the secondary lists above.
    ''' </summary>
    Public PriRelType = New ArrayList
    Public PriRelName = New ArrayList
    Public Checklistcount As Integer = 0
    ''' <summary>
    ''' Snapshots of gReMinVal and SecFldToDisplay taken in OK; each output option builds its
    ''' gReIncrVal column list from one or both of them.
    ''' </summary>
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    ''' <summary>
    ''' Workbook names picked from the folder list, one entry per selection change, so the same name
    ''' can appear twice. OK appends Cp last and then runs the whole join once for each entry.
    ''' </summary>
    Dim AryLstWbName As New ArrayList
    ''' <summary>
    ''' Name of the workbook being processed in the OK loop. Load_Excel shortens it in place to
    ''' build the new sheet's name.
    ''' </summary>
    Dim ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim FirstFld As String = Nothing
    Dim SecFld As String = Nothing
    ''' <summary>
    ''' Filled in OK from the field-list sizes and the workbook count; see the worked example there.
    ''' </summary>
    Dim FirstFldLen, SecFldLen, FinalLen As Integer
    Dim FinalFldLen As String = Nothing
    Dim SelectFld As New ArrayList
    Dim ShtName As String = Nothing

    ''' <summary>
    ''' Resets the shared condition strings and lists, fills the primary sheet and its fields, lists
    ''' the other sheets as secondary candidates, and records the active workbook name. The two Try
    ''' blocks are separate, so a failure while filling the lists still lets Cp be captured.
    ''' </summary>
    Private Sub FrmJoinFiles1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' AItem and AItem1 are shared with later steps, so they are emptied here; otherwise a
            ' condition left from an earlier use of the form would still be applied.
            AItem = ""
            AItem1 = ""
            AryLstWbName.Clear()
            ShtNo.Clear()
            lst_Cond.Items.Clear()

            Stylize(Me)
            ' tabname is held in the provider's table-name form, so the $ suffix and single quotes
            ' are stripped before it is shown, e.g. "'My Sheet$'" is shown as "My Sheet".
            Dim s = tabname
            s = s.Replace("$", "")
            s = s.Replace("'", "")
            Cbo_PriFile.Items.Add(s)
            Cbo_PriFile.Focus()
            ' The combo holds only this one sheet, so index 0 always selects it.
            Cbo_PriFile.SelectedIndex = 0
            lst_PriFld.Items.Clear()

            ' When the counts match, the ordered fields are listed; otherwise every field. An
            ' exception anywhere in this Try also skips filling the secondary sheet list.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    lst_PriFld.Items.Add(gCFOrderFields(i))
                    SelectFld.Add(gCFOrderFields(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    lst_PriFld.Items.Add(gCFAllFields(i))
                    SelectFld.Add(gCFAllFields(i))
                Next
            End If
            ' Each available sheet name is cleaned the same way as the primary one, so the names
            ' in the list match what the user sees on the sheet tabs.
            For m = 0 To AvailableSheets.Count - 1
                Dim g As String = AvailableSheets.Item(m)
                g = g.Replace("$", "")
                g = g.Replace("'", "")
                Cbo_SecFile.Items.Add(g)
            Next
            ' Keeps AVSheet out of the secondary choices. Remove does nothing when the item is not
            ' in the list.
            Cbo_SecFile.Items.Remove(AVSheet)
        Catch ex As Exception

        End Try

        Try
            ' If no workbook is active, the exception is swallowed, Cp stays Nothing and the
            ' workbook combo stays empty.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Cbo_ActiveWb_Name.Items.Add(Cp)
            Cbo_ActiveWb_Name.SelectedIndex = 0

        Catch ex As Exception

        End Try
        ' The folder workbook list and its label stay hidden until the multiple-workbook option is
        ' chosen.
        Chk_MultipleWb.Visible = False
        Label2.Visible = False

    End Sub
    ''' <summary>
    ''' Hides the folder workbook list again. Names already collected in AryLstWbName are kept and
    ''' will still be processed by OK.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        Try
            If Rb_ActiveWorkbook.Checked = True Then
                Chk_MultipleWb.Visible = False
                Label2.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shows the folder workbook list, asks for a folder and offers a workbook from it. Only the
    ''' checked state is handled, so unchecking does nothing here.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged
        If Rb_MultipleWorkbook.Checked = True Then
            Try
                Chk_MultipleWb.Visible = True
                Label2.Visible = True
            Catch ex As Exception

            End Try

            Try
                ' The list is cleared before every folder pick, so it only ever shows the result
                ' of the latest folder.
                Chk_MultipleWb.Items.Clear()
                Dim dialog1 As FolderBrowserDialog = New FolderBrowserDialog()
                Dim bl = Not dialog1.ShowNewFolderButton
                If dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Count here counts the characters of the path, so an empty selection leaves
                    ' without listing anything.
                    If dialog1.SelectedPath.Count = 0 Then Exit Try
                    xDirect = dialog1.SelectedPath & "\"
                    ' Dir with a folder path and no file pattern returns the first file name found
                    ' there, or an empty string, so one name is listed per folder choice.
                    xFname = Dir(xDirect)
                    ' When that first file is the active workbook, nothing is added, because the
                    ' list was just cleared.
                    If Cp = xFname Then
                        Chk_MultipleWb.Items.Remove(xFname)

                    Else
                        Chk_MultipleWb.Items.Add(xFname)
                    End If
                Else
                    'Cancel Progress Bar
                    EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one join condition "pf.[primary] = sf.[secondary]" from the selected fields, but only
    ''' when both columns fall in the same type group. The list then holds just that condition.
    ''' </summary>
    Private Sub Btn_Eql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eql.Click
        Dim ttemp1, tTemp2 As ArrayList
        ttemp1 = New ArrayList
        tTemp2 = New ArrayList
        Dim Fld1, Fld2, FldInt1, FldInt2 As ArrayList
        Fld1 = New ArrayList
        Fld2 = New ArrayList
        FldInt1 = New ArrayList
        FldInt2 = New ArrayList
        Dim FldDt1, FldDt2 As ArrayList
        FldDt1 = New ArrayList
        FldDt2 = New ArrayList

        ' An unselected ListBox returns Nothing, which VB treats as equal to "", so this test also
        ' catches no selection. Setting DialogResult to None keeps the dialog open if the button
        ' carries a dialog result.
        If lst_PriFld.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If lst_SecFld.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Dim GetSecColTyp, GetPriColTyp As Object
        ' Each lookup reads the sheet schema over OLE DB and returns "text", "Number", "Date",
        ' "Currency", or Nothing when the column is not found or the read fails.
        GetSecColTyp = RelSecFlds(lst_SecFld.SelectedItem)
        GetPriColTyp = RelPriFlds(lst_PriFld.SelectedItem)

        ' TyrpReturn hands back its argument unchanged, so these two lines keep the group names as
        ' they are.
        GetSecColTyp = TyrpReturn(GetSecColTyp)
        GetPriColTyp = TyrpReturn(GetPriColTyp)

        ' Every selected primary field is appended to the shared ArySample list on each click;
        ' nothing here clears it.
        For Each sel2 In lst_PriFld.SelectedItems
            ArySample.Add(sel2)
        Next

        ' These are late-bound Object comparisons, so two Nothing results compare equal and the
        ' condition is accepted. For example, a text column against a Number column shows the
        ' mismatch message instead.
        If GetPriColTyp = GetSecColTyp Then

            ' For fields InvNo and Invoice this gives "pf.[InvNo] = sf.[Invoice] ". The If below
            ' then sets the final form either way.
            AItem = "pf." & "[" & lst_PriFld.SelectedItem & "]" & " " & "=" & " " & "sf.[" & lst_SecFld.SelectedItem & "]" & " "

            ' The multiple-workbook form keeps a trailing space and the single-workbook form does
            ' not. OK later trims trailing characters from AItem in the multiple case.
            If Rb_MultipleWorkbook.Checked Then
                AItem = "pf." & "[" & lst_PriFld.SelectedItem & "]" & " " & "=" & " " & "sf.[" &
                     lst_SecFld.SelectedItem & "]" & " "
            Else
                AItem = "pf." & "[" & lst_PriFld.SelectedItem & "]" & " " & "=" & " " & "sf.[" &
                     lst_SecFld.SelectedItem & "]"
            End If

            ' An identical condition already in the list ends the handler without change. The Try
            ' guards the comparison of each list item.
            For Ct = 0 To lst_Cond.Items.Count - 1
                Try
                    If AItem = lst_Cond.Items.Item(Ct) Then Exit Sub
                Catch
                End Try
            Next
            ' The list is cleared before adding, so at most one condition is held at a time.
            lst_Cond.Items.Clear()
            lst_Cond.Items.Add(AItem)
        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Removes the highlighted condition from the list. AItem is not reset, but OK refuses to run
    ''' once the list is empty because it checks the item count.
    ''' </summary>
    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        Try
            If lst_Cond.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim lstCondIndex = lst_Cond.SelectedIndex
                lst_Cond.Items.RemoveAt(lstCondIndex)

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the shared column-list strings, then runs the join once for each workbook in
    ''' AryLstWbName. For each workbook it produces one result sheet per checked option. Validation
    ''' failures stop the whole handler through Exit Sub or Return.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click

        ' Concatenating with "" turns an unselected item (Nothing) into an empty string rather
        ' than Nothing.
        FirstFld = "" & lst_PriFld.SelectedItem & ""
        SecFld = "" & lst_SecFld.SelectedItem & ""
        FirstFldLen = lst_PriFld.Items.Count
        SecFldLen = lst_SecFld.Items.Count
        ' MaxLen is a String holding the workbook count, and the multiplication converts it back
        ' to a number implicitly.
        Dim MaxLen As String = AryLstWbName.Count
        SecFldLen = SecFldLen * MaxLen
        ' For example, 4 primary fields, 3 secondary fields and 2 folder workbooks give SecFldLen
        ' 3 × 2 = 6 and FinalLen 4 + 6 + 1 = 11, stored as text in FinalFldLen.
        FinalLen = FirstFldLen + SecFldLen + 1
        FinalFldLen = FinalLen
        Try
            ' Runs once per folder workbook and numbers the secondary tables from 2. With two
            ' workbooks and field Inv it appends "[1].[p_Inv] = [2].[p_Inv] AND [1].[p_Inv] =
            ' [3].[p_Inv] AND ". This runs before Cp is added below, so the active workbook is not
            ' counted.
            For i = 1 To AryLstWbName.Count
                AItem1 &= "[1].[p_" & FirstFld & "]" & " " & "=" & " " & "[" & i + 1 & "]" & ".[p_" & SecFld & "]" & " " & "AND" & " "
            Next
        Catch ex As Exception

        End Try
        Try
            ' MulWB is set as the text "True". Each TrimEnd removes every trailing copy of its
            ' character. For "pf.[a] = sf.[b] " the first call leaves "pf.[a] = sf.[b]", and the
            ' D, N and A calls then meet "]" at the end and change nothing.
            If Rb_MultipleWorkbook.Checked Then
                MulWB = "True"
                AItem = AItem.TrimEnd(" ")
                AItem = AItem.TrimEnd("D")
                AItem = AItem.TrimEnd("N")
                AItem = AItem.TrimEnd("A")
                AItem = AItem.TrimEnd(" ")
            End If
        Catch ex As Exception
        End Try

        Try
            ' Cp goes last, so the folder workbooks are processed first and the active workbook
            ' after them.
            AryLstWbName.Add(Cp)
            SecFldToDisplay = ""
            AryLstSecFile.Clear()
            Dim setabname As String = Nothing
            ' With no secondary sheet selected, ToString throws, and the Catch skips the rest of
            ' this block, leaving SecFldToDisplay empty. Otherwise a sheet Data gives "Data$".
            setabname = Cbo_SecFile.SelectedItem.ToString & "$"
            AryLstSecFile.Add(setabname)
            For i = 0 To lst_SecFld.Items.Count - 1
                ' For sheet Data and field Amt this adds "sf.[Amt] as [Data$_Amt],". The Replace
                ' below strips every $, including any inside field names, giving the alias
                ' [Data_Amt].
                SecFldToDisplay &= "sf" & ".[" & lst_SecFld.Items.Item(i) & "]" & " as [" & setabname & "_" & lst_SecFld.Items.Item(i) & "],"
                ' Date and string fields get a blank-text placeholder column and every other field
                ' gets 0, each aliased with an s_ prefix. gReMaxVal1 receives the same kind of
                ' entries again inside the workbook loop.
                If gCFDate.Contains(lst_SecFld.Items.Item(i)) Or gCFStr.Contains(lst_SecFld.Items.Item(i)) Then
                    gReMaxVal1 &= " ' ' as [s_" & lst_SecFld.Items.Item(i) & "],"
                Else
                    gReMaxVal1 &= " 0 as [s_" & lst_SecFld.Items.Item(i) & "],"
                End If
            Next
            SecFldToDisplay = SecFldToDisplay.Replace("$", "")
            SecFldToDisplay = SecFldToDisplay.TrimEnd(CChar(","))
            gReMaxVal1 = gReMaxVal1.TrimEnd(CChar(","))
        Catch ex As Exception

        End Try

        Try
            ' Runs the whole join once per workbook name. The workbook path goes into s, which the
            ' OLE DB lookups in this class also use as their data source.
            For AryCtr = 0 To AryLstWbName.Count - 1
                ActiveWorkBook = AryLstWbName(AryCtr)
                ' The active workbook is found by its full path; any other name is treated as a
                ' file in the chosen folder.
                If ActiveWorkBook = Cp Then
                    s = objExcel.ActiveWorkbook.FullName
                Else
                    s = xDirect & ActiveWorkBook
                End If
                Try
                    ' At least one of the six output options must be checked. Return leaves the
                    ' handler entirely, so none of the remaining workbooks is processed.
                    If Not (Chk_MatchBothTabl.Checked = True Or Chk_PriFile.Checked = True Or
                        Chk_SecFile.Checked = True Or Chk_AllPriFile.Checked = True Or Chk_AllRecordsBoth.Checked = True Or Chk_UnmatchBoth.Checked = True) Then
                        MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                Catch ex As Exception

                End Try
                ' Excel alerts and screen updating are turned off for the run and restored at the
                ' end of this iteration or in its Catch. EmptyGlobalVariables runs before the
                ' column strings below are built.
                STartProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                EmptyGlobalVariables()
                gReActualcond = Nothing

                Try
                    ' Each check below stops the progress bar, resets the cursor, keeps the dialog
                    ' open and leaves the whole handler.
                    If Cbo_SecFile.Text = Nothing Then

                        EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lst_SecFld.SelectedItem = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If Cbo_PriFile.SelectedItem = Nothing Then
                        EndProgressBar()
                        MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lst_Cond.Items.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' The selected key fields are stored in brackets so that names with spaces can
                    ' be used as they are.
                    gReFirstFld = "[" & lst_PriFld.SelectedItem & "]"
                    gReSecFld = "[" & lst_SecFld.SelectedItem & "]"

                    gReintFld = Nothing
                    ' For primary fields Inv and Amt this builds "pf.[Inv] as [p_Inv],pf.[Amt] as
                    ' [p_Amt]". gReMinVal1 gets " ' ' as [p_Inv]" or " 0 as [p_Inv]" depending on
                    ' whether the field is in gCFDate or gCFStr. The trailing comma is trimmed
                    ' after the loop.
                    For i = 0 To lst_PriFld.Items.Count - 1
                        gReMinVal &= "pf.[" & lst_PriFld.Items.Item(i) & "]" & " as [" & "p_" & lst_PriFld.Items.Item(i) & "],"
                        If gCFDate.Contains(lst_PriFld.Items.Item(i)) Or gCFStr.Contains(lst_PriFld.Items.Item(i)) Then
                            gReMinVal1 &= " ' ' as [" & "p_" & lst_PriFld.Items.Item(i) & "],"
                        Else
                            gReMinVal1 &= " 0 as [" & "p_" & lst_PriFld.Items.Item(i) & "],"
                        End If
                    Next
                    gReMinVal = gReMinVal.TrimEnd(CChar(","))
                    gReMinVal1 = gReMinVal1.TrimEnd(CChar(","))

                    ' Same pattern for the secondary fields, with an sf. prefix and s_ aliases,
                    ' giving gReMaxVal and more entries in gReMaxVal1.
                    For i = 0 To lst_SecFld.Items.Count - 1
                        gReMaxVal &= "sf.[" & lst_SecFld.Items.Item(i) & "]" & " as [" & "s_" & lst_SecFld.Items.Item(i) & "],"
                        If gCFDate.Contains(lst_SecFld.Items.Item(i)) Or gCFStr.Contains(lst_SecFld.Items.Item(i)) Then
                            gReMaxVal1 &= " ' ' as [" & "s_" & lst_SecFld.Items.Item(i) & "],"
                        Else
                            gReMaxVal1 &= " 0 as [" & "s_" & lst_SecFld.Items.Item(i) & "],"
                        End If
                    Next
                    gReMaxVal = gReMaxVal.TrimEnd(CChar(","))
                    gReMaxVal1 = gReMaxVal1.TrimEnd(CChar(","))

                    gReTblNo = gCurrentFileNo
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' Closing the form does not end this handler. The checkbox states and
                    ' DataGridView2 are still read below.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GFName = "JoinSheets"
                    ' Each checked option below takes its column list (gReIncrVal) from these two.
                    PrimaryVal = gReMinVal
                    SecondaryVal = SecFldToDisplay
                    '*************************************************************************
                    'Match From Both Tables
                    '************************************************************************
                    If Chk_MatchBothTabl.Checked = True Then
                        Try
                            gReintFld = "Records From Both the Files"
                            ShtName = "Match_From_Both"
                            ' This option takes both column lists, primary first, joined by a
                            ' comma.
                            gReIncrVal = PrimaryVal & "," & SecondaryVal

                            ' Inside the With block only .Dispose refers to Frm, so the new form
                            ' is created and then disposed without otherwise being used.
                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                ' A True result with zero rows shows a message but does not stop
                                ' the block. The row count is still logged and Load_Excel then
                                ' reports that no records meet the criteria. If cDs has no table,
                                ' the reads throw and the outer Catch handles it.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                ' DoubleBuffered comes from SolroTix.ExtensionMethods.
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                ' If binding throws, every column's FillWeight is set to 1 and
                                ' binding is tried once more. If the retry fails too, the first
                                ' error is written to the console, the form is closed, a
                                ' collection is forced and the handler ends.
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try
                                ' Load_Excel names the new sheet from ActiveWorkBook and ShtName,
                                ' so ShtName must be set before this call.
                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                    '*************************************************************************
                    'Unmatched From Both Tables
                    '************************************************************************
                    If Chk_UnmatchBoth.Checked = True Then
                        Try
                            gReintFld = "Unmatched Records from both Tables"
                            ShtName = "Unmatched_From_Both"
                            ' Only the primary column list is passed for this option.
                            gReIncrVal = PrimaryVal

                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try

                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If

                    '*************************************************************************
                    'Primary File
                    '************************************************************************
                    If Chk_PriFile.Checked = True Then
                        Try
                            gReintFld = "All Primary Files"
                            ShtName = "Only_In_Primary"
                            gReIncrVal = PrimaryVal

                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try
                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                    '*************************************************************************
                    'Secondary File
                    '************************************************************************
                    If Chk_SecFile.Checked = True Then
                        Try
                            gReintFld = "All Secondary Files"
                            ShtName = "Only_In_Secondary"
                            gReIncrVal = SecondaryVal

                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try
                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                    '*************************************************************************
                    'All Primary File
                    '************************************************************************
                    If Chk_AllPriFile.Checked = True Then
                        Try
                            gReintFld = "All Records in Primary"
                            ShtName = "All_In_Primary"
                            gReIncrVal = PrimaryVal & "," & SecondaryVal

                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try

                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                    '*************************************************************************
                    '*************************************************************************
                    'All Records in Both Files
                    '*************************************************************************
                    If Chk_AllRecordsBoth.Checked = True Then
                        Try
                            gReintFld = "All Records in Both Files"
                            ShtName = "All_In_Both"
                            gReIncrVal = PrimaryVal & "," & SecondaryVal

                            Dim Frm As New FrmNavigate
                            STartProgressBar()
                            With Frm
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch e1 As Exception
                                    Try
                                        Try
                                            For Each c As Object In DataGridView2.Columns
                                                c.fillweight = 1
                                            Next
                                        Catch : End Try
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Console.WriteLine(e1.Message)
                                        EndProgressBar()
                                        Try
                                            Me.Close()
                                        Catch : End Try
                                        System.GC.Collect()
                                        Exit Sub
                                    End Try
                                End Try

                                Load_Excel()

                                .Dispose()
                            End With
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()

                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    End If
                    ' Reached after all checked options for this workbook: turns alerts and screen
                    ' updating back on and resets the cursor.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch
                    Me.Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns Excel alerts and screen updating back on, since OK and the folder workbook handler can
    ''' leave them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

    End Sub

    ''' <summary>
    ''' Checks or clears four of the six options together; Chk_UnmatchBoth and Chk_AllRecordsBoth
    ''' are left as they are.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        Try
            If Chk_SelectAll.Checked = True Then

                Chk_MatchBothTabl.Checked = True
                Chk_PriFile.Checked = True
                Chk_SecFile.Checked = True
                Chk_AllPriFile.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_MatchBothTabl.Checked = False
                Chk_PriFile.Checked = False
                Chk_SecFile.Checked = False
                Chk_AllPriFile.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the secondary field list for the chosen sheet. The names come from the OLE DB schema
    ''' of the file in s, and are replaced by the sheet's own header texts when the two counts
    ''' agree. This also enables the Equal button.
    ''' </summary>
    Private Sub Cbo_SecFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecFile.SelectedIndexChanged
        ' This local list shadows the SecRelName field. It holds the non-empty cells of row 1 of
        ' the chosen worksheet, read through Excel, across the used range's column count.
        Dim SecRelName = New ArrayList
        Dim Sheet As String = Nothing

        If Cbo_SecFile.SelectedItem Is Nothing Then Exit Sub
        Sheet = Cbo_SecFile.SelectedItem.ToString
        Try
            ' Application.Worksheets refers to the active workbook, so the headers are read from
            ' whichever workbook is active at this moment.
            Dim a = Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).UsedRange.Columns.Count
            For i = 1 To a
                If Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                    SecRelName.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecFile.SelectedItem.ToString).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception

        End Try
        Try

            Dim SecName As New ArrayList
            lst_SecFld.Items.Clear()

            Dim dtSchemaTable As New DataTable
            Dim dtColumns As New DataTable
            Dim SchemaRow As Integer

            ' Connects to the workbook in s with HDR=YES, so the first row is taken as column
            ' names.
            Using con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                con.Open()
                dtSchemaTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                ' The table names used by the provider end in $, and names containing spaces, or
                ' numbers, are quoted: "My Sheet" becomes "'My Sheet$'" and "Data" becomes "Data$".
                setabname = Sheet
                If setabname.Contains(" ") OrElse IsNumeric(setabname) Then
                    setabname = "'" & setabname & "$" & "'"
                Else
                    setabname = setabname & "$"
                End If
                dtColumns = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() _
                                          {Nothing, Nothing, setabname, Nothing})

                Dim DataType As Object
                For i = 0 To dtColumns.Rows.Count - 1
                    ' SchemaRow is never assigned and stays 0, so every pass tests the TABLE_TYPE
                    ' of the first schema row. Columns are listed only when that row is a TABLE.
                    If dtSchemaTable.Rows(SchemaRow)("TABLE_TYPE").ToString = "TABLE" Then
                        DataType = dtColumns.Rows(i)("DATA_TYPE")
                        ' Type codes are tested in groups, following the labels in the code. A
                        ' code in no group leaves the column out of the list. Code 131 is in both
                        ' the number and the date groups; the number test runs first, so 131 is
                        ' treated as a number.
                        Dim bl = DataType = 130 OrElse DataType = 201 OrElse DataType = 129 OrElse DataType = 202
                        If bl Then
                            lst_SecFld.Items.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                            SecName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                        Else
                            'Number
                            bl = DataType = 3 OrElse DataType = 4 OrElse DataType = 2 OrElse DataType = 14 OrElse DataType = 5 OrElse DataType = 131 OrElse DataType = 16 OrElse DataType = 21 OrElse DataType = 19 OrElse DataType = 18 OrElse DataType = 17 OrElse DataType = 20

                            If bl Then
                                lst_SecFld.Items.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                SecName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                            Else
                                'Date/Time
                                bl = DataType = 7 OrElse DataType = 133 OrElse DataType = 135 OrElse DataType = 131
                                If bl Then
                                    lst_SecFld.Items.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                    SecName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                Else
                                    'Currency
                                    bl = DataType = 6
                                    If bl Then
                                        lst_SecFld.Items.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                        SecName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)

                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                con.Close()
            End Using
            ' Equal is enabled once the schema was read, even if no column qualified.
            Btn_Eql.Enabled = True
            ' When every header cell produced a name and every column qualified, the counts match
            ' and the list shows the header texts in sheet column order. Otherwise the schema
            ' names are kept.
            If SecName.Count = SecRelName.Count Then
                lst_SecFld.Items.Clear()
                For i = 0 To SecRelName.Count - 1
                    lst_SecFld.Items.Add(SecRelName.Item(i).ToString)
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each selection adds the chosen file to AryLstWbName, which allows duplicates. The file is
    ''' then opened from the folder, and its sheets other than AVSheet are listed as secondary
    ''' candidates. Finally it is closed without prompts.
    ''' </summary>
    Private Sub Chk_MultipleWb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chk_MultipleWb.SelectedIndexChanged
        Try
            AryLstWbName.Add(Chk_MultipleWb.SelectedItem.ToString)
        Catch ex As Exception

        End Try
        Try
            ' The field list and the sheet combo are cleared first, so a sheet must be chosen
            ' again for the new workbook.
            lst_SecFld.Items.Clear()
            Cbo_SecFile.Items.Clear()
            ActiveSheetName = Chk_MultipleWb.SelectedItem.ToString
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Opening the workbook makes it the active one, so ActiveWorkbook here is the file
            ' just opened.
            Dim i As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For b = 1 To i
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(b).Name
                If SheetName = AVSheet Then
                    Continue For
                Else
                    Cbo_SecFile.Items.Add(SheetName)
                End If
            Next
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the bound result grid to a new sheet: header names from cDs, then the values cell by
    ''' cell, then a clipboard paste over the same area. It names and formats the sheet and freezes
    ''' the header row. Finally it closes the form and calls EnableDisableMenuAfterExcelView.
    ''' </summary>
    Private Sub Load_Excel()

        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' With no rows, this only shows a message; no sheet is added.
        If DataGridView2.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Worksheets.Add places the new sheet after the active one and makes it active, so every
        ' ActiveSheet below refers to the new sheet.
        Dim xlWorkSheet1 As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim AddLog = ShtName

        Try
            ' Cuts five characters from the end of the field itself, e.g. "Book1.xlsx" becomes
            ' "Book1" and the sheet becomes "Book1_Match_From_Both". A name shorter than five
            ' characters, or one Excel rejects, is caught and the default sheet name stays.
            ActiveWorkBook = ActiveWorkBook.Substring(0, ActiveWorkBook.Length - 5)
            Globals.ThisAddIn.Application.ActiveSheet.Name = ActiveWorkBook & "_" & AddLog
            ShtNo.Add(ActiveWorkBook & "_" & AddLog)
        Catch ex As Exception

        End Try

        For i = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
        Next

        ' Collects the indexes of columns tagged as numeric or date. These are right-aligned at
        ' the end. With Option Compare Text, "c" also matches a tag of "C".
        Dim ColNos As New ArrayList
        Try
            For Each columnX As DataGridViewColumn In DataGridView2.Columns
                If columnX.Tag = "N" Or columnX.Tag = "c" Or columnX.Tag = "D" Then

                    ColNos.Add(columnX.Index)
                End If
            Next
        Catch ex As Exception

        End Try

        ' Values containing a dot are parsed as Decimal and rewritten with thousands separators
        ' and two decimals, e.g. 1234.5 becomes 1,234.50 under an English culture. The text is
        ' written both to the grid and to the sheet. A value that fails to parse, or a Nothing
        ' cell, lands in the Catch and is written as it is.
        For p = 0 To DataGridView2.Rows.Count - 1
            Dim aStr As String = Nothing
            For q = 0 To DataGridView2.Columns.Count - 1

                Try
                    aStr = DataGridView2.Rows(p).Cells(q).Value.ToString
                    aStr = aStr.Replace(vbCr, "")
                    Dim chk = aStr.Contains(".")
                    If chk Then
                        Dim imy As Decimal = CDec(aStr)
                        DataGridView2.Rows.Item(p).Cells(q).Value = String.Format("{0:n}", imy)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value

                End Try

            Next
        Next

        Dim ActiveSheetObj = Globals.ThisAddIn.Application.ActiveSheet
        Dim nullObject = System.Reflection.Missing.Value

        Dim range = ActiveSheetObj.Range("A1", nullObject)
        range.EntireRow.Font.Bold = True

        ' The whole grid is then copied without headers, carriage returns are removed and the text
        ' is pasted from A2. This overwrites the values written cell by cell above. For 3 columns
        ' and 10 rows the range ends at column 3, row 11.
        DataGridView2.SelectAll()
        DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim dataObject As String = TryCast(DataGridView2.GetClipboardContent().GetData(System.Windows.Forms.DataFormats.UnicodeText), String)
        dataObject = dataObject.Replace(vbCr, "")
        System.Windows.Forms.Clipboard.SetText(dataObject, TextDataFormat.UnicodeText)
        ActiveSheetObj.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, nullObject).Select()
        ActiveSheetObj.Paste()
        System.Windows.Forms.Clipboard.Clear()

        releaseObject1(ActiveSheetObj)
        ' Colours the tab with index 33 and autofits the columns. It then aligns the used range
        ' top-left, and freezes panes with row 2 selected, so the header row stays visible while
        ' scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Try
            ' Right-aligns every numeric or date column found above; the index is 0-based, so 1 is
            ' added for Excel.
            For i = 0 To ColNos.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(ColNos.Item(i) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub

    ''' <summary>
    ''' Same steps as Load_Excel, except that the new sheet is named "Join_Sheet" plus the current
    ''' minute, e.g. "Join_Sheet7", and the name is not added to ShtNo. A second call within the
    ''' same minute hits a duplicate name, the rename is caught, and Excel's default name stays.
    ''' </summary>
    Private Sub Load_Excel1()
        Globals.ThisAddIn.Application.DisplayAlerts = False

        If DataGridView2.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim xlWorkSheet1 As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim AddLog = GFName

        Try
            ActiveWorkBook = ActiveWorkBook.Substring(0, ActiveWorkBook.Length - 5)
            Globals.ThisAddIn.Application.ActiveSheet.Name = "Join_Sheet" & Now.Minute

        Catch ex As Exception

        End Try

        For i = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
        Next

        Dim ColNos As New ArrayList
        Try
            For Each columnX As DataGridViewColumn In DataGridView2.Columns
                If columnX.Tag = "N" Or columnX.Tag = "c" Or columnX.Tag = "D" Then

                    ColNos.Add(columnX.Index)
                End If
            Next
        Catch ex As Exception

        End Try

        For p = 0 To DataGridView2.Rows.Count - 1
            Dim aStr As String = Nothing
            For q = 0 To DataGridView2.Columns.Count - 1

                Try
                    aStr = DataGridView2.Rows(p).Cells(q).Value.ToString
                    aStr = aStr.Replace(vbCr, "")
                    Dim chk = aStr.Contains(".")
                    If chk Then
                        Dim imy As Decimal = CDec(aStr)
                        DataGridView2.Rows.Item(p).Cells(q).Value = String.Format("{0:n}", imy)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = DataGridView2.Rows.Item(p).Cells(q).Value

                End Try

            Next
        Next

        Dim ActiveSheetObj = Globals.ThisAddIn.Application.ActiveSheet
        Dim nullObject = System.Reflection.Missing.Value

        Dim range = ActiveSheetObj.Range("A1", nullObject)
        range.EntireRow.Font.Bold = True

        DataGridView2.SelectAll()
        DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim dataObject As String = TryCast(DataGridView2.GetClipboardContent().GetData(System.Windows.Forms.DataFormats.UnicodeText), String)
        dataObject = dataObject.Replace(vbCr, "")
        System.Windows.Forms.Clipboard.SetText(dataObject, TextDataFormat.UnicodeText)
        ActiveSheetObj.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, nullObject).Select()
        ActiveSheetObj.Paste()
        System.Windows.Forms.Clipboard.Clear()

        releaseObject1(ActiveSheetObj)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Try
            For i = 0 To ColNos.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(ColNos.Item(i) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub

    ''' <summary>
    ''' Styles DataGridView2 from the user's grid options and tags each column as string, numeric or
    ''' date by its value type. Those tags drive alignment and format here and the right-alignment
    ''' in Load_Excel. Any exception ends the styling silently.
    ''' </summary>
    Sub ResultDataGridViewSettings()
        Try

            ' Columns are sized to their content before styling. Users may reorder and resize
            ' columns, but not add rows.
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            'make the icoulmns movable
            DataGridView2.AllowUserToOrderColumns = True

            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True

            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font
            'Sets the GridLines based on User Options
            Select Case gOptionsMainGrid_GridLines
                ' Options 0 and 2 give raised borders, 1 single, and any unlisted value gives Single.
                Case "0"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "1"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case "2"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "3"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                Case "4"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case "5"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case "6"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
                Case "7"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
                Case "8"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case "9"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
                Case "10"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
                Case Else
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End Select

            'Code added for SetTagColumnProperty
            For Each columnX In DataGridView2.Columns
                ' Any column type is read, so a Boolean (check box) column does not throw.
                Select Case CType(columnX, DataGridViewColumn).ValueType.FullName
                    ' String-like types get tag "S", numeric types "c" and date/time types "D".
                    ' Any other type gets no tag and none of the styling below.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        columnX.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        columnX.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        columnX.tag = "D"
                End Select
            Next

            ' Sorting is turned off for every column, so the grid keeps the row order of cDs,
            ' which Load_Excel writes out as it is.
            Dim SrtModeNotSortable = DataGridViewColumnSortMode.NotSortable
            For Each columnX As DataGridViewColumn In DataGridView2.Columns
                columnX.SortMode = SrtModeNotSortable

                If columnX.Tag = "N" Or columnX.Tag = "c" Then
                    ' CStr of an enum gives its numeric value as text, so the option may hold
                    ' either that number or the word "Left" or "Right". Anything else leaves the
                    ' alignment NotSet, which is then replaced by MiddleRight.
                    If gOptionsMainGrid_Alignment = CStr(DataGridViewContentAlignment.MiddleLeft) Or
                        gOptionsMainGrid_Alignment = "Left" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = CStr(DataGridViewContentAlignment.MiddleRight) Or
                        gOptionsMainGrid_Alignment = "Right" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    DataGridView2.Columns(columnX.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    If columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf columnX.Tag = "S" Then
                    ' Strings follow the string alignment option, wrap their text, and fall back
                    ' to MiddleLeft when no option matches.
                    If gOptionsMainGrid_StringAlignment = CStr(DataGridViewContentAlignment.MiddleLeft) Or
                        gOptionsMainGrid_StringAlignment = "Left" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = CStr(DataGridViewContentAlignment.MiddleRight) Or
                        gOptionsMainGrid_StringAlignment = "Right" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    columnX.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim i = columnX.Index

                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    If columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf columnX.Tag = "D" Then
                    ' Dates accept Left, Right or Center in either form and otherwise use
                    ' MiddleRight. With no date format set, they show day-month-year with literal
                    ' hyphens.
                    If gOptionsMainGrid_DateAlignment.ToString = CStr(DataGridViewContentAlignment.MiddleLeft) Or
                        gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = CStr(DataGridViewContentAlignment.MiddleRight) Or
                        gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = CStr(DataGridViewContentAlignment.MiddleCenter) Or
                        gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(columnX.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(columnX.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    If columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then columnX.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Returns the type group of SelCol in the selected secondary sheet. The group is "text",
    ''' "Number", "Date" or "Currency", or Nothing when the column is absent or any step throws,
    ''' e.g. with no sheet selected, setabname is Nothing and Contains throws.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim RetColType As String = Nothing
        Dim RelName As String = Nothing
        Dim SchemaRow As Integer
        Try
            ' setabname is shared state, so this call changes the table name that later code sees.
            ' Names with a space or purely numeric names are quoted, e.g. "2023" becomes
            ' "'2023$'".
            setabname = Nothing
            setabname = Cbo_SecFile.SelectedItem
            If setabname.Contains(" ") OrElse IsNumeric(setabname) Then
                setabname = "'" & setabname & "$" & "'"
            Else
                setabname = setabname & "$"
            End If
            Dim dtSchemaTable As DataTable
            Dim dtColumns As DataTable

            Using con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                con.Open()
                dtSchemaTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                dtColumns = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() _
                                          {Nothing, Nothing, setabname, Nothing})
                Dim fc3 As New FrmJoinFiles

                ' Same type grouping and first-schema-row test as the secondary sheet handler.
                ' Each qualifying column is appended to SecRelName and SecRelType at the same
                ' index.
                For i = 0 To dtColumns.Rows.Count - 1
                    If dtSchemaTable.Rows(SchemaRow)("TABLE_TYPE").ToString = "TABLE" Then
                        Dim DataType As Object = dtColumns.Rows(i)("DATA_TYPE")
                        Dim bl = DataType = 130 OrElse DataType = 201 OrElse DataType = 129 OrElse DataType = 202
                        If bl Then
                            SecRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                            SecRelType.Add("text")
                        Else
                            bl = DataType = 3 OrElse DataType = 4 OrElse DataType = 2 OrElse DataType = 14 OrElse DataType = 5 OrElse DataType = 131 OrElse DataType = 16 OrElse DataType = 21 OrElse DataType = 19 OrElse DataType = 18 OrElse DataType = 17 OrElse DataType = 20
                            If bl Then
                                SecRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                SecRelType.Add("Number")
                            Else
                                bl = DataType = 7 OrElse DataType = 133 OrElse DataType = 135 OrElse DataType = 131
                                If bl Then
                                    SecRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                    SecRelType.Add("Date")
                                Else
                                    bl = DataType = 6
                                    If bl Then
                                        SecRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                        SecRelType.Add("Currency")
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next


                ' The first case-insensitive name match wins, and its type at the same index is
                ' returned.
                For i = 0 To SecRelName.Count - 1
                    If SecRelName(i) = SelCol Then
                        RelName = SecRelName(i)
                        RetColType = SecRelType(i)
                        Exit For
                    End If
                Next
                con.Close()
            End Using
        Catch ex As Exception

        End Try
        Return RetColType
    End Function
    ''' <summary>
    ''' Returns the type group of SelCol in the primary sheet. It uses tabname as the table name as
    ''' it stands, so tabname must already be in the provider's form, e.g. "Data$".
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim RetColType As String = Nothing
        Dim RelName As String = Nothing
        Dim SchemaRow As Integer
        Try

            Dim dtSchemaTable As DataTable
            Dim dtColumns As DataTable

            Using con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                con.Open()
                dtSchemaTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                dtColumns = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() _
                                          {Nothing, Nothing, tabname, Nothing})
                Dim fc3 As New FrmJoinFiles
                ' Fills PriRelName and PriRelType by the same grouping as RelSecFlds, appending on
                ' every call.
                For i = 0 To dtColumns.Rows.Count - 1
                    If dtSchemaTable.Rows(SchemaRow)("TABLE_TYPE").ToString = "TABLE" Then
                        Dim DataType As Object = dtColumns.Rows(i)("DATA_TYPE")
                        Dim bl = DataType = 130 OrElse DataType = 201 OrElse DataType = 129 OrElse DataType = 202
                        If bl Then
                            PriRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                            PriRelType.Add("text")
                        Else
                            bl = DataType = 3 OrElse DataType = 4 OrElse DataType = 2 OrElse DataType = 14 OrElse DataType = 5 OrElse DataType = 131 OrElse DataType = 16 OrElse DataType = 21 OrElse DataType = 19 OrElse DataType = 18 OrElse DataType = 17 OrElse DataType = 20
                            If bl Then
                                PriRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                PriRelType.Add("Number")
                            Else
                                bl = DataType = 7 OrElse DataType = 133 OrElse DataType = 135 OrElse DataType = 131
                                If bl Then
                                    PriRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                    PriRelType.Add("Date")
                                Else
                                    bl = DataType = 6
                                    If bl Then
                                        PriRelName.Add(dtColumns.Rows(i)("COLUMN_NAME").ToString)
                                        PriRelType.Add("Currency")
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                For i = 0 To PriRelName.Count - 1
                    If PriRelName(i) = SelCol Then
                        RelName = PriRelName(i)
                        RetColType = PriRelType(i)
                        Exit For
                    End If
                Next
                con.Close()
            End Using
        Catch ex As Exception

        End Try
        Return RetColType
    End Function

    ''' <summary>
    ''' Every case returns its own input, so the result always equals the argument, Nothing
    ''' included. With no As clause the return type is Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function


    ''' <summary>
    ''' Releases the COM reference held by obj and then forces a collection, even when the release
    ''' throws. obj is passed ByVal, so setting it to Nothing clears only this method's copy.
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
End Class
