Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    Private Function CompSecFlds(ByVal SelCol As String) As String
        Dim RetPriColName As String = Nothing
        Dim RetPriColType As String = Nothing
        Dim oleDbcon As OleDbConnection
        oleDbcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        oleDbcon.Open()
        Try

        Dim tbls As DataTable = oleDbcon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim cols As DataTable = oleDbcon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
        Dim tt As Boolean
        For col = 0 To cols.Rows.Count - 1
            If tbls.Select("TABLE_NAME = '" & cols.Rows(col)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim col2 = cols.Rows(col).Item("DATA_TYPE")
                tt = col2 = 130 Or col2 = 201 Or col2 = 129 Or col2 = 202
                If tt Then
                    SecColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                    SecColType.Add("text")
                Else

                    tt = col2 = 3 Or col2 = 4 Or col2 = 2 Or col2 = 14 Or col2 = 5 Or col2 = 131 Or col2 = 16 Or col2 = 21 Or col2 = 19 Or col2 = 18 Or col2 = 17 Or col2 = 20
                    If tt Then
                        SecColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                        SecColType.Add("Number")
                    Else
                        tt = col2 = 7 Or col2 = 133 Or col2 = 135 Or col2 = 131
                        If tt Then
                            SecColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                            SecColType.Add("Date")
                        Else
                            tt = col2 = 6
                            If tt Then
                                SecColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                                SecColType.Add("Currency")
                            End If
                        End If

                    End If
                End If
            End If
        Next
        For i = 0 To SecColName.Count - 1
            If SecColName(i) = SelCol Then
                RetPriColName = SecColName(i)
                RetPriColType = SecColType(i)
                Exit For
            End If
        Next
        Return RetPriColType
        Finally
            oleDbcon.Close()
        End Try
    End Function
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim RetPriColName As String = Nothing
        Dim RetPriColType As String = Nothing
        Dim oleDbcon As OleDbConnection
        oleDbcon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        oleDbcon.Open()
        Try

        Dim tbls As DataTable = oleDbcon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim cols As DataTable = oleDbcon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        Dim tt As Boolean
        For col = 0 To cols.Rows.Count - 1
            If tbls.Select("TABLE_NAME = '" & cols.Rows(col)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim col2 = cols.Rows(col).Item("DATA_TYPE")
                tt = col2 = 130 Or col2 = 201 Or col2 = 129 Or col2 = 202
                If tt Then
                    PriColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                Else

                    tt = col2 = 3 Or col2 = 4 Or col2 = 2 Or col2 = 14 Or col2 = 5 Or col2 = 131 Or col2 = 16 Or col2 = 21 Or col2 = 19 Or col2 = 18 Or col2 = 17 Or col2 = 20
                    If tt Then
                        PriColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Else
                        tt = col2 = 7 Or col2 = 133 Or col2 = 135 Or col2 = 131
                        If tt Then
                            PriColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                            PriColType.Add("Date")
                        Else

                            tt = col2 = 6
                            If tt Then
                                PriColName.Add(cols.Rows(col).Item("COLUMN_NAME").ToString)
                                PriColType.Add("Currency")
                            End If
                        End If

                    End If
                End If
            End If
        Next
        For i = 0 To PriColName.Count - 1

            If PriColName(i) = SelCol Then
                RetPriColName = PriColName(i)
                RetPriColType = PriColType(i)
                Exit For
            End If
        Next
        Return RetPriColType
        Finally
            oleDbcon.Close()
        End Try
    End Function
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

    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged
        If lstAuthNumPriFlds.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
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
        End If
        Dim FldSelList As String = ""
        Dim SecFldSel As String = lstAuthSecNumFlds.SelectedItem.ToString
        Dim SelCount As Integer = lvSelFlds.CheckedItems.Count - 1
        For i = 0 To SelCount
            FldSelList = FldSelList & lvSelFlds.CheckedItems(i).ToString & ","
        Next
        FldSelList = FldSelList.TrimEnd(",")
        If Me.Rb_Comp_Default.Checked = True Then
            Exit Sub
        End If
        If lstAuthSecNumFlds.SelectedItem.ToString.Contains("SumOf") Then
        Else
            ' A term left by an earlier selection from this list is taken out first.
            For Each PrevItem As Object In lstAuthSecNumFlds.Items
                DisplayFlds = Replace(DisplayFlds, "Sum(" & PrevItem.ToString & ") As " & PrevItem.ToString & ",", "")
            Next
            DisplayFlds = DisplayFlds & "Sum(" & lstAuthSecNumFlds.SelectedItem.ToString & ") As " & lstAuthSecNumFlds.SelectedItem.ToString & ","
            DisplayGrpFlds = FldSelList

        End If
    End Sub

    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboInteger.SelectedIndexChanged
        Dim Fld_Str = Nothing
        If lstAuthNumPriFlds.SelectedItem = lstAuthSecNumFlds.SelectedItem Then
            MessageBox.Show("Selected fields are same. Please compare different fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        lstAuthMatchingNumFlds.Items.Clear()
        If Me.Rb_Select.Checked = True Then
            If lstAuthSecNumFlds.SelectedItem Is Nothing Then
                MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Dim PrCName As String = lstAuthNumPriFlds.SelectedItem.ToString
            If PrCName.Contains("[") Then
                Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            Else
                Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"

                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            End If
            lstAuthMatchingNumFlds.Items.Add(Fld_Str)
        ElseIf Me.Rb_Enter.Checked = True Then
            Dim PrCName As String = lstAuthNumPriFlds.SelectedItem.ToString
            If PrCName.Contains("[") Then
                If Me.CboInteger.SelectedItem.ToString = "Between" Then

                    Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
                Else
                    Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""

                End If
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            Else
                If Me.CboInteger.SelectedItem.ToString = "Between" Then
                    Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
                Else

                    Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " " & Txt_Entered.Text & ""
                End If
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            End If
            lstAuthMatchingNumFlds.Items.Add(Fld_Str)
        End If
    End Sub

    Private Sub btnNumRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumRemove.Click
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim IND_SEL As Integer = lstAuthMatchingNumFlds.SelectedIndex
        lstAuthMatchingNumFlds.Items.RemoveAt(IND_SEL)
    End Sub

    Private Sub Rb_Comp_FromResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i = 0 To lvSelFlds.CheckedItems.Count - 1
            lstAuthSecNumFlds.Items.Add(lvSelFlds.CheckedItems(i).ToString)
        Next
        For i = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(i).ToString)
        Next
    End Sub

    Private Sub lstAuthNumPriFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthNumPriFlds.SelectedIndexChanged
    End Sub

    Private Sub Rb_Comp_Default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Comp_Default.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        For i = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) Then
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
            End If
        Next
    End Sub


End Class
