' Fills the join form from the active Excel workbook and from the shared global field lists. Load
' puts the primary sheet (tabname) and its fields into both the single-workbook and the
' multiple-workbook controls, lists the workbook's sheets as secondary choices and records the
' active workbook name in Cp. Its final selection of the first secondary sheet raises
' cboJoinSecFiles_SelectedIndexChanged, which reads that sheet's header row through Excel and its
' column schema through OLE DB to fill the secondary field lists. The two radio handlers switch
' between the two group boxes, and the multiple-workbook one asks for a folder and lists its
' files, leaving out Cp. Option Compare Text makes every string "=" here case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    Private Sub FrmJoinFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' QuickTip is "Join on Values" only when the Pro selection state is set; both other
        ' branches give "Join Files".
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Join on Values"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Join Files"
        Else
            QuickTip = "Join Files"
        End If

        ' Each of the three Try blocks swallows its own exceptions, so a failure in one still lets
        ' the later blocks run, but it leaves that block's controls only partly filled.
        Try
            AryJoinWorkSheets.Clear()
            Stylize(Me)
            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()
            Cbo_SecFile.Items.Clear()
            cboAccuPri.Items.Clear()
            ' tabname keeps its OLE DB form while the combo shows it with every "$" and "'"
            ' removed; for example, "'My Data$'" is shown as "My Data".
            Dim ws As String = tabname
            ws = ws.Replace("$", "")
            ws = ws.Replace("'", "")
            cboJoinPriFiles.Items.Add(ws)
            cboJoinPriFiles.Focus()
            cboJoinPriFiles.SelectedIndex = 0
            cboAccuPri.Text = tabname
            ' Drops the quoting and the trailing "$" of tabname. For example, "Data$" becomes "Data".
            cboAccuPri.Items.Add(GlobalVariable1.tabname.Trim("'"c).TrimEnd("$"c))
            cboAccuPri.SelectedIndex = 0
            Dim indOrderfield, indOrderFieldAccu As Integer
            lstJoinPriFlds.Items.Clear()
            ' When the counts match, both lists show the ordered fields. Otherwise both show
            ' every field.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For indOrderfield = 0 To gCFOrderFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFOrderFields(indOrderfield))
                    lstAccuPriFlds.Items.Add(gCFOrderFields(indOrderfield))
                Next
            Else
                For indOrderFieldAccu = 0 To gCFAllFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFAllFields(indOrderFieldAccu))
                    lstAccuPriFlds.Items.Add(gCFAllFields(indOrderFieldAccu))
                Next
            End If
            Opt_OnlyMatched.Checked = True
            lst.Clear()
            MySource.Clear()
            ' Excel's Sheets collection is 1-based, so the loop runs from 1 to Count.
            Dim wbsheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For icount As Integer = 1 To wbsheetCount
                Dim sname As String = Nothing
                sname = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(icount).Name.ToString
                sname = sname.Replace("$", "")
                sname = sname.Replace("'", "")
                cboJoinSecFiles.Items.Add(sname)
                lst.Add(sname)
            Next
            ' Remove does nothing when no item equals AVSheet, so this is harmless when that sheet
            ' is absent.
            cboJoinSecFiles.Items.Remove(AVSheet)
            Cbo_SecFile.Items.Remove(AVSheet)
            chk_SelectAllPrimaryFields.Checked = True

            Try
                ' lst and MySource were both cleared above, so reopening the form does not repeat
                ' sheet names in the autocomplete source.
                MySource.AddRange(lst.ToArray())
                cboJoinSecFiles.AutoCompleteCustomSource = MySource
                cboJoinSecFiles.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cboJoinSecFiles.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception

            End Try

            ' Selecting index 0 raises cboJoinSecFiles_SelectedIndexChanged, which loads the first
            ' secondary sheet's fields; with no sheets left this throws and is swallowed by the
            ' outer Catch.
            cboJoinSecFiles.SelectedIndex = 0
            ' chk_SelectAllPrimaryFields was set True above, so every primary accumulate field
            ' ends up selected before the list is disabled.
            For ichk As Integer = 0 To lstAccuPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked = True Then
                    lstAccuPriFlds.SetSelected(ichk, True)
                Else
                    lstAccuPriFlds.SetSelected(ichk, False)
                End If
            Next
            lstAccuPriFlds.Enabled = False
        Catch ex As Exception

        End Try

        Try
            AItem = ""
            AItem1 = ""
            AryLstWbName.Clear()
            ShtNo.Clear()
            lst_Cond.Items.Clear()
            Stylize(Me)

            ' This uses the same cleanup of tabname as the first block, here for the
            ' multiple-workbook primary combo.
            Dim ws As String = tabname
            ws = ws.Replace("$", "")
            ws = ws.Replace("'", "")
            Cbo_PriFile.Items.Add(ws)
            Cbo_PriFile.Focus()
            Cbo_PriFile.SelectedIndex = 0

            Dim indOrderfield, indOrderFieldAccu As Integer
            lst_PriFld.Items.Clear()
            ' This uses the same count test as the first block, so lst_PriFld and SelectFld hold
            ' the same names as lstJoinPriFlds.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For indOrderfield = 0 To gCFOrderFields.Count - 1
                    lst_PriFld.Items.Add(gCFOrderFields(indOrderfield))
                    SelectFld.Add(gCFOrderFields(indOrderfield))
                Next
            Else
                For indOrderFieldAccu = 0 To gCFAllFields.Count - 1
                    lst_PriFld.Items.Add(gCFAllFields(indOrderFieldAccu))
                    SelectFld.Add(gCFAllFields(indOrderFieldAccu))
                Next
            End If

            For icount As Integer = 0 To AvailableSheets.Count - 1
                Dim A As String = CStr(AvailableSheets(icount))
                A = A.Replace("$", "")
                A = A.Replace("'", "")
            Next
            Cbo_SecFile.Items.Remove(AVSheet)
            ' ShtNo was cleared above, so it now starts with AVSheet.
            ShtNo.Add(AVSheet)
        Catch ex As Exception

        End Try

        Try
            ' Cp is read later by the folder listing, which leaves out the file whose name equals
            ' the active workbook's name.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Cbo_ActiveWb_Name.Items.Add(Cp)
            Cbo_ActiveWb_Name.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both radio buttons, so this handler and the next
    ''' both run; this one only swaps which group box is visible.
    ''' </summary>
    Private Sub Rb_ActiveWorkBook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorkBook.CheckedChanged
        Try
            If Rb_ActiveWorkBook.Checked = True Then
                GrpBoxJoinFiles.Visible = True
                Grp_MultipleWb.Visible = False
            ElseIf Rb_MultipleWorkbook.Checked = True Then
                GrpBoxJoinFiles.Visible = False
                Grp_MultipleWb.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This also runs when the button is being unchecked; only the checked case opens the folder
    ''' dialog.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged

        If Rb_MultipleWorkbook.Checked = True Then

            Try


                GrpBoxJoinFiles.Visible = False
                Grp_MultipleWb.Visible = True

            Catch ex As Exception

            End Try
            Dim FileSelected As String
            Try

                Chk_MultipleWb.Items.Clear()
                Chk_MultipleWb.Items.Add("--Please select workbook--")
                Dim FolderDir As New FolderBrowserDialog
                Dim Desktop As Boolean
                Desktop = Not FolderDir.ShowNewFolderButton
                ' On Cancel, the progress bar is ended and the list keeps only the placeholder
                ' item.
                If FolderDir.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' SelectedPath.Count is the path's character count, and comparing it with
                    ' Nothing compares it with 0, so an empty path skips the listing.
                    If FolderDir.SelectedPath.Count <> Nothing Then
                        xDirect = FolderDir.SelectedPath & "\"
                        ' Dir with a folder path returns the first file name in it, each later
                        ' argument-less Dir returns the next one, and "" means there are none
                        ' left.
                        xFname = Dir(xDirect)
                        ' The active workbook's own file and the closing "" are never added;
                        ' Remove on an absent item does nothing.
                        If Cp = xFname OrElse xFname = "" Then
                            Chk_MultipleWb.Items.Remove(xFname)
                        Else
                            Chk_MultipleWb.Items.Add(xFname)
                        End If
                        ' Example: a folder holding A.xlsx and B.xlsx with A.xlsx active leaves
                        ' the list as the placeholder followed by "B.xlsx". Files of every type
                        ' are listed, not only workbooks.
                        Do While xFname <> ""
                            xFname = Dir
                            If Cp = xFname OrElse xFname = "" Then
                                Chk_MultipleWb.Items.Remove(xFname)
                            Else
                                Chk_MultipleWb.Items.Add(xFname)
                            End If
                        Loop
                    End If
                Else
                    EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' This selects the placeholder item.
            Chk_MultipleWb.SelectedIndex = 0

        ElseIf Rb_ActiveWorkBook.Checked = True Then

            GrpBoxJoinFiles.Visible = True
            Grp_MultipleWb.Visible = False
        End If
    End Sub

    Private Sub cboJoinSecFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJoinSecFiles.SelectedIndexChanged

        ' AryNoDuplicateFld collects the header-row values read through Excel, while ArayFieldList
        ' below collects the schema column names, and the two counts decide which list is shown.
        Dim AryNoDuplicateFld As New ArrayList
        ArySecondaryFldList.Clear()
        Try
            Dim Columncount As Object
            Dim iColumn As Object
            ' The header cells in UsedRange are read by sheet name, and empty cells are skipped.
            ' For example, headers "ID", empty, "Amount" give two entries. Validation1 keeps the
            ' used row count.
            Columncount = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count
            Validation1 = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Rows.Count
            For iColumn = 1 To Columncount
                If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, iColumn).value IsNot Nothing Then
                    AryNoDuplicateFld.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, iColumn).value)
                    ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, iColumn).value)
                End If
            Next
        Catch ex As Exception

        End Try

        Dim AccuCtrsr As OleDbConnection = Nothing
        Try
            Dim ArayFieldList As New ArrayList
            lstJoinSecFlds.Items.Clear()
            cboAccuSec.Items.Clear()
            lstAccuSecFlds.Items.Clear()
            Dim AccuRs As New DataTable
            Dim AccuRs1 As New DataTable

            ' HDR=YES makes the first row of each sheet the column names, so schema names line up
            ' with the header cells read above. The data source comes from s.
            AccuCtrsr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            AccuCtrsr.Open()

            ' With every restriction set to Nothing, the schema lists every table the provider
            ' reports.
            AccuRs = AccuCtrsr.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Try

                Dim firstChar As String = Nothing
                Dim samplename As String = Nothing
                samplename = cboJoinSecFiles.SelectedItem
                ' A purely numeric name such as "123" is accepted. A name like "1Sales" shows the
                ' message, saves the workbook and closes the form, and the Finally below still
                ' disposes the connection.
                If IsNumeric(samplename) = True Then
                    setabname = cboJoinSecFiles.SelectedItem
                Else
                    firstChar = cboJoinSecFiles.SelectedItem.Substring(0, 1)
                    If firstChar = "0" Or firstChar = "1" Or firstChar = "2" Or firstChar = "3" Or firstChar = "4" Or firstChar = "5" Or firstChar = "6" Or firstChar = "7" Or firstChar = "8" Or firstChar = "9" Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, " & "So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                        Exit Sub
                    Else
                        setabname = cboJoinSecFiles.SelectedItem
                    End If
                End If
            Catch ee As Exception

            End Try

            ' This reset keeps setabname as the plain item name whatever the block above did.
            setabname = cboJoinSecFiles.SelectedItem

            ' Builds the OLE DB table name: "My Data" becomes "'My Data$'", "Data" becomes
            ' "Data$", and a numeric "123" becomes "123$" and then "'123$'" below.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$" & "'"
            Else
                setabname = setabname & "$"
            End If
            Try

                Dim samplename As String = Nothing
                samplename = cboJoinSecFiles.SelectedItem
                If IsNumeric(samplename) = True Then
                    setabname = "'" & setabname & "'"
                End If
            Catch ex As Exception

            End Try

            ' The Columns schema is restricted to the sheet's table name, so its rows are the
            ' selected sheet's columns.
            AccuRs1 = AccuCtrsr.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            cboAccuSec.Items.Add(setabname.TrimEnd("$"c))
            cboAccuSec.SelectedIndex = 0
            Dim i As Integer
            ' Leaves i at the Tables row whose TABLE_NAME matches the columns' table, and the
            ' field loop reads that row's TABLE_TYPE.
            For i = 0 To AccuRs.Rows.Count - 1
                If AccuRs1.Rows.Count > 0 AndAlso AccuRs.Rows(i)("TABLE_NAME").ToString() = AccuRs1.Rows(0)("TABLE_NAME").ToString() Then Exit For
            Next
            Dim icountflds As Integer
            ' A column is listed only when the matched table's type is "TABLE" and its DATA_TYPE
            ' is one of the codes in the four groups. Every group adds to the same three lists,
            ' and columns with any other code are left out.
            For icountflds = 0 To AccuRs1.Rows.Count - 1
                If AccuRs.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim dttyp As Object
                    Dim fldsflg As Boolean
                    dttyp = AccuRs1.Rows(icountflds)("DATA_TYPE")
                    fldsflg = dttyp = 130 OrElse dttyp = 201 OrElse dttyp = 129
                    If fldsflg OrElse dttyp = 202 Then
                        lstJoinSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                        lstAccuSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                        ArayFieldList.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                    Else
                        fldsflg = dttyp = 3 OrElse dttyp = 4 OrElse dttyp = 2 OrElse dttyp = 14 OrElse dttyp = 5 OrElse dttyp = 131 OrElse dttyp = 16 OrElse dttyp = 21 OrElse dttyp = 19 OrElse dttyp = 18 OrElse dttyp = 17
                        If fldsflg OrElse dttyp = 20 Then
                            lstJoinSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                            lstAccuSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                            ArayFieldList.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                        Else
                            fldsflg = dttyp = 7 OrElse dttyp = 133 OrElse dttyp = 135
                            If fldsflg OrElse dttyp = 131 Then
                                lstJoinSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                                lstAccuSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                                ArayFieldList.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                            Else
                                fldsflg = dttyp = 6
                                If fldsflg Then
                                    lstJoinSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                                    lstAccuSecFlds.Items.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                                    ArayFieldList.Add(AccuRs1.Rows(icountflds)("COLUMN_NAME").ToString())
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            AccuCtrsr.Close()

            buttonOK.Enabled = True
            ' When RemoveDup_Validation is "True", the header names always replace the schema
            ' names. Otherwise they replace them only when the counts match: 3 and 3 show the
            ' header names, while 2 header names against 3 schema names keeps the schema list.
            If RemoveDup_Validation = "True" Then
                chk_SelectAllSecondaryFields.Checked = False
                lstJoinSecFlds.Items.Clear()
                lstAccuSecFlds.Items.Clear()
                For BindArray As Integer = 0 To AryNoDuplicateFld.Count - 1
                    lstJoinSecFlds.Items.Add(AryNoDuplicateFld(BindArray).ToString)
                    lstAccuSecFlds.Items.Add(AryNoDuplicateFld(BindArray).ToString)
                Next
            Else
                If ArayFieldList.Count = AryNoDuplicateFld.Count Then
                    lstJoinSecFlds.Items.Clear()
                    lstAccuSecFlds.Items.Clear()
                    For BindArray As Integer = 0 To AryNoDuplicateFld.Count - 1
                        lstJoinSecFlds.Items.Add(AryNoDuplicateFld(BindArray).ToString)
                        lstAccuSecFlds.Items.Add(AryNoDuplicateFld(BindArray).ToString)
                    Next
                End If
            End If
            ' Setting the box False and then True raises CheckedChanged even when it was already
            ' True, so the select-all reacts to the freshly filled secondary lists.
            Try
                chk_SelectAllSecondaryFields.Checked = False
            Catch ex As Exception

            End Try
            Try
                chk_SelectAllSecondaryFields.Checked = True
            Catch ex As Exception

            End Try
            ' The primary accumulate fields are reselected here because this handler can run again
            ' after Load whenever the secondary sheet changes.
            chk_SelectAllPrimaryFields.Checked = True
            For ichk As Integer = 0 To lstAccuPriFlds.Items.Count - 1
                lstAccuPriFlds.SetSelected(ichk, True)
            Next
        Catch ex As Exception

        Finally
            ' Close runs only on the normal path, so Dispose here also releases the connection
            ' after an exception or the early Exit Sub.
            If AccuCtrsr IsNot Nothing Then AccuCtrsr.Dispose()
        End Try
    End Sub

End Class
