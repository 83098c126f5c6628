' Option Compare Text makes the string comparisons in this file case-insensitive. The form lets
' the user fill up to eight slots, each with a typed name and a checklist of header columns. Load
' disables the slots above GlobalVariable1.Split_ByColumn_No_WS and fills all eight checklists
' from row 1 of the sheet GlobalVariable1.gReSecFld, leaving out headers found in
' GlobalVariable1.gReFirstFld. Btn_Ok_Click rebuilds Split_ByColumn_WorkShtName from the non-blank
' names and Split_ByColumn_CommonCol1 to 8 from the checked columns, then closes the form. The
' Chk_SelectAll handlers check or uncheck a whole list, and the OK handler then reads whatever is
' checked.
Option Compare Text

Public Class Frm_Split_ByColumnName

    ''' <summary>
    ''' Disables unused slots first, then loads the header names. Each stage has its own Try with an
    ''' empty Catch, so a failure in either stage is silent and leaves the form partly set up.
    ''' </summary>
    Private Sub Frm_Split_ByColumnName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The count of slots in use picks how many trailing slots are switched off. For
            ' example, 3 disables text box, checklist and select-all box for slots 4 to 8. The
            ' value 8 keeps every slot enabled, and so does any value outside 1 to 8, because no
            ' branch matches it.
            If GlobalVariable1.Split_ByColumn_No_WS = 8 Then

            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 7 Then
                Txt_CommonColName8.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 6 Then
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 5 Then
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField6.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll6.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 4 Then
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField5.Enabled = False
                CboField6.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll5.Enabled = False
                Chk_SelectAll6.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 3 Then
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField4.Enabled = False
                CboField5.Enabled = False
                CboField6.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll4.Enabled = False
                Chk_SelectAll5.Enabled = False
                Chk_SelectAll6.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 2 Then
                Txt_CommonColName3.Enabled = False
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField3.Enabled = False
                CboField4.Enabled = False
                CboField5.Enabled = False
                CboField6.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll3.Enabled = False
                Chk_SelectAll4.Enabled = False
                Chk_SelectAll5.Enabled = False
                Chk_SelectAll6.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            ElseIf GlobalVariable1.Split_ByColumn_No_WS = 1 Then
                Txt_CommonColName2.Enabled = False
                Txt_CommonColName3.Enabled = False
                Txt_CommonColName4.Enabled = False
                Txt_CommonColName5.Enabled = False
                Txt_CommonColName6.Enabled = False
                Txt_CommonColName7.Enabled = False
                Txt_CommonColName8.Enabled = False
                CboField2.Enabled = False
                CboField3.Enabled = False
                CboField4.Enabled = False
                CboField5.Enabled = False
                CboField6.Enabled = False
                CboField7.Enabled = False
                CboField8.Enabled = False
                Chk_SelectAll2.Enabled = False
                Chk_SelectAll3.Enabled = False
                Chk_SelectAll4.Enabled = False
                Chk_SelectAll5.Enabled = False
                Chk_SelectAll6.Enabled = False
                Chk_SelectAll7.Enabled = False
                Chk_SelectAll8.Enabled = False
            End If
        Catch ex As Exception

        End Try

        ' Collects the row-1 header values of the source sheet in column order, before any
        ' filtering.
        Dim gArr As New ArrayList

        ' *** Adding all the column mainly single coloumn reading

        Try
            ' Walks column indexes from 1 up to the used range's column count, reading only row 1.
            ' A cell whose Value is Nothing is skipped, so gArr may hold fewer entries than there
            ' are columns.
            For i As Object = 1 To Globals.ThisAddIn.Application.Worksheets(GlobalVariable1.gReSecFld).UsedRange.Columns.Count Step 1
                If Globals.ThisAddIn.Application.Worksheets(GlobalVariable1.gReSecFld).Cells(1, i).value Is Nothing Then
                Else
                    gArr.Add(Globals.ThisAddIn.Application.Worksheets(GlobalVariable1.gReSecFld).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception

        End Try

        ' ***** Adding the first Table column not adding only mainly we are using for KixtTable
        For i As Integer = 0 To gArr.Count - 1 Step 1
            ' Headers already held in gReFirstFld are never offered in the checklists. For
            ' example, with headers A, B, C where only B is in gReFirstFld, every list gets A and
            ' C.
            If GlobalVariable1.gReFirstFld.Contains(gArr.Item(i)) Then
                Continue For
            Else
                ' All eight checklists get the same items in the same order, so an index means the
                ' same header in every list.
                CboField1.Items.Add(gArr.Item(i))
                CboField2.Items.Add(gArr.Item(i))
                CboField3.Items.Add(gArr.Item(i))
                CboField4.Items.Add(gArr.Item(i))
                CboField5.Items.Add(gArr.Item(i))
                CboField6.Items.Add(gArr.Item(i))
                CboField7.Items.Add(gArr.Item(i))
                CboField8.Items.Add(gArr.Item(i))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears the previous results first, so nothing from an earlier OK survives. It then refills
    ''' the name list and the eight column strings before closing.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click

        Split_ByColumn_CommonCol1 = Nothing
        Split_ByColumn_CommonCol2 = Nothing
        Split_ByColumn_CommonCol3 = Nothing
        Split_ByColumn_CommonCol4 = Nothing
        Split_ByColumn_CommonCol5 = Nothing
        Split_ByColumn_CommonCol6 = Nothing
        Split_ByColumn_CommonCol7 = Nothing
        Split_ByColumn_CommonCol8 = Nothing
        ' The list is cleared in place rather than replaced, which keeps the same list object
        ' holding the new names.
        Split_ByColumn_WorkShtName.Clear()


        ' Names are added only when the trimmed text is not empty, so list positions are not slot
        ' numbers. For example, slot 1 "A", slot 2 blank and slot 3 "C" give the list A, C.
        Try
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

        ' Idx becomes 1 if at least one item in the list is checked. Only then are the checked
        ' items joined.
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField1.Items.Count - 1
                If (CboField1.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField1.CheckedItems.Count - 1 Step 1
                    ' Each checked header is wrapped in square brackets and followed by a comma.
                    ' Concatenating onto Nothing starts from an empty string. For example, Name
                    ' and Age give "[Name],[Age],".
                    Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1 & "[" & CboField1.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            ' Removes the trailing comma, turning "[Name],[Age]," into "[Name],[Age]". If nothing
            ' was checked the value is still Nothing here, so TrimEnd throws and the empty Catch
            ' leaves the result as Nothing.
            Split_ByColumn_CommonCol1 = Split_ByColumn_CommonCol1.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField2.Items.Count - 1
                If (CboField2.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField2.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2 & "[" & CboField2.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            ' Same build as slot 1. Unchecked or disabled slots end as Nothing, not as an empty
            ' string.
            Split_ByColumn_CommonCol2 = Split_ByColumn_CommonCol2.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField3.Items.Count - 1
                If (CboField3.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField3.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3 & "[" & CboField3.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            Split_ByColumn_CommonCol3 = Split_ByColumn_CommonCol3.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField4.Items.Count - 1
                If (CboField4.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField4.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4 & "[" & CboField4.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            Split_ByColumn_CommonCol4 = Split_ByColumn_CommonCol4.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField5.Items.Count - 1
                If (CboField5.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField5.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5 & "[" & CboField5.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            Split_ByColumn_CommonCol5 = Split_ByColumn_CommonCol5.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField6.Items.Count - 1
                If (CboField6.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField6.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6 & "[" & CboField6.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            Split_ByColumn_CommonCol6 = Split_ByColumn_CommonCol6.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField7.Items.Count - 1
                If (CboField7.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField7.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7 & "[" & CboField7.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            ' Slot 7 follows the same pattern. Each slot is independent, so a failure in one slot
            ' does not stop the later slots from being built.
            Split_ByColumn_CommonCol7 = Split_ByColumn_CommonCol7.TrimEnd(",")

        Catch ex As Exception

        End Try
        Try
            Dim Idx As Integer = 0
            For i As Integer = 0 To CboField8.Items.Count - 1
                If (CboField8.GetItemChecked(i)) Then
                    Idx = 1
                End If
            Next

            If Idx = 1 Then
                For i As Integer = 0 To CboField8.CheckedItems.Count - 1 Step 1
                    Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8 & "[" & CboField8.CheckedItems.Item(i).ToString & "],"
                Next
            End If
            ' Last slot. After this every CommonCol value is either a bracketed comma-separated
            ' list or Nothing.
            Split_ByColumn_CommonCol8 = Split_ByColumn_CommonCol8.TrimEnd(",")
        Catch ex As Exception

        End Try

        ' Closing only after every slot is processed means the results are complete when the form
        ' goes away.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without touching the result variables. They keep whatever values they held before
    ''' this form was opened.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Ticking the box runs SelectAll on CboField1, and unticking runs UnSelectAll on it. The same
    ''' pairing is used for slots 2 to 8 below.
    ''' </summary>
    Private Sub Chk_SelectAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll1.CheckedChanged

        If Chk_SelectAll1.Checked = True Then
            SelectAll(CboField1)
        Else
            UnSelectAll(CboField1)
        End If

    End Sub

    Private Sub Chk_SelectAll2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll2.CheckedChanged

        If Chk_SelectAll2.Checked = True Then
            SelectAll(CboField2)
        Else
            UnSelectAll(CboField2)
        End If

    End Sub

    Private Sub Chk_SelectAll3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll3.CheckedChanged

        If Chk_SelectAll3.Checked = True Then
            SelectAll(CboField3)
        Else
            UnSelectAll(CboField3)
        End If

    End Sub

    Private Sub Chk_SelectAll4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll4.CheckedChanged

        If Chk_SelectAll4.Checked = True Then
            SelectAll(CboField4)
        Else
            UnSelectAll(CboField4)
        End If

    End Sub

    Private Sub Chk_SelectAll5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll5.CheckedChanged

        If Chk_SelectAll5.Checked = True Then
            SelectAll(CboField5)
        Else
            UnSelectAll(CboField5)
        End If

    End Sub

    Private Sub Chk_SelectAll6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll6.CheckedChanged

        If Chk_SelectAll6.Checked = True Then
            SelectAll(CboField6)
        Else
            UnSelectAll(CboField6)
        End If

    End Sub

    Private Sub Chk_SelectAll7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll7.CheckedChanged

        If Chk_SelectAll7.Checked = True Then
            SelectAll(CboField7)
        Else
            UnSelectAll(CboField7)
        End If

    End Sub

    ''' <summary>
    ''' Slot 8's select-all box. It is disabled by Load unless the slot count is 8 or outside 1 to
    ''' 7.
    ''' </summary>
    Private Sub Chk_SelectAll8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll8.CheckedChanged

        If Chk_SelectAll8.Checked = True Then
            SelectAll(CboField8)
        Else
            UnSelectAll(CboField8)
        End If

    End Sub

End Class
