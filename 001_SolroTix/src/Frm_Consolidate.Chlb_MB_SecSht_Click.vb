' Checks whether a worksheet chosen as a secondary source has the same columns as the primary
' field set, and builds the list of sheets whose columns match it. Both routines open the workbook
' through the ACE OLE DB provider, turn a sheet name into the table name the Excel driver expects,
' read that table's column schema, keep columns of text, numeric, date and currency types, and
' compare the sorted names against PriLst. They share form-level state (s, setabname, PriLst,
' Seclst, lstSelFlds), and each routine clears PriLst and Seclst before using them. Option Compare
' Text makes the = comparisons of field names ignore case.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the sheet just clicked: its column names must match gCFAllFields exactly as a set.
    ''' When they do not, a message is shown and the sheet's check mark is removed at lastline.
    ''' </summary>
    Private Sub Chlb_MB_SecSht_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chlb_MB_SecSht.Click
        Dim commandrowid As Integer
        Dim dataflag As Boolean
        Dim i, j As Integer
        ' The active-workbook branch connects to s, so the workbook path is copied from sPath
        ' first.
        s = sPath
        PriLst.Clear()
        Seclst.Clear()
        Dim adoconnection As New OleDbConnection
        Dim adotablecol As New DataTable
        Dim adotableschema As New DataTable
        Dim SprSecondaryField As New DataTable
        dataflag = True
        Dim selindex As Integer
        Dim xn() As String
        ' PriLst is rebuilt from gCFAllFields on every click, so it always holds the current
        ' primary field names.
        For c As Integer = 0 To gCFAllFields.Count - 1
            PriLst.Add(gCFAllFields(c))
        Next
        selindex = 0
        Try
        If Rb_ActiveWorkbook.Checked = True Then
            ' A click that lands on no item leaves without a check; the Finally block still runs.
            If Chlb_MB_SecSht.SelectedItem Is Nothing Then Exit Sub
            ' Create the Connection Object
            adoconnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            adoconnection.Open()
            adotableschema = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = Chlb_MB_SecSht.SelectedItem

        ElseIf Rb_AllWorkbook.Checked = True Then
            selindex = Chlb_AllSecondarySheet.SelectedIndex
            ' Items in this list are read as "prefix:sheet", so xn(1) is the sheet name. selindex
            ' picks the file from WB_FullName, so that array must run parallel to the list items.
            xn = Chlb_AllSecondarySheet.SelectedItem.ToString.Split(":")
            adoconnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + WB_FullName(selindex) + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            adoconnection.Open()
            adotableschema = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = xn(1)
        End If

        ' Sheet names with spaces, a leading digit or symbol, or punctuation are wrapped as
        ' 'name$'. Other names just get $ appended, e.g. "Sales 2020" becomes "'Sales 2020$'" and
        ' "Data" becomes "Data$".
        If setabname.Contains(" ") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or
            setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or
            setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or
            setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or
            setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or
            setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or
            setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or
            setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.Contains(ku) Then
            ' This branch is the only one that does not add the $ suffix. It applies only when ku
            ' is found and none of the earlier tests matched.
            setabname = setabname.Remove(ku)
        Else
            setabname = setabname & "$"
        End If
        ' The column schema is filtered by the built table name, so a wrongly quoted name returns
        ' no rows and fails the count test below.
        SprSecondaryField = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
        i = SprSecondaryField.Rows.Count
        j = gCFAllFields.Count

        ' The counts are compared before the names. A sheet with a different number of columns is
        ' rejected without any name check.
        If j = i Then
            For cid As Integer = 0 To SprSecondaryField.Rows.Count - 1
                ' commandrowid is never assigned, so this tests the TABLE_TYPE of row 0 of the
                ' table schema for every column.
                If adotableschema.Rows(commandrowid)("TABLE_TYPE").ToString = "TABLE" Then
                    ' These are OLE DB type codes for text, numeric, date and currency columns; a
                    ' column of any other type is left out of Seclst. 131 appears twice, and
                    ' Select Case takes the first matching Case.
                    Select Case SprSecondaryField.Rows(cid).Item("DATA_TYPE")
                        Case 130, 201, 129, 202
                            Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                        Case 6
                            Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            ' Both lists are sorted so that names can be compared position by position regardless
            ' of column order. For example, primary {Name, Amount} and sheet {amount, name} both
            ' compare as Amount/amount, then Name/name.
            PriLst.Sort()
            Seclst.Sort()
            For vid As Integer = 0 To PriLst.Count - 1
                ' Seclst can be shorter than PriLst when columns of unlisted types were skipped.
                ' The index guard turns that case into a mismatch instead of an exception.
                If vid < Seclst.Count AndAlso PriLst(vid) = Seclst(vid) Then
                    Continue For
                Else
                    MessageBox.Show("Number of Fields are Matched, But Field Names are Not Matched", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    adoconnection.Close()
                    dataflag = False
                    ' Leaving the Try by GoTo still runs the Finally block, so the connection is
                    ' closed before lastline.
                    GoTo lastline
                End If
            Next
        Else
            MessageBox.Show("Number of Fields are Not Matched, Please Select Valid Sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            adoconnection.Close()
            dataflag = False
        End If
        Finally
            adoconnection.Close()
        End Try

lastline:
        ' dataflag is only cleared on a count or name mismatch. The check mark is then removed
        ' from whichever list matches the selected radio button.
        If dataflag = False Then
            If Rb_ActiveWorkbook.Checked = True Then
                Chlb_MB_SecSht.SetItemChecked(Chlb_MB_SecSht.SelectedIndex, False)
            ElseIf Rb_AllWorkbook.Checked = True Then
                Chlb_AllSecondarySheet.SetItemChecked(Chlb_AllSecondarySheet.SelectedIndex, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' For each sheet listed in cboAppendSecondaryFile, reads its header row from Excel and
    ''' compares its schema columns with the table named by tabname. Matching sheets are added to
    ''' Chlb_MB_SecSht, and table names are recorded in AppendTBlList. Any exception is swallowed,
    ''' so a failing sheet is skipped silently.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox()
        AppendTBlList.Clear()
        Try
            Dim commandrowid As Integer
            For c1 As Integer = 0 To cboAppendSecondaryFile.Items.Count - 1
                SecFileFldOrder.Clear()
                Try
                    Dim myRange As Object
                    Dim iCol As Object
                    ' UsedRange.Columns.Count bounds the header scan. Blank header cells are
                    ' skipped, so SecFileFldOrder keeps the sheet's own left-to-right order of
                    ' named columns.
                    myRange = Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(c1).ToString).UsedRange.Columns.Count
                    For iCol = 1 To myRange
                        If Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(c1).ToString).Cells(1, iCol).value IsNot Nothing Then
                            SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.Items(c1).ToString).Cells(1, iCol).value)
                        End If
                    Next

                    lstSelFlds.Items.Clear()
                    PriLst.Clear()
                    Seclst.Clear()
                    Dim adoconnection As New OleDbConnection
                    Dim adotableschema As New DataTable
                    Dim SprSecondaryField As New DataTable
                    Dim SprPrimaryField As New DataTable

                    ' This connects to s, whatever path the form last stored there; the list items
                    ' are treated as sheets in that one workbook.
                    adoconnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    adoconnection.Open()
                    adotableschema = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    setabname = cboAppendSecondaryFile.Items(c1).ToString
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or
                        setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or
                        setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or
                        setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or
                        setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or
                        setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or
                        setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or
                        setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If
                    ' Both column counts come from the same connection: i is for the candidate
                    ' sheet and j is for the primary table tabname.
                    SprSecondaryField = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim i As Integer = SprSecondaryField.Rows.Count
                    SprPrimaryField = adoconnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim j As Integer = SprPrimaryField.Rows.Count

                    If j = i Then
                        For cid As Integer = 0 To SprSecondaryField.Rows.Count - 1
                            If adotableschema.Rows(commandrowid)("TABLE_TYPE").ToString = "TABLE" Then
                                Select Case SprSecondaryField.Rows(cid).Item("DATA_TYPE")
                                    Case 130, 201, 129, 202
                                        Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                        Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                                    Case 7, 133, 135, 131
                                        Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                                    Case 6
                                        Seclst.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                                        ' Currency columns are also collected in AppField. That
                                        ' list is never cleared here, so it grows across sheets
                                        ' and runs.
                                        AppField.Add(SprSecondaryField.Rows(cid).Item("COLUMN_NAME").ToString)
                                End Select
                            End If
                        Next
                        PriLst.Sort()
                        Seclst.Sort()
                        For vid As Integer = 0 To PriLst.Count - 1
                            ' There is no bounds guard here. If Seclst is shorter, the index
                            ' throws, and the inner Catch moves on to the next sheet.
                            If PriLst(vid) = Seclst(vid) Then
                                ' This fills lstSelFlds only on the iteration whose name equals
                                ' the last primary name, once the final names also match.
                                If PriLst(vid) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                    lstSelFlds.Items.Clear()
                                    For cid As Integer = 0 To Seclst.Count - 1
                                        lstSelFlds.Items.Add(Seclst(cid))
                                    Next
                                End If
                            Else
                                GoTo NextSheet
                            End If
                        Next
                        ' A sheet qualifies when lstSelFlds holds as many names as PriLst.
                        ' lstSelFlds is then refilled with the header order read from the
                        ' worksheet.
                        If lstSelFlds.Items.Count = PriLst.Count Then
                            Chlb_MB_SecSht.Items.Add(cboAppendSecondaryFile.Items(c1).ToString)
                            lstSelFlds.Items.Clear()
                            For zd As Integer = 0 To SecFileFldOrder.Count - 1
                                lstSelFlds.Items.Add(SecFileFldOrder(zd).ToString)
                            Next
                        End If
                        ' The quoted table name is the duplicate key, so the same sheet listed
                        ' twice is reported and its second entry is not recorded.
                        If AppendTBlList.Contains(setabname) Then
                            MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo LastLine
                        Else
                            AppendTBlList.Add(setabname)
                        End If

                    Else
                        ' A count mismatch goes straight to the next sheet without reaching
                        ' LastLine.
                        Continue For
                    End If
LastLine:
                    adoconnection.Close()
' This is an empty label at the end of the Try body; jumping here ends the current sheet's
' iteration.
NextSheet:
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub
End Class
