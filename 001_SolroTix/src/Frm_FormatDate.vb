' Adds a column to the active Excel sheet that holds, for each data row, the date text of one
' chosen field rearranged by a format marker ("mm/dd/yyyy" or "dd/mm/yyyy") read from a second
' chosen field. Loading fills both combo boxes with field names. OK maps the two names to 1-based
' column numbers through gCFOrderFields, writes the header after the last field, then converts
' rows 2 through the used-range row count. StartPrB and EndPrb bracket that work. Option Compare
' Text makes the string comparisons here ignore case.
Option Compare Text

Public Class Frm_FormatDate

    Private Sub Frm_FormatDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "FormatDate"
        Try
            Cbo_FormatDate.Items.Clear()
            Cbo_DateFormatCol.Items.Clear()
            ' Field names come from gCFOrderFields when both lists are the same length, otherwise
            ' from gCFAllFields.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    Cbo_FormatDate.Items.Add(gCFOrderFields(i).ToString)
                    Cbo_DateFormatCol.Items.Add(gCFOrderFields(i).ToString)
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    Cbo_FormatDate.Items.Add(gCFAllFields(i).ToString)
                    Cbo_DateFormatCol.Items.Add(gCFAllFields(i).ToString)
                Next
            End If
            Cbo_FormatDate.SelectedIndex = 0
            ' Selecting index 1 needs at least two fields; with fewer, the exception is swallowed
            ' and the boxes stay partly set.
            Cbo_DateFormatCol.SelectedIndex = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Try
            ErrorProvider1.Clear()
            ' Compares positions, so picking one field in both boxes is refused.
            If Cbo_FormatDate.SelectedIndex = Cbo_DateFormatCol.SelectedIndex Then
                ErrorProvider1.SetError(Cbo_FormatDate, "Both the selected fields or same.")
                Exit Sub
            ElseIf Txt_ColName.Text = Nothing Or Len(Txt_ColName.Text.Trim) = 0 Then
                ErrorProvider1.SetError(Txt_ColName, "Please enter the result column Name.")
                Exit Sub
            End If
            StartPrB()

            Dim intRowCnt As Object
            intRowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim i As Integer = 0
            Dim Str_Date1 As Integer
            Dim str_Date2 As Integer
            For i = 0 To (gCFOrderFields.Count - 1) ' After create the dcorder, we have to use this code.
                If gCFOrderFields(i).ToString = Cbo_FormatDate.SelectedItem.ToString Then
                    ' Excel columns start at 1, so list index 2 becomes column 3; a name that is
                    ' not found leaves 0, which the check below catches.
                    Str_Date1 = i + 1
                    Exit For
                End If
            Next

            For i = 0 To (gCFOrderFields.Count - 1) ' After create the dcorder, we have to use this code.
                If gCFOrderFields(i).ToString = Cbo_DateFormatCol.SelectedItem.ToString Then
                    str_Date2 = i + 1
                    Exit For
                End If
            Next

            If Str_Date1 = 0 Or str_Date2 = 0 Then
                EndPrb()
                ErrorProvider1.SetError(Cbo_FormatDate, "The selected field is not a column of the sheet.")
                Exit Sub
            End If
            ' With 5 ordered fields the header goes in column 6, row 1.
            Globals.ThisAddIn.Application.Cells(1, gCFOrderFields.Count + 1).value = Txt_ColName.Text
            For i = 2 To intRowCnt
                Try
                    Dim strSignDate As String = Nothing
                    Dim objDate As Object = Globals.ThisAddIn.Application.Cells(i, Str_Date1).value
                    If TypeOf objDate Is Date Then
                        ' A real Date is printed in invariant culture in the order its marker
                        ' names, so that the slicing below reads fixed positions.
                        strSignDate = CDate(objDate).ToString(If(Globals.ThisAddIn.Application.Cells(i, str_Date2).value = "dd/mm/yyyy", "dd/MM/yyyy", "MM/dd/yyyy"), System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        strSignDate = objDate.ToString
                    End If
                    Dim strParts() As String = strSignDate.Split("/"c)
                    If strParts.Length = 3 Then
                        ' Pads day and month, e.g. "3/7/2021" becomes "03/07/2021", so parts
                        ' always start at characters 1, 4 and 7.
                        strSignDate = strParts(0).PadLeft(2, "0"c) & "/" & strParts(1).PadLeft(2, "0"c) & "/" & strParts(2)
                    End If
                    If Globals.ThisAddIn.Application.Cells(i, str_Date2).value = "mm/dd/yyyy" Then
                        ' Text is kept in its order; a Date cell formatted above as MM/dd stays
                        ' month-first.
                        Globals.ThisAddIn.Application.Cells(i, gCFOrderFields.Count + 1).value = Mid(strSignDate, 1, 2) & "/" & Mid(strSignDate, 4, 2) & "/" & Mid(strSignDate, 7, 4)

                    ElseIf Globals.ThisAddIn.Application.Cells(i, str_Date2).value = "dd/mm/yyyy" Then
                        ' Swaps the first two parts, e.g. "03/07/2021" becomes "07/03/2021", so a
                        ' Date cell also ends month-first. Rows with any other marker get no
                        ' value, and a failing row is skipped by the inner Catch.
                        Globals.ThisAddIn.Application.Cells(i, gCFOrderFields.Count + 1).value = Mid(strSignDate, 4, 2) & "/" & Mid(strSignDate, 1, 2) & "/" & Mid(strSignDate, 7, 4)
                    End If
                Catch ex As Exception

                End Try
            Next
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            EndPrb()
        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        EndPrb()
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it closes.
        Using ToD As New Frm_TipOftheDay
            ToD.ShowDialog()
        End Using
    End Sub
End Class
