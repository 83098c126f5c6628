' Lets the user reorder the columns of a data set, in one of two modes chosen by Svr_sCAAT_Active.
' In server mode the list box is filled from gCFAllFields, Move Up and Move Down only reorder the
' list, and MoveTo writes that order to SQL Server. It does this by copying the table with its
' columns in list order, dropping the original, renaming the copy and reloading the global field
' lists. In workbook mode the list mirrors the row-1 headers of the active sheet, and each move
' cuts and reinserts a whole sheet column, so list index i stays matched to sheet column i + 1.
' Option Compare Text makes the late-bound string comparisons in this form case-insensitive.
Option Compare Text

Imports System.Drawing.Text
Imports ADODB
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Public Class FrmArrangeColumn

    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Declared without As, so this and PriColName are Object and used late-bound; they are
    ''' parallel lists, entry i holding the category text, Number, Date or Currency of column i, and
    ''' are only ever appended to.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Built by the server-mode MoveTo as a comma-separated list of bracket-quoted names; it starts
    ''' as Nothing, which concatenates as an empty string.
    ''' </summary>
    Dim PrioritiseFlds As String

    Private Sub FrmArrangeColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Re-Arrange "
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Re-Arrange "
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Re-Arrange "
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Re-Arrange "
        Else
            QuickTip = "Re-Arrange "
        End If

        Stylize(Me)
        ListArrangeColumn.Items.Clear()

        ' In server mode the list comes from gCFAllFields. Otherwise it holds the row-1 headers of
        ' columns 1 to the last column of UsedRange.
        If Svr_sCAAT_Active = True Then
            For Each fcell In gCFAllFields
                ListArrangeColumn.Items.Add(fcell)
            Next
        ElseIf Svr_sCAAT_Active = False Then
            Dim columns As Object


            ' Example: a UsedRange starting at column 3 and spanning 4 columns gives 3 + 4 - 1 =
            ' 6, so the headers of columns 1 to 6 are listed, blank leading columns included.
            columns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

            For i = 1 To columns
                ListArrangeColumn.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value)
            Next

        End If
    End Sub
    Private Sub MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUp.Click

        If Svr_sCAAT_Active = True Then
            Try
                ' The comparison is by value and case-insensitive, so an item whose text matches
                ' the first item is treated as already first; with no selection the index lookup
                ' below throws and the empty Catch leaves the list unchanged.
                If ListArrangeColumn.SelectedItem = ListArrangeColumn.Items.Item(0) Then
                    System.Windows.Forms.MessageBox.Show("Already on the first column.", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim sel_index As Integer = ListArrangeColumn.SelectedIndex + 1
                Dim selpos = sel_index - 1
                ' Example: with [A,B,C] and B selected, A is inserted after B to give [A,B,A,C],
                ' then the original A at index 0 is removed, leaving [B,A,C].
                ListArrangeColumn.Items.Insert(ListArrangeColumn.SelectedIndex + 1, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex - 1))
                ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex - 1)
            Catch
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            ' Screen updating stays off during the cut and insert, and every exit path below turns
            ' it back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                If ListArrangeColumn.SelectedIndex = 0 Then
                    System.Windows.Forms.MessageBox.Show("Already on the first column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                ' sel_index turns the 0-based list index into the 1-based sheet column and selpos
                ' is the column to its left; for example, index 2 cuts column 3 and inserts it
                ' before column 2.
                Dim sel_index As Integer = ListArrangeColumn.SelectedIndex + 1
                Dim selpos = sel_index - 1
                Try
                    Globals.ThisAddIn.Application.Cells(1, sel_index).EntireColumn.Cut()
                    Globals.ThisAddIn.Application.Cells(1, selpos).EntireColumn.Insert(Shift:=Right)
                Catch
                    ' Rethrowing sends control to the outer empty Catch and skips the list update
                    ' below, so the list changes only when the sheet move succeeded.
                    Throw
                End Try

                ListArrangeColumn.Items.Insert(ListArrangeColumn.SelectedIndex + 1, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex - 1))
                ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex - 1)
            Catch
            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If
    End Sub

    Private Sub MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDown.Click
        If Svr_sCAAT_Active = True Then
            Try
                Dim LastColumn As Integer = ListArrangeColumn.Items.Count - 1
                If ListArrangeColumn.SelectedItem = ListArrangeColumn.Items.Item(LastColumn) Then
                    System.Windows.Forms.MessageBox.Show("Already on the Last column.", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Example: with [A,B,C] and B at index 1, C is inserted at index 1 to give
                ' [A,C,B,C], which pushes the selection with B to index 2; the trailing copy at
                ' index 3 is then removed, leaving [A,C,B].
                ListArrangeColumn.Items.Insert(ListArrangeColumn.SelectedIndex, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex + 1))
                ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex + 1)
                Dim sel_index As Integer = ListArrangeColumn.SelectedIndex
                Dim selpos = sel_index + 1
            Catch
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                Dim LastColumn As Integer = ListArrangeColumn.Items.Count - 1
                If ListArrangeColumn.SelectedIndex = LastColumn Then
                    System.Windows.Forms.MessageBox.Show("Already on the Last column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                ListArrangeColumn.Items.Insert(ListArrangeColumn.SelectedIndex, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex + 1))
                ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex + 1)
                ' Because the selection followed B to index 2, its 0-based value equals B's old
                ' 1-based sheet column: sel_index is 2, selpos is 3, and column 2 is cut and
                ' inserted before column 4, matching the list order.
                Dim sel_index As Integer = ListArrangeColumn.SelectedIndex
                Dim selpos = sel_index + 1

                Try
                    Globals.ThisAddIn.Application.Cells(1, sel_index).EntireColumn.Cut()
                    Globals.ThisAddIn.Application.Cells(1, selpos + 1).EntireColumn.Insert(Shift:=Right)
                Catch
                    ' When the sheet move fails, the list change is undone by moving the item back
                    ' up, so the list and the sheet stay in step.
                    ListArrangeColumn.Items.Insert(ListArrangeColumn.SelectedIndex + 1, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex - 1))
                    ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex - 1)
                End Try

            Catch
            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If
    End Sub
    Private Sub MoveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveTo.Click


        If Svr_sCAAT_Active = True Then
            Dim LastColumn As Integer = ListArrangeColumn.Items.Count - 1
            For index As Integer = 0 To LastColumn
                ' Example: items Name and a]b give "[Name],[a]]b],", and the trailing comma is
                ' stripped next.
                PrioritiseFlds = PrioritiseFlds & QuoteIdentifier(ListArrangeColumn.Items.Item(index)) & ","
            Next
            PrioritiseFlds = PrioritiseFlds.Substring(0, PrioritiseFlds.Length - 1)
            prioitiseCreateTemp(PrioritiseFlds)

            System.Windows.Forms.MessageBox.Show("Columns Rearranged", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        ElseIf Svr_sCAAT_Active = False Then
            Dim ACA As New FrmArrangeSelectColumn
            ' listindex is read only after this modal dialog closes and serves as the 0-based
            ' target position; selpos is its 1-based sheet column.
            ACA.ShowDialog()
            Dim sel_index As Integer = ListArrangeColumn.SelectedIndex + 1
            Dim selpos = listindex + 1
            Try

                Dim LastColumn As Integer = ListArrangeColumn.Items.Count - 1

                ' The sheet columns are moved first, so a failed cut or insert leaves the list as
                ' it is. The selected item is then inserted at listindex and the item at
                ' SelectedIndex is removed.
                Globals.ThisAddIn.Application.Cells(1, sel_index).EntireColumn.Cut()
                Globals.ThisAddIn.Application.Cells(1, selpos).EntireColumn.Insert(Shift:=Right)

                ' Example: with [A,B,C,D], D selected and listindex 1, column 4 is inserted before
                ' column 2; in the list D is inserted at 1, giving [A,D,B,C,D] and shifting the
                ' selection to 4, and RemoveAt drops that old copy to leave [A,D,B,C].
                ListArrangeColumn.Items.Insert(listindex, ListArrangeColumn.Items.Item(ListArrangeColumn.SelectedIndex))
                ListArrangeColumn.Items.RemoveAt(ListArrangeColumn.SelectedIndex)

            Catch
            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If
    End Sub
    ''' <summary>
    ''' Reads the OLE DB schema of the workbook at path s for table tabname and returns the category
    ''' of column SelCol, or Nothing when no column of a recognised type has that name.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim sel_column As String = Nothing
        Dim sel_column_type As String = Nothing
        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        ' Open comes before Try, so the Finally only closes a connection that opened.
        con.Open()
        Try
        Dim tTbl, tCol As DataTable
        Dim count, x As Integer
        Dim dt As Object
        ' Three empty restrictions return every table; the list is used only to keep columns whose
        ' table has TABLE_TYPE 'TABLE'.
        tTbl = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object(2) {})
        tCol = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For count = 0 To tCol.Rows.Count - 1
            ' Single quotes in the table name are doubled so the DataTable.Select filter stays a
            ' valid string literal.
            If tTbl.Select("TABLE_NAME = '" & tCol.Rows(count)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                dt = tCol.Rows(count).Item("DATA_TYPE")
                ' Columns with a DATA_TYPE in none of these groups are skipped; adNumeric is
                ' tested in the Number group first, so such columns are categorised as Number.
                If (dt = ADODB.DataTypeEnum.adWChar OrElse dt = ADODB.DataTypeEnum.adLongVarChar OrElse dt = ADODB.DataTypeEnum.adChar OrElse dt = ADODB.DataTypeEnum.adVarWChar) Then
                    PriColName.Add(tCol.Rows(count).Item("COLUMN_NAME").ToString())
                    PriColType.Add("text")
                ElseIf (dt = ADODB.DataTypeEnum.adInteger OrElse dt = ADODB.DataTypeEnum.adSingle OrElse dt = ADODB.DataTypeEnum.adSmallInt OrElse dt = ADODB.DataTypeEnum.adDecimal OrElse dt = ADODB.DataTypeEnum.adDouble OrElse dt = ADODB.DataTypeEnum.adNumeric OrElse dt = ADODB.DataTypeEnum.adTinyInt OrElse dt = ADODB.DataTypeEnum.adUnsignedBigInt OrElse dt = ADODB.DataTypeEnum.adUnsignedInt OrElse dt = ADODB.DataTypeEnum.adUnsignedSmallInt OrElse dt = ADODB.DataTypeEnum.adUnsignedTinyInt OrElse dt = ADODB.DataTypeEnum.adBigInt) Then
                    PriColName.Add(tCol.Rows(count).Item("COLUMN_NAME").ToString())
                    PriColType.Add("Number")
                ElseIf (dt = ADODB.DataTypeEnum.adDate OrElse dt = ADODB.DataTypeEnum.adDBDate OrElse dt = ADODB.DataTypeEnum.adDBTimeStamp OrElse dt = ADODB.DataTypeEnum.adNumeric) Then
                    PriColName.Add(tCol.Rows(count).Item("COLUMN_NAME").ToString())
                    PriColType.Add("Date")
                ElseIf (dt = ADODB.DataTypeEnum.adCurrency) Then
                    PriColName.Add(tCol.Rows(count).Item("COLUMN_NAME").ToString())
                    PriColType.Add("Currency")
                End If
            End If
        Next
        ' The first match wins, compared case-insensitively, and because the lists are never
        ' cleared, entries from earlier calls are searched as well.
        For index = 0 To PriColName.Count() - 1
            If PriColName(index) = SelCol Then
                sel_column = PriColName(index)
                sel_column_type = PriColType(index)
                Exit For
            End If
        Next
            Return sel_column_type
        Finally
            con.Close()
        End Try
    End Function
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Workbook mode picks the help file by product flag, checking BI, then TS, then Pro, and falls
    ''' back to gReHelpFile.
    ''' </summary>
    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Rearrange.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ArrangeColumns.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "RearrangeColumns.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RearrangeColumns.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RearrangeColumns.html")
            End If

        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once the modal dialog closes.
        Using tipSheet As New Frm_TipOftheDay
            tipSheet.ShowDialog()
        End Using
    End Sub

#Region "Column Sorting"
    ''' <summary>
    ''' Example: a]b becomes [a]]b], because a closing bracket inside a bracketed SQL Server
    ''' identifier is written twice.
    ''' </summary>
    Private Function QuoteIdentifier(ByVal name As String) As String
        Return "[" & Replace(name, "]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Rebuilds the server table Svr_gReTblNo with its columns in the order given by lst, then
    ''' reloads the global field lists; it always returns String.Empty.
    ''' </summary>
    Private Function prioitiseCreateTemp(ByVal lst As String)

        Dim mysqlstmt1 As String
        Dim mysqlstmt2 As String
        Dim mysqlstmt3 As String
        Dim XcolsType As String
        Dim sysconn As String
        Dim sysConn1 As New SqlConnection
        Dim mycolname As String
        Dim fulltname As String = Svr_gReTblNo

            ' SELECT INTO creates the copy with the columns in lst order; the copy must exist
            ' before the original is dropped, and the rename must follow the drop so the name is
            ' free.
            mysqlstmt1 = "select " & lst & " into " & QuoteIdentifier("_temp_prioritize_" & fulltname) & " from " & QuoteIdentifier(fulltname)
            mysqlstmt2 = "if exists (select name from sysobjects where name=@tblName and type='U') drop table " & QuoteIdentifier(fulltname)
            mysqlstmt3 = "EXEC sp_rename @oldName, @newName"

        sysconn = Svr_ConnectionString
        sysConn1.ConnectionString = sysconn
        ' The statements run in sequence on one connection; a failing ExecuteNonQuery throws, so
        ' the later steps are not run and the Finally closes the connection.
        sysConn1.Open()
        Try
        Dim command1 As New SqlCommand(mysqlstmt1, sysConn1)
        command1.ExecuteNonQuery()
        command1.Cancel()

        Dim command2 As New SqlCommand(mysqlstmt2, sysConn1)
        command2.Parameters.AddWithValue("@tblName", If(fulltname, String.Empty))
        command2.ExecuteNonQuery()
        command2.Cancel()


        Dim command3 As New SqlCommand(mysqlstmt3, sysConn1)
        command3.Parameters.AddWithValue("@oldName", "_temp_prioritize_" & fulltname)
        command3.Parameters.AddWithValue("@newName", If(fulltname, String.Empty))
        command3.ExecuteNonQuery()
        command3.Cancel()
        mysqlstmt3 = Nothing

        Dim sqlstr As String
        ' The globals are replaced with fresh lists before reading, so they hold only the rebuilt
        ' table's columns.
        gCFAllFields = New ArrayList
        gCFOrderFields = New ArrayList
        gCFMoney = New ArrayList
        gCFStr = New ArrayList
        gCFNum = New ArrayList
        gCFDate = New ArrayList
        sqlstr = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@catalog and Table_Name = @tblName"
        Using command As New SqlClient.SqlCommand(sqlstr)
            command.Connection = sysConn1
            command.Parameters.AddWithValue("@catalog", If(CType(Svr_Con_Initial_Catalog, Object), String.Empty))
            command.Parameters.AddWithValue("@tblName", If(CType(Svr_gReTblNo, Object), String.Empty))
            Dim Read5 As SqlDataReader = command.ExecuteReader
            While Read5.Read()
                gCFAllFields.Add(Read5(0))
                gCFOrderFields.Add(Read5(0))

                ' Type names are matched case-insensitively; columns of any other type appear only
                ' in gCFAllFields and gCFOrderFields.
                If Read5(1) = "datetime" Then
                    gCFDate.Add(Read5(0))
                ElseIf Read5(1) = "float" Or Read5(1) = "int" Then
                    gCFNum.Add(Read5(0))
                ElseIf Read5(1) = "nvarchar" Or Read5(1) = "varchar" Then
                    gCFStr.Add(Read5(0))
                ElseIf Read5(1) = "money" Then
                    gCFMoney.Add(Read5(0))
                End If
            End While
            Read5.Close()
            command.Cancel()
        End Using

        Finally
            sysConn1.Close()
        End Try
        Return String.Empty
    End Function
#End Region

End Class
