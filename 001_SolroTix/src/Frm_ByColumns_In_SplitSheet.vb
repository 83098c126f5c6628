' Collects a sheet name and a set of source columns for each of Split_ByColumn_No_WS output
' worksheets and stores them in shared variables. On load it fills a checked list with the
' source's column names, leaving out those found in gReFirstFld. The names come either from a
' server table's schema or from the first row of an Excel worksheet. Each Add click fills the next
' slot: Count_WorkSheets picks which name box must be non-blank and which Split_ByColumn_CommonCol
' string gets the checked columns, and the form closes once the counter reaches
' Split_ByColumn_No_WS. Option Compare Text makes the = string comparisons here case-insensitive.
Option Compare Text
Public Class Frm_ByColumns_In_SplitSheet
    ''' <summary>
    ''' Number of worksheet slots already accepted by Btn_Add_Click; it starts at zero for each new
    ''' form instance, so reopening the form starts again at slot 1.
    ''' </summary>
    Dim Count_WorkSheets As Integer = 0
    Private Sub Frm_ByColumns_In_SplitSheet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Disables every name box above the requested worksheet count, so with a count of 3
            ' only boxes 1 to 3 stay editable; a count outside 1 to 8 leaves all eight enabled.
            If Split_ByColumn_No_WS = 8 Then

            ElseIf Split_ByColumn_No_WS = 7 Then
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 6 Then
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 5 Then
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 4 Then
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 3 Then
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 2 Then
                Txt_CommonColName3.Enabled = False
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            ElseIf Split_ByColumn_No_WS = 1 Then
                Txt_CommonColName2.Enabled = False
                Txt_CommonColName3.Enabled = False
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
            End If
        Catch ex As Exception

        End Try

        ' Gathers the candidate column names from either source before they are filtered into
        ' CboField1.
        Dim FName1 As New ArrayList
        If Svr_sCAAT_Active = True Then
            Try
                Dim FName As IDataReader
                ' Lists the column names of the table named by gReSecFld; single quotes in the
                ' name are doubled so it stays one SQL string literal.
                FName = Server_Connection.ExecuteReader("Select COLUMN_NAME From INFORMATION_SCHEMA.COLUMNS  Where TABLE_NAME = '" & Replace(gReSecFld, "'", "''") & "' ", CommandType.Text, Nothing)
                While FName.Read
                    FName1.Add(FName(0))
                End While
                FName.Close()
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        ElseIf Svr_sCAAT_Active = False Then
            Try
                Dim j As Object
                ' Without the server, gReSecFld is a worksheet name and row 1 of that sheet is
                ' treated as the header row.
                Dim FName = Globals.ThisAddIn.Application.Worksheets(gReSecFld).UsedRange.Columns.Count
                For j = 1 To FName
                    ' Blank header cells are skipped, so the list can hold fewer entries than the
                    ' used range has columns.
                    If Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, j).value Is Nothing Then
                        Continue For
                    Else
                        FName1.Add(Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, j).value)
                    End If
                Next j
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

        For I As Integer = 0 To FName1.Count - 1
            ' Columns already present in gReFirstFld are not offered again.
            If gReFirstFld.Contains(FName1.Item(I)) = True Then

            Else
                CboField1.Items.Add(FName1.Item(I))
            End If
        Next
        ' Clears all eight column strings so that the concatenation in Btn_Add_Click starts from
        ' empty for each slot.
        Split_ByColumn_CommonCol1 = Nothing
        Split_ByColumn_CommonCol2 = Nothing
        Split_ByColumn_CommonCol3 = Nothing
        Split_ByColumn_CommonCol4 = Nothing
        Split_ByColumn_CommonCol5 = Nothing
        Split_ByColumn_CommonCol6 = Nothing
        Split_ByColumn_CommonCol7 = Nothing
        Split_ByColumn_CommonCol8 = Nothing
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Add_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Add.Click
        ' The name list is rebuilt from every filled name box on each click, so it is emptied
        ' first to avoid duplicates.
        Split_ByColumn_WorkShtName.Clear()

        ' At least one column must be checked before a slot is consumed, so the counter is not
        ' advanced for an empty selection.
        If CboField1.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select unique columns to display", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Advances to the next slot before validating it; each failed validation below steps the
        ' counter back, so the same slot is retried on the next click.
        Count_WorkSheets += 1
        If Count_WorkSheets = 1 Then
            If Trim(Txt_CommonColName1.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName1, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 2 Then
            If Trim(Txt_CommonColName2.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName2, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 3 Then
            If Trim(Txt_CommonColName3.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName3, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If

        ElseIf Count_WorkSheets = 4 Then
            If Trim(Txt_CommonColName4.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName4, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 5 Then
            If Trim(Txt_CommonColName5.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName5, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 6 Then
            If Trim(Txt_CommonColName6.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName6, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 7 Then
            If Trim(Txt_CommonColName7.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName7, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        ElseIf Count_WorkSheets = 8 Then
            If Trim(Txt_CommonColName8.Text) = "" Then
                ErrorProvider1.SetError(Txt_CommonColName8, "Please enter worksheet name")
                Count_WorkSheets -= 1
                Exit Sub
            End If
        End If
        ' Clears any earlier "Please enter worksheet name" marker once the current slot's name is
        ' present.
        ErrorProvider1.Clear()

        Try
            ' Each non-blank box is trimmed and appended in box order, so the list index matches
            ' the slot number only while earlier boxes are filled.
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
            Dim ch As Integer = 0

            ' Sets ch to 1 when any item is checked, which gates the string building below.
            For k As Integer = 0 To CboField1.Items.Count - 1
                If CboField1.GetItemChecked(k) Then
                    ch = 1
                End If
            Next k

            If ch = 1 Then
                For a As Integer = 0 To CboField1.CheckedItems.Count - 1
                    If Count_WorkSheets = 1 Then
                        ' Each checked column is wrapped in square brackets and followed by a
                        ' comma; for example, checking Region and Amount for slot 1 gives
                        ' "[Region],[Amount],".
                        Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 2 Then
                        Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 3 Then
                        Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 4 Then
                        Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 5 Then
                        Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 6 Then
                        Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 7 Then
                        Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    ElseIf Count_WorkSheets = 8 Then
                        Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8 & "[" & CboField1.CheckedItems.Item(a).ToString & "],"
                    End If
                Next a

            End If
        Catch ex As Exception

        End Try

        Try
            ' Removes the trailing comma from the current slot's string, turning
            ' "[Region],[Amount]," into "[Region],[Amount]", then moves focus to the next name
            ' box.
            If Count_WorkSheets = 1 Then
                Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1.TrimEnd(",")
                Txt_CommonColName2.Focus()
            ElseIf Count_WorkSheets = 2 Then
                Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2.TrimEnd(",")
                Txt_CommonColName3.Focus()
            ElseIf Count_WorkSheets = 3 Then
                Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3.TrimEnd(",")
                Txt_CommonColName4.Focus()
            ElseIf Count_WorkSheets = 4 Then
                Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4.TrimEnd(",")
                Txt_CommonColName5.Focus()
            ElseIf Count_WorkSheets = 5 Then
                Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5.TrimEnd(",")
                Txt_CommonColName6.Focus()
            ElseIf Count_WorkSheets = 6 Then
                Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6.TrimEnd(",")
                Txt_CommonColName7.Focus()
            ElseIf Count_WorkSheets = 7 Then
                Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7.TrimEnd(",")
                Txt_CommonColName8.Focus()
            ElseIf Count_WorkSheets = 8 Then
                Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8.TrimEnd(",")
            End If
        Catch ex As Exception

        End Try
        ' Unchecks every column so the next slot starts from an empty selection.
        UnSelectAll(CboField1)
        MessageBox.Show("Worksheet " & Count_WorkSheets & " added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Try
            ' When the accepted count equals the requested count, the inputs are disabled and the
            ' form closes; with a count of 3, the third successful click closes it.
            If Split_ByColumn_No_WS = Count_WorkSheets Then
                Btn_Add.Enabled = False
                CboField1.Enabled = False
                Chk_SelectAll1.Enabled = False
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every item in CboField1 to follow the state of the select-all box.
    ''' </summary>
    Private Sub Chk_SelectAll1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll1.CheckedChanged
        If Chk_SelectAll1.Checked = True Then
            SelectAll(CboField1)
        Else
            UnSelectAll(CboField1)
        End If
    End Sub
End Class
