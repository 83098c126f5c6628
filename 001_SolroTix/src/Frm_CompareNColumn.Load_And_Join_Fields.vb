' Drives a Windows Forms dialog in an Excel add-in that pairs a primary sheet with a secondary
' sheet and chooses the fields to match between them. Loading fills the primary side from shared
' state (tabname, gCFOrderFields, gCFAllFields) and lists the workbook's sheets. Choosing a
' secondary sheet reads that sheet's header row through Excel interop and its column schema
' through an ACE OLE DB connection to workbook path s. The equals button first checks the
' secondary sheet for duplicate rows and can write a deduplicated copy and reselect it, which
' reruns the secondary-sheet handler. It then adds a bracketed match condition when both fields'
' types agree. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills both primary lists and the secondary sheet list. Any exception stops the rest of
    ''' loading without a message and leaves the form partly filled.
    ''' </summary>
    Private Sub Frm_CompareNColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both branches set the same value, so the flag does not change QuickTip here.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "CompareNColumn"
        Else
            QuickTip = "CompareNColumn"
        End If

        Try
            AryJoinWorkSheets.Clear()

            Stylize(Me)
            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()
            cboAccuPri.Items.Clear()

            ' The primary sheet is shown without its OLE DB decoration, so tabname "'Sheet 1$'"
            ' becomes "Sheet 1".
            Dim Sample As String
            Sample = tabname
            Sample = Sample.Replace("$", "")
            Sample = Sample.Replace("'", "")
            cboJoinPriFiles.Items.Add(Sample)
            cboJoinPriFiles.Focus()
            cboJoinPriFiles.SelectedIndex = 0

            cboAccuPri.Text = tabname
            ' Strips enclosing quotes, then drops the last character, so "Sheet1$" becomes "Sheet1"
            ' and "'Sheet 1$'" becomes "Sheet 1". An empty tabname makes Substring throw, which ends loading through the Catch.
            Dim AccuTabname As String = tabname.Trim("'"c)
            cboAccuPri.Items.Add(AccuTabname.Substring(0, AccuTabname.Length - 1))
            cboAccuPri.SelectedIndex = 0


            lstJoinPriFlds.Items.Clear()
            ' When the counts differ, both lists show every field, as gCFAllFields lists them.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFOrderFields(i))
                    lstAccuPriFlds.Items.Add(gCFOrderFields(i))
                Next
            Else
                For j = 0 To gCFAllFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFAllFields(j))
                    lstAccuPriFlds.Items.Add(gCFAllFields(j))
                Next
            End If

            ' Index 0 is a placeholder. Real sheet names follow it in workbook order, read with
            ' Excel's 1-based Sheets index.
            cboJoinSecFiles.Items.Add("-Select secondary sheet-")
            Dim x As Integer
            x = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For i = 1 To x
                Dim mysheet As String
                mysheet = Nothing
                mysheet = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                mysheet = mysheet.Replace("$", "")
                mysheet = mysheet.Replace("'", "")
                cboJoinSecFiles.Items.Add(mysheet)
            Next
            ' Drops the AVSheet entry, if it is listed, so it cannot be picked as the secondary
            ' sheet.
            cboJoinSecFiles.Items.Remove(AVSheet)
            ' Each assignment that changes the selection raises
            ' cboJoinSecFiles_SelectedIndexChanged. Setting SelectedIndex to 0 last leaves the
            ' placeholder shown.
            cboJoinSecFiles.SelectedItem = CompareNColumn_SecSheetName

            cboJoinSecFiles.SelectedIndex = 0


            ' With the box just checked, the loop selects every accumulation field, and the list
            ' is then disabled so that selection cannot be changed by hand.
            chk_SelectAllPrimaryFields.Checked = True
            For i1 = 0 To lstAccuPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked = True Then
                    lstAccuPriFlds.SetSelected(i1, True)
                Else
                    lstAccuPriFlds.SetSelected(i1, False)
                End If
            Next
            lstAccuPriFlds.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the chosen secondary sheet's fields twice: header cells from Excel into AryJoinFields1
    ''' and ArySecondaryFldList, and typed columns from the OLE DB schema into AryJoinFields2. It
    ''' then decides which set fills the secondary lists.
    ''' </summary>
    Private Sub cboJoinSecFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged
        Dim AryJoinFields1 As New ArrayList
        ArySecondaryFldList.Clear()
        Try
            ' The last used column is the UsedRange's first column plus its width minus one, so a
            ' range starting at column 2 with 5 columns ends at 6. Validation1 keeps the used row
            ' count, header included, for the duplicate check in btnEquals_Click. If the sheet
            ' name is not found, the Catch leaves both arrays empty.
            Dim lr_secondary As Object = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count - 1
            Validation1 = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Rows.Count
            For i = 1 To lr_secondary
                ' Empty header cells are skipped, so a gap in row 1 shifts later names down in the
                ' arrays.
                If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                    AryJoinFields1.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, i).value)
                    ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception
        End Try

        Dim AryJoinFields2 As New ArrayList
        Dim tabIdx As Integer
        Dim con As New OleDbConnection

        Try
            lstJoinSecFlds.Items.Clear()
            cboAccuSec.Items.Clear()
            lstAccuSecFlds.Items.Clear()

            Dim dt As New DataTable
            Dim tblcolumns As New DataTable
            ' HDR=YES makes OLE DB treat row 1 as column names, matching the header cells read
            ' above.
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            con.Open()

            'Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.
            Try
                Dim b_ As String = Nothing
                Dim Combo_ As String = Nothing
                Combo_ = cboJoinSecFiles.SelectedItem
                ' A name that is entirely numeric passes, while one that only starts with a digit
                ' saves the workbook and closes the dialog. Exit Sub still runs the outer Finally,
                ' which closes the connection.
                If IsNumeric(Combo_) = True Then
                    setabname = cboJoinSecFiles.SelectedItem
                Else
                    b_ = cboJoinSecFiles.SelectedItem.Substring(0, 1)
                    If b_ = "0" Or b_ = "1" Or b_ = "2" Or b_ = "3" Or b_ = "4" Or b_ = "5" Or b_ = "6" Or b_ = "7" Or b_ = "8" Or b_ = "9" Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                        Exit Sub
                    Else
                        setabname = cboJoinSecFiles.SelectedItem
                    End If
                End If

            Catch ex As Exception
            End Try

            ' Rebuilds the OLE DB table name from the plain sheet name: "Data" becomes "Data$",
            ' and "My Sheet" becomes "'My Sheet$'".
            setabname = cboJoinSecFiles.SelectedItem
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            Try
                Dim Check_Secondary_Sheet_FirstLetter As String
                Check_Secondary_Sheet_FirstLetter = cboJoinSecFiles.SelectedItem
                ' An all-numeric name such as "123" gets quotes too, ending as "'123$'".
                If IsNumeric(Check_Secondary_Sheet_FirstLetter) = True Then
                    setabname = "'" & setabname & "'"
                End If
            Catch exp As Exception
            End Try


            ' Both schema queries are restricted to this one table name, so tblcolumns holds only
            ' this sheet's columns.
            dt = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname})
            tblcolumns = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            ' The accumulation combo shows the name without its quotes and trailing $.
            cboAccuSec.Items.Add(setabname.Trim("'"c).TrimEnd("$"c))
            cboAccuSec.SelectedIndex = 0
            For j As Integer = 0 To tblcolumns.Rows.Count - 1
                ' tabIdx stays 0, so for every column this tests the first row of dt.
                If dt.Rows(tabIdx)("TABLE_TYPE").ToString = "TABLE" Then
                    ' DATA_TYPE holds an OLE DB type code. Every case adds the name the same way,
                    ' so the Select only filters out columns whose code is not listed.
                    Select Case tblcolumns.Rows(j)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            lstJoinSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            AryJoinFields2.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lstJoinSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            AryJoinFields2.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            lstJoinSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            AryJoinFields2.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                        Case 6
                            lstJoinSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                            AryJoinFields2.Add(tblcolumns.Rows(j)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            con.Close()

            buttonOK.Enabled = True

            ' After a deduplication, the lists are rebuilt from the header cells of the new sheet.
            ' Otherwise header text replaces the OLE DB names only when both sources found the
            ' same number of fields; when the counts differ, the typed OLE DB names stay.
            If RemoveDup_Validation = "True" Then
                chk_SelectAllSecondaryFields.Checked = False
                lstJoinSecFlds.Items.Clear()
                lstAccuSecFlds.Items.Clear()
                For fldIdx = 0 To AryJoinFields1.Count - 1
                    lstJoinSecFlds.Items.Add(AryJoinFields1(fldIdx).ToString)
                    lstAccuSecFlds.Items.Add(AryJoinFields1(fldIdx).ToString)
                Next
            Else
                If AryJoinFields2.Count = AryJoinFields1.Count Then
                    lstJoinSecFlds.Items.Clear()
                    lstAccuSecFlds.Items.Clear()
                    For fldIdx = 0 To AryJoinFields1.Count - 1
                        lstJoinSecFlds.Items.Add(AryJoinFields1(fldIdx).ToString)
                        lstAccuSecFlds.Items.Add(AryJoinFields1(fldIdx).ToString)
                    Next
                End If
            End If

            ' Both select-all boxes end checked, and every primary accumulation field is selected
            ' again.
            chk_SelectAllSecondaryFields.Checked = True

            chk_SelectAllPrimaryFields.Checked = True

            For i = 0 To lstAccuPriFlds.Items.Count - 1
                lstAccuPriFlds.SetSelected(i, True)
            Next

        Catch ex As Exception

        Finally
            ' This also runs on the early Exit Sub, so the connection is closed on each path out
            ' of this block.
            con.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Checks that both sides have a selected field and that the secondary sheet has no duplicates.
    ''' If the two fields' types agree, it puts a join condition into lstJoinMatchingFlds.
    ''' </summary>
    Private Sub btnEquals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquals.Click
        Dim commaSeparatedSecMatchFld As New ArrayList
        Dim commaSeparatedPriMatchFld As New ArrayList
        Dim commaSeparatedPriColumns As New ArrayList
        Dim commaSeparatedSecColumns As New ArrayList
        Dim SecCommaListWithAsc As New ArrayList
        Dim PriCommaListWithAsc As New ArrayList
        Dim SecCommaListWithDesc As New ArrayList
        Dim PriCommaListWithDesc As New ArrayList

        ' With no selection, SelectedItem is Nothing, and Nothing = "" is True in VB. Setting
        ' DialogResult to None keeps the form open, and the handler stops.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        'Here first checking selected secondary sheet having any duplicates
        Try

            ' Validation, read after FillStatistics, must equal Validation1 - 1, the used row
            ' count less the header row, for the sheet to count as duplicate-free. A sheet with
            ' 101 used rows therefore needs Validation = 100.
            FillStatistics()
            If Validation = Validation1 - 1 Then
            Else
                Dim result As Object = MessageBox.Show("Selected secondary file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If result = DialogResult.Yes Then
                    RemoveDup_Validation = "True"
                    Dim RemoveDupSqlstr As String = Nothing
                    Dim RemoveDupcmd As New OleDbCommand
                    Dim Removeduptbl As New DataTable
                    Dim RemoveDupds As New DataSet
                    Dim RemoveDupAdapter As OleDbDataAdapter

                    Dim xt As String = Nothing

                    ' Brackets every secondary header and joins them with commas, such as
                    ' "[ID],[Name]". VB concatenation treats the initial Nothing as empty. A name
                    ' holding a bracket makes QuoteIdentifier throw, and the Catch below shows its
                    ' message.
                    For RemoveDupfld As Integer = 0 To ArySecondaryFldList.Count - 1
                        xt = xt + (QuoteIdentifier(ArySecondaryFldList(RemoveDupfld).ToString) + ",")
                    Next
                    xt = xt.TrimEnd(","c)

                    Using RemoveDupcon As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        RemoveDupcon.Open()
                        Removeduptbl.Rows.Clear()
                        Removeduptbl.Columns.Clear()
                        ' Grouping by every column returns one row per distinct combination of
                        ' values, as in Select [ID],[Name] FROM [Sheet2$] Group By [ID],[Name].
                        RemoveDupSqlstr = ("Select " & xt & " FROM " & QuoteIdentifier(cboJoinSecFiles.SelectedItem.ToString & "$") & " Group By " & xt & "")
                        RemoveDupcmd = New OleDbCommand(RemoveDupSqlstr, RemoveDupcon)
                        RemoveDupAdapter = New OleDbDataAdapter(RemoveDupcmd)
                        RemoveDupAdapter.Fill(Removeduptbl)
                        RemoveDupcmd.Cancel()
                        ' Adds the grouped rows to the shared DataSet cDs before the export steps
                        ' run.
                        cDs.Tables.Add(Removeduptbl)
                        GFName = "CompareNColumn"
                        Dim FrmNav As New FrmNavigate
                        STartProgressBar()
                        Dim NavForm As FrmNavigate = FrmNav

                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' ShtName is the secondary sheet's name plus "_Unique". LoadClassify and
                        ' ExportToExcel are then called in that order.
                        ShtName = cboJoinSecFiles.SelectedItem.ToString & "_Unique"
                        FrmNav.LoadClassify()
                        FrmNav.ExportToExcel()

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        ' CompareNColumn_Sts names the new sheet. Adding and then selecting it
                        ' raises cboJoinSecFiles_SelectedIndexChanged, which reloads the secondary
                        ' lists from that sheet now that RemoveDup_Validation is "True".
                        cboJoinSecFiles.Items.Add(CompareNColumn_Sts & "")

                        EndProgressBar()

                        MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_Sts & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        cboJoinSecFiles.SelectedItem = CompareNColumn_Sts

                        Exit Sub
                    End Using

                ElseIf result = DialogResult.No Then
                    ' Declining sets the flag to "False" and returns without adding a condition.
                    RemoveDup_Validation = "False"


                    EndProgressBar()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Any failure during the check or the deduplication ends the progress bar, shows the
            ' exception text and returns.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Dim tabletype As Object = Nothing
        Dim tableprimary As Object = Nothing

        ' Looks up each selected field's type through RelSecFlds and RelPriFlds and passes it
        ' through TyrpReturn. The condition is added only when the two results compare equal.
        tabletype = RelSecFlds(lstJoinSecFlds.SelectedItem)
        tableprimary = RelPriFlds(lstJoinPriFlds.SelectedItem)

        tabletype = TyrpReturn(tabletype)
        tableprimary = TyrpReturn(tableprimary)

        If tableprimary = tabletype Then
            lstJoinMatchingFlds.Items.Clear()
            Dim tab As Object
            ' Builds the condition from the OLE DB table names, such as [Sheet1$].[ID] = ['Sheet
            ' 2$'].[ID].
            tab = "[" & tabname & "].[" & lstJoinPriFlds.SelectedItem & "] = [" & setabname & "].[" & lstJoinSecFlds.SelectedItem & "]"

            For cnt1 = 0 To lstJoinMatchingFlds.Items.Count - 1
                Try
                    If tab = lstJoinMatchingFlds.Items(cnt1) Then
                        Exit Sub
                    End If
                Catch
                End Try
            Next
            lstJoinMatchingFlds.Items.Add(tab)
        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' None keeps the dialog open so the user can pick other fields.
            Me.DialogResult = DialogResult.None
        End If


        ' The all-fields checkbox is offered only when both sides list the same number of fields.
        If lstJoinPriFlds.Items.Count = lstJoinSecFlds.Items.Count Then
            Chk_All_In_PrimarySecondary.Visible = True
        Else
            Chk_All_In_PrimarySecondary.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Wraps a column or table name in square brackets for SQL, so "Amount" becomes "[Amount]". A
    ''' name containing a bracket is rejected with ArgumentException instead of being escaped.
    ''' </summary>
    Private Shared Function QuoteIdentifier(ByVal name As String) As String
        If name.IndexOf("["c) >= 0 OrElse name.IndexOf("]"c) >= 0 Then
            Throw New ArgumentException("Names cannot contain square brackets.", NameOf(name))
        End If
        Return "[" & name & "]"
    End Function

    ''' <summary>
    ''' Opens the help topic for the active mode. The BI flag is tested first, so it wins when both
    ''' flags are set.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Join.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Join_Files.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Join.html")
        End If
    End Sub

End Class
