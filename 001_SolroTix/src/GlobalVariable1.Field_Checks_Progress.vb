' Builds a drill-down filter from the active Excel row, sorts field names into numeric, money,
' character and date kinds, makes unique sheet and field names, reads a column's type from OLE DB
' schema data, styles forms and shows progress messages. The drill-down builder reads the shared
' field list gReGroupBy and calls the field-kind checks, and those checks depend on the shared
' lists gCFNum, gCFMoney, gCFStr and gCFDate being filled first. Option Compare Text makes every =
' and <> string comparison in this file case-insensitive, including sheet names, field lists and
' schema column names.
Option Compare Text
Imports WINCER_GRD.WINCER_CustomGrid
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Partial Public Class GlobalVariable1




    ''' <summary>
    ''' Puts its filter in gDGVcurrentValueGroupBy, not in the return value. For each field in
    ''' gReGroupBy, it finds the row-1 header with the same trimmed text, takes that column's value
    ''' from the active cell's row, and adds one condition. Example: with fields "Name,Qty" and row
    ''' values O'Brien and 5, the result is "Where Name='O''Brien' and Qty=5 ". The trailing space
    ''' remains because only the final " and" is trimmed away.
    ''' </summary>
    Private Shared Function AddGroupByClauseForDrillDown() As String

        Dim strText As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Dim varcurrentValueGroupBy As Object = Nothing
        Try
            ' If gReGroupBy is Nothing, TrimEnd throws and the error is swallowed. The following
            ' test then skips the whole build, so gDGVcurrentValueGroupBy stays Nothing. An empty
            ' string is skipped the same way.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch : End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "Where "
            Dim lsArr_NewGroupByFields() As String
            lsArr_NewGroupByFields = gReGroupBy.Split(",")
            For i = 0 To lsArr_NewGroupByFields.Count - 1
                strText = Nothing
                varcurrentValueGroupBy = Nothing
                Dim str_To_Copy_Go_Back_Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.columns.count
                Dim fldtitle = lsArr_NewGroupByFields(i).TrimEnd(" ")
                ' Scans only the used-range column count starting at column 1. If no header
                ' matches, the value stays Nothing and the field becomes an IS NULL condition.
                For j = 1 To str_To_Copy_Go_Back_Row
                    Dim look_for_the_Column_Num = Convert.ToString(Globals.ThisAddIn.Application.Cells(1, j).value) 'val finding field name from 1st row on header only...
                    look_for_the_Column_Num = look_for_the_Column_Num.TrimEnd(" ")
                    If fldtitle.ToString = look_for_the_Column_Num.ToString Then
                        varcurrentValueGroupBy = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, j).value
                        Exit For
                    End If
                Next


                ' The kind checks run in this order: character, then date, then numeric. A name
                ' found in more than one list takes the first kind that matches.
                If IsCharacterField(lsArr_NewGroupByFields.GetValue(i).ToString) Then
                    If varcurrentValueGroupBy = Nothing Then
                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & " IS NULL"
                    Else

                        ' Doubles each single quote so that a value such as O'Brien stays inside
                        ' the quoted literal.
                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & "='" & Replace(varcurrentValueGroupBy.ToString, "'", "''") & "',"
                    End If
                ElseIf isDateField(lsArr_NewGroupByFields.GetValue(i).ToString) Then
                    If varcurrentValueGroupBy = Nothing Then
                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & " IS NULL"
                    Else
                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & " = format('" & varcurrentValueGroupBy & "','mm/dd/yyyy'),"
                    End If
                ElseIf isNumericField(lsArr_NewGroupByFields.GetValue(i).ToString) Then
                    ' This branch tests Is Nothing, unlike the other two, so a zero cell gives
                    ' "=0" here.
                    If varcurrentValueGroupBy Is Nothing Then
                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & " IS NULL"
                    Else

                        strText = strText & lsArr_NewGroupByFields.GetValue(i).ToString & "=" & varcurrentValueGroupBy & ","
                    End If
                End If
                ' For a field of no known kind, strText is still Nothing, so TrimEnd throws. The
                ' Catch then drops that field and appends nothing for it.
                Try
                    strText = strText.TrimEnd(",")
                    strText = strText & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & strText
                Catch : End Try
            Next
            ' Removes the trailing " and" left by the last field, one character at a time. Each
            ' TrimEnd removes every trailing copy of its character, so "... and " becomes "... ".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Strips square brackets and the {N} marker, trims trailing spaces, and then matches
    ''' case-insensitively against gCFNum and then gCFMoney. Money fields therefore also count as
    ''' numeric. A hit in gCFNum jumps to Outt and skips the money scan.
    ''' </summary>
    Public Shared Function isNumericField(p1 As String) As Boolean
        Dim ls_i As Integer
        isNumericField = False
        p1 = Replace(p1, "]", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "[", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "{N}", "") ''replaces all the symbol in the enture given string
        p1 = p1.TrimEnd(" ")

        For ls_i = 0 To gCFNum.Count - 1
            If LCase(p1.ToString) = LCase(gCFNum.Item(ls_i).ToString) Then
                isNumericField = True
                GoTo Outt
            End If
            isNumericField = False
        Next
        For ls_i = 0 To gCFMoney.Count - 1
            If LCase(p1.ToString) = LCase(gCFMoney.Item(ls_i).ToString) Then
                isNumericField = True
                Exit For
            End If
            isNumericField = False
        Next
