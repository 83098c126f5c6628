' Handles the choice of primary and secondary sheets on the append form. A secondary worksheet in
' the workbook at path s is checked against the chosen primary sheet before it is queued for
' appending. Choosing a primary reads its header row through Excel interop and its column schema
' through an ACE OLE DB connection, stores the quoted sheet name in tabname, and sorts its columns
' into PriLst and the gCF type lists. Choosing a secondary relies on tabname and
' lstRelationAppendFiles already being filled by the primary choice, then compares column counts
' and sorted names before adding the sheet to AppendTBlList and ChkLB_AppendFiles. Under Option
' Compare Text, the = comparisons between strings here ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region
    
    ''' <summary>
    ''' Validates a newly chosen secondary sheet against the primary: equal column count, then
    ''' identical sorted column names. Only then does it list the fields in sheet order and queue
    ''' the sheet once.
    ''' </summary>
    Private Sub cboAppendSecondaryFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppendSecondaryFile.SelectedIndexChanged
        'To store fields in secondary table
        SecFileFldOrder.Clear()
        Try
            Dim Lastcoulmn
            ' Last used column is the used range width plus its start column minus one, so a range
            ' starting in column C with 4 columns gives 4 + 3 - 1 = 6, and the loop scans columns
            ' 1 to 6 of row 1.
            Lastcoulmn = Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.SelectedItem.ToString).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.SelectedItem.ToString).UsedRange.Column - 1
            For i As Object = 1 To Lastcoulmn
                ' Blank header cells are skipped, so SecFileFldOrder holds only named columns, in
                ' their left-to-right order; any interop error leaves the list partly filled.
                If Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendSecondaryFile.SelectedItem.ToString).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception

        End Try
        lstSelFlds.Items.Clear()

        PriLst.Clear()
        Seclst.Clear()
        Dim OleDbConn As New OleDbConnection
        ' HDR=YES makes the provider treat row 1 as column names, so the schema names match the
        ' headers read above.
        OleDbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Dim tb1 As New DataTable
        Dim clmshéma As New DataTable
        Dim clmshéma1 As New DataTable
        ' Open sits before the Try, so the Finally only covers work done after a successful open.
        OleDbConn.Open()
        Try
        tb1 = OleDbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        ' The provider addresses a sheet as name plus $, quoted when the name has a space, starts
        ' with a digit or symbol, or contains punctuation: "Sales 2020" becomes "'Sales 2020$'",
        ' "2020" becomes "'2020$'", "Data" becomes "Data$".
        setabname = cboAppendSecondaryFile.SelectedItem

        ' checking sheet name for spaces and special characters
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
        Dim PriCount, SecCount As Integer
        Dim TblRow As Integer
        ' Despite the names, PriCount holds the secondary sheet's column count and SecCount the
        ' primary's, read through the shared tabname.
        clmshéma1 = OleDbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
        PriCount = clmshéma1.Rows.Count
        clmshéma = OleDbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        SecCount = clmshéma.Rows.Count
        If SecCount = PriCount Then
            ' PriLst is rebuilt from the primary columns shown in lstRelationAppendFiles rather
            ' than from the schema again.
            For i As Integer = 0 To lstRelationAppendFiles.Items.Count - 1
                PriLst.Add(lstRelationAppendFiles.Items(i))

            Next
            For h As Integer = 0 To clmshéma1.Rows.Count - 1
                ' TblRow stays 0, so every pass tests the first row of the Tables schema and the
                ' outcome is the same for all columns.
                If tb1.Rows(TblRow)("TABLE_TYPE").ToString = "TABLE" Then

                    ' Columns whose type code matches no case are left out of Seclst. Code 131
                    ' matches the number case first, so the date case never sees it.
                    Select Case clmshéma1.Rows(h)("DATA_TYPE")
                        Case 130, 201, 129, 202 ' text types
                            Seclst.Add(clmshéma1.Rows(h)("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 ' number types
                            Seclst.Add(clmshéma1.Rows(h)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131 ' date types
                            Seclst.Add(clmshéma1.Rows(h)("COLUMN_NAME").ToString)
                        Case 6 ' currency
                            Seclst.Add(clmshéma1.Rows(h)("COLUMN_NAME").ToString)
                            ' This handler never clears AppField, so each secondary selection adds
                            ' its currency columns to what is already there.
                            AppField.Add(clmshéma1.Rows(h)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            ' Sorting both lists lets the loop below compare names by position regardless of
            ' column order in the sheets.
            PriLst.Sort()
            Seclst.Sort()
            For i As Integer = 0 To PriLst.Count - 1
                ' Seclst must hold at least as many names as PriLst, since Seclst(i) is read for
                ' every index of PriLst; the first differing pair aborts the whole check.
                If PriLst(i) = Seclst(i) Then
                    ' True once the loop reaches an entry equal to the last primary name and both
                    ' lists end with the same name. For example, [Amount, Date, Name] against the
                    ' same list fills lstSelFlds at i = 2.
                    If PriLst(i) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                        lstSelFlds.Items.Clear()
                        For j As Integer = 0 To Seclst.Count - 1
                            lstSelFlds.Items.Add(Seclst(j))
                        Next
                    End If
                Else
                    MessageBox.Show("Column Names Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Closing here is followed by the Finally closing again, which the connection
                    ' tolerates.
                    OleDbConn.Close()
                    Exit Sub
                End If
            Next
            ' When every matched name was listed, the sorted list is replaced by the secondary
            ' sheet's own header order from SecFileFldOrder.
            If lstSelFlds.Items.Count = PriLst.Count Then
                lstSelFlds.Items.Clear()
                'Adding fields based on the order to ListBox
                For i As Integer = 0 To SecFileFldOrder.Count - 1
                    lstSelFlds.Items.Add(SecFileFldOrder(i).ToString)
                Next
            End If
            ' it will check field names and add it tablelist this list  checking table selected already or not 
            If AppendTBlList.Contains(setabname) Then
                ' Duplicates are detected by the quoted name, so the same sheet chosen twice
                ' yields the same key.
                MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' AppendTBlList keeps the provider-ready name while the check list shows the plain
                ' sheet name.
                AppendTBlList.Add(setabname)
                ChkLB_AppendFiles.Items.Add(cboAppendSecondaryFile.SelectedItem.ToString)

                ' Checks every entry again, including any the user had unchecked earlier.
                For i As Integer = 0 To ChkLB_AppendFiles.Items.Count - 1
                    ChkLB_AppendFiles.SetItemChecked(i, True)
                Next
            End If
        Else
            ' The names are not compared at all when the counts differ.
            MessageBox.Show("Number of Fields are not the same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OleDbConn.Close()
            Exit Sub
        End If
        Finally
            OleDbConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a new primary sheet and recomputes the fields, type lists and candidate secondary
    ''' sheets. Under the new-logic flag, it only drops the primary from the matched-sheet list.
    ''' </summary>
    Private Sub cboAppendPrimaryFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppendPrimaryFile.SelectedIndexChanged
        ' In Addaudit, 'Again select file to continue append process' , if user change primary file , removing existing primary file from available files to append list.
        If AppendFiles_NewLogicStatus = "True" Then
            ' In the new-logic path, no schema is read; the append list is rebuilt from
            ' AppendFiles_MatchedShtName minus the chosen primary.
            AppendFiles_MatchedShtName.Remove(cboAppendPrimaryFile.SelectedItem.ToString)
            ChkLB_AppendFiles.Items.Clear()

            For i As Integer = 0 To AppendFiles_MatchedShtName.Count - 1
                Dim AppendFiles_temp As String = AppendFiles_MatchedShtName(i).ToString
                ChkLB_AppendFiles.Items.Add(AppendFiles_temp)
            Next
        Else
            Try
                'To store fields in primary table
                PriFileFldOrder.Clear()
                ' Global field lists are reset first so that types from a previously chosen
                ' primary do not carry over.
                EmptyGlobalVariables()
                gCFNum.Clear() : gCFDate.Clear() : gCFMoney.Clear() : gCFStr.Clear() : gCFAllFields.Clear()
                Try
                    Dim lastColumn
                    ' Same last-column rule as for the secondary sheet: used width plus start
                    ' column minus one.
                    lastColumn = Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Column - 1
                    For i As Object = 1 To lastColumn
                        If Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                            PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, i).value)
                        End If
                    Next
                Catch ex As Exception

                End Try


                lstRelationAppendFiles.Items.Clear()
                Chlb_DisplayFlds.Items.Clear()
                PriLst.Clear()
                Seclst.Clear()
                '----------------- Create connection for the selected files and get columns names in primary file and store it in a list
                Dim OleDbConn As New OleDbConnection
                ' Same workbook path s and header setting as the secondary check, so both sides
                ' see identical column naming.
                OleDbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim tb1 As New DataTable
                Dim clmshéma As New DataTable
                Dim clmshéma1 As New DataTable
                OleDbConn.Open()
                Try

                'Creating Tables Schema
                Dim PriCount, SecCount As Integer
                Dim TblRow As Integer
                'Going to find Schema table of primary table
                tabname = cboAppendPrimaryFile.SelectedItem.ToString

                ' checking sheet name for spaces and special characters
                If tabname.Contains(" ") Then
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9") Then
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`") Then
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`") Then
                    tabname = "'" & tabname & "$'"
                Else
                    ' Same quoting rule as for the secondary sheet; tabname keeps this value after
                    ' the handler and is what the secondary check compares against.
                    tabname = tabname & "$"
                End If

                tb1 = OleDbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                clmshéma = OleDbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                ' PriCount counts every schema column, including types that the Select Case below
                ' ignores.
                PriCount = clmshéma.Rows.Count

                For i As Integer = 0 To clmshéma.Rows.Count - 1
                    If tb1.Rows(TblRow)("TABLE_TYPE").ToString = "TABLE" Then

                        ' Each recognised column goes into PriLst and gCFAllFields and into
                        ' exactly one typed list; code 131 lands in gCFNum because the number case
                        ' matches first.
                        Select Case clmshéma.Rows(i)("DATA_TYPE")
                            Case 130, 201, 129, 202 ' text types
                                PriLst.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                                gCFStr.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString) ' add text field into global list for addaudit/Task appendfiles
                                gCFAllFields.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 ' number types
                                PriLst.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                                gCFNum.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString) ' add number field into global list for addaudit/Task appendfiles
                                gCFAllFields.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131 ' date types
                                PriLst.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                                gCFDate.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                                gCFAllFields.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString) ' add Date field into global list for addaudit/Task appendfiles
                            Case 6 ' currency
                                PriLst.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString)
                                gCFMoney.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString) ' add money field into global list for addaudit/Task appendfiles
                                gCFAllFields.Add(clmshéma.Rows(i)("COLUMN_NAME").ToString) ' add money field into global list for addaudit/Task appendfiles
                        End Select
                    End If
                Next
                Finally
                    ' The connection closes before any list box is filled, so the UI work below
                    ' runs without an open connection.
                    OleDbConn.Close()
                End Try
                ' lstRelationAppendFiles receives the schema order, which the secondary handler
                ' later copies into PriLst.
                For i As Integer = 0 To PriLst.Count - 1
                    lstRelationAppendFiles.Items.Add(PriLst(i))
                Next
                'To Add all the primary Columns to ChecklistBox
                Try
                    For i As Integer = 0 To PriLst.Count - 1
                        Chlb_DisplayFlds.Items.Add(PriLst(i))
        
                    Next
                Catch ex As Exception

                End Try
                ' Setting this box checked marks every field in Chlb_DisplayFlds as selected by
                ' default.
                Chk_DF_SelectAll.Checked = True

                'This Part is used to remove the selected primary file in secondary file combo 
                cboAppendSecondaryFile.Items.Clear()
                For sh As Integer = 0 To AvailableSheets.Count - 1
                    Dim tbl As String = AvailableSheets(sh)
                    ' Strips provider decoration so names match the plain combo text: "'My
                    ' Sheet$'" becomes "My Sheet".
                    tbl = tbl.Replace("$", "")
                    tbl = tbl.Replace("'", "")
                    cboAppendSecondaryFile.Items.Add(tbl)
                Next
                ' Removal matches the plain display text, so the primary sheet cannot also be
                ' picked as a secondary.
                cboAppendSecondaryFile.Items.Remove(cboAppendPrimaryFile.SelectedItem.ToString)

                'Added To clear selected files to Append files ListBox when selected different primary file 
                ChkLB_AppendFiles.Items.Clear()
                'Added to clear selected fields to Append field List Box
                lstSelFlds.Items.Clear()

                'Load matching sheets
                Fetch_Matching_Sheets_And_Load_in_CheckBox()

                ' An empty list after the fetch ends setup with a message; the primary fields stay
                ' loaded.
                If ChkLB_AppendFiles.Items.Count = 0 Then
                    MessageBox.Show("No Matching files available to Append", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any error in this branch, including a failed connection open, is reported by its
                ' message and ends the handler.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub Chk_select_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_select_All.CheckedChanged
        ' Any state other than checked falls to the unselect branch, so clearing the box always
        ' unselects every append file.
        If Chk_select_All.Checked = True Then
            'select all accounts of list box
            SelectAll(ChkLB_AppendFiles)
        ElseIf Chk_select_All.Checked = False Then
            'UnSelect All the accounts 
            UnSelectAll(ChkLB_AppendFiles)
        End If
    End Sub

    ''' <summary>
    ''' Clears the select-all box as soon as one append file is found unchecked, leaving it
    ''' unchanged when all are checked.
    ''' </summary>
    Private Sub ChkLB_AppendFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            For i As Integer = 0 To ChkLB_AppendFiles.Items.Count - 1
                If ChkLB_AppendFiles.GetItemChecked(i) = False Then
                    ' A change to Checked raises Chk_select_All_CheckedChanged, which runs
                    ' UnSelectAll on ChkLB_AppendFiles.
                    Chk_select_All.Checked = False
                    Exit Sub
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
