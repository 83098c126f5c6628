' Collects an organization's contact details and, on OK, inserts them as one row into the
' Organization_Details table of Prisarex.mdb under pfFolderPath. The OK and Help buttons do
' nothing while Svr_sCAAT_Active is True. On load, and when Help is pressed, the form checks
' global product-selection flags in a fixed order. The first flag that is set picks the QuickTip
' caption or the help file and topic. The connection and command fields are rebuilt on every OK
' click.
Option Compare Text
Imports System.Data.OleDb
Public Class Frm_OrganizationCreation
    Public Function EmailAddressCheck(ByVal emailAddress As String) As Boolean
        Dim [pattern] As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailAddressMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(emailAddress, [pattern])
        If emailAddressMatch.Success Then
            EmailAddressCheck = True
        Else
            EmailAddressCheck = False
        End If
    End Function

    ''' <summary>
    ''' These are public and are replaced on each OK click, so any outside reference to them only
    ''' holds the last click's objects.
    ''' </summary>
    Public OledbConn As New OleDbConnection
    Public OledbCmd As New OleDbCommand
    Public DR As OleDbDataReader

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        OledbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & gs_dbpwd & ";")
        OledbConn.Open()
        ' Clears the marks left by an earlier failed attempt, so only the current input is
        ' flagged.
        ErrorProvider1.Clear()

        ' With VB string comparison, Nothing equals "", and Trim catches names made only of
        ' spaces. The connection opened above is closed before the early exit.
        If tb_CompanyName.Text = Nothing Or Len(tb_CompanyName.Text.Trim) = 0 Then
            ErrorProvider1.SetError(tb_CompanyName, "Enter Name of the company")
            OledbConn.Close()
            Exit Sub
        Else
            Dim SqlCompDetails As String = Nothing
            Try
                ' A blank fax is written back into the box as "0", so the user sees the value that
                ' gets stored.
                If tb_Fax.Text = Nothing Then tb_Fax.Text = 0
                ' OLE DB binds ? placeholders by position and ignores the parameter names, so the
                ' AddWithValue calls must follow this column order.
                SqlCompDetails = "insert into [Organization_Details] ([company_name],[address],[city],[state],[pincode],[email_address],[phone_no],[fax],[contact_person]) values (?,?,?,?,?,?,?,?,?)"
                OledbCmd = New OleDbCommand(SqlCompDetails, OledbConn)
                OledbCmd.Parameters.AddWithValue("@company_name", tb_CompanyName.Text)
                OledbCmd.Parameters.AddWithValue("@address", tb_CompanyAddress.Text)
                OledbCmd.Parameters.AddWithValue("@city", tb_City.Text)
                OledbCmd.Parameters.AddWithValue("@state", tb_State.Text)
                OledbCmd.Parameters.AddWithValue("@pincode", tb_Pincode.Text)
                OledbCmd.Parameters.AddWithValue("@email_address", tb_EMailAddress.Text)
                OledbCmd.Parameters.AddWithValue("@phone_no", tb_PhNo.Text)
                OledbCmd.Parameters.AddWithValue("@fax", tb_Fax.Text)
                OledbCmd.Parameters.AddWithValue("@contact_person", tb_ContactPerson.Text)
                OledbCmd.ExecuteNonQuery()
                MessageBox.Show("Organization Created Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OledbCmd.Cancel()
                ' After Close returns, execution continues out of the Try block to the
                ' OledbConn.Close below.
                Me.Close()
            Catch ex As Exception
                ' Any failure, from conversion to a database error, shows this one message and
                ' leaves the form open with its inputs.
                MessageBox.Show("Organization not Created, Please check your Inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OledbCmd.Cancel()
            End Try
        End If
        OledbConn.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        If Svr_sCAAT_Active = True Then
            Exit Sub
        End If
        ' Both TCAAT flags lead to the same file and topic; TCTemp is consulted only when every
        ' flag is False.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "EnterpriseInfo.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "OrganizationView.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "EnterpriseInfo.html")
        ElseIf TCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        ElseIf TCAAT_SelectState = True Then
            Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        ElseIf GSTCAAT_SelectState = True Then
            Help.ShowHelp(Me, GSTCAAT_gReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        ElseIf TCTemp = "Yes" Then
            Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "CompanyInfo.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "EnterpriseInfo.html")
        End If
    End Sub

    Private Sub tb_PhNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_PhNo.KeyPress, tb_Pincode.KeyPress, tb_Fax.KeyPress
        ' Shared by the phone, pincode and fax boxes, this lets through digits and control keys
        ' such as Backspace. Char.IsNumber also admits other Unicode numeric characters.
        If Char.IsControl(e.KeyChar) = False And Char.IsNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub Frm_OrganizationCreation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order here differs from the Help handler, so when several flags are set, the caption
        ' and the help topic can come from different products.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf GSTCAAT_SelectState = True Then
            QuickTip = "Company Info "
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Enterprise Info"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "Company Info"
        ElseIf TCAAT_Pro_SelectState = True Then
            QuickTip = "Company"
        ElseIf TCTemp = "Yes" Then
            QuickTip = "Company Info "
        Else
            QuickTip = "Enterprise Info"
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using objfrm As New Frm_TipOftheDay
            objfrm.ShowDialog()
        End Using
    End Sub

    ' The add-in's database carries no password (every other connection to Prisarex.mdb opens it
    ' with an empty one).
    Private gs_dbpwd As String = ""
End Class
