' Dialog that pairs a text column and a numeric column of the primary sheet with columns of a
' secondary sheet in the workbook opened from s, and turns each pair into SQL fragments in shared
' variables. The primary field lists come from the gCF collections, while the secondary columns
' and the categories of both sides are read through the ACE OLE DB provider. Choosing a sheet
' fills the lists, choosing fields checks that both categories match, and choosing an operator
' adds a condition. OK builds select lists and a join condition, then either logs a template step
' or runs the query. Option Compare Text makes string = and Select Case comparisons
' case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Public Class FrmAuthentication
    ''' <summary>
    ''' Parallel lists filled by CompSecFlds: entry i of SecColName is a secondary-sheet column, and
    ''' entry i of SecColType is its category (text, Number, Date or Currency). They are declared
    ''' without As, so they are Object holding an ArrayList and are used late-bound.
    ''' </summary>
    Public SecColType = New ArrayList
    Public SecColName = New ArrayList
    ''' <summary>
    ''' Same parallel layout as the secondary lists, filled by CompPriFlds for the primary sheet.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Category strings from the last field comparison. pColType is shared by the text and numeric
    ''' handlers, so it holds the value from whichever of them ran last, and the condition handlers
    ''' read it.
    ''' </summary>
    Public SColType As String = Nothing
    Public pColType As String = Nothing
    Private WorkbookNamePath As String = Nothing
    Private Sub FrmAuthentication_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            GlobalVariable1.Stylize(Me)
            lstAuthPriFlds.Items.Clear()
            lstAuthSecFlds.Items.Clear()

            ' Sheet names arrive in the provider's form, such as 'Sales Data$' with quotes and a
            ' trailing dollar sign. Both are stripped for display, so it shows as Sales Data.
            ' CboAuthSecFile_SelectedIndexChanged rebuilds the provider form from the displayed
            ' name.
            Dim Temptabname As String = tabname
            Temptabname = Temptabname.Replace("$", "")

            Temptabname = Temptabname.Replace("'", "")

            CboAuthPriFile.Items.Add(Temptabname)
            CboAuthPriFile.Focus()
            ' The combo holds only the primary sheet, so index 0 exists here.
            CboAuthPriFile.SelectedIndex = 0

            ' Date, number and money columns all go into the one numeric list, and only string
            ' columns go into the text list. These primary lists come from the gCF collections,
            ' not from the workbook schema.
            For col As Integer = 0 To gCFDate.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFDate(col))
            Next
            For col As Integer = 0 To gCFNum.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFNum(col))
            Next
            For col As Integer = 0 To gCFMoney.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFMoney(col))
            Next
            For col As Integer = 0 To gCFStr.Count - 1
                lstAuthPriFlds.Items.Add(gCFStr(col))
            Next

            For k As Integer = 0 To AvailableSheets.Count - 1
                Dim sName As String = AvailableSheets(k)

                sName = sName.Replace("$", "")

                sName = sName.Replace("'", "")

                CboAuthSecFile.Items.Add(sName)
            Next

            CboAuthSecFile.Items.Remove(AVSheet)
            CboString.Visible = True
            CboString.Enabled = False

            ' Every field list, both operator combos and OK start disabled. Choosing a secondary
            ' sheet enables the lists and combos, and adding one condition of each kind enables
            ' OK.
            Try

                lstAuthPriFlds.Enabled = False
                lstAuthSecFlds.Enabled = False
                lstAuthNumPriFlds.Enabled = False
                lstAuthSecNumFlds.Enabled = False
                CboString.Enabled = False
                CboInteger.Enabled = False
                buttonOK.Enabled = False


            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub CboAuthSecFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboAuthSecFile.SelectedIndexChanged
        Dim sheetIndex As Integer
        Try

            lstAuthSecFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()

            Dim cnn As OleDbConnection
            Dim schemaTable As DataTable
            Dim dt As DataTable

            cnn = New OleDbConnection
            schemaTable = New DataTable
            dt = New DataTable

            cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cnn.Open()

            schemaTable = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            setabname = CboAuthSecFile.SelectedItem

            ' Turns the displayed name back into the sheet name the provider expects: Sales Data
            ' becomes 'Sales Data$', and Sheet2 becomes Sheet2$. setabname is shared, and
            ' CompSecFlds, the condition text and the OK handler all rely on this form.
            If CBool(setabname.Contains(" ")) = True Then
                setabname = "'" & setabname & "$'"
            Else

                setabname = setabname & "$"
            End If

            ' The restriction array is catalog, schema, table, column, so only the selected
            ' sheet's columns come back.
            dt = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            For i As Integer = 0 To dt.Rows.Count - 1
                If schemaTable.Rows(sheetIndex)("TABLE_TYPE").ToString = "TABLE" Then

                    ' Columns are split by their DATA_TYPE code: the text codes go to the text
                    ' list and every other listed code to the numeric list. A code named in more
                    ' than one Case goes to the first branch that lists it.
                    Select Case (dt.Rows(i)("DATA_TYPE")) ' text
                        Case 130, 201, 129, 202
                            lstAuthSecFlds.Items.Add(dt.Rows(i)("COLUMN_NAME").ToString)

                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lstAuthSecNumFlds.Items.Add(dt.Rows(i)("COLUMN_NAME").ToString)

                        Case 7, 133, 135, 131
                            lstAuthSecNumFlds.Items.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        Case 6
                            lstAuthSecNumFlds.Items.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                    End Select
                End If

            Next
            cnn.Close()

        Catch ex As Exception
            ' A failure while opening or reading the workbook is shown, and the handler goes on to
            ' the enable check with whatever the lists hold.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Try
            ' The lists are enabled only when the secondary sheet yields at least one text column
            ' and one non-text column. A sheet with only one kind leaves them disabled.
            If lstAuthSecFlds.Items.Count >= 1 And lstAuthSecNumFlds.Items.Count >= 1 Then
                lstAuthSecFlds.Enabled = True
                lstAuthSecNumFlds.Enabled = True
                CboInteger.Enabled = True
                CboString.Enabled = True
                lstAuthPriFlds.Enabled = True
                lstAuthNumPriFlds.Enabled = True

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the category of a secondary-sheet column by name. It reopens the workbook, rebuilds
    ''' SecColName and SecColType from the Columns schema of setabname, and returns the type of the
    ''' first entry whose name equals SelCol, ignoring case under Option Compare Text. For example,
    ''' SelCol Amount on a numeric column returns Number. It returns Nothing when no column matches.
    ''' </summary>
    Private Function CompSecFlds(SelCol As String) As String

        Dim tmptyp As String = Nothing
        Dim tmp As String = Nothing
        Dim cnn As OleDbConnection
        Dim schemaTable As DataTable
        Dim i As Integer
        Dim dt As DataTable

        cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cnn.Open()

        schemaTable = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

        dt = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
        ' Cleared on each call, so after a sheet change the lists hold only the current secondary
        ' sheet's columns.
        SecColName.Clear()
        SecColType.Clear()

        For i = 0 To dt.Rows.Count - 1
            ' Keeps a column only if its sheet appears in the Tables schema with TABLE_TYPE TABLE.
            ' Single quotes in the name are doubled because the DataTable filter expression uses
            ' them as string delimiters.
            If schemaTable.Select("TABLE_NAME = '" & dt.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Select Case (dt.Rows(i)("DATA_TYPE")) ' text
                    Case 130, 201, 129, 202
                        SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        SecColType.Add("text")
                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                        SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        SecColType.Add("Number")
                    Case 7, 133, 135, 131
                        SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        SecColType.Add("Date")
                    Case 6
                        SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        SecColType.Add("Currency")
                End Select
            End If
        Next

        For i = 0 To SecColName.Count - 1
            If SecColName(i) = SelCol Then
                tmp = SecColName(i)
                tmptyp = SecColType(i)
                Exit For
            End If
        Next

        cnn.Close()
        Return tmptyp
    End Function

    ''' <summary>
    ''' Primary-sheet counterpart of CompSecFlds, reading the columns of tabname into PriColName and
    ''' PriColType. These lists are not cleared, so each call appends the sheet's columns again. The
    ''' search stops at the first matching name, so the entry it returns comes from the earliest
    ''' call.
    ''' </summary>
    Private Function CompPriFlds(SelCol As String) As String

        Dim tmptyp As String = Nothing
        Dim tmp As String = Nothing
        Dim cnn As OleDbConnection
        Dim schemaTable As DataTable
        Dim i As Integer
        Dim dt As DataTable

        cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cnn.Open()

        schemaTable = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

        dt = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For i = 0 To dt.Rows.Count - 1
            If schemaTable.Select("TABLE_NAME = '" & dt.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Select Case (dt.Rows(i)("DATA_TYPE")) ' text
                    Case 130, 201, 129, 202
                        PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        PriColType.Add("text")
                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                        PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Case 7, 133, 135, 131
                        PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        PriColType.Add("Date")
                    Case 6
                        PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString)
                        PriColType.Add("Currency")
                End Select
            End If
        Next

        For i = 0 To PriColName.Count - 1
            If PriColName(i) = SelCol Then
                tmp = PriColName(i)
                tmptyp = PriColType(i)
                Exit For

            End If
        Next

        cnn.Close()
        Return tmptyp
    End Function
    ''' <summary>
    ''' Fires when a secondary text field is picked. With no primary text field selected,
    ''' SelectedItem is Nothing, which compares equal to an empty string, so DialogResult is reset
    ''' to None and the handler stops. Otherwise both columns' categories are read from the workbook
    ''' and must be equal. Only a text pair enables the string operator combo; other matching pairs
    ''' change nothing here.
    ''' </summary>
    Private Sub lstAuthSecFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAuthSecFlds.SelectedIndexChanged
        If lstAuthPriFlds.SelectedItem = "" Then

            DialogResult = Windows.Forms.DialogResult.None

            Exit Sub
        Else
            SColType = CompSecFlds(lstAuthSecFlds.SelectedItem)
            pColType = CompPriFlds(lstAuthPriFlds.SelectedItem)

            SColType = TyrpReturn(SColType)
            pColType = TyrpReturn(pColType)
            If pColType = SColType Then
                If pColType = "Number" Then

                ElseIf pColType = "text" Then
                    CboString.Enabled = True
                    CboString.Visible = True

                ElseIf pColType = "Date" Then

                End If
            Else
                ' On a mismatch the operator combo keeps its previous state, and no condition is
                ' added.
                MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. Select Case follows Option Compare
    ''' Text, so an input such as number matches Case Number and comes back as Number, giving the
    ''' four categories one spelling. Any other value, including Nothing, is returned as passed.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Dim SelTypeName As String = ttypeName
        Select Case SelTypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
        End Select
        Return ttypeName
    End Function

    ''' <summary>
    ''' Only returns early. The type comparison happens when the secondary field is chosen, not
    ''' here.
    ''' </summary>
    Private Sub lstAuthPriFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAuthPriFlds.SelectedIndexChanged
        If lstAuthSecFlds.SelectedItem = "" Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds one text join condition from the selected primary and secondary text fields and the
    ''' chosen operator. The list is cleared first, so it holds at most one condition. For example,
    ''' with tabname Sheet1$, setabname Sheet2$, both fields Name and operator Equals, the entry is
    ''' [Sheet1$].[Name] Equals [Sheet2$].[Name]. The OK handler later rewrites the sheet names and
    ''' operator words.
    ''' </summary>
    Private Sub CboString_SelectedValueChanged(sender As Object, e As EventArgs) Handles CboString.SelectedValueChanged
        lstAuthMatchingFlds.Items.Clear()
        Dim MatchTxt As Object

        If lstAuthSecFlds.SelectedItem Is Nothing Then

            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            DialogResult = Windows.Forms.DialogResult.None

            Exit Sub

        End If

        ' Not Equals is written directly as <>, since the OK handler has no replacement for that
        ' phrase. This comparison ignores case.
        If CboString.Text = "Not Equals" Then

            MatchTxt = "[" & tabname & "].[" & lstAuthPriFlds.SelectedItem & "]" & "  <>  ["
        Else
            MatchTxt = "[" & tabname & "].[" & lstAuthPriFlds.SelectedItem & "] " & CboString.Text & " ["
        End If

        MatchTxt = MatchTxt & setabname & "].[" & lstAuthSecFlds.SelectedItem & "]"

        For i = 0 To (lstAuthMatchingFlds.Items.Count - 1)

            If MatchTxt = lstAuthMatchingFlds.Items(i).ToString Then
                Exit Sub
            End If
        Next

        lstAuthMatchingFlds.Items.Add(MatchTxt)
        ' OK needs one text condition and one numeric condition; the numeric handler makes the
        ' same check from its side.
        If lstAuthMatchingFlds.Items.Count >= 1 And lstAuthMatchingNumFlds.Items.Count >= 1 Then
            buttonOK.Enabled = True
        End If
        If pColType = "Number" Then
            gReFirstFld = lstAuthPriFlds.SelectedItem
            gReSecFld = lstAuthSecFlds.SelectedItem
        End If
    End Sub
    ''' <summary>
    ''' Removes the highlighted text condition. OK is not disabled here; the OK handler's count
    ''' checks reject an empty list instead.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        If lstAuthMatchingFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim selindx As Integer
        selindx = lstAuthMatchingFlds.SelectedIndex
        lstAuthMatchingFlds.Items.RemoveAt(selindx)
    End Sub

    ''' <summary>
    ''' Validates the selections, then turns the conditions into SQL fragments stored in globals.
    ''' gReMinVal is the primary select list, gReMaxVal the secondary one, gReIncrVal both joined,
    ''' and gRePeriodType the join condition. Each failed check sets DialogResult to None so the
    ''' dialog stays open.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click
        Try
            ' When a saved template is being updated, its selected row is deleted before this run
            ' is recorded. Any error there is ignored so the run goes on.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' Runs before any gRe value below is assigned, so nothing it resets undoes work done by
        ' this handler.
        Call EmptyGlobalVariables()

        gReActualcond = Nothing
        Try

            gRePeriodType = Nothing

            gReIncrVal = Nothing
            gReMaxVal = Nothing
            gReMinVal = Nothing

            ' With no secondary sheet chosen, the handler returns without a message.
            If CboAuthSecFile.Text = Nothing Then

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                DialogResult = Windows.Forms.DialogResult.None

                Exit Sub
            End If
            If lstAuthPriFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the Primary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If lstAuthSecFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the secondary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If lstAuthMatchingFlds.Items.Count = 0 Then
                MessageBox.Show("Please select the Matching character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If lstAuthMatchingNumFlds.Items.Count = 0 Then
                MessageBox.Show("Please select the Matching Numeric Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            gReintFld = Nothing
            gReintFld = CboInteger.Text
            gReRngFrom = CboAuthPriFile.Text
            gReRngTo = CboAuthSecFile.Text

            ' Builds the primary select list from every item of both primary lists, not only the
            ' selected ones. For example, Name and Amount give pf.[Name] as [p_Name],pf.[Amount]
            ' as [p_Amount] once the trailing comma is trimmed. gReMinVal starts as Nothing, which
            ' concatenation treats as empty. lstAuthPriFlds has a selected item at this point, so
            ' the string is not Nothing when TrimEnd runs.
            For i1 As Integer = 0 To lstAuthPriFlds.Items.Count - 1
                gReMinVal = gReMinVal & "pf.[" & lstAuthPriFlds.Items(i1) & "] as [p_" & lstAuthPriFlds.Items(i1) & "],"
            Next

            For i1 As Integer = 0 To lstAuthNumPriFlds.Items.Count - 1
                gReMinVal = gReMinVal & "pf.[" & lstAuthNumPriFlds.Items(i1) & "] as [p_" & lstAuthNumPriFlds.Items(i1) & "],"
            Next i1

            gReMinVal = gReMinVal.TrimEnd(",")

            ' Same for the secondary sheet, with the sf alias and s_ prefix. lstAuthSecFlds has a
            ' selected item, so gReMaxVal is not empty.
            For i1 As Integer = 0 To lstAuthSecFlds.Items.Count - 1
                gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecFlds.Items(i1) & "] as [s_" & lstAuthSecFlds.Items(i1) & "],"
            Next
            For i1 As Integer = 0 To lstAuthSecNumFlds.Items.Count - 1
                gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecNumFlds.Items(i1) & "] as [s_" & lstAuthSecNumFlds.Items(i1) & "],"
            Next
            gReMaxVal = gReMaxVal.TrimEnd(",")

            gReIncrVal = gReMinVal & "," & gReMaxVal

            ' Conditions are joined with AND, text conditions first. The four TrimEnd calls strip
            ' the final AND: for X] AND they remove the space, D, N and A in turn, leaving X] with
            ' one trailing space. Each condition ends in ], so the trims stop there.
            For i As Integer = 0 To lstAuthMatchingFlds.Items.Count - 1
                gRePeriodType = gRePeriodType & lstAuthMatchingFlds.Items(i) & " AND "
            Next

            For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                gRePeriodType = gRePeriodType & lstAuthMatchingNumFlds.Items(i) & " AND "
            Next

            gRePeriodType = gRePeriodType.TrimEnd(" ")
            gRePeriodType = gRePeriodType.TrimEnd("D")
            gRePeriodType = gRePeriodType.TrimEnd("N")
            gRePeriodType = gRePeriodType.TrimEnd("A")

            Dim priFl As String
            priFl = CboAuthPriFile.SelectedItem.ToString
            Dim SecFl As String
            SecFl = CboAuthSecFile.SelectedItem.ToString

            ' Sheet names inside the conditions become the pf and sf aliases used in the select
            ' lists. Operator words become SQL: Equals becomes =, and Starts with and Ends with
            ' become Like. String.Replace is case-sensitive and ignores Option Compare Text, so
            ' the words must match the combo text exactly. For example, [Sheet1$].[Name] Equals
            ' [Sheet2$].[Name] becomes [pf].[Name] = [sf].[Name].
            gRePeriodType = gRePeriodType.Replace("[" & tabname & "]", "[pf]")
            gRePeriodType = gRePeriodType.Replace("[" & setabname & "]", "[sf]")
            gRePeriodType = gRePeriodType.Replace(" Equals ", " = ")
            gRePeriodType = gRePeriodType.Replace(" Like ", " Like ")
            gRePeriodType = gRePeriodType.Replace(" Starts with ", " Like ")
            gRePeriodType = gRePeriodType.Replace(" Ends with ", " Like ")

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            ' Close does not end this method, so the rest of the handler still runs, including the
            ' query and the results dialog.
            Me.Close()

            GFName = "AuthenticationCheck"

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' The AL copies record this run for the audit log and template log. setabname goes
            ' into the display-condition slot.
            EmptyAuditLogVariables()

            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = setabname
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReintFld = gReintFld

            ' In template mode the step is only logged with a rerun flag of False and no query
            ' runs; otherwise the query runs now.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Relate- " & "Authentication Check"
                Call AddTo_TemplateLog(1)
            Else


                Dim frmDataResult As New FrmNavigate()
                Call STartProgressBar()

                With frmDataResult

                    ' cDs.Tables(0) is read only when FrmResultsEarlyBinding returns True. An
                    ' empty first table ends the run with a No Records Found message.
                    If FrmResultsEarlyBinding() Then

                        If cDs.Tables(0).Rows.Count = 0 Then

                            Call EndProgressBar()

                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndProgressBar()
                        Exit Sub
                    End If

                    Call EndProgressBar()

                    ' The audit log gets the result row count before the results dialog is shown.
                    Call AddToAuditLog(cDs.Tables(0).Rows.Count)

                    frmDataResult.DataGridView1.DoubleBuffered(True)
                    ' Shown modally, so disposal waits until the user closes the results.
                    frmDataResult.ShowDialog()


                    frmDataResult.Dispose()
                    frmDataResult = Nothing
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Call EndProgressBar()
                End With

            End If

        Catch ex As Exception
            ' Any failure during validation, SQL building or the run closes the dialog, restores
            ' the cursor, stops the progress bar and shows the shared error message.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Call EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End Try
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Chooses between two help files and topic pages by a global flag.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AuthenticationCheck.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Authentication_Check.html")
        End If

    End Sub

    ''' <summary>
    ''' Cancel sets the modified-template flag to False, closes the dialog and restores Excel alerts
    ''' and screen updating.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        System.GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Numeric counterpart of lstAuthSecFlds_SelectedIndexChanged: both numeric-list columns must
    ''' share a category. Number and Date pairs enable the numeric operator combo, while matching
    ''' text or Currency pairs enable nothing. The primary numeric list can also hold date and money
    ''' columns, so the category read from the workbook decides, not the list a column sits in.
    ''' </summary>
    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged
        If lstAuthNumPriFlds.SelectedItem = "" Then

            DialogResult = Windows.Forms.DialogResult.None

            Exit Sub
        Else
            SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)
            pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)

            SColType = TyrpReturn(SColType)
            pColType = TyrpReturn(pColType)
            If pColType = SColType Then
                If pColType = "Number" Then
                    CboInteger.Visible = True
                    CboInteger.Enabled = True
                ElseIf pColType = "text" Then

                ElseIf pColType = "Date" Then
                    CboInteger.Visible = True
                    CboInteger.Enabled = True
                End If
            Else
                MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the single numeric join condition. The list is cleared first, so it holds at most one
    ''' condition. The operator text goes in with no spaces, for example
    ''' [Sheet1$].[Amount]=[Sheet2$].[Amount] for operator =. The OK handler then maps only the
    ''' sheet names to pf and sf, because its operator replacements need surrounding spaces.
    ''' </summary>
    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboInteger.SelectedIndexChanged
        lstAuthMatchingNumFlds.Items.Clear()
        Dim MatchTxt As Object

        If lstAuthSecNumFlds.SelectedItem Is Nothing Then

            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            DialogResult = Windows.Forms.DialogResult.None

            Exit Sub

        End If
        MatchTxt = "[" & tabname & "].[" & lstAuthNumPriFlds.SelectedItem & "]" & CboInteger.Text & "[" & setabname & "].[" & lstAuthSecNumFlds.SelectedItem & "]"

        For i = 0 To (lstAuthMatchingNumFlds.Items.Count - 1)

            If MatchTxt = lstAuthMatchingNumFlds.Items(i).ToString Then
                Exit Sub
            End If
        Next

        lstAuthMatchingNumFlds.Items.Add(MatchTxt)

        If pColType = "Number" Then
            gReFirstFld = lstAuthNumPriFlds.SelectedItem
            gReSecFld = lstAuthSecNumFlds.SelectedItem
        End If
        Try
            ' Unlike the text handler, this one also disables OK when either list is empty.
            If lstAuthMatchingFlds.Items.Count >= 1 And lstAuthMatchingNumFlds.Items.Count >= 1 Then
                buttonOK.Enabled = True

            Else
                buttonOK.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the highlighted numeric condition. OK stays enabled, and its own checks catch an
    ''' empty list.
    ''' </summary>
    Private Sub btnNumRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNumRemove.Click
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim selindx As Integer
        selindx = lstAuthMatchingNumFlds.SelectedIndex
        lstAuthMatchingNumFlds.Items.RemoveAt(selindx)
    End Sub


    ''' <summary>
    ''' Resets the template ids and rebuilds temp_Insert_Template_Datatable with 34 columns:
    ''' TaskDate is typed Date and the rest are String. Rows and columns are cleared first because
    ''' AddRange throws on a column name already in the table. The names must match those
    ''' Insert_Functionlog_To_Database reads. Errors are swallowed, leaving the table as far as it
    ''' got.
    ''' </summary>
    Private Sub Empty_Gridview_on_page_Load()

        Try

            temp_sheetnames.Clear()
            T_ID = Nothing
            AID = Nothing
            Test_ID = Nothing
            Temp_ID = 0
            Call Empty_Template_Variables()

            temp_Insert_Template_Datatable.Rows.Clear()
            temp_Insert_Template_Datatable.Columns.Clear()

            temp_Insert_Template_Datatable.Columns.AddRange(New DataColumn() {New DataColumn("Template Name", GetType(String)),
                                                             New DataColumn("FilePath", GetType(String)),
                                                             New DataColumn("ActualTblName", GetType(String)),
                                                             New DataColumn("Template_FuncName", GetType(String)),
                                                             New DataColumn("ResultType", GetType(String)),
                                                             New DataColumn("TaskDate", GetType(Date)),
                                                             New DataColumn("TblNo", GetType(String)),
                                                             New DataColumn("ReviewNo", GetType(String)),
                                                             New DataColumn("TaskNo", GetType(String)),
                                                             New DataColumn("chkFunc", GetType(String)),
                                                             New DataColumn("typofFunc", GetType(String)),
                                                             New DataColumn("FirstFld", GetType(String)),
                                                             New DataColumn("SecFld", GetType(String)),
                                                             New DataColumn("MinVal", GetType(String)),
                                                             New DataColumn("MaxVal", GetType(String)),
                                                             New DataColumn("IncrVal", GetType(String)),
                                                             New DataColumn("PeriodType", GetType(String)),
                                                             New DataColumn("CondtoDisp", GetType(String)),
                                                             New DataColumn("Actualcond", GetType(String)),
                                                             New DataColumn("RngFrom", GetType(String)),
                                                             New DataColumn("RngTo", GetType(String)),
                                                             New DataColumn("TblName", GetType(String)),
                                                             New DataColumn("ActualFuncName", GetType(String)),
                                                             New DataColumn("GroupBy", GetType(String)),
                                                             New DataColumn("intFld", GetType(String)),
                                                             New DataColumn("gTopSummaryChk", GetType(String)),
                                                             New DataColumn("gRESelFld_ToDis", GetType(String)),
                                                             New DataColumn("gLowerBound", GetType(String)),
                                                             New DataColumn("gUpperBound", GetType(String)),
                                                             New DataColumn("Template_Type", GetType(String)),
                                                             New DataColumn("Template_Heading", GetType(String)),
                                                             New DataColumn("T_ID", GetType(String)),
                                                             New DataColumn("AID", GetType(String)),
                                                             New DataColumn("Test_ID", GetType(String))})

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the run to the local .mdb database in three steps on one connection. First a
    ''' Template_Creation header is inserted, then its Temp_ID is looked up, then one
    ''' Template_ReRunMst row is inserted per row of temp_Insert_Template_Datatable. Each row is
    ''' first stamped with this function's template name, type and heading.
    ''' </summary>
    Private Sub Insert_Functionlog_To_Database(ByVal Workbookpath As String)
        Dim TName As String = Nothing
        TName = "Authentication_Check"
        Dim strSQL As String
        Dim dr As OleDbDataReader

        For c = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
            temp_Insert_Template_Datatable.Rows(c).Item("Template Name") = TName
            temp_Insert_Template_Datatable.Rows(c).Item("Template_Type") = "By Menu"
            temp_Insert_Template_Datatable.Rows(c).Item("Template_Heading") = "Analyse"
        Next

        Dim dtpDate As Date = Now.Date

        Dim conn As OleDbConnection
        conn = New OleDbConnection
        conn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        conn.Open()

        strSQL = Nothing
        ' OLE DB parameters bind by position, so the single ? takes the workbook path, and a
        ' Nothing path is stored as an empty string. The date is written as MM/dd/yyyy text, the
        ' same format the cdate lookup below uses.
        strSQL = "Insert Into [Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status]) " &
                                      "values ('" & TName & "','By Menu','Analyse','" & dtpDate.ToString("MM/dd/yyyy") & "',0,0,0,1,?,1)"

        Using cmd As New OleDbCommand(strSQL)
            Using sda As New OleDbDataAdapter()
                cmd.Connection = conn
                cmd.Parameters.AddWithValue("?", If(Workbookpath, ""))
                cmd.ExecuteNonQuery()
            End Using
        End Using


        strSQL = Nothing
        ' Finds the header just inserted by taking the largest Temp_ID with the same name, type,
        ' heading, date and test type. Max yields one row, and the loop keeps the last value read.
        strSQL = "Select max(Temp_ID) from [Template_Creation] " &
                    "where [Template_Name] = '" & TName & "' and [Template_Type] = 'By Menu' and [Template_Heading] = 'Analyse' and [Performed_Date] = cdate('" & dtpDate.ToString("MM/dd/yyyy") & "') and [Test_Type] = '1' "
        Dim cmdSelect As OleDbCommand = New OleDbCommand(strSQL)
        Using cmdSelect

            cmdSelect.Connection = conn
            dr = cmdSelect.ExecuteReader()

            Do While dr.Read()
                Temp_ID = dr(0)
            Loop

            dr.Close()
        End Using

        For i = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
            strSQL = Nothing
            ' Temp_ID and TaskDate are written into the SQL text; every other value is a
            ' positional parameter.
            strSQL = "INSERT INTO [Template_ReRunMst] " &
                    "([Temp_ID]," &
                    "[TemplateName]," &
                    "[FilePath]," &
                    "[TblNo] " &
                    " ,[ReviewNo] " &
                    " ,[TaskNo]," &
                    "[chkFunc]," &
                    "[typofFunc]," &
                    "[FirstFld]," &
                    "[SecFld]," &
                    "[MinVal]," &
                    "[MaxVal]," &
                    "[IncrVal]," &
                    "[PeriodType]," &
                    "[CondtoDisp]," &
                    "[Actualcond]," &
                    "[RngFrom]," &
                    "[RngTo]," &
                    "[ResultType]," &
                    "[TblName]," &
                    "[ActualTblName]," &
                    "[ActualFuncName]," &
                    "[GroupBy]," &
                    "[TaskDate], " &
                    "[intFld], " &
                    "[gTopSummaryChk], " &
                    "[gRESelFld_ToDis], " &
                    "[gLowerBound], " &
                    "[gUpperBound], " &
                    "[Template_FuncName], " &
                    "[Template_Type], " &
                    "[Template_Heading], " &
                    "[T_ID], " &
                    "[AID], " &
                    "[Test_ID]) " &
                    "VALUES    (" & Temp_ID & ",?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,'" & temp_Insert_Template_Datatable.Rows(i).Item("TaskDate") & "'," &
                    "?,?,?,?,?,?,?,?,?,?,?)"

            Using cmd As New OleDbCommand(strSQL)
                Using sda As New OleDbDataAdapter()
                    cmd.Connection = conn
                    ' The name array must follow the INSERT's column order: the 22 columns before
                    ' TaskDate, then the 11 after it. ToString turns DBNull cells into empty
                    ' strings.
                    For Each colName As String In New String() {"Template Name", "FilePath", "TblNo", "ReviewNo", "TaskNo", "chkFunc", "typofFunc", "FirstFld", "SecFld", "MinVal", "MaxVal", "IncrVal", "PeriodType", "CondtoDisp", "Actualcond", "RngFrom", "RngTo", "ResultType", "TblName", "ActualTblName", "ActualFuncName", "GroupBy",
                                                                 "intFld", "gTopSummaryChk", "gRESelFld_ToDis", "gLowerBound", "gUpperBound", "Template_FuncName", "Template_Type", "Template_Heading", "T_ID", "AID", "Test_ID"}
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(i).Item(colName).ToString)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using

        Next i

        conn.Close()
    End Sub
End Class
