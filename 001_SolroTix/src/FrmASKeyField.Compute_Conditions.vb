' Builds arithmetic compute expressions from the fields checked in lstAccuSelFlds and keeps the
' radio-button groups of the form in step. The user picks a first operand in ListBox1, appends an
' operator from Cbo_ComputeCond and a second operand from ListBox2, all accumulating in
' Txt_SelectedComputeCond. Btn_Add then stores the finished expression twice, trimmed in
' lstDifferenceFlds and space-free in brackets in Ary_Compute_Result, and refills both operand
' lists for the next expression. CompPriFlds reads the type of one column from the Excel sheet
' through the ACE OLE DB schema, and Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends every text, numeric, date or currency column of sheet tabname to PriColName and
    ''' PriColType without clearing them first, then returns the type of the first entry whose name
    ''' matches SelCol. A column of any other type is not added, so asking for it returns Nothing.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim Cname As String = Nothing
        Dim Ctyp As String = Nothing
        Dim tblFileName As String
        tblFileName = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        Dim cnStudy As OleDbConnection = New OleDbConnection(tblFileName)
        cnStudy.Open()
        Dim i As Integer

        ' Both schema queries use tabname as the restriction; i is never assigned, so only the
        ' first row of dt decides whether columns are read.
        Dim dt As DataTable = cnStudy.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tabname, Nothing})
        Dim dtCol As DataTable = cnStudy.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For k = 0 To dtCol.Rows.Count - 1
            If dt.Rows.Count > 0 AndAlso dt.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then

                Dim iType As Object = dtCol.Rows(k)("DATA_TYPE")

                ' Each branch adds a name and its type word together, so PriColName and PriColType
                ' stay the same length and share indexes.
                If iType = OleDb.OleDbType.WChar Or iType = OleDb.OleDbType.LongVarChar Or iType = OleDb.OleDbType.Char Or iType = OleDb.OleDbType.VarWChar Then
                    'WChar, LongVarChar, Char, VarWChar

                    PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                ElseIf iType = OleDb.OleDbType.Integer Or iType = OleDb.OleDbType.Single Or iType = OleDb.OleDbType.SmallInt Or iType = OleDb.OleDbType.Decimal Or iType = OleDb.OleDbType.Double Or iType = OleDb.OleDbType.Numeric Or iType = OleDb.OleDbType.TinyInt Or iType = OleDb.OleDbType.UnsignedBigInt Or iType = OleDb.OleDbType.UnsignedInt Or iType = OleDb.OleDbType.UnsignedSmallInt Or iType = OleDb.OleDbType.UnsignedTinyInt Or iType = OleDb.OleDbType.BigInt Then
                    'Integer, Single, SmallInt, Decimal, Double, Numeric, TinyInt, UnsignedBigInt, UnsignedInt, UnsignedSmallInt, UnsignedTinyInt, BigInt
                    PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    PriColType.Add("Number")
                ElseIf iType = OleDb.OleDbType.Date Or iType = OleDb.OleDbType.DBDate Or iType = OleDb.OleDbType.DBTimeStamp Or iType = OleDb.OleDbType.Numeric Then
                    'Date, DBDate, DBTimeStamp
                    PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    PriColType.Add("Date")
                ElseIf iType = OleDb.OleDbType.Currency Then 'Currency
                    PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If
            End If
        Next
        ' Because the comparison is case-insensitive, SelCol "amount" matches a column "Amount";
        ' with entries left by earlier calls the earliest match wins.
        For j = 0 To PriColName.Count - 1
            If PriColName(j) = SelCol Then
                Cname = PriColName(j)
                Ctyp = PriColType(j)
                Exit For
            End If
        Next
        cnStudy.Close()
        Return Ctyp

    End Function

    ''' <summary>
    ''' Returns the canonical spelling of a known type word and any other input unchanged; under
    ''' Option Compare Text, "NUMBER" returns "Number".
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                TyrpReturn = "Number"
            Case "Currency"
                TyrpReturn = "Currency"
            Case "text"
                TyrpReturn = "text"
            Case "Date"
                TyrpReturn = "Date"
            Case Else
                TyrpReturn = ttypeName
        End Select
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            ' Replaces the whole expression with the chosen field, so picking a first operand
            ' starts a new expression; the empty Catch absorbs a Nothing selection after the list
            ' is cleared.
            Txt_SelectedComputeCond.Text = ListBox1.SelectedItem.ToString
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try
            ' Resetting SelectedIndex to 0 elsewhere also raises this handler, and an empty entry
            ' returns here before anything is appended.
            If Cbo_ComputeCond.SelectedItem = "" Then
                Exit Sub
            End If
            ' Appends the operator after a space, so "Sales" becomes "Sales -".
            Txt_SelectedComputeCond.Text = CType(CType(CType(CType(Txt_SelectedComputeCond.Text, String) + " ", String) & Cbo_ComputeCond.SelectedItem, String), String)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ' The second operand is only accepted once the text holds at least one of + - * /, so
            ' an operator must be chosen before it.
            If (Txt_SelectedComputeCond.Text.Contains("+")) Or (Txt_SelectedComputeCond.Text.Contains("-")) Or (Txt_SelectedComputeCond.Text.Contains("*")) Or (Txt_SelectedComputeCond.Text.Contains("/")) Then

            Else
                MessageBox.Show("Please select atleast one arithmetic operator.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Completes the expression with a space, as "Sales - Cost".
            Txt_SelectedComputeCond.Text = CType(CType(Txt_SelectedComputeCond.Text, String) + " " & ListBox2.SelectedItem.ToString, String)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try
            If Txt_SelectedComputeCond.Text = "" Then
                MessageBox.Show("Please enter/select compute condition.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim DiffFldsIndx As Integer
            For DiffFldsIndx = 0 To lstDifferenceFlds.Items.Count - 1
                ' The untrimmed text is compared with stored entries, case-insensitively under
                ' Option Compare Text.
                If lstDifferenceFlds.Items(DiffFldsIndx).ToString = Txt_SelectedComputeCond.Text Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    ' Setting DialogResult to None keeps the form open when this button would
                    ' otherwise close it.
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next
            Dim Updated_Str_Ucase As String = Txt_SelectedComputeCond.Text
            Updated_Str_Ucase = Updated_Str_Ucase.TrimStart(" ")
            Updated_Str_Ucase = Updated_Str_Ucase.TrimEnd(" ")
            ' Each successful add grows lstDifferenceFlds and Ary_Compute_Result by one entry, so
            ' both lists stay at matching positions.
            lstDifferenceFlds.Items.Add(Updated_Str_Ucase)
            Dim clpbd_tempStr As String
            clpbd_tempStr = CType(Updated_Str_Ucase, String)
            Try
                clpbd_tempStr = CType(clpbd_tempStr.Replace(" ", ""), String)
            Catch ex As Exception

            End Try
            ' Strips every space and adds brackets, so "Sales - Cost" is stored as "[Sales-Cost]".
            Ary_Compute_Result.Add("[" & clpbd_tempStr & "]")

        Catch ex As Exception

        End Try
        ' This reset runs after a successful add and after any swallowed exception, but not after
        ' the empty or duplicate checks return early.
        Txt_SelectedComputeCond.Text = ""
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Cbo_ComputeCond.SelectedIndex = 0

        ' Refills both operand lists with the plain checked field names, as the default compute
        ' mode does.
        For i = 0 To lstAccuSelFlds.CheckedItems.Count - 1
            ListBox1.Items.Add(lstAccuSelFlds.CheckedItems(i).ToString)
            ListBox2.Items.Add(lstAccuSelFlds.CheckedItems(i).ToString)
        Next
    End Sub

    Private Sub Rb_Select_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Select.CheckedChanged
        ' The two groups are shown in turn, so exactly one of Grp_Default and Grp_FrmEntered is
        ' visible after this runs.
        If Rb_Select.Checked = True Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        Else
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        End If
    End Sub

    Private Sub Rb_Enter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Enter.CheckedChanged
        If Rb_Enter.Checked = True Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
            ' The From and To labels and the second text box appear only when Chk_Between is
            ' checked, giving a range entry.
            If Chk_Between.Checked = True Then
                Lbl_From.Visible = True
                Lbl_To.Visible = True
                Txt_EnteredTo.Visible = True
            Else
                Lbl_From.Visible = False
                Lbl_To.Visible = False
                Txt_EnteredTo.Visible = False
            End If
        Else
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        End If
    End Sub

    Private Sub Rb_ComputeDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ComputeDefault.CheckedChanged
        If Rb_ComputeDefault.Checked = True Then
            Try
                ListBox1.Items.Clear()
                ListBox2.Items.Clear()
                Cbo_ComputeCond.SelectedIndex = 0

                ' Both lists receive the same plain checked field names, one entry per field.
                For i = 0 To lstAccuSelFlds.CheckedItems.Count - 1
                    ListBox1.Items.Add(lstAccuSelFlds.CheckedItems(i).ToString)
                    ListBox2.Items.Add(lstAccuSelFlds.CheckedItems(i).ToString)
                Next
            Catch ex As Exception

            End Try
            ' Checks Rb_Comp_Default so that radio button stays in step with this default mode.
            Rb_Comp_Default.Checked = True
        End If
    End Sub

    Private Sub Rb_ComputeFromResult_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ComputeFromResult.CheckedChanged
        If Rb_ComputeFromResult.Checked = True Then
            Try
                ListBox1.Items.Clear()
                ListBox2.Items.Clear()
                Cbo_ComputeCond.SelectedIndex = 0

                For i = 0 To lstAccuSelFlds.CheckedItems.Count - 1
                    ' Each checked field yields two operands in each list; a field "Amount" gives
                    ' "Count_Amount" and "Total_Amount".
                    ListBox1.Items.Add("Count_" & lstAccuSelFlds.CheckedItems(i).ToString)
                    ListBox1.Items.Add("Total_" & lstAccuSelFlds.CheckedItems(i).ToString)
                    ListBox2.Items.Add("Count_" & lstAccuSelFlds.CheckedItems(i).ToString)
                    ListBox2.Items.Add("Total_" & lstAccuSelFlds.CheckedItems(i).ToString)
                Next
            Catch ex As Exception

            End Try
            ' Checks Rb_Comp_FromResults so that radio button follows this from-results mode.
            Rb_Comp_FromResults.Checked = True
        End If
    End Sub


End Class
