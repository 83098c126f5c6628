' Records rerun audit rows and license activation state. InsertToAuditLog1 gathers shared fields
' of GlobalVariable1 into one ReRunMst row in a local Access database, adding three columns first
' when they are absent. OrgNameDetails reads the active organization from that same database into
' shared fields. CheckSerialNoOnline asks a web endpoint about a key and serial pair, while the
' two Check...Activation methods read feature flags from SQL Server, keep them in shared Booleans
' and write an encrypted marker to the registry through EncryptJustMeBoth_Global. Option Compare
' Text makes every string = test here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net
Imports Microsoft.Win32

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Count is stored as text in ResultType. Every failure is swallowed by the outer Try, so
    ''' callers get no sign that the row was not written.
    ''' </summary>
    Public Shared Sub InsertToAuditLog1(Optional ByVal Count As Integer = 0)

        ' Empty strings replace Nothing so the condition fields are always strings when the row is
        ' built.
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""

        Try

            If gReTblNo = 0 Then gReTblNo = gCurrentFileNo
            'InsertToAuditLog1

            Dim strSQL_1 As String
            ' The last element of sSplit, the text after the final backslash in s, goes into
            ' ReviewNo.
            Dim sSplit() = s.Split("\")
            Dim str_Filepath As String = Nothing
            If gReGroupBy = Nothing Then gReGroupBy = ""
            If gReintFld = Nothing Then gReintFld = ""
            Dim myOleDbConnection As OleDbConnection = New OleDbConnection
            myOleDbConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\" & "Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";"
            myOleDbConnection.Open()
            Dim myOleDbCommand As OleDbCommand = Nothing

            ' Each ALTER runs on every call. When the column already exists the statement fails
            ' and the empty Catch lets the method go on. These must run before the INSERT, which
            ' names all three columns.
            Try
                strSQL_1 = "Alter table [ReRunMST] add column [gRESelFld_ToDis] Memo"
                myOleDbCommand = New OleDbCommand(strSQL_1, myOleDbConnection)
                myOleDbCommand.ExecuteNonQuery()
                myOleDbCommand.Cancel()
            Catch exdd As Exception

            End Try
            'gLowerBound
            Try
                strSQL_1 = "Alter table [ReRunMst] add column [gLowerBound] Memo"
                myOleDbCommand = New OleDbCommand(strSQL_1, myOleDbConnection)
                myOleDbCommand.ExecuteNonQuery()
                myOleDbCommand.Cancel()
            Catch exdd As Exception

            End Try
            'gUpperBound
            Try
                strSQL_1 = "Alter table [ReRunMst] add column [gUpperBound] Memo"
                myOleDbCommand = New OleDbCommand(strSQL_1, myOleDbConnection)
                myOleDbCommand.ExecuteNonQuery()
                myOleDbCommand.Cancel()
            Catch exdd As Exception

            End Try

            ' Joins the selected fields with commas. For items A, B and C the loop builds "A,B,C,"
            ' and TrimEnd gives "A,B,C". On an empty list the value stays Nothing, TrimEnd throws,
            ' the Catch keeps Nothing, and the row later gets "".
            Dim ReRunSelFldCsv As String = Nothing
            Try
                For Inc = 0 To gRESelFld_ToDis.Count - 1
                    ReRunSelFldCsv = ReRunSelFldCsv & gRESelFld_ToDis(Inc).ToString & ","
                Next
                ReRunSelFldCsv = ReRunSelFldCsv.TrimEnd(",")
            Catch ex As Exception
            End Try

            ' OLE DB binds ? placeholders by position only. There are 28 columns but 27
            ' placeholders because TaskDate takes now(), so the 21st array element binds to
            ' GroupBy.
            strSQL_1 = "INSERT INTO [ReRunMst] ([FilePath],[TblNo] " _
                         & " ,[ReviewNo] " _
                         & " ,[TaskNo],[chkFunc],[typofFunc],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[ResultType],[TblName],[ActualTblName],[ActualFuncName],[TaskDate],[GroupBy],[intFld],[gTopSummaryChk],[gRESelFld_ToDis],[gLowerBound],[gUpperBound],[ActualFunctionName])" _
                         & " VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,now(),?,?,?,?,?,?,?)"
            ' The array order must match the placeholder order exactly. TrimEnd("$") turns a name
            ' such as Sheet1$ into Sheet1.
            Dim insertValues() As String = {s, tabname.TrimEnd("$"), sSplit(sSplit.Length - 1), "", GFName, gReGroupBy, ALgReFirstFld, ALgReSecFld, ALgReMinVal, ALgReMaxVal, ALgReIncrVal, ALgRePeriodType, ALgReCondtoDisp, ALgReActualcond, ALgReRngFrom, ALgReRngTo, CStr(Count), tabname.TrimEnd("$"), tabname.TrimEnd("$"), ALgReActualFuncName, gReGroupBy, gReintFld, gCFTopLastOptions, ReRunSelFldCsv, ALgLowerBound, AlgUpperBound, eCAATFamily_FuncName}

            Try
                myOleDbCommand = New OleDbCommand(strSQL_1, myOleDbConnection)
                For Each insertValue As String In insertValues
                    ' Nothing elements are bound as empty strings, since AddWithValue needs a
                    ' value for every slot.
                    myOleDbCommand.Parameters.AddWithValue("?", If(insertValue, ""))
                Next
                myOleDbCommand.ExecuteScalar()
                myOleDbCommand.Cancel()
                myOleDbConnection.Close()
            Catch ex As Exception
                myOleDbCommand.Cancel()
                myOleDbConnection.Close()

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a quoted SQL literal, for example it's
    ''' becomes it''s.
    ''' </summary>
    Private Shared Function FormatSQLQuote(ByVal p1 As String) As String
        Dim returstr As String = Nothing
        If p1.Contains("'") Then
            returstr = Replace(p1, "'", "''")
        Else
            returstr = p1
        End If
        Return returstr
    End Function

    ''' <summary>
    ''' Opens the connection outside the Try, so a failure to open reaches the caller.
    ''' </summary>
    Public Shared Sub OrgNameDetails()
        Dim myOleDbConnection As New OleDbConnection
        Dim myOleDbCommand As New OleDbCommand
        Dim myOleDbReader As OleDbDataReader
        myOleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\" & "Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")
        myOleDbConnection.Open()
        Try
            ' Cleared first so that when no active row exists, gReOrganizationName ends as
            ' Nothing. gReOrganizationAddress is not cleared and keeps its earlier value.
            gReOrganizationName = Nothing
            Dim strSQL As String = "Select [company_name],[address] From [Organization_Details] where [Active_Status]=True"
            myOleDbCommand = New OleDbCommand(strSQL, myOleDbConnection)
            myOleDbReader = myOleDbCommand.ExecuteReader
            ' Each row overwrites the fields, so with several active rows the last one read wins.
            While myOleDbReader.Read()
                gReOrganizationName = myOleDbReader.Item(0).ToString
                gReOrganizationAddress = myOleDbReader.Item(1).ToString
            End While
            myOleDbReader.Close()
            myOleDbCommand.Cancel()
            myOleDbConnection.Close()
        Catch ex As Exception
            myOleDbConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' No exception handling here: network errors and the 30-second timeout reach the caller as
    ''' exceptions.
    ''' </summary>
    Public Shared Function CheckSerialNoOnline(SerialNo As String, Digit16Key As String) As Boolean
        Dim myHttpConnection As HttpWebRequest
        Dim ResponseStream As StreamReader
        Dim myHttpResponse As HttpWebResponse
        Dim sFullUrl As String

        Dim paramToCheck As String = "param1=" & Digit16Key & "&param2=" & SerialNo
        sFullUrl = "https://activation.example/activation/check.aspx?" & paramToCheck & ""

        myHttpConnection = WebRequest.Create(sFullUrl)
        myHttpConnection.Method = "GET"
        myHttpConnection.UseDefaultCredentials = True
        myHttpConnection.Proxy.Credentials = CredentialCache.DefaultCredentials
        myHttpConnection.Timeout = 30000
        myHttpResponse = myHttpConnection.GetResponse()
        ResponseStream = New StreamReader(myHttpResponse.GetResponseStream)
        ' Only the first line of the body is read. Under Option Compare Text, "true" or "TRUE"
        ' also gives True; any other text, or an empty body, gives False.
        Dim sAns As String = ResponseStream.ReadLine
        ResponseStream.Close()

        If sAns = "True" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets TallyMenu_Activation from the TallyMenu column for this key, then records the result in
    ''' the TMAID registry value. If no row matches, the shared flag keeps whatever it held before.
    ''' </summary>
    Public Shared Sub CheckTallyActivation(Digit16Key As String)
        Try
            Dim mySqlConnection As New SqlConnection(CRM_Connection_String)
            mySqlConnection.Open()
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim strSQL As String = Nothing
            Dim Flag As Boolean = False
            strSQL = "Select [TallyMenu] from [SerialNoKey_MST] where [Generated_SerialNo]=@SerialNo "
            myCommand = New SqlCommand(strSQL, mySqlConnection)
            myCommand.Parameters.AddWithValue("@SerialNo", If(Digit16Key, ""))
            '--Execute the Command--
            myReader = myCommand.ExecuteReader
            ' With several matching rows, the last row read decides the flag.
            While myReader.Read()
                If myReader(0) = True Then
                    TallyMenu_Activation = True
                Else
                    TallyMenu_Activation = False
                End If
            End While
            myReader.Close()
            myCommand.Cancel()
            mySqlConnection.Close()

            ' Registry errors in this block are swallowed, so the flag stays set even when the
            ' marker cannot be written.
            Try
                Dim strRegSubFolder As String = "MicrosoftWave3XL\\Java"
                If TallyMenu_Activation = True Then
                    Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
                    ' gWinPwd goes in ByRef and may be cut to 16 characters by the encrypt call.
                    rkFolder.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, "prisarexTallyeCAAT"))
                    rkFolder.Close()
                Else
                    Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
                    rkFolder.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, "prisarexNoTallyeCAAT"))
                    rkFolder.Close()
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
            TallyMenu_Activation = False

            Dim strRegSubFolder As String = "MicrosoftWave3XL\\Java"
            Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
            rkFolder.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, "prisarexNoTallyeCAAT"))
            rkFolder.Close()
            MessageBox.Show("Please check your Internet connection Or try Once Again.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as CheckTallyActivation, but uses the eC_Template column, the
    ''' eC_TemplateMenu_Activation flag and the eCTAID registry value.
    ''' </summary>
    Public Shared Sub CheckeC_Template_Activation(Digit16Key As String)
        Try
            Dim mySqlConnection As New SqlConnection(CRM_Connection_String)
            mySqlConnection.Open()
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim strSQL As String = Nothing
            Dim Flag As Boolean = False
            strSQL = "Select [eC_Template] from [SerialNoKey_MST] where [Generated_SerialNo]=@SerialNo "
            myCommand = New SqlCommand(strSQL, mySqlConnection)
            myCommand.Parameters.AddWithValue("@SerialNo", If(Digit16Key, ""))
            '--Execute the Command--
            myReader = myCommand.ExecuteReader
            While myReader.Read()
                If myReader(0) = True Then
                    eC_TemplateMenu_Activation = True
                Else
                    eC_TemplateMenu_Activation = False
                End If
            End While
            myReader.Close()
            myCommand.Cancel()
            mySqlConnection.Close()

            Try
                Dim strRegSubFolder As String = "MicrosoftWave3XL\\Java"
                If eC_TemplateMenu_Activation = True Then
                    Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
                    rkFolder.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, "wincereCTemplateeCAAT"))
                    rkFolder.Close()
                Else
                    Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
                    rkFolder.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, "prisarexNoeCTemplateeCAAT"))
                    rkFolder.Close()
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' On any database failure the template feature is treated as not activated.
            eC_TemplateMenu_Activation = False

            Dim strRegSubFolder As String = "MicrosoftWave3XL\\Java"
            Dim rkFolder As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & strRegSubFolder, True)
            rkFolder.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, "prisarexNoeCTemplateeCAAT"))
            rkFolder.Close()
            MessageBox.Show("Please check your Internet connection Or try Once Again.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Because gwinpwd is ByRef, a key longer than 16 characters is shortened in the caller's own
    ''' variable. Whitespace-only text returns String.Empty without encrypting. The result is the
    ''' ciphertext as a hex string.
    ''' </summary>
    Public Shared Function EncryptJustMeBoth_Global(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        End If
        Dim key As New Encryption.Data(gwinpwd)
        Dim enc As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim data As Encryption.Data = enc.Encrypt(New Encryption.Data(pTextToEncrypt), key)
        Return data.ToHex()
    End Function

    ''' <summary>
    ''' Reverses EncryptJustMeBoth_Global: it loads the hex text and decrypts it with gwinpwd used
    ''' as given, without the 16-character cut. Any failure, such as bad hex or a wrong key, returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function DecryprJustMeBoth_Global(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim enc As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim data2 As New Encryption.Data 'must create
            data2.Hex = pTextToEncrypt
            Dim decryptedData As Encryption.Data = enc.Decrypt(data2, New Encryption.Data(gwinpwd))
            Return decryptedData.Text
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
