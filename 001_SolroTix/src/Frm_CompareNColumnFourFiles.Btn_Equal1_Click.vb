' Checks the secondary, third and fourth worksheets for duplicate rows on their selected fields.
' When the user agrees, it writes a de-duplicated copy of that sheet and stops so the copy can be
' chosen; otherwise it builds a four-way key condition. The removal path queries the workbook
' named by s through the ACE OLE DB provider, passes the grouped rows to FrmNavigate through cDs,
' GFName and ShtName, and saves the active workbook. Once every check passes, the key field chosen
' in each of the four lists is typed, and a join condition over the aliases pf, sf, tf and ff
' replaces the contents of Lst_Condition. Option Compare Text makes every string comparison here
' case-insensitive, including type names, column names and condition text.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports ExcelAPP = Microsoft.Office.Interop.Excel

Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the three duplicate checks in order and stops at the first sheet the user chooses to
    ''' de-duplicate, so the button must be pressed again after each removal to reach the later
    ''' checks and the key comparison.
    ''' </summary>
    Private Sub Btn_Equal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Equal1.Click
        ' Each of these holds the type name found for one list's selected key field, or Nothing
        ' when no type was found for it.
        Dim PkTyp As Object
        Dim SndTyp As Object
        Dim Thdtyp As Object
        Dim Thd1Typ As Object


        Try
            Try
                FillStatistics()
                ' The test reads Validation and Validation2 right after FillStatistics runs. With
                ' Validation2 = 11 and Validation = 10 the empty branch is taken and the check
                ' passes, while Validation = 8 leads to the prompt.
                If Validation = Validation2 - 1 Then


                Else


                    Dim result As Object
                    ' With YesNo buttons the answer is either Yes or No, so one of the two
                    ' branches below always ends the click.
                    result = MessageBox.Show("Selected secondary file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        RemoveDup_ValidationSec = "True"
                        Dim SQLProcess As String = Nothing
                        Dim ACMD As New OleDbCommand
                        Dim Tbl As New DataTable
                        Dim ds As New DataSet
                        Dim FldList As String = Nothing
                        ' Each field name is wrapped in brackets so the provider accepts names
                        ' with spaces. With an empty field list FldList stays Nothing, TrimEnd
                        ' throws, and the enclosing handler shows the error and ends the click.
                        For I As Integer = 0 To ArySecondaryFldList.Count - 1
                            FldList = FldList & "[" & ArySecondaryFldList(I).ToString & "],"
                        Next
                        ' Drops the trailing comma from the joined list. For example, "[Id],[Code],"
                        ' becomes "[Id],[Code]".
                        FldList = FldList.TrimEnd(",")
                        ' HDR=YES makes the provider read the sheet's first row as column names,
                        ' which is what lets the bracketed header text in the query match.
                        Dim conn5 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Try
                            conn5.Open()
                            Tbl.Rows.Clear()
                            Tbl.Columns.Clear()
                            ' Grouping by every selected field returns one row per distinct
                            ' combination, so rows (A,1), (A,1) and (B,2) become (A,1) and (B,2),
                            ' and only the selected fields remain. The "$" suffix addresses the
                            ' worksheet as a table.
                            SQLProcess = "Select " & FldList & " FROM [" & Cbo_SecSht.SelectedItem.ToString & "$]" & " Group By " & FldList & ""

                            ACMD = New OleDbCommand(SQLProcess, conn5)

                            Dim ADap As New OleDbDataAdapter(ACMD)

                            ADap.Fill(Tbl)
                            ACMD.Cancel()
                            ' The grouped table goes into the form-level cDs, and GFName gets a
                            ' label for this sheet, before FrmNavigate's LoadClassify and
                            ' ExportToExcel run.
                            cDs.Tables.Add(Tbl)
                            GFName = "CompareNColumn_Multiple_Sec"

                            Dim F As New FrmNavigate


                            STartProgressBar()

                            Dim FN As FrmNavigate = F


                            ' Only the first table in cDs is tested. An empty result ends the
                            ' click with a message, and the Finally below still disposes the
                            ' connection.
                            If cDs.Tables(0).Rows.Count = 0 Then

                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub

                            End If
                            ' Excel alerts and screen updates are switched off before the export.
                            ' ShtName becomes the source sheet name plus "_Unique", so "Sales"
                            ' gives "Sales_Unique".
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ShtName = Cbo_SecSht.SelectedItem.ToString & "_Unique"

                            F.LoadClassify()
                            F.ExportToExcel()

                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                            ' Appending "" turns a Nothing name into an empty string before it is
                            ' added. Selecting the new name afterwards means the next click reads
                            ' the de-duplicated sheet.
                            Cbo_SecSht.Items.Add(CompareNColumn_Sts & "")
                            EndProgressBar()
                            MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_Sts & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Cbo_SecSht.SelectedItem = CompareNColumn_Sts

                            ' Leaving here skips the remaining checks and the key comparison. The
                            ' Finally disposes conn5 on this exit and on every other exit from the
                            ' Try.
                            Exit Sub
                        Finally
                            If conn5 IsNot Nothing Then
                                conn5.Dispose()
                            End If
                        End Try

                    ElseIf result = DialogResult.No Then
                        ' A No answer records the refusal and ends the click without building any
                        ' condition.
                        RemoveDup_ValidationSec = "False"
                        EndProgressBar()

                        Exit Sub

                    End If

                End If


                FillStatistics1()
                ' The same pattern applies to the third sheet: Validation1 is compared with
                ' Validation3 minus one, and AryThirdFldList and Cbo_3WaySht supply the fields and
                ' sheet. The new sheet name is read from CompareNColumn_SecSheetName.
                If Validation1 = Validation3 - 1 Then


                Else


                    Dim result As Object
                    result = MessageBox.Show("Selected third file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        RemoveDup_ValidationThd = "True"
                        Dim SQLProcess As String = Nothing
                        Dim ACMD As New OleDbCommand
                        Dim Tbl As New DataTable
                        Dim ds As New DataSet
                        Dim FldList As String = Nothing
                        For i As Integer = 0 To AryThirdFldList.Count - 1
                            FldList = FldList & "[" & AryThirdFldList(i).ToString & "],"
                        Next
                        FldList = FldList.TrimEnd(",")
                        Dim conn5 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Try
                            conn5.Open()
                            Tbl.Rows.Clear()
                            Tbl.Columns.Clear()
                            SQLProcess = "Select " & FldList & " FROM [" & Cbo_3WaySht.SelectedItem.ToString & "$]" & " Group By " & FldList & ""

                            ACMD = New OleDbCommand(SQLProcess, conn5)

                            Dim ADap As New OleDbDataAdapter(ACMD)

                            ADap.Fill(Tbl)
                            ACMD.Cancel()
                            cDs.Tables.Add(Tbl)
                            GFName = "CompareNColumn_Multiple_Thd"

                            Dim F As New FrmNavigate


                            STartProgressBar()

                            Dim FN As FrmNavigate = F


                            If cDs.Tables(0).Rows.Count = 0 Then

                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub

                            End If
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ShtName = Cbo_3WaySht.SelectedItem.ToString & "_Unique"

                            F.LoadClassify()
                            F.ExportToExcel()

                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                            Cbo_3WaySht.Items.Add(CompareNColumn_SecSheetName & "")
                            EndProgressBar()
                            MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_SecSheetName & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Cbo_3WaySht.SelectedItem = CompareNColumn_SecSheetName

                            Exit Sub
                        Finally
                            If conn5 IsNot Nothing Then
                                conn5.Dispose()
                            End If
                        End Try

                    ElseIf result = DialogResult.No Then
                        RemoveDup_ValidationThd = "False"
                        EndProgressBar()

                        Exit Sub

                    End If

                End If

                FillStatistics2()
                ' The fourth sheet follows the same pattern with Valid1 against Validation4 minus
                ' one, AryFourthFldList and Cbo_4thSht. Its answer is recorded in
                ' RemoveDup_ValidationThd, the same flag the third check sets.
                If Valid1 = Validation4 - 1 Then


                Else


                    Dim result As Object
                    result = MessageBox.Show("Selected third file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result = DialogResult.Yes Then
                        RemoveDup_ValidationThd = "True"
                        Dim SQLProcess As String = Nothing
                        Dim ACMD As New OleDbCommand
                        Dim Tbl As New DataTable
                        Dim ds As New DataSet
                        Dim FldList As String = Nothing
                        For i As Integer = 0 To AryFourthFldList.Count - 1
                            FldList = FldList & "[" & AryFourthFldList(i).ToString & "],"
                        Next
                        FldList = FldList.TrimEnd(",")
                        Dim conn5 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Try
                            conn5.Open()
                            Tbl.Rows.Clear()
                            Tbl.Columns.Clear()
                            SQLProcess = "Select " & FldList & " FROM [" & Cbo_4thSht.SelectedItem.ToString & "$]" & " Group By " & FldList & ""

                            ACMD = New OleDbCommand(SQLProcess, conn5)

                            Dim ADap As New OleDbDataAdapter(ACMD)

                            ADap.Fill(Tbl)
                            ACMD.Cancel()
                            cDs.Tables.Add(Tbl)
                            GFName = "CompareNColumn_Multiple_Fourth"

                            Dim F As New FrmNavigate


                            STartProgressBar()

                            Dim FN As FrmNavigate = F


                            If cDs.Tables(0).Rows.Count = 0 Then

                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub

                            End If
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ShtName = Cbo_4thSht.SelectedItem.ToString & "_Unique"

                            F.LoadClassify()
                            F.ExportToExcel()

                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                            Cbo_4thSht.Items.Add(CompareNColumn_ThdSheetName & "")
                            EndProgressBar()
                            MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_ThdSheetName & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Cbo_4thSht.SelectedItem = CompareNColumn_ThdSheetName

                            Exit Sub
                        Finally
                            If conn5 IsNot Nothing Then
                                conn5.Dispose()
                            End If
                        End Try

                    ElseIf result = DialogResult.No Then
                        RemoveDup_ValidationThd = "False"
                        EndProgressBar()

                        Exit Sub

                    End If

                End If
            Catch ex As Exception
                ' The user sees the exception's own message text, and the click ends without
                ' touching Lst_Condition or ArySample.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Catch ex As Exception

        End Try
        ' Any exception in the duplicate checks ends the click before the type comparison.
        PkTyp = RelPriFlds(Lst_PriFld.SelectedItem)
        SndTyp = RelSecFlds(Lst_SecFld.SelectedItem)
        Thdtyp = Rel3WayFlds(Lst_3WayFld.SelectedItem)
        Thd1Typ = Rel4thFlds(Lst_4thWayFld.SelectedItem)

        ' TyrpReturn returns its input unchanged except that, under Option Compare Text, the four
        ' listed names come back in one fixed spelling, so "TEXT" and "text" compare equal below.
        PkTyp = TyrpReturn(PkTyp)
        SndTyp = TyrpReturn(SndTyp)
        Thdtyp = TyrpReturn(Thdtyp)
        Thd1Typ = TyrpReturn(Thd1Typ)
        ' Every selected primary field, not only SelectedItem, is appended to ArySample. This
        ' happens on each click that reaches this point, even when the condition already exists.
        For Each iitm As Object In Lst_PriFld.SelectedItems
            ArySample.Add(iitm)
        Next
        ' The condition is added only when all four key types are equal.
        If PkTyp = SndTyp AndAlso PkTyp = Thdtyp AndAlso PkTyp = Thd1Typ Then
            ' For keys Id, Code, Ref and Key this gives "pf.[Id] = sf.[Code] AND pf.[Id] =
            ' tf.[Ref] AND pf.[Id] = ff.[Key]".
            AItem = "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "]" & " AND " & "pf.[" & Lst_PriFld.SelectedItem & "] = " & "tf.[" & Lst_3WayFld.SelectedItem & "] AND " & "pf.[" & Lst_PriFld.SelectedItem & "] = " & "ff.[" & Lst_4thWayFld.SelectedItem & "]"
            ' If the same text is already listed, the click ends and the list is left as it is. A
            ' comparison that throws is ignored, and the scan moves on to the next item.
            For I As Integer = 0 To Lst_Condition.Items.Count - 1
                Try
                    If AItem = Lst_Condition.Items.Item(I) Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            Next
            ' Clearing before adding keeps Lst_Condition to at most one condition, so a new key
            ' choice replaces the previous one.
            Lst_Condition.Items.Clear()
            Lst_Condition.Items.Add(AItem)
        Else
            ' This branch runs when any one of the four type names differs from the primary key's
            ' type.
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = ExcelAPP.XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps a modally shown form from closing on this click.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' Select Case follows Option Compare Text, so a differently cased "TEXT" matches the "text"
    ''' case. Any other value, including Nothing, is returned as it came in.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName

        End Select
    End Function

    ''' <summary>
    ''' Reads column schema from the workbook named by s and types each sheet column as text,
    ''' Number, Date or Currency. It returns the type of SelCol, or Nothing when the column is not
    ''' found or any step throws.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim RelPriType As String = Nothing
        Dim RelPrifld As String = Nothing
        Dim conn1 As OleDb.OleDbConnection = Nothing
        Try
            Dim Declarations As Object
            Dim DeclarationstDs As Object
            conn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Dim i As Integer


            conn1.Open()
            Dim PKDs As DataTable
            Dim PKCdt As DataTable
            ' The tables schema is fetched without filters, while the columns schema is restricted
            ' to the table named by tabname through the third restriction, TABLE_NAME.
            PKDs = conn1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            PKCdt = conn1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, _
                     tabname, Nothing})
            Dim FrmJ As New FrmJoinFiles()

            ' For each column, a linear scan finds its table row. When no table matches, i ends
            ' equal to the row count, which the next test guards against, and only rows whose
            ' TABLE_TYPE is "TABLE" are typed.
            For col As Integer = 0 To PKCdt.Rows.Count - 1
                For i = 0 To PKDs.Rows.Count - 1
                    If PKDs.Rows(i)("TABLE_NAME").ToString = PKCdt.Rows(col)("TABLE_NAME").ToString Then Exit For
                Next
                If i < PKDs.Rows.Count AndAlso PKDs.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Declarations = PKCdt.Rows(col)("DATA_TYPE")

                    ' Codes are tested in ElseIf order, so 131, which appears in both the Number
                    ' and the Date lists, is always typed Number. A code in none of the lists adds
                    ' no entry, so that column later yields Nothing.
                    If Declarations = 130 Or Declarations = 201 Or Declarations = 129 Or Declarations = 202 Then
                        ' Each name is added together with its type, so PriRelName and PriRelType
                        ' keep the same index for each column.
                        PriRelName.Add(PKCdt.Rows(col)("COLUMN_NAME").ToString)
                        PriRelType.Add("text")
                    ElseIf Declarations = 3 Or Declarations = 4 Or Declarations = 2 Or Declarations = 14 Or Declarations = 5 Or Declarations = 131 Or Declarations = 16 Or Declarations = 21 Or Declarations = 19 Or Declarations = 18 Or Declarations = 17 Or Declarations = 20 Then
                        PriRelName.Add(PKCdt.Rows(col)("COLUMN_NAME").ToString)
                        PriRelType.Add("Number")
                    ElseIf Declarations = 7 Or Declarations = 133 Or Declarations = 135 Or Declarations = 131 Then
                        PriRelName.Add(PKCdt.Rows(col)("COLUMN_NAME").ToString)
                        PriRelType.Add("Date")

                    ElseIf Declarations = 6 Then
                        PriRelName.Add(PKCdt.Rows(col)("COLUMN_NAME").ToString)
                        PriRelType.Add("Currency")
                    End If


                End If

            Next
            ' The first name matching SelCol wins, compared case-insensitively. The two lists are
            ' not cleared here, so entries added by earlier calls are searched too, ahead of the
            ' newer ones.
            For idx As Object = 0 To PriRelName.Count - 1
                If PriRelName(idx) = SelCol Then
                    RelPrifld = PriRelName(idx)

                    RelPriType = PriRelType(idx)
                    Exit For
                End If
            Next
            conn1.Close()
        Catch ex As Exception

        Finally
            If conn1 IsNot Nothing Then
                conn1.Dispose()
            End If
        End Try
        ' RelPriType stays Nothing when no name matched or an exception was swallowed above.
        Return RelPriType
    End Function


End Class