Outt:
    End Function
    ''' <summary>
    ''' Strips square brackets and the {C} marker, but does not trim trailing spaces as isStrField
    ''' does, so "Name " fails to match here. Any error in the scan, such as gCFStr being Nothing,
    ''' is caught and leaves the result False.
    ''' </summary>
    Public Shared Function IsCharacterField(p1 As String) As Boolean
        Dim ls_i As Integer
        Dim exx As Exception
        IsCharacterField = False
        p1 = Replace(p1, "]", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "[", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "{C}", "") ''replaces all the symbol in the enture given string
        Try
        Catch ex As Exception
            exx = ex
        End Try
        Try

            For ls_i = 0 To gCFStr.Count - 1
                If LCase(p1.ToString) = LCase(gCFStr.Item(ls_i).ToString) Then
                    IsCharacterField = True
                    GoTo Outt
                End If
                IsCharacterField = False
            Next
        Catch
        End Try
Outt:
    End Function
    ''' <summary>
    ''' Checks gCFMoney only, after the same bracket and {N} stripping as isNumericField.
    ''' </summary>
    Public Shared Function isMoneyField(p1 As String) As Boolean
        Dim ls_i As Integer
        isMoneyField = False
        p1 = Replace(p1, "]", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "[", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "{N}", "") ''replaces all the symbol in the enture given string
        p1 = p1.TrimEnd(" ")

        For ls_i = 0 To gCFMoney.Count - 1
            If LCase(p1.ToString) = LCase(gCFMoney.Item(ls_i).ToString) Then
                isMoneyField = True
                Exit For
            End If
            isMoneyField = False
        Next
    End Function
    ''' <summary>
    ''' Has the same list and the same {C} stripping as IsCharacterField, but also trims trailing
    ''' spaces before the scan.
    ''' </summary>
    Public Shared Function isStrField(p1 As String) As Boolean
        Dim ls_i As Integer
        isStrField = False
        p1 = Replace(p1, "]", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "[", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "{C}", "") ''replaces all the symbol in the enture given string
        p1 = p1.TrimEnd(" ")

        For ls_i = 0 To gCFStr.Count - 1
            If LCase(p1.ToString) = LCase(gCFStr.Item(ls_i).ToString) Then
                isStrField = True
                Exit For
            End If
            isStrField = False
        Next
    End Function
    ''' <summary>
    ''' Matches gCFDate after stripping square brackets and the {D} marker. The Try around the trim
    ''' means a Nothing argument reaches the loop, where p1.ToString can still throw.
    ''' </summary>
    Public Shared Function isDateField(p1 As String) As Boolean
        Dim ls_i As Integer
        isDateField = False
        p1 = Replace(p1, "]", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "[", "") ''replaces all the symbol in the enture given string
        p1 = Replace(p1, "{D}", "") ''replaces all the symbol in the enture given string
        Try
            p1 = p1.TrimEnd(" ")
        Catch
        End Try
        For ls_i = 0 To gCFDate.Count - 1
            If LCase(p1.ToString) = LCase(gCFDate.Item(ls_i).ToString) Then
                isDateField = True
                Exit For
            End If
            isDateField = False
        Next
    End Function
    ''' <summary>
    ''' Repeats the scan over all worksheets until no sheet name equals the candidate. Because of
    ''' Option Compare Text, the comparison ignores case.
    ''' </summary>
    Public Shared Function ListOfSheetNames(ByVal NewSheetName As String) As String

        Dim book As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook

        ' Keep track of the the name already used and the prefix.
        Dim Prefix As Integer = 1
        Dim NameCount As Integer = 1
        NewSheetName = NewSheetName


        Do
            For Each sh In book.Worksheets
                If sh.name = NewSheetName Then

                    ' On a clash, a trailing digit is replaced by that digit plus one; otherwise
                    ' NameCount is appended. Example: with "Report" and "Report1" taken, "Report"
                    ' becomes "Report1", and the next pass gives "Report2". "Report9" becomes
                    ' "Report10", because 9 + 1 is appended whole.
                    Dim i As String = NewSheetName.Substring(NewSheetName.Length - 1)
                    If IsNumeric(i) Then
                        NewSheetName = NewSheetName.Substring(0, NewSheetName.Length - 1)
                        NewSheetName = NewSheetName & CInt(i) + 1
                    Else
                        NewSheetName = NewSheetName & NameCount.ToString
                    End If
                    NameCount = NameCount + 1
                    ' Restarts the scan from the first sheet, because the new name might clash
                    ' with a sheet already passed.
                    Continue Do
                End If
            Next
            Exit Do
        Loop
        Return NewSheetName

    End Function
    ''' <summary>
    ''' Uses the same renaming rules as ListOfSheetNames, but checks against gCFOrderFields.
    ''' Example: if "Amt" and "Amt1" are both listed, the loop returns "Amt2".
    ''' </summary>
    Public Shared Function CheckListOfFieldName(ByVal FieldName As String) As String

        Dim NameCount As Integer = 1
        Do
            For i = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields.Item(i).ToString = FieldName Then
                    Dim fldname As String = FieldName.Substring(FieldName.Length - 1)
                    If IsNumeric(fldname) Then
                        FieldName = FieldName.Substring(0, FieldName.Length - 1)
                        FieldName = FieldName & CInt(fldname) + 1
                    Else
                        FieldName = FieldName & NameCount.ToString
                    End If
                    NameCount = NameCount + 1
                    Continue Do
                End If
            Next
            Exit Do
        Loop
        Return FieldName
    End Function

    ''' <summary>
    ''' Any error is swallowed and the function returns 0. The border and double-buffer steps apply
    ''' only to a Form, but tab ordering is tried for any object passed in.
    ''' </summary>
    Public Shared Function Stylize(ByVal frm As Object)

        Try
            If TypeOf frm Is Form Then

                ' Late-bound assignment, so the BorderStyle member's underlying value is what gets
                ' stored in the form's border style.
                frm.formborderstyle = System.Windows.Forms.BorderStyle.FixedSingle
                Try
                    CType(frm, Control).SetDoubleBuffered()
                    frm.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

                Catch ex As Exception
                End Try
            End If
            'Add the tab control and tabindex
            'Tabindex list down to bottom first

            Dim direction As Boolean = True 'across

            Dim schema As TabOrderManager.TabScheme
            If direction Then
                schema = TabOrderManager.TabScheme.AcrossFirst
            Else
                schema = TabOrderManager.TabScheme.DownFirst
            End If

            ' create the TabOrderManager
            Dim t As New TabOrderManager(frm)

            ' set the tab order to  make the focus
            t.SetTabOrder(schema)

        Catch
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Returns "text", "Number", "Date", "Currency" or Nothing for SelCol, using column metadata
    ''' for the table in tabname. The connection goes to the fixed database in demo mode, and
    ''' otherwise to the workbook at s, read with its first row as headers.
    ''' </summary>
    Public Shared Function CompPriFlds(SelCol As String) As String
        Dim tmp_s_datatypes = New ArrayList
        Dim tmp_s_colnames = New ArrayList
        Dim searchedtype As String = Nothing
        Dim searchedColumn As String = Nothing
        Dim conn As Object

        If gREeCAATDemo Then
            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        conn.Open()
        Try

            Dim i As Integer
            ' Get the metadata for the table named in tabname
            Dim tbl As DataTable
            ' Both schema queries filter on the table name in the third restriction slot, so
            ' tblColumns lists only that table's columns.
            tbl = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim tblColumns As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

            Dim rowIndex As Integer


            For rowIndex = 0 To tblColumns.Rows.Count - 1
                ' i is never assigned, so every column is tested against the first row of the
                ' tables schema. If no table is found, no column is collected and the function
                ' returns Nothing.
                If tbl.Rows.Count > 0 AndAlso tbl.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Dim strType As Object = tblColumns.Rows(rowIndex)("DATA_TYPE")
                    ' The OLE DB type codes are grouped as follows: character codes map to text;
                    ' integer, float, decimal and boolean codes map to Number; date and timestamp
                    ' codes map to Date; currency maps to Currency. Code 131 appears in both the
                    ' Number and Date lists, and Number wins because it is tested first. Codes in
                    ' none of the lists are skipped.
                    Dim intMatch As Boolean = (strType = 130 OrElse strType = 201 OrElse strType = 129) OrElse strType = 202
                    If intMatch Then
                        tmp_s_colnames.Add(tblColumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                        tmp_s_datatypes.Add("text")
                    Else
                        intMatch = (strType = 3 OrElse strType = 4 OrElse strType = 2 OrElse strType = 14 OrElse strType = 5 OrElse strType = 131 OrElse strType = 16 OrElse strType = 21 OrElse strType = 19 OrElse strType = 18 OrElse strType = 17) OrElse strType = 20
                        If intMatch Then
                            tmp_s_colnames.Add(tblColumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                            tmp_s_datatypes.Add("Number")
                        Else
                            intMatch = (strType = 7 OrElse strType = 133 OrElse strType = 135) OrElse strType = 131
                            If intMatch Then
                                tmp_s_colnames.Add(tblColumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                tmp_s_datatypes.Add("Date")
                            Else
                                intMatch = strType = 6
                                If intMatch Then
                                    tmp_s_colnames.Add(tblColumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                    tmp_s_datatypes.Add("Currency")
                                End If
                            End If
                        End If
                    End If



                End If

            Next
        Finally
            ' Closes the connection even when the schema read fails. Open runs before the Try, so
            ' a failed Open never reaches this line.
            conn.Close()
        End Try
        For j = 0 To tmp_s_colnames.Count - 1

            ' Removes square brackets before the comparison. Under Option Compare Text, the
            ' comparison then ignores case, so "[amount]" matches a column named Amount.
            SelCol = SelCol.Replace("[", "")
            SelCol = SelCol.Replace("]", "")

            If tmp_s_colnames(j) = SelCol Then

                searchedColumn = tmp_s_colnames(j)
                searchedtype = tmp_s_datatypes(j)
                Exit For
            End If
        Next


        Return searchedtype
    End Function
    ''' <summary>
    ''' Maps 1 to 52 onto sheet column letters A to AZ. Any other number is returned as its own
    ''' digits, so 53 gives "53" and 0 gives "0".
    ''' </summary>
    Shared Function SortColumn(ByVal ColNum As Integer) As String
        If ColNum = 1 Then Return "A"
        If ColNum = 2 Then Return "B"
        If ColNum = 3 Then Return "C"
        If ColNum = 4 Then Return "D"
        If ColNum = 5 Then Return "E"
        If ColNum = 6 Then Return "F"
        If ColNum = 7 Then Return "G"
        If ColNum = 8 Then Return "H"
        If ColNum = 9 Then Return "I"
        If ColNum = 10 Then Return "J"
        If ColNum = 11 Then Return "K"
        If ColNum = 12 Then Return "L"
        If ColNum = 13 Then Return "M"
        If ColNum = 14 Then Return "N"
        If ColNum = 15 Then Return "O"
        If ColNum = 16 Then Return "P"
        If ColNum = 17 Then Return "Q"
        If ColNum = 18 Then Return "R"
        If ColNum = 19 Then Return "S"
        If ColNum = 20 Then Return "T"
        If ColNum = 21 Then Return "U"
        If ColNum = 22 Then Return "V"
        If ColNum = 23 Then Return "W"
        If ColNum = 24 Then Return "X"
        If ColNum = 25 Then Return "Y"
        If ColNum = 26 Then Return "Z"
        If ColNum = 27 Then Return "AA"
        If ColNum = 28 Then Return "AB"
        If ColNum = 29 Then Return "AC"
        If ColNum = 30 Then Return "AD"
        If ColNum = 31 Then Return "AE"
        If ColNum = 32 Then Return "AF"
        If ColNum = 33 Then Return "AG"
        If ColNum = 34 Then Return "AH"
        If ColNum = 35 Then Return "AI"
        If ColNum = 36 Then Return "AJ"
        If ColNum = 37 Then Return "AK"
        If ColNum = 38 Then Return "AL"
        If ColNum = 39 Then Return "AM"
        If ColNum = 40 Then Return "AN"
        If ColNum = 41 Then Return "AO"
        If ColNum = 42 Then Return "AP"
        If ColNum = 43 Then Return "AQ"
        If ColNum = 44 Then Return "AR"
        If ColNum = 45 Then Return "AS"
        If ColNum = 46 Then Return "AT"
        If ColNum = 47 Then Return "AU"
        If ColNum = 48 Then Return "AV"
        If ColNum = 49 Then Return "AW"
        If ColNum = 50 Then Return "AX"
        If ColNum = 51 Then Return "AY"
        If ColNum = 52 Then Return "AZ"

        Return ColNum
    End Function
    ''' <summary>
    ''' EndPrb runs before the progress window shows its label. If either call throws, the error is
    ''' swallowed and no message appears. Each Prog_ routine below follows this same pattern.
    ''' </summary>
    Public Shared Sub Prog_Full()
        Try

            EndPrb()

            ' The doubled quotes put literal quote marks around the result name, so the label
            ' reads: Loading Results..."Fully Matched".
            WINCER_PF.processThread.Show("Loading Results...""Fully Matched""")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_Primary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""Records in Primary Not in Secondary""")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Prog_Secondary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""Records in Secondary Not in Primary""")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_Avl_Primary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""All Records In Primary""")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_Avl_Secondary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""All Records In Secondary""")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Embeds the name held in GSTR2_PrimaryFile in the label, so the shown text depends on that
    ''' shared value being set before the call.
    ''' </summary>
    Public Shared Sub Prog_Part_Primary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""Partial In " & GSTR2_PrimaryFile & """")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as Prog_Part_Primary, but the label uses GSTR2_SecondaryFile.
    ''' </summary>
    Public Shared Sub Prog_Part_Secondary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""Partial In " & GSTR2_SecondaryFile & """")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_ColWise()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...Column-Wise Matching")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a "GSTIN Null In" label around the primary file name, using the same quoting as the
    ''' partial-match labels.
    ''' </summary>
    Public Shared Sub Prog_Null_Primary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""GSTIN Null In " & GSTR2_PrimaryFile & """")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_Null_Secondary()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...""GSTIN Null In " & GSTR2_SecondaryFile & """")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Unlike the quoted result names above, this label has no added quote marks.
    ''' </summary>
    Public Shared Sub Prog_PartialMatching()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...Partial Matching")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Labels the three-condition column-wise result. The two-condition routine below differs only
    ''' in its label text.
    ''' </summary>
    Public Shared Sub Prog_ColWise_3Cond()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...With 3 Conditions")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Prog_ColWise_2Cond()
        Try

            EndPrb()

            WINCER_PF.processThread.Show("Loading Results...With 2 Conditions")
        Catch ex As Exception

        End Try
    End Sub
End Class
