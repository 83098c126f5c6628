' Works out which sheets can be appended to the primary sheet and which workbooks can be chosen,
' then runs the append from the dialog's choices. Fetch_Matching_Sheets_And_Load_in_CheckBox opens
' the workbook at path s over ACE OLE DB and checks each sheet named in cboAppendSecondaryFile. A
' sheet is listed in ChkLB_AppendFiles when its column count and sorted column names match the
' primary table tabname and the names in lstRelationAppendFiles. GetWorkbook fills
' Chlb_MultipleWorkbook with the Excel files of a chosen folder, leaving out the workbook Cp that
' the Load handler stores. buttonOK_Click builds a WHERE clause, appends from the visible tab,
' then filters the result. Option Compare Text makes every = comparison of strings here
' case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox()
        Dim y As Integer
        Dim wsMainCurrentRow As Object

        'clear the list so as not to retain previously checked files
        AppendTBlList.Clear()
        Try
            ' Each candidate sheet is tested on its own, and SecFileFldOrder is reset so it holds
            ' only this sheet's headers.
            For sheetIndex As Integer = 0 To cboAppendSecondaryFile.Items.Count - 1
                SecFileFldOrder.Clear()
                Dim xcon As OleDbConnection = Nothing
                Try
                    'Going through the total columns in that sheet
                    For wsMainCurrentRow = 1 To Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(sheetIndex).ToString).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(sheetIndex).ToString).UsedRange.Column - 1
                        ' Only non-empty header cells are kept, in left-to-right order, and this
                        ' is the order later shown in lstSelFlds.
                        If Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(sheetIndex).ToString).Cells(1, wsMainCurrentRow).value IsNot Nothing Then
                            SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(sheetIndex).ToString).Cells(1, wsMainCurrentRow).value)
                        End If
                    Next
                    lstSelFlds.Items.Clear()
                    PriLst.Clear()
                    Seclst.Clear()

                    xcon = New OleDbConnection
                    Dim xtabschema As New DataTable
                    Dim xtabcol As New DataTable
                    Dim xtabcol_Second As New DataTable

                    ' HDR=YES makes the first row supply the column names, so the schema below
                    ' lists header names and not F1, F2 and so on.
                    xcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    xcon.Open()

                    xtabschema = xcon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    ' The sheet name is turned into the OLE DB table name. Names with a space, a
                    ' leading digit or punctuation are quoted, so "Sales 2020" becomes "'Sales
                    ' 2020$'" and "Data" becomes "Data$". The same string is the key kept in
                    ' AppendTBlList.
                    setabname = cboAppendSecondaryFile.Items(sheetIndex).ToString
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If

                    ' Restricting the Columns schema to one table gives one row per column, so the
                    ' row count is that sheet's column count.
                    xtabcol = xcon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim secoundfilecolrow As Integer = xtabcol.Rows.Count

                    ' tabname is read over the same connection, so the primary table has to be a
                    ' sheet of the workbook at s.
                    xtabcol_Second = xcon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim Mainfilecolrow As Integer = xtabcol_Second.Rows.Count

                    ' A sheet with a different column count is skipped at once. The Finally block
                    ' still closes the connection for it.
                    If Mainfilecolrow = secoundfilecolrow Then
                        For a = 0 To lstRelationAppendFiles.Items.Count - 1
                            '-------- added item in list for primary list---
                            PriLst.Add(lstRelationAppendFiles.Items(a))
                        Next

                        For j = 0 To xtabcol.Rows.Count - 1
                            If xtabschema.Rows(y)("TABLE_TYPE").ToString = "TABLE" Then
                                ' Only text, numeric, date and currency columns reach Seclst, so a
                                ' column of any other type makes Seclst shorter than PriLst.
                                ' Numeric is listed twice, and the first matching case takes it.
                                ' Currency columns are also recorded in AppField.
                                Select Case xtabcol.Rows(j)("DATA_TYPE")
                                    Case OleDb.OleDbType.WChar, OleDb.OleDbType.LongVarChar, OleDb.OleDbType.Char, OleDb.OleDbType.VarWChar
                                        '----------add item in Secondary list-------
                                        Seclst.Add(xtabcol.Rows(j)("COLUMN_NAME").ToString)
                                    Case OleDb.OleDbType.Integer, OleDb.OleDbType.Single, OleDb.OleDbType.SmallInt, OleDb.OleDbType.Decimal, OleDb.OleDbType.Double, OleDb.OleDbType.Numeric, OleDb.OleDbType.TinyInt, OleDb.OleDbType.UnsignedBigInt, OleDb.OleDbType.UnsignedInt, OleDb.OleDbType.UnsignedSmallInt, OleDb.OleDbType.UnsignedTinyInt, OleDb.OleDbType.BigInt
                                        Seclst.Add(xtabcol.Rows(j)("COLUMN_NAME").ToString)
                                    Case OleDb.OleDbType.Date, OleDb.OleDbType.DBDate, OleDb.OleDbType.DBTimeStamp, OleDb.OleDbType.Numeric
                                        Seclst.Add(xtabcol.Rows(j)("COLUMN_NAME").ToString)
                                    Case OleDb.OleDbType.Currency
                                        Seclst.Add(xtabcol.Rows(j)("COLUMN_NAME").ToString)
                                        AppField.Add(xtabcol.Rows(j)("COLUMN_NAME").ToString)
                                End Select
                            End If
                        Next
                        ' Both lists are sorted so that the match depends on the column names and
                        ' not on the column order.
                        PriLst.Sort()
                        Seclst.Sort()

                        Dim fieldsMismatch As Boolean = False
                        ' Names are compared position by position up to PriLst's length. If Seclst
                        ' is shorter, Seclst(i) throws, the inner Catch swallows it, and the sheet
                        ' is not listed.
                        For i = 0 To PriLst.Count - 1
                            If PriLst(i) = Seclst(i) Then
                                ' Once the current name equals the last primary name and both
                                ' lists end on the same name, lstSelFlds is filled with every
                                ' secondary name.
                                If PriLst(i) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                    lstSelFlds.Items.Clear()
                                    For k = 0 To Seclst.Count - 1
                                        lstSelFlds.Items.Add((Seclst(k)))
                                    Next
                                End If
                            Else
                                fieldsMismatch = True
                                Exit For
                            End If
                        Next
                        ' One differing name rules the sheet out.
                        If fieldsMismatch Then
                            Continue For
                        End If

                        ' The counts agree only after the fill above. The sheet is then listed,
                        ' and lstSelFlds is refilled with the sheet's headers in their original
                        ' order from SecFileFldOrder.
                        If lstSelFlds.Items.Count = PriLst.Count Then
                            ChkLB_AppendFiles.Items.Add(cboAppendSecondaryFile.Items(sheetIndex).ToString)
                            lstSelFlds.Items.Clear()
                            For k = 0 To SecFileFldOrder.Count - 1
                                lstSelFlds.Items.Add(SecFileFldOrder(k).ToString)
                            Next
                        End If

                        ' AppendTBlList is cleared at the start of the method, so this message
                        ' appears only when the same sheet name occurs twice in the combo. A name
                        ' is recorded whenever its names matched, even if the count test at 106
                        ' failed.
                        If AppendTBlList.Contains(setabname) Then
                            MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            AppendTBlList.Add(setabname)
                        End If
                    Else
                        Continue For
                    End If
                    xcon.Close()
                Catch ex As Exception
                Finally
                    If xcon IsNot Nothing Then xcon.Close()
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder and lists its Excel files, leaving out the active workbook Cp.
    ''' </summary>
    Private Sub GetWorkbook()
        Try
            Chlb_MultipleWorkbook.Items.Clear()

            Dim folderBrowserDialog1 As New System.Windows.Forms.FolderBrowserDialog

            ' Show the FolderBrowserDialog.
            Dim result As DialogResult = folderBrowserDialog1.ShowDialog()
            If result = DialogResult.OK Then
                Dim folderName As String = folderBrowserDialog1.SelectedPath
                ' Count here counts the characters of the path, so an empty selection adds
                ' nothing.
                If folderName.Count <> 0 Then
                    xDirect = folderBrowserDialog1.SelectedPath & "\"
                    ' Dir with a path returns the first file name in the folder, or an empty
                    ' string when there is none.
                    xFname = Dir(xDirect)
                    ' The list was just cleared, so removing Cp only keeps the active workbook
                    ' from being added.
                    If Cp = xFname Then
                        Chlb_MultipleWorkbook.Items.Remove(xFname)
                    ElseIf xFname.ToLower().Contains(".xls") Then
                        ' The first name is added only when it passes the same extension check
                        ' applied to later files.
                        Chlb_MultipleWorkbook.Items.Add(xFname)
                    End If

                    ' Each Dir() call returns the next file name. The final empty name fails the
                    ' extension test, and Continue Do then ends the loop because the While check
                    ' is false.
                    Do While xFname <> ""
                        xFname = Dir()
                        Try
                            ' The lower-cased ".xls" test already matches .xlsx and .xlsm names,
                            ' so the other two tests add nothing.
                            If (xFname.ToLower().Contains(".xls") Or xFname.Contains(".xlsx") Or xFname.Contains(".xlsm")) Then
                            Else
                                Continue Do
                            End If
                        Catch ex As Exception

                        End Try
                        If Cp = xFname Then
                            Chlb_MultipleWorkbook.Items.Remove(xFname)
                        Else
                            Chlb_MultipleWorkbook.Items.Add(xFname)
                        End If
                    Loop

                End If
            Else
                ' A cancelled folder dialog stops the progress bar and leaves the list empty, so
                ' the next visit to the tab asks again.
                EndProgressBar()
                Exit Sub
            End If


        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Offers the active sheet as the primary sheet (its selection loads the matching secondary
    ''' sheets and fields) and the sheets of the active workbook for the multiple-workbook tab.
    ''' </summary>
    Private Sub Frm_AppendFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Append Files"
        ' Cp is the name GetWorkbook uses to keep the active workbook out of the folder list.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try
            Cbo_ActWorkbook.Items.Clear()
            Cbo_ActWorkbook.Items.Add(Cp)
            Cbo_ActWorkbook.SelectedIndex = 0
            Cbo_PrimaryFile.Items.Clear()
            For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                Cbo_PrimaryFile.Items.Add(Sheet.Name)
            Next
            OptAll.Checked = True
            cboAppendPrimaryFile.Items.Clear()
            ' The quotes and "$" of the OLE DB table name are removed for display, so "'My
            ' Sheet$'" is shown as "My Sheet".
            cboAppendPrimaryFile.Items.Add(Replace(Replace(tabname & "", "$", ""), "'", ""))
            cboAppendPrimaryFile.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first visit to the multiple-workbook tab asks for the folder whose workbooks can be
    ''' appended (GetWorkbook).
    ''' </summary>
    Private Sub tabCtrlAppend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabCtrlAppend.SelectedIndexChanged
        If tabCtrlAppend.SelectedTab Is MulWorkBook AndAlso Chlb_MultipleWorkbook.Items.Count = 0 Then
            GetWorkbook()
        End If
    End Sub

    ''' <summary>
    ''' Appends the checked sheets: those of the active workbook, or with the multiple-workbook tab
    ''' on view those of the workbooks picked there. The record condition of the Condition tab is
    ''' then applied to the appended sheet (AppendFilesWithCondition).
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        Dim Condition As String = Nothing
        Dim CondToDisplay As String = Trim(txtCondition.Text)
        If OptRange.Checked Then
            ' With "amt > 0", From 1 and To 10, this gives " WHERE amt > 0 AND sc_no BETWEEN 1 AND
            ' 10". The From and To texts are inserted as typed.
            Condition = " WHERE " & If(CondToDisplay = "", "", CondToDisplay & " AND ") & "sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        ElseIf CondToDisplay <> "" Then
            Condition = " WHERE " & CondToDisplay
        End If
        If tabCtrlAppend.SelectedTab Is MulWorkBook Then
            AppendFiles_MultipleWorkbook()
        Else
            AppendFiles_ActiveWorkbook()
        End If
        ' An append that stopped early (e.g. nothing ticked) leaves the dialog shown with
        ' DialogResult None, and no sheet was appended to filter.
        If Condition <> Nothing AndAlso Not (Visible AndAlso DialogResult = DialogResult.None) Then
            ' These globals hand the shown and the actual condition to AppendFilesWithCondition.
            gReCondtoDisp = CondToDisplay
            gReActualcond = Condition
            AppendFilesWithCondition()
        End If
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        ' Excel alerts and screen updating are turned back on before the dialog closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        ' The BI help file is checked first, then the Pro one, then the default one, and all three
        ' open the same topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AppendFiles.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "AppendFiles.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AppendFiles.html")
        End If
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim FormAnalyticsFilter As New FrmAnaliticalFilter
        ' The filter dialog is modal and leaves its result in gSoAPAnalyticalFilter, which is
        ' copied into the condition box after it closes.
        FormAnalyticsFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FormAnalyticsFilter.Dispose()
    End Sub
End Class
