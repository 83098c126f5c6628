' Tags rows of the active Excel sheet whose value in a chosen column meets a chosen condition. On
' load, the form reads the sheet's column list through an OLE DB connection to the workbook file.
' On OK it classifies the chosen column's type with CompPriFlds and builds a DISTINCT query for
' that type. It then matches each returned value against the sheet's cells and writes "+" into a
' Tag column for every matching row. The workbook path in s and the sheet table name in tabname
' are set during Load and read by Okay_Click and CompPriFlds, so the form must be loaded before
' either runs. Option Compare Text makes every = string comparison in this file case-insensitive.
Option Compare Text

Public Class FrmTagRowsByColumn
    Public SelField
    Public SelfieldLen
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' PriColType and PriColName are parallel lists filled together by CompPriFlds, so index i of
    ''' one describes index i of the other. Nothing clears them, so each call appends another copy
    ''' of the sheet's columns.
    ''' </summary>
    Public PriColType = New ArrayList()
    Public PriColName = New ArrayList()
    Public charField As String
    Public FieldType
    ''' <summary>
    ''' Holds the SQL text built in Okay_Click, which is then run as the command text.
    ''' </summary>
    Public res

    Private Sub FrmTagRowsByColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dbconn As OleDb.OleDbConnection
        Dim schema, clmnstable As DataTable
        Dim row As Integer

        GlobalVariable1.QuickTip = "By Column Value"

        Try
            GlobalVariable1.Stylize(Me)

            CboColumnName.Items.Clear()
            CboColumnValue.Items.Clear()

            ' "Enter Value" is added as item 0 and selected as a prompt. Okay_Click rejects this
            ' exact text, compared case-insensitively, as if the box were empty.
            CboColumnValue.Items.Add("Enter Value")
            CboColumnValue.Focus()
            CboColumnValue.SelectedIndex = 0

            dbconn = New OleDb.OleDbConnection()
            schema = New DataTable
            clmnstable = New DataTable

            ' The workbook path, sheet name and index captured here are read again by Okay_Click
            ' and CompPriFlds.
            objExcel = Globals.ThisAddIn.Application
            Dim notabname As String = ""
            s = objExcel.ActiveWorkbook.FullName
            WBName = objExcel.ActiveWorkbook.Name
            objWorkBook = objExcel.ActiveWorkbook
            AVSheet = objExcel.ActiveSheet.Name
            AVSIndex = objExcel.ActiveSheet.index
            Dim dt As New DataTable
            ' HDR=YES makes the provider treat row 1 as headers, so the COLUMN_NAME values below
            ' are the header cell texts.
            dbconn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" &
                                               "Extended Properties=""Excel 12.0;" &
                                               "HDR=YES;""")

            dbconn.Open()

            ' Sheet names containing a space are quoted as a table name, e.g. "Sales Data" becomes
            ' 'Sales Data$' while "Sheet1" becomes Sheet1$.
            If AVSheet.Contains(" ") Then
                tabname = "'" & AVSheet & "$'"
            Else
                tabname = AVSheet & "$"
            End If

            schema = dbconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing})
            ' The columns schema is restricted to the active sheet's table by passing tabname as
            ' the third restriction.
            clmnstable = dbconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New [Object]() {Nothing, Nothing, tabname, Nothing})
            For tmpRowsForaColumn = 0 To clmnstable.Rows.Count - 1
                ' row is never assigned, so it stays 0 and every column is checked against the
                ' first row of the tables schema.
                If schema.Rows(row)("TABLE_TYPE").ToString() = "TABLE" Then
                    ' Only columns whose DATA_TYPE falls in one of these groups are offered, and
                    ' others are skipped. The groups repeat those in CompPriFlds, so every listed
                    ' column can be classified there.
                    Select Case clmnstable.Rows(tmpRowsForaColumn)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            CboColumnName.Items.Add(clmnstable.Rows(tmpRowsForaColumn)("COLUMN_NAME").ToString())

                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            CboColumnName.Items.Add(clmnstable.Rows(tmpRowsForaColumn)("COLUMN_NAME").ToString())

                        Case 7, 133, 135, 131
                            CboColumnName.Items.Add(clmnstable.Rows(tmpRowsForaColumn)("COLUMN_NAME").ToString())

                        Case 6
                            CboColumnName.Items.Add(clmnstable.Rows(tmpRowsForaColumn)("COLUMN_NAME").ToString())

                    End Select
                End If
            Next
            dbconn.Close()

            ' The min/max inputs stay hidden until "Between" is chosen in
            ' CboCondition_SelectedIndexChanged.
            Label1.Visible = False
            Label2.Visible = False
            TextMinVal.Visible = False
            TextMaxVal.Visible = False
        Catch ex As Exception
            ' Any failure while reading the schema shows the generic message, and the column list
            ' may be partly filled.
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Okay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Okay.Click
        Dim dbcmd As OleDb.OleDbCommand
        Dim sdr As OleDb.OleDbDataReader
        Dim dbconn As OleDb.OleDbConnection
        Dim schema As DataTable
        Dim clmnstable As DataTable
        Dim row As Integer
        EmptyGlobalVariables()

        ErrorProvider1.Clear()

        ' Setting DialogResult to None keeps the dialog open so the user can correct the input
        ' flagged by ErrorProvider1.
        If CboCondition.SelectedItem = Nothing Then
            ErrorProvider1.SetError(CboCondition, "Please Select the condition")
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        ElseIf CboCondition.SelectedItem = "Isnull" Or CboCondition.SelectedItem = "Between" Then

        Else
            If LCase(CboColumnValue.Text) = LCase("Enter Value") Or Len(CboColumnValue.Text) = 0 Or CboColumnValue.Text = Nothing Then
                ErrorProvider1.SetError(CboColumnValue, "Please enter the value")
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If

        Dim tmpSelectedItem As String
        tmpSelectedItem = LCase(CboCondition.SelectedItem)

        If tmpSelectedItem = LCase("Between") Then

            ' For Between, both bounds must be non-blank after trimming; whitespace-only input is
            ' rejected.
            If TextMinVal.Text = Nothing Or Len(Trim(TextMinVal.Text)) = 0 Then
                ErrorProvider1.SetError(TextMinVal, "Enter the Value")
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If TextMaxVal.Text = Nothing Or Len(Trim(TextMaxVal.Text)) = 0 Then
                ErrorProvider1.SetError(TextMaxVal, "Enter the Value")
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If
        dbconn = Nothing
        Try
            dbconn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                                               "Data Source=" & s & ";" &
                                               "Extended Properties=""Excel 12.0;" &
                                               "HDR=YES;""")
            dbconn.Open()
            ' P1 is the column header, P2 the condition text, and P3 the typed value. Outside the
            ' Contains/IsNull/Between cases, P2 is placed directly into the SQL as the comparison
            ' operator.
            Dim P1 = CboColumnName.SelectedItem
            Dim P2 = CboCondition.SelectedItem
            Dim P3 = CboColumnValue.Text
            Dim sqlParams As New List(Of String)

            ' FieldType selects which of the three query blocks below runs. If CompPriFlds returns
            ' Nothing, none of them assigns res.
            FieldType = CompPriFlds(P1)

            If FieldType = "Number" Or FieldType = "Currency" Then
                If P2 = "Contains" Then
                    ' For numeric columns the value is concatenated into the SQL text, and
                    ' Contains becomes an IN list, e.g. P3 "1,2,3" gives "in (1,2,3)". Between
                    ' uses strict > and <, so both bounds are excluded.
                    res = " Select distinct [" & P1 & "] from [" & tabname & "] where [" & P1 & "] in (" & P3 & ")"
                ElseIf P2 = "IsNull" Then
                    res = " Select distinct [" & P1 & "] from [" & tabname & "] where IsNull([" & P1 & "])"
                ElseIf P2 = "Between" Then
                    res = " Select distinct [" & P1 & "] from [" & tabname & "] where [" & P1 & "] > " & TextMinVal.Text & " and [" & P1 & "] < " & TextMaxVal.Text & ""
                Else
                    res = " Select distinct [" & P1 & "] from [" & tabname & "] where [" & P1 & "] " & P2 & " " & P3 & ""
                End If
            End If

            If FieldType = "text" Then
                If P2 = "Contains" Then
                    ' Text comparisons lowercase both the column and the parameter. For Contains
                    ' the parameter is wrapped in %, e.g. "Abc" becomes "%abc%".
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where lcase([" & P1 & "]) Like ? "
                    sqlParams.Add("%" & LCase(P3) & "%")
                ElseIf P2 = "IsNull" Then
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where IsNull([" & P1 & "])"
                ElseIf P2 = "Between" Then
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where lcase([" & P1 & "]) > ? and lcase([" & P1 & "]) < ?"
                    sqlParams.Add(LCase(TextMinVal.Text))
                    sqlParams.Add(LCase(TextMaxVal.Text))
                Else
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where lcase([" & P1 & "]) " & P2 & " ?"
                    sqlParams.Add(LCase(P3))
                End If

            End If

            If FieldType = "Date" Then
                If P2 = "Contains" Then
                    ' For date columns the typed value goes in as a parameter and is passed
                    ' through format(?, 'DD/MM/YYYY') inside the SQL before comparison.
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where [" & P1 & "] in (format(? ,'DD/MM/YYYY'))"
                    sqlParams.Add(P3)
                ElseIf P2 = "IsNull" Then
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where IsNull([" & P1 & "])"
                ElseIf P2 = "Between" Then
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where [" & P1 & "] > format(? ,'DD/MM/YYYY') and [" & P1 & "] < format(? ,'DD/MM/YYYY')"
                    sqlParams.Add(TextMinVal.Text)
                    sqlParams.Add(TextMaxVal.Text)
                Else
                    res = " Select distinct([" & P1 & "]) from [" & tabname & "] where [" & P1 & "] " & P2 & " format(? ,'DD/MM/YYYY')"
                    sqlParams.Add(P3)
                End If

            End If

            dbcmd = New OleDb.OleDbCommand(res, dbconn)
            dbcmd.CommandType = CommandType.Text
            ' OLE DB parameters here are positional, so the order they were added to sqlParams
            ' must match the order of ? marks; for Between the min is added before the max.
            For Each sqlParam As String In sqlParams
                dbcmd.Parameters.AddWithValue("?", sqlParam)
            Next
            sdr = dbcmd.ExecuteReader

            Dim i, rowcnt As Integer
            Dim endcol As Long
            Dim col As Short
            Dim uc As Short = 2
            Dim ColIndex As Long
            Dim RecString As String

            GlobalVariable1.EndProgressBar()
            GlobalVariable1.STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' rowcnt and ColIndex come from the used range. col is the first column to its right,
            ' where a new Tag header is written when none exists.
            rowcnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ColIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            col = ColIndex + 1

            ' For IsNull the returned values are not compared. Every row whose cell under P1 is
            ' empty is tagged, and this repeats once for each record the reader returns.
            If P2 = "IsNull" Then
                ' If the last used column is already headed "Tag", it is reused instead of adding
                ' another column, so repeated runs add marks to the same Tag column.
                If Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColIndex).value = "Tag" Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColIndex).value = "Tag"
                    Do While (sdr.Read())
                        RecString = sdr(0).ToString()
                        ' Scans the header row for the cell equal to P1, case-insensitively, then
                        ' checks data rows 2 through rowcnt under that header.
                        For j = 1 To ColIndex
                            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value = P1) Then
                                For intBN = 2 To rowcnt
                                    If IsNothing(Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, j).value) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, ColIndex).value = "+"
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, ColIndex).Interior.ColorIndex = 34

                                    End If
                                Next

                            End If
                        Next j
                    Loop
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, col).value = "Tag"
                    Do While (sdr.Read())
                        RecString = sdr(0).ToString()
                        For j = 1 To ColIndex
                            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value = P1) Then
                                For intBN = 2 To rowcnt
                                    If IsNothing(Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, j).value) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, col).value = "+"
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, col).Interior.ColorIndex = 34
                                    End If
                                Next
                            End If
                        Next j
                    Loop
                End If
            Else
                If Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColIndex).value = "Tag" Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, ColIndex).value = "Tag"
                    Do While (sdr.Read())
                        RecString = sdr(0).ToString()
                        For j = 1 To ColIndex
                            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value = P1) Then
                                For intBN = 2 To rowcnt

                                    ' A row is tagged when its cell equals one of the distinct
                                    ' values returned. Each value triggers a full scan of headers
                                    ' and rows, so the number of cell reads grows with values ×
                                    ' columns × rows.
                                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, j).value = RecString) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, ColIndex).value = "+"
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, ColIndex).Interior.ColorIndex = 34
                                    End If
                                Next
                            End If
                        Next j
                    Loop
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, col).value = "Tag"
                    Do While (sdr.Read())
                        RecString = sdr(0).ToString()
                        For j = 1 To ColIndex
                            If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value = P1) Then
                                For intBN = 2 To rowcnt
                                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, j).value = RecString) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, col).value = "+"
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(intBN, col).Interior.ColorIndex = 34
                                    End If
                                Next
                            End If
                        Next j
                    Loop
                End If

            End If
            ' TagResultValue is set to 1 only after tagging finishes; the Catch path leaves it
            ' unchanged.
            TagResultValue = 1
            dbconn.Close()
            Me.Close()

            ' Screen updating was turned off before the cell loops and is restored here after the
            ' form closes.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.Application.DoEvents()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            ' On failure, screen updating and the progress bar are restored before the connection
            ' and form are closed and the generic message is shown.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            GlobalVariable1.EndProgressBar()

            dbconn.Close()
            Me.Close()
            System.GC.Collect()

            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        End Try
        ' The cursor is reset to default after both the success and error paths.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault


    End Sub

    ''' <summary>
    ''' Returns "text", "Number", "Date", "Currency" or Nothing for SelCol. It reopens the workbook,
    ''' rebuilds the name/type lists from the sheet's column schema, and looks up SelCol in them.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim TempTagCol As String = Nothing
        Dim TagCol As String = Nothing
        Dim dbconn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        dbconn.Open()
        Try
            Dim schema As DataTable = dbconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing})
            Dim clmnstable As DataTable = dbconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New [Object]() {Nothing, Nothing, tabname, Nothing})
            For tmp1 = 0 To clmnstable.Rows.Count - 1
                ' Keeps a column only if its table is listed as a TABLE in the tables schema.
                ' Single quotes in the name are doubled for the DataTable.Select filter, e.g.
                ' 'Sales Data$' becomes ''Sales Data$''.
                If schema.Select("TABLE_NAME = '" & clmnstable.Rows(tmp1)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                    Select Case (clmnstable.Rows(tmp1)("DATA_TYPE"))
                        Case 130, 201, 129, 202
                            PriColName.Add(clmnstable.Rows(tmp1)("COLUMN_NAME").ToString())
                            PriColType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            PriColName.Add(clmnstable.Rows(tmp1)("COLUMN_NAME").ToString())
                            PriColType.Add("Number")


                        ' Code 131 also appears in the "Number" case above; Select Case takes the
                        ' first matching case, so 131 is classified as "Number".
                        Case 7, 133, 135, 131
                            PriColName.Add(clmnstable.Rows(tmp1)("COLUMN_NAME").ToString())
                            PriColType.Add("Date")

                        Case 6
                            PriColName.Add(clmnstable.Rows(tmp1)("COLUMN_NAME").ToString())
                            PriColType.Add("Currency")

                    End Select


                End If
            Next

            For intCompCol = 0 To PriColName.Count - 1

                ' The first name equal to SelCol wins, case-insensitively, and its type at the
                ' same index is returned.
                If PriColName(intCompCol) = SelCol Then
                    TagCol = PriColName(intCompCol)
                    TempTagCol = PriColType(intCompCol)
                    Exit For

                End If

            Next

        Catch ex As Exception
            ' Exceptions are swallowed, so a failure returns whatever type was found so far,
            ' possibly Nothing. Close is called again afterward, which is allowed on an already
            ' closed OleDbConnection.
            dbconn.Close()
        End Try

        dbconn.Close()

        Return TempTagCol

    End Function

    Private Sub CboCondition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboCondition.SelectedIndexChanged
        ' Between shows the min/max inputs and hides the single value, and IsNull hides the value
        ' group entirely. Any other condition shows only the single-value combo.
        If CboCondition.SelectedItem = "Between" Then
            Label1.Visible = True
            Label2.Visible = True
            TextMinVal.Visible = True
            TextMaxVal.Visible = True
            CboColumnValue.Visible = False
            GroupBox3.Visible = True
        ElseIf CboCondition.SelectedItem = "IsNull" Then

            CboColumnValue.Visible = False
            GroupBox3.Visible = False
        Else
            GroupBox3.Visible = True
            Label1.Visible = False
            Label2.Visible = False
            TextMinVal.Visible = False
            TextMaxVal.Visible = False
            CboColumnValue.Visible = True
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Closes the form without tagging and then forces a garbage collection.
        Me.Close()
        System.GC.Collect()
    End Sub

    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' Opens the "TagRowsColumnValue.html" topic inside the help file named by gReHelpFile.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TagRowsColumnValue.html")
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its modal dialog is closed.
        Using objQuciklTin = New Frm_TipOftheDay
            objQuciklTin.ShowDialog()
        End Using
    End Sub
End Class
