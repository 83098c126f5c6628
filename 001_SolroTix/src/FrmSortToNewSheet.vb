' Shows a dialog where the user picks up to eleven fields and a sort direction for each, then runs
' a sorted query over an Excel sheet and writes the result to a new worksheet. Load fills the
' combo boxes from the shared field lists, each entry tagged with its type. The OK handler turns
' the picks into an ORDER BY clause and fills the shared cDs through FillDataset on an ACE OLE DB
' connection to the workbook path in s. SortToNewSheet then copies cDs into a sheet it adds after
' AVSheet. The progress bar started on OK is ended on every exit path, and screen updating is
' switched off while the query and copy run.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Data.OleDb

Public Class FrmSortToNewSheet

    ''' <summary>
    ''' Holds one entry per chosen sort row, formatted as the bracketed field name, a Tab, then Asc
    ''' or Desc; it is replaced with a new list on each OK click.
    ''' </summary>
    Public mSortFields As New ArrayList
    Private Sub FrmSortToNewSheet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' QuickTip gets the same text whichever product flag is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "To New Sheet "
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "To New Sheet "
        Else
            QuickTip = "To New Sheet "
        End If
        Try
            Me.AcceptButton = buttonOK
            Me.CancelButton = buttonCancel
            ' With DialogResult set on both buttons, a modal showing of this form ends with OK or
            ' Cancel when either is clicked, in addition to the explicit Close in their handlers.
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch
        End Try
        ' Layout is suspended and a wait cursor shown while the item lists are rebuilt, and both
        ' are restored afterwards; clearing first keeps a reload from doubling the entries.
        Me.SuspendLayout()
        Me.Cursor = Cursors.WaitCursor
        Stylize(Me)
        CboField1.Items.Clear()
        CboField2.Items.Clear()
        CboField3.Items.Clear()
        CboField4.Items.Clear()
        CboField5.Items.Clear()
        CboField6.Items.Clear()
        CboField7.Items.Clear()
        CboField8.Items.Clear()
        CboField9.Items.Clear()
        CboField10.Items.Clear()
        CboField11.Items.Clear()
        FillComboBoxesFields()
        Me.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Every field combo gets the same list in the same order: numeric fields tagged " (N)", then
    ''' money " (C)", date " (D)" and string " (S)" fields. The tag is only for display and is
    ''' stripped again by ReplaceChars before matching.
    ''' </summary>
    Private Sub FillComboBoxesFields()
        For lI As Int32 = 0 To gCFNum.Count - 1
            CboField1.Items.Add(gCFNum(lI) & " (N)")
            CboField2.Items.Add(gCFNum(lI) & " (N)")
            CboField3.Items.Add(gCFNum(lI) & " (N)")
            CboField4.Items.Add(gCFNum(lI) & " (N)")
            CboField5.Items.Add(gCFNum(lI) & " (N)")
            CboField6.Items.Add(gCFNum(lI) & " (N)")
            CboField7.Items.Add(gCFNum(lI) & " (N)")
            CboField8.Items.Add(gCFNum(lI) & " (N)")
            CboField9.Items.Add(gCFNum(lI) & " (N)")
            CboField10.Items.Add(gCFNum(lI) & " (N)")
            CboField11.Items.Add(gCFNum(lI) & " (N)")
        Next

        For lI As Int32 = 0 To gCFMoney.Count - 1
            CboField1.Items.Add(gCFMoney(lI) & " (C)")
            CboField2.Items.Add(gCFMoney(lI) & " (C)")
            CboField3.Items.Add(gCFMoney(lI) & " (C)")
            CboField4.Items.Add(gCFMoney(lI) & " (C)")
            CboField5.Items.Add(gCFMoney(lI) & " (C)")
            CboField6.Items.Add(gCFMoney(lI) & " (C)")
            CboField7.Items.Add(gCFMoney(lI) & " (C)")
            CboField8.Items.Add(gCFMoney(lI) & " (C)")
            CboField9.Items.Add(gCFMoney(lI) & " (C)")
            CboField10.Items.Add(gCFMoney(lI) & " (C)")
            CboField11.Items.Add(gCFMoney(lI) & " (C)")
        Next

        For lI As Int32 = 0 To gCFDate.Count - 1
            CboField1.Items.Add(gCFDate(lI) & " (D)")
            CboField2.Items.Add(gCFDate(lI) & " (D)")
            CboField3.Items.Add(gCFDate(lI) & " (D)")
            CboField4.Items.Add(gCFDate(lI) & " (D)")
            CboField5.Items.Add(gCFDate(lI) & " (D)")
            CboField6.Items.Add(gCFDate(lI) & " (D)")
            CboField7.Items.Add(gCFDate(lI) & " (D)")
            CboField8.Items.Add(gCFDate(lI) & " (D)")
            CboField9.Items.Add(gCFDate(lI) & " (D)")
            CboField10.Items.Add(gCFDate(lI) & " (D)")
            CboField11.Items.Add(gCFDate(lI) & " (D)")
        Next


        For lI As Int32 = 0 To gCFStr.Count - 1
            CboField1.Items.Add(gCFStr(lI) & " (S)")
            CboField2.Items.Add(gCFStr(lI) & " (S)")
            CboField3.Items.Add(gCFStr(lI) & " (S)")
            CboField4.Items.Add(gCFStr(lI) & " (S)")
            CboField5.Items.Add(gCFStr(lI) & " (S)")
            CboField6.Items.Add(gCFStr(lI) & " (S)")
            CboField7.Items.Add(gCFStr(lI) & " (S)")
            CboField8.Items.Add(gCFStr(lI) & " (S)")
            CboField9.Items.Add(gCFStr(lI) & " (S)")
            CboField10.Items.Add(gCFStr(lI) & " (S)")
            CboField11.Items.Add(gCFStr(lI) & " (S)")

        Next
        ' DropDownList stops the user from typing, so each combo's Text is either empty or one of
        ' the listed items.
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        CboField8.DropDownStyle = ComboBoxStyle.DropDownList
        CboField9.DropDownStyle = ComboBoxStyle.DropDownList
        CboField10.DropDownStyle = ComboBoxStyle.DropDownList
        CboField11.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter9.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter10.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter11.DropDownStyle = ComboBoxStyle.DropDownList
        ' A direction combo left unset has empty Text, which does not contain "Ascending", so the
        ' OK handler sorts that row descending.
        CboFilter1.Items.Add("Ascending (A-Z)")
        CboFilter1.Items.Add("Descending (Z-A)")
        CboFilter2.Items.Add("Ascending (A-Z)")
        CboFilter2.Items.Add("Descending (Z-A)")
        CboFilter3.Items.Add("Ascending (A-Z)")
        CboFilter3.Items.Add("Descending (Z-A)")
        CboFilter4.Items.Add("Ascending (A-Z)")
        CboFilter4.Items.Add("Descending (Z-A)")
        CboFilter5.Items.Add("Ascending (A-Z)")
        CboFilter5.Items.Add("Descending (Z-A)")
        CboFilter6.Items.Add("Ascending (A-Z)")
        CboFilter6.Items.Add("Descending (Z-A)")
        CboFilter7.Items.Add("Ascending (A-Z)")
        CboFilter7.Items.Add("Descending (Z-A)")
        CboFilter8.Items.Add("Ascending (A-Z)")
        CboFilter8.Items.Add("Descending (Z-A)")
        CboFilter9.Items.Add("Ascending (A-Z)")
        CboFilter9.Items.Add("Descending (Z-A)")
        CboFilter10.Items.Add("Ascending (A-Z)")
        CboFilter10.Items.Add("Descending (Z-A)")
        CboFilter11.Items.Add("Ascending (A-Z)")
        CboFilter11.Items.Add("Descending (Z-A)")


    End Sub


    ''' <summary>
    ''' Removes every occurrence of the four type tags anywhere in the text, so "Price (C)" becomes
    ''' "Price"; a field name that itself contains one of these tags would lose it too.
    ''' </summary>
    Public Function ReplaceChars(ByVal fldname As String) As String
        fldname = fldname.Replace(" (N)", "")
        fldname = fldname.Replace(" (C)", "")
        fldname = fldname.Replace(" (D)", "")
        fldname = fldname.Replace(" (S)", "")
        Return fldname.ToString
    End Function
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' mSortFields is rebuilt from scratch, so only the picks present at this click are used.
        EmptyGlobalVariables()
        Me.mSortFields = New ArrayList
        Dim strSort As String = Nothing
        STartProgressBar()
        Dim I As Int32 = 0
        ' Entries are added from row 11 down to row 1, so after the Reverse below the row that
        ' picked a field sets its sort priority. A field picked in two rows is added
        ' twice.
        For row As Int32 = 11 To 1 Step -1
        ' For each row, all known field names are scanned, and the row's stripped combo text is
        ' compared with each one. An empty combo matches no name unless gCFAllFields holds an
        ' empty name, so unused rows add nothing.
        For I = 0 To gCFAllFields.Count - 1
            Dim fldname As String = ReplaceChars(CboField1.Text)
            ' Option Compare Text already makes this = comparison case-insensitive, and LCase
            ' makes the same holds under either compare mode.
            If row = 1 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter1.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField2.Text)
            If row = 2 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter2.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField3.Text)
            If row = 3 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter3.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField4.Text)
            If row = 4 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter4.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField5.Text)
            If row = 5 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter5.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField6.Text)
            If row = 6 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter6.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If

            fldname = ReplaceChars(CboField7.Text)
            If row = 7 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter7.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField8.Text)
            If row = 8 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter8.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField9.Text)
            If row = 9 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter9.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If

            fldname = ReplaceChars(CboField10.Text)
            If row = 10 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter10.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
            fldname = ReplaceChars(CboField11.Text)
            If row = 11 AndAlso (LCase(fldname) = LCase(gCFAllFields(I))) Then
                If (CboFilter11.Text.Contains("Ascending")) Then
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Asc")
                Else
                    mSortFields.Add("[" & gCFAllFields(I) & "]" & vbTab & "Desc")
                End If
            End If
        Next
        Next
        ' The form is closed before the query runs; the remaining code still uses its members and
        ' the shared globals.
        Me.Close()
        GC.Collect()
        ' Screen updating stays off through the query and the cell-by-cell copy and is switched
        ' back on at the end of this handler or in its Catch.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If mSortFields.Count > 0 Then
            ' After Reverse, the field picked in the lowest-numbered row becomes the first
            ' ORDER BY key. For example, with row 1 picking C and row 2 picking A, the
            ' clause starts with [C] and then [A].
            mSortFields.Reverse()
            Dim fName As String
            Dim sortBy As String
            Dim strSort1 As String = Nothing
            For I = 0 To mSortFields.Count - 1
                ' Each entry is split at the Tab into the bracketed name and the direction. With
                ' entries "[C]<Tab>Asc" and "[A]<Tab>Desc", the loop builds "[C] ASC,[A] DESC,"
                ' and TrimEnd drops the final comma.
                Dim tokens As String() = mSortFields(I).Split(New Char() {ControlChars.Tab})
                fName = tokens(0).ToString()
                sortBy = tokens(1).ToString()
                strSort1 &= String.Format("{0} {1},", fName, UCase(sortBy))
            Next
            Try
                strSort1 = strSort1.TrimEnd(","c)
            Catch
            End Try
            Try
                ' The sheet to query comes from the shared tabname. The example above gives
                ' "Select * from [<tabname>] order by [C] ASC,[A] DESC". GFName is set here
                ' because SortToNewSheet reads it to name the new sheet.
                SortQuery = String.Format("Select * from [{0}] order by {1}", tabname, strSort1)
                GFName = "SortFields"
                cDs = FillDataset(SortQuery, CommandType.Text)
                SortToNewSheet()
            Catch ex As Exception
                EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Me.Cursor = Cursors.Default
                System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Else
            ' With no field chosen, no query is run and no sheet is added; only the progress bar
            ' is stopped.
            EndProgressBar()
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The help file depends on which product flag is set. The first two branches open
        ' SortToNewSheet.html as a topic, and the last passes it through the keyword overload of
        ' ShowHelp.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SortToNewSheet.html")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SortToNewSheet.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, "SortToNewSheet.html")
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection for each call and releases the connection, command and adapter in
    ''' Finally. It returns the filled DataSet on success and Nothing after an OleDbException. Other
    ''' exceptions pass to the caller after the Finally block runs.
    ''' </summary>
    Private Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters() As OleDbParameter = Nothing) As DataSet
        '
        ' Prepare the command to be executed
        '
        Dim cmdOle As OleDbCommand = Nothing
        Dim daOle As OleDbDataAdapter = Nothing
        Dim dsResults As DataSet = New DataSet
        ' HDR=YES makes the ACE provider treat the first sheet row as column names, which is what
        ' lets the query name fields in brackets.
        Dim cnOle As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        ' Open sits outside the main Try, so a failure to open the workbook goes to the caller's
        ' Catch rather than to the criteria message; the connection is disposed first.
        Try
            cnOle.Open()
        Catch
            cnOle.Dispose()
            Throw
        End Try
        '
        ' Execute the query and store the result in the data adapter
        '
        Try
            cmdOle = New OleDbCommand(cmd, cnOle)
            cmdOle.CommandType = cmdType
            ' A 300-second timeout allows for large sheets; the default would be shorter.
            cmdOle.CommandTimeout = 300
            AssignParameters(cmdOle, parameters)
            daOle = New OleDbDataAdapter(cmdOle)
            daOle.Fill(dsResults)
            cmdOle.Cancel()
            cnOle.Close()
        Catch Objerr As OleDbException
            cnOle.Close()
            ' Exit Function here leaves the return value as Nothing, so cDs becomes Nothing after
            ' this message.
            System.Windows.Forms.MessageBox.Show("eCAAT has detected an error in the given criteria, please check", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        Finally
            '
            ' Release all resources used by the command and the data adapter
            '
            If (Not (cnOle Is Nothing)) Then cnOle.Dispose()
            If (Not (cmdOle Is Nothing)) Then cmdOle.Dispose()
            If (Not (daOle Is Nothing)) Then daOle.Dispose()
        End Try
        '
        ' Return a data table
        '
        Return dsResults
    End Function
    '
    ' Provides a helper method for copying parameters into an OleDbCommand instance
    '
    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        '
        ' Copy the parameters if any to the command
        '
        If (cmdParameters Is Nothing) Then Return
        ' Each supplied parameter is added to the command in array order, which matters because
        ' OLE DB binds positional parameters by order.
        For Each parameter As OleDbParameter In cmdParameters
            cmd.Parameters.Add(parameter)
        Next
    End Sub
    Private Sub SortToNewSheet()
        ' If there are no records available show a message.
        If cDs.Tables(0).Rows.Count = 0 Then
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Adding a worksheet makes it the active sheet, so every later ActiveSheet reference
            ' writes to the new sheet. It is placed after the sheet indexed by AVSheet in
            ' objWorkBook, although the workbook used for the call is objExcel's active one.
            Dim new_sheet = objExcel.ActiveWorkbook.Worksheets _
             .Add(After:=objWorkBook.Sheets(AVSheet))
            Dim GFNames As String = GFName
            ' If the name from ListOfSheetNames is rejected, the error is swallowed and the sheet
            ' keeps Excel's default name.
            Try
                Dim shtname As String = ListOfSheetNames(GFNames)
                Globals.ThisAddIn.Application.ActiveSheet.Name = (shtname)
            Catch
            End Try
            ' Write through the column names.
            For j As Integer = 0 To (cDs.Tables(0).Columns.Count - 1)
                ' Column j of the DataTable goes to sheet column j+1, so the first column lands in
                ' column A on row 1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, (j + 1)) = cDs.Tables(0).Columns(j).ToString
            Next
            ' Fill in the data
            For i As Integer = 0 To (cDs.Tables(0).Rows.Count - 1)
                For j As Integer = 0 To (cDs.Tables(0).Columns.Count - 1)
                    Globals.ThisAddIn.Application.ActiveSheet.cells((i + 2), (j + 1)) = cDs.Tables(0).Rows(i)(j)
                Next
            Next
            ' The tab colour and the top-left alignment apply to the used range, which at this
            ' point is exactly the header and data just written.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        End If
        EndProgressBar()
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal display closes.
        Using Frm_Qtip As New Frm_TipOftheDay
            Frm_Qtip.ShowDialog()
        End Using
    End Sub
End Class
