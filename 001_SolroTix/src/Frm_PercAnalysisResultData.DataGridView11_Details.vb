Option Compare Text
Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Shared Function SqlNumberText_37(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        If TypeOf value Is String Then Return "'" & Replace(CStr(value), "'", "''") & "'"
        If TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToDouble(value, System.Globalization.CultureInfo.CurrentCulture).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub DataGridView11_Details()
        Dim objWhere As String = Nothing
        Try
            If Org_Cond11 <> Nothing Then
                objWhere = Org_Cond11 : GoTo 1
            End If
        Catch ex1 As Exception
        End Try
        If DataGridView11.Rows.Count = 0 Then Exit Sub
        Try
            If gReMinVal1 = Nothing Then

                For i = 0 To DataGridView11.Rows.Count - 1
                    CelValue = DataGridView11.Rows(i).Cells(0).Value
                    If CelValue.ToString = Nothing Then
                        objWhere = objWhere & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        objWhere = objWhere & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        objWhere = objWhere & "[" & gReFirstFld & "] = " & SqlNumberText_37(CelValue) & " OR "
                    End If

                Next
                objWhere = objWhere.TrimEnd(New Char() {" "c})
                objWhere = objWhere.TrimEnd(New Char() {"R"c})
                objWhere = objWhere.TrimEnd(New Char() {"O"c})
                objWhere = objWhere.TrimEnd(New Char() {" "c})
            Else
                For i = 0 To DataGridView11.RowCount - 1
                    CelValue = DataGridView11.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView11.Rows(i).Cells(1).Value

                    If CelValue.ToString = Nothing Then
                        objWhere = objWhere & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumberText_37(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & SqlNumberText_37(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumberText_37(CelValue) & " OR "

                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        objWhere = objWhere & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') OR "

                    ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        objWhere = objWhere & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumberText_37(CelValue) & " OR "

                    ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & SqlNumberText_37(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & SqlNumberText_37(CelValue1) & " and [" & gReMinVal1 & "]=" & "'" & SqlTextValue(CelValue) & "'" & " OR "
                    ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & "'" & SqlTextValue(CelValue1) & "'" & " and [" & gReMinVal1 & "]=" & SqlNumberText_37(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                        objWhere = objWhere & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & "'" & SqlTextValue(CelValue) & "'" & " OR "
                    ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & "'" & SqlTextValue(CelValue1) & "'" & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        objWhere = objWhere & "[" & gReFirstFld & "]=" & "'" & SqlTextValue(CelValue1) & "'" & " and [" & gReMinVal1 & "]=" & SqlNumberText_37(CelValue) & " OR "

                    End If
                Next
                objWhere = objWhere.TrimEnd(New Char() {" "c})
                objWhere = objWhere.TrimEnd(New Char() {"R"c})
                objWhere = objWhere.TrimEnd(New Char() {"O"c})
                objWhere = objWhere.TrimEnd(New Char() {" "c})
            End If

            Org_Cond11 = objWhere
        Catch ex As Exception
        End Try
1:
        Dim selcst As String = Nothing
        Try
            For i = 0 To gRESelFld_ToDis.Count - 1
                selcst = selcst & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next
            selcst = selcst.TrimEnd(New Char() {","c})
            If gReMinVal1 = Nothing Then
                QryStr = "Select " & selcst & " from [" & tabname & "] WHERE (" & objWhere & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & selcst & " from [" & tabname & "] WHERE (" & objWhere & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView11.DoubleBuffered(True)
            DataGridView11.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
