' Shared helpers for the Excel add-in. They cover three areas: licence records in the CRM
' database, Excel and Tally setup, and Tally requests. UpdateLicToCheckFormatSystem works through
' the shared SQLDBConn, SQLCmd and SQLDr members, so OpengREConnString_CRM has to open the
' connection before its commands run. Regisrty_VBOMChanges and Delimiters change Excel settings:
' the registry AccessVBOM flag and the delimiter choices that Text to Columns remembers.
' ListTablesADO and Response_TallyRequest talk to Tally, through the TallyODBC_9000 DSN and over
' HTTP on port 9000. Response_TallyRequest posts whatever the shared RequestXML holds, so callers
' must set it first.
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Windows.Interop
Imports System.Text
Imports System.Net
Imports System.Drawing.Printing
Imports System.Management
Imports System.Security.Cryptography
Imports unvell.ReoGrid
Imports System.Net.Mail
Imports SolroTix.TVAApplication
Imports ADODB
Imports Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Looks up an active eCAAT serial in SerialNoKey_MST. If it is found, it copies the machine's
    ''' registry values and the licence row into the recover-format table and its track table. Every
    ''' failure is swallowed, so callers get no signal when the copy does not happen.
    ''' </summary>
    Public Shared Sub UpdateLicToCheckFormatSystem(ByVal Text16DigitSerialNumber As Object)
        Dim cmdstring As String = Nothing
        Try
            OpengREConnString_CRM()
            Dim Cid As String = Nothing
            Dim Rcount As Integer = 0
            Dim CustID As String = Nothing
            Dim Ndigit16 As String = Nothing
            Dim Nserial16 As String = Nothing
            Dim NDaysLic As String = Nothing
            ' The serial is passed as a parameter. Activation_status and Product_Name are fixed in
            ' the SQL, so only active eCAAT serials count.
            cmdstring = "Select [Cust_ID],[Generated_SerialNo],[SerialNo_NumericKey],[No_Of_Days_License] from [selvetecc_CRM].[dbo].[SerialNoKey_MST]  where [Generated_SerialNo]=@SerialNo " & " and [Activation_status]=1 and [Product_Name]='eCAAT'"
            SQLCmd = New SqlCommand(cmdstring, SQLDBConn)
            ' CStr of Nothing yields Nothing, and If then turns it into an empty string, so a
            ' missing serial matches no row rather than failing.
            SQLCmd.Parameters.AddWithValue("@SerialNo", If(CStr(Text16DigitSerialNumber), ""))
            SQLDr = SQLCmd.ExecuteReader
            ' If several rows match, each read overwrites the four values, so the last row read is
            ' what gets inserted. Rcount only records that at least one row was seen.
            Do While SQLDr.Read()
                CustID = SQLDr(0)
                Ndigit16 = SQLDr(1)
                Nserial16 = SQLDr(2)
                NDaysLic = SQLDr(3)
                Rcount = Rcount + 1
            Loop
            SQLDr.Close()
            SQLCmd.Cancel()

            ' With zero matching rows nothing is written and the connection is left as
            ' OpengREConnString_CRM opened it.
            If Rcount <> 0 Then
                cmdstring = Nothing
                Dim RegistryPathJ1 As String = "MicrosoftWave3XL\\Java" ''Name of the registry
                Dim OFID As String = Nothing
                Dim MFID As String = Nothing
                Dim YFID As String = Nothing
                Dim USERID As String = Nothing
                Dim LOCALPATH As String = Nothing
                Dim COMPNAME As String = Nothing
                Dim COMPID As String = Nothing
                Dim YAHOO As String = Nothing
                Dim UUID As String = Nothing
                Dim FUID As String = Nothing
                Dim RFID As String = Nothing
                Dim Digit16 As String = Nothing
                Dim GUID As String = Nothing
                Dim OperatingSystem As String = Nothing
                Dim UserSettings As String = Nothing
                Try

                    ' If this key does not exist, OpenSubKey returns Nothing and the first
                    ' GetValue throws. The inner Catch then skips both inserts. Each value that is
                    ' absent is stored as the string "0".
                    Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & RegistryPathJ1, True)
                    ''Opens the registry of J1 Key
                    OFID = key.GetValue("OFID", "0")
                    MFID = key.GetValue("MFID", "0")
                    YFID = key.GetValue("YFID", "0")
                    USERID = key.GetValue("USERID", "0")
                    LOCALPATH = key.GetValue("LOCALPATH", "0")
                    COMPID = key.GetValue("COMPID", "0")
                    YAHOO = key.GetValue("YAHOO", "0")
                    UUID = key.GetValue("UUID", "0")
                    FUID = key.GetValue("FUID", "0")
                    RFID = key.GetValue("RFID", "0")
                    Digit16 = key.GetValue("Digit16", "0")
                    GUID = key.GetValue("Guid", "0")
                    OperatingSystem = key.GetValue("OperatingSystem", "0")
                    UserSettings = key.GetValue("UserSettings", "0")

                    ' Product, both dates and the status flags are fixed in the SQL; the getdate()
                    ' calls stamp the server's current time. Everything else comes from the
                    ' registry values and the licence row read above.
                    cmdstring = "Insert into PrisarexCRM.[SELVETEC_License_Recover_Format] ([OFID],[MFID],[YFID],[USERID],[LOCALPATH],[COMPID],[YAHOO],[UUID],[FUID],[RFID],[DIGIT16],[GUID],[OperatingSystem],[UserSettings],[NDigit16],[NSerialNo],[NNumberOfDaysLic],[Cust_ID],[Product_Name],[Install_Date],[FormatActivated_Date],[Activation_Status],[Archive_Status]) Values (@OFID,@MFID,@YFID,@USERID,@LOCALPATH,@COMPID,@YAHOO,@UUID,@FUID,@RFID,@DIGIT16,@GUID,@OperatingSystem,@UserSettings,@NDigit16,@NSerialNo,@NNumberOfDaysLic,@Cust_ID,'eCAAT',getdate(),getdate(),'1',0)"
                    SQLCmd = New SqlCommand(cmdstring, SQLDBConn)
                    SQLCmd.Parameters.AddWithValue("@OFID", OFID)
                    SQLCmd.Parameters.AddWithValue("@MFID", MFID)
                    SQLCmd.Parameters.AddWithValue("@YFID", YFID)
                    SQLCmd.Parameters.AddWithValue("@USERID", USERID)
                    SQLCmd.Parameters.AddWithValue("@LOCALPATH", LOCALPATH)
                    SQLCmd.Parameters.AddWithValue("@COMPID", COMPID)
                    SQLCmd.Parameters.AddWithValue("@YAHOO", YAHOO)
                    SQLCmd.Parameters.AddWithValue("@UUID", UUID)
                    SQLCmd.Parameters.AddWithValue("@FUID", FUID)
                    SQLCmd.Parameters.AddWithValue("@RFID", RFID)
                    SQLCmd.Parameters.AddWithValue("@DIGIT16", Digit16)
                    SQLCmd.Parameters.AddWithValue("@GUID", GUID)
                    SQLCmd.Parameters.AddWithValue("@OperatingSystem", OperatingSystem)
                    SQLCmd.Parameters.AddWithValue("@UserSettings", UserSettings)
                    SQLCmd.Parameters.AddWithValue("@NDigit16", Ndigit16)
                    SQLCmd.Parameters.AddWithValue("@NSerialNo", Nserial16)
                    SQLCmd.Parameters.AddWithValue("@NNumberOfDaysLic", NDaysLic)
                    SQLCmd.Parameters.AddWithValue("@Cust_ID", CustID)
                    SQLCmd.ExecuteNonQuery()
                    SQLCmd.Cancel()
                    EndProgressBar()


                    ' The track row repeats only the licence fields, without the machine's
                    ' registry values. It runs only if the first insert succeeded, because an
                    ' exception there jumps straight to the Catch.
                    cmdstring = "INSERT INTO PrisarexCRM.[SELVETEC_License_Recover_Format_Track] ([NDigit16],[NSerialNo],[NNumberOfDaysLic],[Cust_ID],[Product_Name],[Install_Date],[FormatActivated_Date],[Activation_Status],[Archive_Status]) Values (@NDigit16,@NSerialNo,@NNumberOfDaysLic,@Cust_ID,'eCAAT',getdate(),getdate(),'1',0)"
                    SQLCmd = New SqlCommand(cmdstring, SQLDBConn)
                    SQLCmd.Parameters.AddWithValue("@NDigit16", Ndigit16)
                    SQLCmd.Parameters.AddWithValue("@NSerialNo", Nserial16)
                    SQLCmd.Parameters.AddWithValue("@NNumberOfDaysLic", NDaysLic)
                    SQLCmd.Parameters.AddWithValue("@Cust_ID", CustID)
                    SQLCmd.ExecuteNonQuery()
                    EndProgressBar()
                    ' The CRM connection is closed only on this success path.
                    ClosegREConnString_CRM()

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets AccessVBOM to 1 under the Excel Security key for Office 12.0, 14.0, 15.0 and 16.0,
    ''' first in HKCU and then in HKLM. Each attempt has its own Try, so a missing key or a denied
    ''' write skips only that one version and hive.
    ''' </summary>
    Public Shared Sub Regisrty_VBOMChanges()
        Try
            Dim AccVBOM As String = "Microsoft\\Office\\12.0\\Excel\\Security" ''2007
            Dim AccVBOM1 As String = "Microsoft\\Office\\14.0\\Excel\\Security" ''2010
            Dim AccVBOM2 As String = "Microsoft\\Office\\15.0\\Excel\\Security" ''2013
            Dim AccVBOM3 As String = "Microsoft\\Office\\16.0\\Excel\\Security" ''2016
            Dim KeyH As RegistryKey
            Dim RegValue As String = Nothing
            Try
                ' OpenSubKey returns Nothing for a version that is not installed, so the GetValue
                ' call throws and this block is abandoned.
                KeyH = Registry.CurrentUser.OpenSubKey("Software\" & AccVBOM, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                ' RegValue is a String, so comparing it with 0 converts it to a number. Only a
                ' value that reads as 0 is rewritten. The ElseIf branch for 1 does nothing.
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()
            Catch ex As Exception
            End Try
            Try
                KeyH = Registry.CurrentUser.OpenSubKey("Software\" & AccVBOM1, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()
            Catch ex As Exception
            End Try

            Try
                KeyH = Registry.CurrentUser.OpenSubKey("Software\" & AccVBOM2, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()
            Catch ex As Exception

            End Try

            Try
                KeyH = Registry.CurrentUser.OpenSubKey("Software\" & AccVBOM3, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()
            Catch ex As Exception
            End Try

            Try
                ' Opening HKLM for writing usually needs administrator rights. Without them, this
                ' block and the three that follow fail quietly.
                KeyH = Registry.LocalMachine.OpenSubKey("Software\" & AccVBOM, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()
            Catch ex As Exception
            End Try

            Try
                KeyH = Registry.LocalMachine.OpenSubKey("Software\" & AccVBOM1, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()

            Catch ex As Exception
            End Try

            Try
                KeyH = Registry.LocalMachine.OpenSubKey("Software\" & AccVBOM2, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()

            Catch ex As Exception
            End Try

            Try
                KeyH = Registry.LocalMachine.OpenSubKey("Software\" & AccVBOM3, True)
                RegValue = KeyH.GetValue("AccessVBOM")
                If RegValue = 0 Then
                    KeyH.SetValue("AccessVBOM", "1", RegistryValueKind.DWord)
                ElseIf RegValue = 1 Then
                End If
                KeyH.Close()

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub AddNewModule()

    End Sub
    ''' <summary>
    ''' Converts a 1-based column number to a letter name. For 28: ColQ = 27 \ 26 = 1 and ColR = 28
    ''' - 26 = 2, giving "AB". For 26: ColQ = 0 and ColR = 26, giving "Z". Results are correct up to
    ''' 702 ("ZZ"). For 0, both parts are 0 and Nothing is returned.
    ''' </summary>
    Public Shared Function ConvertToLetter(ColNo As Integer) As String
        Dim ColQ As Integer
        Dim ColR As Integer
        Dim RetVal As String = Nothing

        ColQ = (ColNo - 1) \ 26
        ColR = ColNo - ColQ * 26
        ' Chr(n + 64) maps 1 to "A" through 26 to "Z". The subtraction of 1 before the integer
        ' division keeps multiples of 26 in the current letter block.
        If ColQ > 0 Then RetVal = Chr(ColQ + 64)
        If ColR > 0 Then RetVal = RetVal + Chr(ColR + 64)
        Return RetVal

    End Function
    ''' <summary>
    ''' Opens the Tally ODBC source with the TallyODBC_9000 DSN and walks its ADOX catalog,
    ''' collecting table names and table/column pairs. An open failure is not caught and reaches the
    ''' caller.
    ''' </summary>
    Public Shared Sub ListTablesADO()
        'Create ADODB and ADOX connection to the Tally ODBC data source
        Dim objADOConnection As ADODB.Connection = New ADODB.Connection()
        objADOConnection.Open("DSN=TallyODBC_9000;")

        Dim objADOXCatalog As New ADOX.Catalog()
        objADOXCatalog.ActiveConnection = objADOConnection
        Dim ArgTableList As New ArrayList
        Dim ArgColList As New ArrayList

        'Loop through each table in the data source
        Dim iCount As Integer = 0

        For Each tb As ADOX.Table In objADOXCatalog.Tables

            For Each col As ADOX.Column In tb.Columns
                ' Each entry reads as the table name, then " -:- ", then the column name.
                ArgColList.Add(tb.Name + " -:- " + col.Name)
            Next

            ArgTableList.Add(tb.Name)

            iCount = iCount + 1
        Next
        objADOConnection.Close()
    End Sub

    ''' <summary>
    ''' Posts RequestXML to Tally on port 9000 at this machine's own address. The result depends on
    ''' the outcome: Nothing if no request stream can be opened, an empty string if Tally refuses
    ''' access, and otherwise the raw response text.
    ''' </summary>
    Public Shared Function Response_TallyRequest() As String

        Dim HTTPHOST As String
        Dim ToReturn As String
        HTTPHOST = System.Net.Dns.GetHostName
        Dim iphe As System.Net.IPHostEntry = Dns.GetHostEntry(HTTPHOST)
        Dim ipadd As IPAddress() = iphe.AddressList
        ' Only the first IPv4 address of the host entry is used; IPv6 addresses are passed over.
        Dim Add1 As IPAddress = ipadd.FirstOrDefault(Function(ip) ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)
        Dim IPStr As String = Nothing
        If Add1 IsNot Nothing Then
            IPStr = Add1.ToString()
        End If

        TallyRequest = System.Net.WebRequest.Create("http://" & IPStr & ":9000")
        CType(TallyRequest, System.Net.HttpWebRequest).UserAgent = ".NET Framework Example Client"
        TallyRequest.Method = "POST"

        Dim postData As String = RequestXML
        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
        TallyRequest.ContentType = "application/x-www-form-urlencoded"
        TallyRequest.ContentLength = byteArray.Length()
        ' A timeout of -1 means the request waits indefinitely, so a slow Tally export blocks the
        ' calling thread rather than failing.
        TallyRequest.Timeout = -1
        Dim dataStream As System.IO.Stream
        Try
            ' This is where a refused connection shows up, because Tally is not listening on the
            ' port. The progress bar is ended and screen updating restored before returning
            ' Nothing.
            dataStream = TallyRequest.GetRequestStream()

        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Return Nothing

        End Try

        dataStream.Write(byteArray, 0, byteArray.Length())
        dataStream.Close()

        ' Errors from GetResponse are not caught here and propagate to the caller.
        Dim TallyResponse As System.Net.WebResponse = TallyRequest.GetResponse()
        Dim TallyStatus As String = CType(TallyResponse, System.Net.HttpWebResponse).StatusDescription.ToString()
        dataStream = TallyResponse.GetResponseStream()

        Dim TallyReader As New StreamReader(dataStream)

        Dim TallyResponseFromServer As String = TallyReader.ReadToEnd().ToString()

        TallyReader.Close()
        dataStream.Close()
        TallyResponse.Close()

        byteArray = Nothing
        TallyResponse = Nothing
        TallyStatus = Nothing
        dataStream = Nothing

        Try
            ' Tally reports a denied request inside a LINEERROR element rather than as an HTTP
            ' error, so the body is searched for these two texts.
            If TallyResponseFromServer.Contains("<LINEERROR>Internal Error:") Or
               TallyResponseFromServer.Contains("could not be setup!</LINEERROR>") Then
                MessageBox.Show("No access allowed in Tally.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return String.Empty
            End If
        Catch ex As Exception

        End Try

        ToReturn = TallyResponseFromServer
        Return ToReturn
    End Function

    ''' <summary>
    ''' Runs Text to Columns once on a throwaway sheet with only Tab as the delimiter. Excel
    ''' remembers these delimiter choices and reuses them when text is pasted later, so this resets
    ''' that state. The sheet is then deleted.
    ''' </summary>
    Public Shared Sub Delimiters()

        Dim tempSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add()
        Try
            ' Add makes the new sheet active, so ActiveSheet is the temporary sheet. If the name
            ' is already taken, the current minute is appended to get a different name.
            Globals.ThisAddIn.Application.ActiveSheet.Name = "eCAAT_Del_753"
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Name = "eCAAT_Del_753_" & DateTime.Now().Minute
        End Try
        ' Text to Columns needs cells with content, hence these five sample values.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).value = "ABC"
        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).value = "DEF"
        Globals.ThisAddIn.Application.ActiveSheet.Cells(3, 1).value = "GHI"
        Globals.ThisAddIn.Application.ActiveSheet.Cells(4, 1).value = "JKL"
        Globals.ThisAddIn.Application.ActiveSheet.Cells(5, 1).value = "MNO"

        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()

        ' Only Tab is turned on, and consecutive delimiters are not merged; these are the settings
        ' Excel will keep afterwards.
        Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), DataType:=XlTextParsingType.xlDelimited, _
         ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, _
        Comma:=False, Space:=False, Other:=False)
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
        Globals.ThisAddIn.Application.Selection.ClearContents()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        ' Alerts are turned off so that deleting the sheet raises no confirmation prompt. They are
        ' turned back on after the delete, even if the delete fails.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            tempSheet.Delete()
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class
