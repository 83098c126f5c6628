Option Compare Text

''' <summary>
''' Compute &amp; Validate: computes "Field1 operator Field2 (or a value)" for every record and
''' compares the result with a third field (or a value). The records, the computed value and the
''' Matched / Not Matched result are written to a new sheet (all records, or the exceptions only).
''' </summary>
Public Class Frm_ComputeAndCompareWithOperators

    Private Const ValueItem As String = "(Value)"

    Private Sub Frm_ComputeAndCompareWithOperators_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Compute & Validate"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        cboSecondField.Items.Add(ValueItem)
        cboCompareField.Items.Add(ValueItem)
        For Each fld In gCFAllFields
            cboFirstField.Items.Add(fld)
            cboSecondField.Items.Add(fld)
            cboCompareField.Items.Add(fld)
        Next
        cboOperator.Items.AddRange(New Object() {"+", "-", "*", "/", "&"})
        cboCompareOperator.Items.AddRange(New Object() {"=", "<>", ">", "<", ">=", "<="})
        cboFirstField.SelectedIndex = 0
        cboOperator.SelectedIndex = 0
        cboSecondField.SelectedIndex = If(cboSecondField.Items.Count > 2, 2, 0)
        cboCompareOperator.SelectedIndex = 0
        cboCompareField.SelectedIndex = 0
        rbExceptions.Checked = True
    End Sub

    Private Sub cboSecondField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSecondField.SelectedIndexChanged, cboCompareField.SelectedIndexChanged
        txtSecondValue.Enabled = (cboSecondField.Text = ValueItem)
        txtCompareValue.Enabled = (cboCompareField.Text = ValueItem)
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim objFilter As New FrmAnaliticalFilter()
        objFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFilter.Dispose()
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        Dim isText As Boolean = (cboOperator.Text = "&")
        If cboSecondField.Text = ValueItem And Not isText And Not IsNumeric(txtSecondValue.Text) Then
            MessageBox.Show("Please enter a numeric value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If cboCompareField.Text = ValueItem And Trim(txtCompareValue.Text) = "" Then
            MessageBox.Show("Please enter the value to compare with", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim data As DataTable
        GFName = "Compute & Validate" ' FillDataset picks its source by GFName: not the last job's (e.g. RSF reads Prisarex.mdb)
        STartProgressBar()
        Try
            data = FillDataset("Select * From [" & tabname & "]" & If(Trim(txtCondition.Text) = "", "", " WHERE " & Trim(txtCondition.Text)), CommandType.Text).Tables(0)
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Dim result As DataTable = data.Clone()
        For Each col As DataColumn In result.Columns
            col.DataType = GetType(Object)
        Next
        result.Columns.Add("Computed_Value", GetType(Object))
        result.Columns.Add("Result", GetType(String))
        For Each row As DataRow In data.Rows
            Dim computed As Object = Nothing
            Dim matched As Boolean = False
            Try
                Dim a As Object = row(cboFirstField.Text)
                Dim b As Object = If(cboSecondField.Text = ValueItem, txtSecondValue.Text, row(cboSecondField.Text))
                Dim target As Object = If(cboCompareField.Text = ValueItem, txtCompareValue.Text, row(cboCompareField.Text))
                computed = Compute(a, b, cboOperator.Text)
                matched = CompareValues(computed, target, cboCompareOperator.Text)
            Catch ex As Exception
                computed = Nothing
                matched = False
            End Try
            If rbExceptions.Checked And matched Then Continue For
            Dim values As New List(Of Object)(row.ItemArray)
            values.Add(computed)
            values.Add(If(matched, "Matched", "Not Matched"))
            result.Rows.Add(values.ToArray())
        Next
        EndProgressBar()
        If result.Rows.Count = 0 Then
            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Close()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        WriteTableToSheet(AddResultSheet("Compute_Validate"), result)
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Shared Function Compute(ByVal a As Object, ByVal b As Object, ByVal op As String) As Object
        If op = "&" Then Return NullText(a) & NullText(b)
        Dim x As Double = If(a Is DBNull.Value Or a Is Nothing, 0, CDbl(a))
        Dim y As Double = If(b Is DBNull.Value Or b Is Nothing, 0, CDbl(b))
        Select Case op
            Case "+" : Return Math.Round(x + y, 6)
            Case "-" : Return Math.Round(x - y, 6)
            Case "*" : Return Math.Round(x * y, 6)
            Case Else : Return If(y = 0, Nothing, CObj(Math.Round(x / y, 6)))
        End Select
    End Function

    ''' <summary>Numbers compare as numbers (to 2 decimals), anything else as text.</summary>
    Private Shared Function CompareValues(ByVal computed As Object, ByVal target As Object, ByVal op As String) As Boolean
        If computed Is Nothing Then Return False
        Dim cmp As Integer
        If IsNumeric(computed) AndAlso IsNumeric(NullText(target)) Then
            cmp = Math.Round(CDbl(computed), 2).CompareTo(Math.Round(CDbl(NullText(target)), 2))
        Else
            cmp = String.Compare(Trim(NullText(computed)), Trim(NullText(target)), StringComparison.OrdinalIgnoreCase)
        End If
        Select Case op
            Case "=" : Return cmp = 0
            Case "<>" : Return cmp <> 0
            Case ">" : Return cmp > 0
            Case "<" : Return cmp < 0
            Case ">=" : Return cmp >= 0
            Case Else : Return cmp <= 0
        End Select
    End Function

    Private Shared Function NullText(ByVal v As Object) As String
        If v Is Nothing OrElse v Is DBNull.Value Then Return ""
        Return v.ToString
    End Function

End Class
