' Collects worksheet names typed into up to eight text boxes, plus the columns checked in eight
' matching checked lists, and stores them in Split_ByColumn variables declared outside this class.
' On load, the lists are filled from the header row of the sheet named by gReSecFld, leaving out
' any name found in gReFirstFld. Load_Split_ByUniqueColumns can instead refill them from the
' gCFNum, gCFMoney, gCFDate and gCFStr collections. Btn_Ok_Click clears those variables, then
' calls Load_UniqueColumns between one and eight times, as set by Split_ByColumn_No_WS, revealing
' further group boxes between calls. Errors are swallowed throughout, and the form closes after OK
' or Cancel.
Option Compare Text
Public Class Frm_Split_ByUniqueColumns

    ''' <summary>
    ''' Clearing all eight lists first stops a reload from duplicating entries. All eight lists then
    ''' get identical contents, so each group chooses from the same set of columns.
    ''' </summary>
    Private Sub Frm_Split_ByUniqueColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CboField1.Items.Clear()
        CboField2.Items.Clear()
        CboField3.Items.Clear()
        CboField4.Items.Clear()
        CboField5.Items.Clear()
        CboField6.Items.Clear()
        CboField7.Items.Clear()
        CboField8.Items.Clear()

        ' hdr gathers the non-empty row-1 values of the sheet named by gReSecFld, in column order.
        Dim hdr As New ArrayList
        Try
            ' The loop stops at the used range's column count. If the sheet lookup or a cell read
            ' fails, the Catch below drops the error and hdr keeps whatever was read before that
            ' point, possibly nothing.
            Dim MaxCol4 = Globals.ThisAddIn.Application.Worksheets(gReSecFld).UsedRange.Columns.Count
            For j = 1 To MaxCol4
                ' Blank header cells read as Nothing and are skipped, so hdr has no gaps: for
                ' headers A, (blank), C, hdr holds A and C.
                If Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, j).value Is Nothing Then
                Else
                    hdr.Add(Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, j).value)
                End If
            Next
        Catch ex As Exception

        End Try

        ' Headers already in gReFirstFld are left out of all eight lists. For example, with
        ' headers Region, Year and Sales, and gReFirstFld holding Region, each list shows Year and
        ' Sales.
        For ico = 0 To hdr.Count - 1
            If gReFirstFld.Contains(hdr(ico)) Then

            Else
                CboField1.Items.Add(hdr(ico))
                CboField2.Items.Add(hdr(ico))
                CboField3.Items.Add(hdr(ico))
                CboField4.Items.Add(hdr(ico))
                CboField5.Items.Add(hdr(ico))
                CboField6.Items.Add(hdr(ico))
                CboField7.Items.Add(hdr(ico))
                CboField8.Items.Add(hdr(ico))
            End If
        Next
    End Sub
    ''' <summary>
    ''' The eight column strings and the name list are reset only here, so every Load_UniqueColumns
    ''' call below appends to what earlier calls in this same click have already built.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Split_ByColumn_CommonCol1 = Nothing
        Split_ByColumn_CommonCol2 = Nothing
        Split_ByColumn_CommonCol3 = Nothing
        Split_ByColumn_CommonCol4 = Nothing
        Split_ByColumn_CommonCol5 = Nothing
        Split_ByColumn_CommonCol6 = Nothing
        Split_ByColumn_CommonCol7 = Nothing
        Split_ByColumn_CommonCol8 = Nothing

        Split_ByColumn_WorkShtName.Clear()
        Try
            ' The value decides how many times Load_UniqueColumns runs: N times for N from 1 to 8,
            ' with GroupBox2 up to GroupBoxN made visible and ShowDialog called between runs. For
            ' 8 that is eight runs and seven dialogs. Any value outside 1 to 8 runs nothing, and
            ' the form just closes.
            If Split_ByColumn_No_WS = 8 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox4.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox5.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox6.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox7.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox8.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 7 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox4.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox5.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox6.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox7.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 6 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox4.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox5.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox6.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 5 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox4.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox5.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 4 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox4.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 3 Then
                Load_UniqueColumns()
                GroupBox2.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
                GroupBox3.Visible = True
                Me.ShowDialog()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 2 Then
                Load_UniqueColumns()
                Me.Hide()
                Load_Split_ByUniqueColumns()
                Me.Show()
                Load_UniqueColumns()
            ElseIf Split_ByColumn_No_WS = 1 Then
                Load_UniqueColumns()
            End If
        Catch ex As Exception

        End Try
        ' Reached whether the branches finish or throw, because the empty Catch above swallows any
        ' exception.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the form's current entries into the shared variables. Each trimmed, non-blank text
    ''' box value is added to Split_ByColumn_WorkShtName in box order 1 to 8. The checked items of
    ''' each list are then joined into its matching Split_ByColumn_CommonColN string.
    ''' </summary>
    Private Sub Load_UniqueColumns()
        Try
            ' Each text box sits in its own Try, so a failure on one does not skip the rest. The
            ' eight list blocks below are isolated the same way.
            Try
                ' Whitespace-only input trims to empty and is skipped, so only real entries reach
                ' the name list; "  Sales  " is stored as "Sales".
                If Trim(Txt_CommonColName1.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName1.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName2.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName2.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName3.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName3.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName4.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName4.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName5.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName5.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName6.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName6.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName7.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName7.Text))
                End If
            Catch ex As Exception
            End Try
            Try
                If Trim(Txt_CommonColName8.Text) = "" Then
                Else
                    Split_ByColumn_WorkShtName.Add(Trim(Txt_CommonColName8.Text))
                End If
            Catch ex As Exception
            End Try

            Try
                ' chk becomes 1 if any item is checked. The scan visits every item and gives the
                ' same answer as testing CheckedItems.Count above zero.
                Dim chk As Integer = 0

                For j = 0 To CboField1.Items.Count - 1
                    If CboField1.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField1.CheckedItems.Count - 1
                        ' Each checked name is wrapped in brackets and followed by a comma, in
                        ' list order. With Region and Year checked, the string becomes
                        ' "[Region],[Year],".
                        Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1 & "[" & CboField1.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                ' TrimEnd strips the trailing comma, leaving "[Region],[Year]". If nothing has
                ' been appended since the reset in Btn_Ok_Click, the variable is still Nothing;
                ' the call then fails and the Catch leaves the variable as Nothing.
                Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1.TrimEnd(",")
            Catch ex As Exception

            End Try
            ' Same steps for the second list, feeding Split_ByColumn_CommonCol2. The blocks for
            ' lists 3 to 8 repeat this pattern, each with its own variable.
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField2.Items.Count - 1
                    If CboField2.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField2.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2 & "[" & CboField2.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField3.Items.Count - 1
                    If CboField3.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField3.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3 & "[" & CboField3.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField4.Items.Count - 1
                    If CboField4.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField4.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4 & "[" & CboField4.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField5.Items.Count - 1
                    If CboField5.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField5.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5 & "[" & CboField5.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField6.Items.Count - 1
                    If CboField6.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField6.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6 & "[" & CboField6.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField7.Items.Count - 1
                    If CboField7.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField7.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7 & "[" & CboField7.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7.TrimEnd(",")
            Catch ex As Exception

            End Try
            ' Last list block. Any exception that escaped an inner Try would still be caught by
            ' the outer one, so this method never throws back into Btn_Ok_Click.
            Try
                Dim chk As Integer = 0

                For j = 0 To CboField8.Items.Count - 1
                    If CboField8.GetItemChecked(j) = True Then chk = 1
                Next

                If chk = 1 Then
                    For j = 0 To CboField8.CheckedItems.Count - 1
                        Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8 & "[" & CboField8.CheckedItems.Item(j).ToString & "],"
                    Next
                Else
                End If
                Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8.TrimEnd(",")
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refills all eight lists from the gCFNum, gCFMoney, gCFDate and gCFStr collections, in that
    ''' order, instead of from the sheet's header row. Names in gReFirstFld are skipped, as in the
    ''' Load handler. Clearing first also drops any checks the user had made.
    ''' </summary>
    Private Sub Load_Split_ByUniqueColumns()
        CboField1.Items.Clear()
        CboField2.Items.Clear()
        CboField3.Items.Clear()
        CboField4.Items.Clear()
        CboField5.Items.Clear()
        CboField6.Items.Clear()
        CboField7.Items.Clear()
        CboField8.Items.Clear()

        ' Each collection adds its names to all eight lists, so the lists stay identical. There is
        ' no de-duplication, so a name present in two collections appears twice in every list.
        For ico = 0 To gCFNum.Count - 1
            If gReFirstFld.Contains(gCFNum(ico)) Then

            Else
                CboField1.Items.Add(gCFNum(ico))
                CboField2.Items.Add(gCFNum(ico))
                CboField3.Items.Add(gCFNum(ico))
                CboField4.Items.Add(gCFNum(ico))
                CboField5.Items.Add(gCFNum(ico))
                CboField6.Items.Add(gCFNum(ico))
                CboField7.Items.Add(gCFNum(ico))
                CboField8.Items.Add(gCFNum(ico))
            End If
        Next

        For ico = 0 To gCFMoney.Count - 1
            If gReFirstFld.Contains(gCFMoney(ico)) Then
            Else
                CboField1.Items.Add(gCFMoney(ico))
                CboField2.Items.Add(gCFMoney(ico))
                CboField3.Items.Add(gCFMoney(ico))
                CboField4.Items.Add(gCFMoney(ico))
                CboField5.Items.Add(gCFMoney(ico))
                CboField6.Items.Add(gCFMoney(ico))
                CboField7.Items.Add(gCFMoney(ico))
                CboField8.Items.Add(gCFMoney(ico))
            End If
        Next
        For ico = 0 To gCFDate.Count - 1
            If gReFirstFld.Contains(gCFDate(ico)) Then
            Else
                CboField1.Items.Add(gCFDate(ico))
                CboField2.Items.Add(gCFDate(ico))
                CboField3.Items.Add(gCFDate(ico))
                CboField4.Items.Add(gCFDate(ico))
                CboField5.Items.Add(gCFDate(ico))
                CboField6.Items.Add(gCFDate(ico))
                CboField7.Items.Add(gCFDate(ico))
                CboField8.Items.Add(gCFDate(ico))
            End If
        Next

        For ico = 0 To gCFStr.Count - 1
            If gReFirstFld.Contains(gCFStr(ico)) Then
            Else
                CboField1.Items.Add(gCFStr(ico))
                CboField2.Items.Add(gCFStr(ico))
                CboField3.Items.Add(gCFStr(ico))
                CboField4.Items.Add(gCFStr(ico))
                CboField5.Items.Add(gCFStr(ico))
                CboField6.Items.Add(gCFStr(ico))
                CboField7.Items.Add(gCFStr(ico))
                CboField8.Items.Add(gCFStr(ico))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes without touching the Split_ByColumn variables, so they keep whatever values they held
    ''' before the form opened.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each Chk_SelectAllN box drives only its matching CboFieldN list. It passes the list to
    ''' SelectAll when ticked and to UnSelectAll when cleared; the seven handlers below repeat this
    ''' for lists 2 to 8.
    ''' </summary>
    Private Sub Chk_SelectAll1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll1.CheckedChanged
        If Chk_SelectAll1.Checked = True Then
            SelectAll(CboField1)
        Else
            UnSelectAll(CboField1)
        End If
    End Sub
    Private Sub Chk_SelectAll2_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll2.CheckedChanged
        If Chk_SelectAll2.Checked = True Then
            SelectAll(CboField2)
        Else
            UnSelectAll(CboField2)
        End If
    End Sub
    Private Sub Chk_SelectAll3_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll3.CheckedChanged
        If Chk_SelectAll3.Checked = True Then
            SelectAll(CboField3)
        Else
            UnSelectAll(CboField3)
        End If
    End Sub
    Private Sub Chk_SelectAll4_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll4.CheckedChanged
        If Chk_SelectAll4.Checked = True Then
            SelectAll(CboField4)
        Else
            UnSelectAll(CboField4)
        End If
    End Sub
    Private Sub Chk_SelectAll5_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll5.CheckedChanged
        If Chk_SelectAll5.Checked = True Then
            SelectAll(CboField5)
        Else
            UnSelectAll(CboField5)
        End If
    End Sub

    Private Sub Chk_SelectAll6_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll6.CheckedChanged
        If Chk_SelectAll6.Checked = True Then
            SelectAll(CboField6)
        Else
            UnSelectAll(CboField6)
        End If
    End Sub
    Private Sub Chk_SelectAll7_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll7.CheckedChanged
        If Chk_SelectAll7.Checked = True Then
            SelectAll(CboField7)
        Else
            UnSelectAll(CboField7)
        End If
    End Sub
    Private Sub Chk_SelectAll8_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll8.CheckedChanged
        If Chk_SelectAll8.Checked = True Then
            SelectAll(CboField8)
        Else
            UnSelectAll(CboField8)
        End If
    End Sub
End Class
