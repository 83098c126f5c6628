' Event handlers for a form in an Excel add-in that compares a primary and a secondary sheet: the
' user builds a join condition, picks which fields of each sheet go into the result, and chooses
' result options. Choosing a secondary sheet reads its header row through Excel interop and its
' column schema through the ACE OLE DB provider, then fills the join and result field lists. The
' equals and remove buttons add to or clear the shared condition strings CompareTB_Cond and
' CompareTB_Cond_Consolidate. Selection changes in the result lists rebuild aliased column lists
' into PrimaryVal and SecondaryVal. The result-option checkboxes share the counter Checklistcount,
' which decides whether the output location group is shown.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareTB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Close does not end this handler, so the alert and screen-update settings of Excel are still
    ''' restored after the form closes.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
    End Sub
    Private Sub btnEquals_Click(sender As Object, e As EventArgs) Handles btnEquals.Click
        ' With nothing selected, SelectedItem is Nothing, and in Visual Basic Nothing = "" is
        ' True, so this test catches "no selection". Setting DialogResult to None keeps the form
        ' open.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        ' Each click appends one clause to both strings, so the condition always ends in a
        ' trailing "AND ". Picking ID then Code gives "pf.[ID] = sf.[Code] AND ". The Consolidate
        ' copy puts each clause on its own line for display in Lst_Condition.
        Lst_Condition.Text = ""
        CompareTB_Cond = CompareTB_Cond + "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND "
        CompareTB_Cond_Consolidate = CompareTB_Cond_Consolidate + "pf.[" & lstJoinPriFlds.SelectedItem & "] = sf.[" & lstJoinSecFlds.SelectedItem & "] AND " & Chr(13) & Chr(10)
        Lst_Condition.Text = CompareTB_Cond_Consolidate
    End Sub


    ''' <summary>
    ''' Unticking the secondary "select all" box first means the True assignment near the end is a
    ''' real change, so its handler runs and selects the freshly loaded fields.
    ''' </summary>
    Private Sub cboJoinSecFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged
        chk_SelectAllSecondaryFields.Checked = False
        Dim temparr As New ArrayList
        Try
            Dim row1 As Object
            Dim Col As Object

            ' Header text is read from row 1 of the used range, one cell per column, skipping
            ' empty cells. Validation1 keeps the used row count. Any error here is swallowed and
            ' leaves temparr partial or empty.
            Col = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Columns.Count
            Validation1 = CInt(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString()).UsedRange.Rows.Count)
            For row1 = 1 To Col Step 1
                If Not Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, row1).value Is Nothing Then
                    temparr.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString()).Cells(1, row1).value)
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            Dim y As Integer
            Dim Arr1 As New ArrayList
            lstJoinSecFlds.Items.Clear()
            cboAccuSec.Items.Clear()
            lstAccuSecFlds.Items.Clear()
            Dim objConn As New OleDb.OleDbConnection
            Dim objTable As New DataTable
            Dim Table2 As New DataTable
            ' HDR=YES makes the provider treat the first row as column names. The workbook path
            ' comes from s.
            objConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objConn.Open()
            objTable = objConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = cboJoinSecFiles.SelectedItem
            ' Sheet names become OLE DB table names. "Sheet1" becomes "Sheet1$" and "Sheet 2"
            ' becomes "'Sheet 2$'".
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            Try
                Dim tabSheet As String = cboJoinSecFiles.SelectedItem
                ' A purely numeric sheet name is wrapped in quotes after the "$" is added, so "5"
                ' becomes "'5$'".
                If IsNumeric(tabSheet) Then
                    setabname = "'" & setabname & "'"
                End If
            Catch ex As Exception
            End Try
            ' Restricting the third schema value to the table name returns only that sheet's
            ' columns.
            Table2 = objConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            ' The quotes are stripped, then a trailing "$", so "Sheet1$" shows as "Sheet1" and
            ' "'Sheet 2$'" as "Sheet 2".
            cboAccuSec.Items.Add(setabname.Trim("'"c).TrimEnd("$"))
            ' The combo holds only this one sheet, so index 0 selects it.
            cboAccuSec.SelectedIndex = 0
            For i As Integer = 0 To Table2.Rows.Count - 1
                ' y is never changed, so every column checks TABLE_TYPE on the first row of the
                ' tables schema.
                If objTable.Rows(y).Item("TABLE_TYPE").ToString = "TABLE" Then
                    ' All four groups add the column name to both lists and to Arr1. A column
                    ' whose DATA_TYPE is not listed is left out. 131 appears twice, and the first
                    ' matching Case takes it.
                    Select Case Table2.Rows(i)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            lstJoinSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            Arr1.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lstJoinSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            Arr1.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            lstJoinSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            Arr1.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                        Case 6
                            lstJoinSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                            Arr1.Add(Table2.Rows(i).Item("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            objConn.Close()
            buttonOK.Enabled = True
            ' When the schema column count equals the number of non-empty header cells, both lists
            ' are refilled with the header text from row 1, in column order. For example, headers
            ' A, B, C against three schema columns show A, B, C.
            If Arr1.Count = temparr.Count Then
                lstJoinSecFlds.Items.Clear()
                lstAccuSecFlds.Items.Clear()
                Dim j1 As Integer = 0
                For j1 = 0 To temparr.Count - 1
                    lstJoinSecFlds.Items.Add(temparr(j1).ToString)
                    lstAccuSecFlds.Items.Add(temparr(j1).ToString)
                Next j1
            End If
            ' The primary box may already be ticked, and then its handler would not fire, so the
            ' primary result list is also selected item by item below.
            chk_SelectAllSecondaryFields.Checked = True
            chk_SelectAllPrimaryFields.Checked = True
            For i As Integer = 0 To lstAccuPriFlds.Items.Count - 1
                lstAccuPriFlds.SetSelected(i, True)
            Next i
        Catch ex As Exception
            ' Only failures from the OLE DB part reach the user. Errors from the interop read
            ' above are silent.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Remove clears the whole condition, not just the last clause.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            Lst_Condition.Text = ""
            CompareTB_Cond_Consolidate = Nothing
            CompareTB_Cond = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A new workbook needs a name and a folder, so those four controls show only while this option
    ''' is checked.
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

    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the name and label are hidden here. When Rb_NewWorkbook is unchecked, its own handler
    ''' hides all four controls.
    ''' </summary>
    Private Sub Rb_ExistingWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        If Rb_ExistingWorkbook.Checked = True Then
            Txt_TempName.Visible = False
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each assignment raises that box's own handler, which keeps Checklistcount in step. A box
    ''' already in the target state raises no event and is not counted twice.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_BothTables.Checked = True
            Chk_Primary.Checked = True
            Chk_Secondary.Checked = True
            Chk_AllRecordsInPrimary.Checked = True
            Chk_All_In_Secondary.Checked = True
            Chk_All_In_Primary_Secondary.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_BothTables.Checked = False
            Chk_Primary.Checked = False
            Chk_Secondary.Checked = False
            Chk_AllRecordsInPrimary.Checked = False
            Chk_All_In_Secondary.Checked = False
            Chk_All_In_Primary_Secondary.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Each SetSelected call raises SelectedIndexChanged, so PrimaryVal is rebuilt as the selection
    ''' changes. While every field is selected, the list is locked.
    ''' </summary>
    Private Sub chk_SelectAllPrimaryFields_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAllPrimaryFields.CheckedChanged
        Dim i As Integer
        For i = 0 To lstAccuPriFlds.Items.Count - 1
            If chk_SelectAllPrimaryFields.Checked = True Then
                lstAccuPriFlds.SetSelected(i, True)
            Else
                lstAccuPriFlds.SetSelected(i, False)
            End If
        Next i

        If chk_SelectAllPrimaryFields.Checked = True Then
            lstAccuPriFlds.Enabled = False
        Else
            lstAccuPriFlds.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the primary handler for the secondary list. Its selection changes rebuild
    ''' SecondaryVal.
    ''' </summary>
    Private Sub chk_SelectAllSecondaryFields_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAllSecondaryFields.CheckedChanged
        Dim i As Integer
        For i = 0 To lstAccuSecFlds.Items.Count - 1
            If chk_SelectAllSecondaryFields.Checked = True Then
                lstAccuSecFlds.SetSelected(i, True)
            Else
                lstAccuSecFlds.SetSelected(i, False)
            End If
        Next i

        If chk_SelectAllSecondaryFields.Checked = True Then
            lstAccuSecFlds.Enabled = False
        Else
            lstAccuSecFlds.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checklistcount goes up or down by one per tick or untick across the six option boxes, so it
    ''' holds the number ticked only if it starts from that number. Ticking Primary and Secondary
    ''' gives 2 and shows the location group; unticking one gives 1 and hides it.
    ''' </summary>
    Private Sub Chk_BothTables_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_BothTables.CheckedChanged
        If Chk_BothTables.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_BothTables.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_Primary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Primary.CheckedChanged
        If Chk_Primary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Primary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_Secondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Secondary.CheckedChanged
        If Chk_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_AllRecordsInPrimary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AllRecordsInPrimary.CheckedChanged
        If Chk_AllRecordsInPrimary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_AllRecordsInPrimary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_All_In_Secondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_All_In_Secondary.CheckedChanged
        If Chk_All_In_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_All_In_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_All_In_Primary_Secondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_All_In_Primary_Secondary.CheckedChanged
        If Chk_All_In_Primary_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_All_In_Primary_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The result is a comma-joined select list with a final TrimEnd, such as "pf.[ID] as
    ''' [p_ID],pf.[Name] as [p_Name]". With nothing selected it is empty. The loop counts
    ''' lstJoinPriFlds but reads lstAccuPriFlds at the same index, so both lists must hold the same
    ''' fields in the same order. An error leaves PrimaryVal unchanged.
    ''' </summary>
    Private Sub lstAccuPriFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccuPriFlds.SelectedIndexChanged
        Try
            gReMinVal = ""
            For i As Integer = 0 To lstJoinPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked = True Then
                    gReMinVal = gReMinVal + "pf.[" & lstJoinPriFlds.Items(i) & "] as [p_" & lstJoinPriFlds.Items(i) & "],"
                Else
                    If lstAccuPriFlds.GetSelected(i) = True Then
                        gReMinVal = gReMinVal + "pf.[" & lstAccuPriFlds.Items(i) & "] as [p_" & lstAccuPriFlds.Items(i) & "],"
                    End If
                End If
            Next i
            gReMinVal = gReMinVal.TrimEnd(",")
            PrimaryVal = gReMinVal
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same construction for the secondary sheet, with sf. and the "s_" alias prefix, stored in
    ''' SecondaryVal. With the s_ and p_ prefixes, a field present in both sheets still gets two
    ''' distinct output names.
    ''' </summary>
    Private Sub lstAccuSecFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccuSecFlds.SelectedIndexChanged
        Try
            gReMaxVal = ""
            For i As Integer = 0 To lstJoinSecFlds.Items.Count - 1
                If chk_SelectAllSecondaryFields.Checked = True Then
                    gReMaxVal = gReMaxVal + "sf.[" & lstJoinSecFlds.Items(i) & "] as [s_" & lstJoinSecFlds.Items(i) & "],"
                Else
                    If lstAccuSecFlds.GetSelected(i) = True Then
                        gReMaxVal = gReMaxVal + "sf.[" & lstAccuSecFlds.Items(i) & "] as [s_" & lstAccuSecFlds.Items(i) & "],"
                    End If
                End If
            Next i
            gReMaxVal = gReMaxVal.TrimEnd(",")
            SecondaryVal = gReMaxVal
        Catch ex As Exception
        End Try
    End Sub

End Class
