Option Compare Text

''' <summary>
''' Validate Domain: checks the domains in the checked columns (syntax, and when ticked that the
''' name is registered, by a DNS lookup) and writes the records with a "Validation_&lt;column&gt;"
''' column (Valid / Invalid) to one new sheet, or the valid and invalid records to two sheets.
''' </summary>
Public Class Frm_ValidateDomain

    Private Sub Frm_ValidateDomain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Validate Domain"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            Chkl_Columns.Items.Add(fld)
        Next
        rbOneSheet.Checked = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Chkl_Columns.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the column to validate.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim columns As New List(Of String)
        For Each fld In Chkl_Columns.CheckedItems
            columns.Add(fld.ToString)
        Next
        Dim verifyDns As Boolean = chkVerifyDns.Checked
        Close()
        WriteValidation(columns, rbTwoSheets.Checked, "Domain", Function(v) IsValidDomain(v, verifyDns))
    End Sub

    ''' <summary>
    ''' Reads the active sheet through the shared OleDb query, adds a Valid/Invalid column per
    ''' checked column and writes the result sheet(s). A record is valid when all its checked
    ''' columns are valid.
    ''' </summary>
    Friend Shared Sub WriteValidation(ByVal columns As List(Of String), ByVal twoSheets As Boolean, ByVal title As String, ByVal isValid As Func(Of String, Boolean))
        STartProgressBar()
        Dim data As DataTable
        Try
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            data = FillDataset("Select * From [" & tabname & "]", CommandType.Text).Tables(0)
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Dim result As DataTable = data.Clone()
        For Each col As DataColumn In result.Columns
            col.DataType = GetType(Object)
        Next
        For Each col As String In columns
            result.Columns.Add("Validation_" & col, GetType(String))
        Next
        Dim validRows As DataTable = result.Clone(), invalidRows As DataTable = result.Clone()
        For Each row As DataRow In data.Rows
            Dim values As New List(Of Object)(row.ItemArray)
            Dim allValid As Boolean = True
            For Each col As String In columns
                Dim v As Object = row(col)
                Dim ok As Boolean = v IsNot DBNull.Value AndAlso isValid(Trim(v.ToString))
                values.Add(If(ok, "Valid", "Invalid"))
                allValid = allValid And ok
            Next
            result.Rows.Add(values.ToArray())
            If allValid Then validRows.Rows.Add(values.ToArray()) Else invalidRows.Rows.Add(values.ToArray())
        Next
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If twoSheets Then
            WriteTableToSheet(AddResultSheet("Valid_" & title), validRows)
            WriteTableToSheet(AddResultSheet("Invalid_" & title), invalidRows)
        Else
            WriteTableToSheet(AddResultSheet("Validate_" & title), result)
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = True
        MessageBox.Show("Valid : " & validRows.Rows.Count & vbCrLf & "Invalid : " & invalidRows.Rows.Count, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' A domain such as "example.com" (an "http://", "www." prefix or a path is ignored): labels of
    ''' letters, digits and hyphens, ending in a top-level name of letters; with verifyDns the name
    ''' must also resolve.
    ''' </summary>
    Friend Shared Function IsValidDomain(ByVal value As String, ByVal verifyDns As Boolean) As Boolean
        Dim domain As String = value.Trim().ToLower()
        domain = System.Text.RegularExpressions.Regex.Replace(domain, "^[a-z]+://", "")
        If domain.Contains("/") Then domain = domain.Substring(0, domain.IndexOf("/"c))
        If domain.StartsWith("www.") Then domain = domain.Substring(4)
        If Not System.Text.RegularExpressions.Regex.IsMatch(domain, "^(?=.{1,253}$)([a-z0-9]([a-z0-9-]{0,61}[a-z0-9])?\.)+[a-z]{2,63}$") Then Return False
        If Not verifyDns Then Return True
        Try
            Return System.Net.Dns.GetHostEntry(domain) IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
