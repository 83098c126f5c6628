' Prepares the 3-way matching dialog on load by choosing a tip caption from the edition flags and
' filling the primary sheet and field lists from shared globals. It also lists each sheet of the
' active Excel workbook as a candidate second sheet, with autocomplete. Errors while filling are
' swallowed, and the default selections are set afterwards regardless.
Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form


    Private Sub Frm_3WayMatching_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "3-way Match"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "3-way Matching"
        Else
            QuickTip = "3-way Matching"
        End If
        Try
            AItem = ""
            Lst_Condition.Items.Clear()
            ' Each placeholder goes in first, so index 0, which is selected at the end of the
            ' method, means that no worksheet is chosen.
            Cbo_SecSht.Items.Add("--Please select worksheet--")
            Cbo_3WaySht.Items.Add("--Please select worksheet--")
            Stylize(Me)

            Dim StrAVSht As String = ""
            StrAVSht = tabname
            StrAVSht = StrAVSht.Replace("$", "")
            StrAVSht = StrAVSht.Replace("'", "")

            Cbo_PriSht.Items.Add(StrAVSht)
            Cbo_PriSht.Focus()
            Cbo_PriSht.SelectedIndex = 0

            '-------Enable  function---2021.06.09------------
            Lst_PriFld.Items.Clear()

            ' When both field lists have the same count, the ordered list is used so the fields
            ' keep their order. Otherwise names come from the full list with each # turned into a
            ' dot, so Amt#Net becomes Amt.Net.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    Lst_PriFld.Items.Add(gCFOrderFields(i)) ' Avoid lost fields order
                    Lst_SF_3_PriFld.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1
                    Dim NFldName As String = Nothing

                    NFldName = gCFAllFields(i)
                    Try
                        NFldName = NFldName.Replace("#", ".")
                    Catch ex As Exception
                    End Try

                    Lst_PriFld.Items.Add(NFldName)
                    Lst_SF_3_PriFld.Items.Add(NFldName)
                Next
            End If
            '------------------------------------------------

            lst.Clear()
            MySource.Clear()

            ' Workbook sheets are numbered from 1, and each name has $ and ' stripped in the same
            ' way as the primary sheet name.
            For i As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

                Dim sht As String = Nothing


                sht = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString()
                sht = sht.Replace("$", "")
                sht = sht.Replace("'", "")

                Cbo_SecSht.Items.Add(sht)
                lst.Add(sht)
            Next

            ' Remove does nothing if that name is not in the list.
            Cbo_SecSht.Items.Remove(AVSheet)
            Try
                MySource.AddRange(lst.ToArray())
                Cbo_SecSht.AutoCompleteCustomSource = MySource
                Cbo_SecSht.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Cbo_SecSht.AutoCompleteSource = AutoCompleteSource.CustomSource
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

        ' These lines are outside the Try, so they still run after a filling error.
        Lst_SF_3_PriFld_SelectAll.Checked = True
        Cbo_SecSht.SelectedIndex = 0
        Cbo_3WaySht.SelectedIndex = 0
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

    End Sub
End Class
