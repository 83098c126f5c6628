' Decides whether the application runs as a trial, as an expired trial or as a licensed full
' version. ReadAndAssignToDBValues fills the form-level *DB fields from the [LIC] table, or seeds
' that table from registry values when it is empty. Check_Status then copies those fields into
' working fields and rejects a system date earlier than either stored start date (database or
' registry). It compares the elapsed days with the trial period and, when a registration name
' exists, matches the stored processor ID and volume serial against the current hardware. Stored
' dates and identifiers are hex-encrypted and read back through Decrypt with gWinPwd. Each
' registry access picks CurrentUser or LocalMachine from UserType.
Imports WinCAAT.Encryption
Imports System
Imports System.DateTime
Imports System.Object
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.StringComparer
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Drawing
Imports WinCAAT.WinCAAT_Data

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

#Region "Declaration"
    ' User settings
    ' Declaration for fields in the data table.
    ' Declarations in Reg File
    ' Lic No Declaration
    '********************************************************************************************
#End Region

    ''' <summary>
    ''' Runs at the start of Check_Status. When [LIC] has rows it loads them into the *DB fields and
    ''' passes the still-encrypted values to CheckAndAssignRegistryKey. When the table is empty it
    ''' inserts a row built from registry values and mirrors those values into the same fields. The
    ''' outer catch swallows every failure, so the fields keep whatever they held before.
    ''' </summary>
    Private Sub ReadAndAssignToDBValues()
        'Function:Reads registry and render values into database
        'Inputs: 
        'Output: 
        Dim ra As String = Nothing
        ' Row count from the COUNT(*) query; zero selects the first-run branch that inserts a row.
        Dim lRecs As Integer = 0
        Dim lCmd As OleDbCommand
        Dim lDataReader As OleDbDataReader
        Dim lRecordReader As IDataReader
        Dim lDbconn As New OleDbConnection

        Try

            ' This connection serves the count query and the first-run insert; the SELECT below
            ' runs on a second connection of its own.
            lDbconn.ConnectionString = GetConnectionStringTree()
            lDbconn.Open()

            ra = "Select Count(*) from [LIC]"

            lCmd = New OleDbCommand(ra, lDbconn)
            lDataReader = lCmd.ExecuteReader
            ' COUNT(*) yields exactly one row, so this loop body runs once.
            While lDataReader.Read
                lRecs = lDataReader(0)
            End While
            lDataReader.Close()
            lCmd.Cancel()

            Dim tRegProcessorIDDB As String = Nothing
            Dim tRegVolumeSerialDB As String = Nothing
            Dim tStrNoOfLicDB As String = Nothing

            If lRecs <> 0 Then
                ' Initialise the Command Object
                lCmd = New OleDbCommand("Select * from [LIC]")
                ' Link the command to this connection
                lCmd.Connection = New OleDbConnection(GetConnectionStringTree)
                lCmd.Connection.Open()
                lRecordReader = lCmd.ExecuteReader()

                ' Fields are read by ordinal, so the column order of [LIC] matters: 0 to 2 are the
                ' date parts, 3 and 4 are name and code, 9 and 10 are hardware identifiers, 11 is
                ' the licence count and 12 is WPPS. With several rows, each pass overwrites the
                ' fields and the last row wins.
                While lRecordReader.Read()
                    ' Read the Fields from The Table
                    strOldDayDB = lRecordReader(0).ToString
                    strOldMonthDB = lRecordReader(1).ToString
                    strOldYearDB = lRecordReader(2).ToString
                    strRegNameDB = lRecordReader(3).ToString
                    strRegCodeDB = lRecordReader(4).ToString
                    strTrialDoneDB = lRecordReader(5).ToString
                    strCompIDDB = lRecordReader(6).ToString
                    strYahooDB = lRecordReader(7).ToString
                    strUUIDDB = lRecordReader(8).ToString
                    ' Both forms are kept: the decrypted one for the hardware comparison in
                    ' Check_Status, and the raw encrypted one for CheckAndAssignRegistryKey.
                    RegProcessorIDDB = Decrypt(gWinPwd, lRecordReader(9).ToString)
                    tRegProcessorIDDB = lRecordReader(9).ToString
                    RegVolumeSerialDB = Decrypt(gWinPwd, lRecordReader(10).ToString)
                    tRegVolumeSerialDB = lRecordReader(10).ToString
                    tStrNoOfLicDB = lRecordReader(11).ToString
                    strWpps = lRecordReader(12).ToString
                End While
                lRecordReader.Close()
                ' Receives the encrypted processor ID, volume serial and licence count, not the
                ' decrypted copies held in the fields.
                CheckAndAssignRegistryKey(strOldDayDB, strOldMonthDB, strOldYearDB, strRegNameDB,
                   strRegCodeDB, strCompIDDB, strYahooDB, strUUIDDB, tRegProcessorIDDB, tRegVolumeSerialDB,
                    tStrNoOfLicDB, strWpps)

                If Not IsNothing(lCmd.Connection) Then
                    If Not lCmd.Connection.State = ConnectionState.Closed Then
                        lCmd.Connection.Close()
                    End If
                End If

            Else

                Try

                    ' Today's date is encrypted part by part here, but strCurDay, strCurMonth and
                    ' strCurYear are replaced below by the registry's OFID, MFID and YFID values,
                    ' which default to "0" when absent.
                    Dim CurDate As New CurrentDate

                    CurDate.Day = System.DateTime.Now.Day.ToString
                    CurDate.Month = System.DateTime.Now.Month.ToString
                    CurDate.Year = System.DateTime.Now.Year.ToString

                    CurDate.Day = EncryptJustMeBoth(gWinPwd, CurDate.Day)
                    CurDate.Month = EncryptJustMeBoth(gWinPwd, CurDate.Month)
                    CurDate.Year = EncryptJustMeBoth(gWinPwd, CurDate.Year)

                    Dim strCurDay As String = CurDate.Day.ToString
                    Dim strCurMonth As String = CurDate.Month.ToString
                    Dim strCurYear As String = CurDate.Year.ToString
                    Dim tYahoo As String = Nothing
                    Dim tUUID As String = Nothing

                    ' fetching latest HKEY Current User Key
                    Dim oReg As Microsoft.Win32.RegistryKey
                    ' UserType "0" selects HKEY_CURRENT_USER and "1" selects HKEY_LOCAL_MACHINE;
                    ' the subkey is opened writable.
                    If UserType = "0" Then
                        oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                    ElseIf UserType = "1" Then
                        oReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                    End If
                    ' Every GetValue here falls back to the string "0" when the named value does
                    ' not exist.
                    Dim tCompid As String = oReg.GetValue("CompID", "0")
                    Dim tFUID As String = oReg.GetValue("FUID", "0")
                    Dim tLocalPath As String = oReg.GetValue("LOCALPATH", "0")
                    Dim tRFID As String = oReg.GetValue("RFID", "0")
                    Dim tUserID As String = oReg.GetValue("USERID", "0")
                    strCurDay = oReg.GetValue("OFID", "0")
                    strCurMonth = oReg.GetValue("MFID", "0")
                    strCurYear = oReg.GetValue("YFID", "0")
                    Dim SerialNos As String = oReg.GetValue("WPPS", "0")
                    oReg.Close()

                    ' OleDb parameters are positional, so the order of the AddWithValue calls must
                    ' match the column list exactly.
                    ra = "INSERT INTO [Lic]([UserSettings],[Operating],[GUID],[UserId],[LocalPath],[CompID],[Yahoo],[UUID],[FUID],[RFID],[Digit16],[WPPS]) " _
                        & "VALUES (?,?,?,?,?,?,?,?,?,?,?,?)"
                    lCmd = New OleDbCommand(ra, lDbconn)
                    lCmd.Parameters.AddWithValue("?", strCurDay.ToString)
                    lCmd.Parameters.AddWithValue("?", strCurMonth.ToString)
                    lCmd.Parameters.AddWithValue("?", strCurYear.ToString)
                    lCmd.Parameters.AddWithValue("?", tUserID.ToString)
                    lCmd.Parameters.AddWithValue("?", tLocalPath.ToString)
                    lCmd.Parameters.AddWithValue("?", tCompid.ToString)
                    lCmd.Parameters.AddWithValue("?", tYahoo.ToString)
                    lCmd.Parameters.AddWithValue("?", tUUID.ToString)
                    lCmd.Parameters.AddWithValue("?", tFUID.ToString)
                    lCmd.Parameters.AddWithValue("?", tRFID.ToString)
                    ' If() substitutes an empty string when Serial8 is Nothing, so the parameter
                    ' always carries a string.
                    lCmd.Parameters.AddWithValue("?", If(Serial8, String.Empty))
                    lCmd.Parameters.AddWithValue("?", If(SerialNos, String.Empty))
                    lCmd.ExecuteNonQuery()

                    ' When Record is Not Found Means Recent FirstTime, it copies current Date  
                    strOldDayDB = strCurDay
                    strOldMonthDB = strCurMonth
                    strOldYearDB = strCurYear

                    strRegNameDB = tUserID
                    strRegCodeDB = tLocalPath
                    strTrialDoneDB = ""
                    strCompIDDB = tCompid
                    strYahooDB = tYahoo
                    strUUIDDB = tUUID
                    ' FUID and RFID are decrypted just as columns 9 and 10 are in the read branch,
                    ' ready for the hardware comparison.
                    RegProcessorIDDB = Decrypt(gWinPwd, tFUID)
                    RegVolumeSerialDB = Decrypt(gWinPwd, tRFID)
                    strWpps = SerialNos

                Catch ex As Exception
                    ' A failure in the first-run branch is only written to the console; the fields
                    ' keep their earlier values.
                    Console.WriteLine(ex.Message)
                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when a registration name exists and both stored hardware identifiers equal
    ''' the current machine's. It returns False for a backdated clock or an expired trial; every
    ''' other path ends with the function's default False. Labels, btnTestKey and the mblnInTrial
    ''' and mblnFullVersion flags are set along the way.
    ''' </summary>
    Private Function Check_Status() As Boolean
        'The main part of this program. In this function checks are done to see whether the application is in trial mode or not.
        'If it is then they check if the trial period is over or not.
        '***********************************************************

        'Use Invoke method to initiate a delegate in the context of the thread doing the invoke call,  
        'which is the main GUI thread.
        If Me.InvokeRequired Then
            ' Runs the same function again on the UI thread, where InvokeRequired is False, so
            ' every control update happens on that thread.
            Me.Invoke(New MethodInvoker(Sub()
                                            Check_Status()
                                        End Sub))
        Else

            ' Must run before the copies below, because it fills the *DB fields they read.
            ReadAndAssignToDBValues()

            ' Working copies are decrypted in place further down, while the *DB fields stay
            ' encrypted.
            strOldDay = strOldDayDB
            strOldMonth = strOldMonthDB
            strOldYear = strOldYearDB
            strRegName = strRegNameDB
            strRegCode = strRegCodeDB
            strTrialDone = strTrialDoneDB
            strCompID = strCompIDDB
            strYahoo = strYahooDB
            strUUID = strUUIDDB
            RegProcessorID = RegProcessorIDDB
            RegVolumeSerial = RegVolumeSerialDB
            StrNoOfLicences = strNoOfLicDB


            Try


                Dim oReg As Microsoft.Win32.RegistryKey
                If UserType = "0" Then
                    oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                ElseIf UserType = "1" Then
                    oReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                End If

                oReg.GetValue("UserSettings")

                ' Registry copy of the start date, written by CreateRegKeys and CreateRegKeysNew
                ' under these three value names.
                strOldDayDBReg = oReg.GetValue("UserSettings")
                strOldMonthDBReg = oReg.GetValue("operatingsystem")
                strOldYearDBReg = oReg.GetValue("GUID")

                Dim CurDate As CurrentDate
                Dim OldDate As CurrentDate
                Dim CurDateReg As CurrentDate

                OldDate.Day = Decrypt(gWinPwd, strOldDayDB)
                OldDate.Month = Decrypt(gWinPwd, strOldMonthDB)
                OldDate.Year = Decrypt(gWinPwd, strOldYearDB)

                CurDateReg.Day = Decrypt(gWinPwd, strOldDayDBReg)
                CurDateReg.Month = Decrypt(gWinPwd, strOldMonthDBReg)
                CurDateReg.Year = Decrypt(gWinPwd, strOldYearDBReg)

                CurDate.Day = Today.Day.ToString
                CurDate.Month = Today.Month.ToString
                CurDate.Year = Today.Year.ToString

                Dim NewDate As String = CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
                ' Sets the current thread's culture to en-US, which affects every later
                ' culture-sensitive conversion on this thread.
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                ' Compares year, then month, then day. If the year and month match, the registry
                ' day is 10 and today's day is 9, the clock counts as set back: the key button is
                ' disabled and False is returned.
                If CInt(CurDate.Year) < CInt(CurDateReg.Year) Then
                    mblnInTrial = False
                    lblApplicationStatus.Text = "Please check the System date Settings."
                    btnTestKey.Enabled = False
                    Return False
                ElseIf CInt(CurDate.Year) = CInt(CurDateReg.Year) Then
                    If CInt(CurDate.Month) < CInt(CurDateReg.Month) Then
                        mblnInTrial = False
                        lblApplicationStatus.Text = "Please check the System date Settings."
                        btnTestKey.Enabled = False
                        Return False
                    ElseIf CInt(CurDate.Month) = CInt(CurDateReg.Month) Then
                        If CInt(CurDate.Day) < CInt(CurDateReg.Day) Then
                            mblnInTrial = False
                            lblApplicationStatus.Text = "Please check the System date Settings."
                            btnTestKey.Enabled = False
                            Return False
                        Else
                        End If
                    End If

                End If

                ' The same rollback test against the database copy of the start date, so today
                ' must be no earlier than both stored dates.
                If CInt(CurDate.Year) < CInt(OldDate.Year) Then
                    mblnInTrial = False
                    lblApplicationStatus.Text = "Please check the System date Settings."
                    btnTestKey.Enabled = False
                    Return False
                ElseIf CInt(CurDate.Year) = CInt(OldDate.Year) Then
                    If CInt(CurDate.Month) < CInt(OldDate.Month) Then
                        mblnInTrial = False
                        lblApplicationStatus.Text = "Please check the System date Settings."
                        btnTestKey.Enabled = False
                        Return False
                    ElseIf CInt(CurDate.Month) = CInt(OldDate.Month) Then
                        If CInt(CurDate.Day) < CInt(OldDate.Day) Then
                            mblnInTrial = False
                            lblApplicationStatus.Text = "Please check the System date Settings."
                            btnTestKey.Enabled = False
                            Return False
                        Else
                        End If
                    End If

                End If

            Catch ex As Exception
                ' Any exception in the date checks, such as CInt on non-numeric decrypted text, is
                ' logged and the method carries on to the trial computation.
                Console.WriteLine(ex.Message)
            End Try

            'Declaration of registry variables in the function.
            '*****************************************************************

            mintTrialPeriod = Decrypt(gWinPwd, strUUID)

            ' An empty start day means no date is stored; CreateRegKeys writes today's encrypted
            ' date to the registry, but strOldDay stays empty, so DiffDate below returns 0.
            If strOldDay = "" Then
                'If this is the first time the application is run, neither trial days used, trial period or other keys,
                'would have been created, the following line would initialize these variables in the registry.
                CreateRegKeys(gWinPwd)
            End If

            ' Decrypt returns Nothing when the text cannot be decrypted, and DiffDate then falls
            ' back to 0.
            strOldDay = Decrypt(gWinPwd, strOldDay)
            strOldMonth = Decrypt(gWinPwd, strOldMonth)
            strOldYear = Decrypt(gWinPwd, strOldYear)

            ' Whole days elapsed between the stored start date and now.
            mintUsedTrialDays = DiffDate(strOldDay, strOldMonth, strOldYear)


            ' Set first and may be replaced below by the expiry message.
            lblApplicationStatus.Text = DisplayApplicationStatus(DiffDate(strOldDay, strOldMonth, strOldYear), mintTrialPeriod)

            Dim Status1, Status2 As String

            Status1 = DiffDate(strOldDay, strOldMonth, strOldYear).ToString
            Status2 = mintTrialPeriod.ToString

            ' The comparison is strictly greater. With a 30-day period on day 30 this branch is
            ' skipped, although DisplayApplicationStatus has already shown "Please Activate !"
            ' because there days used >= total.
            If DiffDate(strOldDay, strOldMonth, strOldYear) > mintTrialPeriod Then
                'This block of code is executed
                'when the trial period has expired.
                mblnInTrial = False
                lblApplicationStatus.Text = "License Expired. Contact Vendor"
                btnTestKey.Enabled = False
                Try
                    Dim kwReg As Microsoft.Win32.RegistryKey
                    If UserType = "0" Then
                        kwReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                    ElseIf UserType = "1" Then
                        kwReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                    End If

                    ' CreateSubKey opens the application subkey, creating it if needed, and the
                    ' KAID value is written there when the licence has expired.
                    kwReg = kwReg.CreateSubKey(kstrRegSubKeyName)
                    kwReg.SetValue("KAID", "L23I56E467CV")

                    kwReg.Close()
                Catch ex As Exception
                End Try
                Return False
                'The above section was the section in which the program reacts when the trial period expires.
                '************************************************************
            Else

                If strOldMonth = "" Then
                Else
                    ' Built from the decrypted start-date parts; an empty month skips this check
                    ' entirely.
                    Dim regdate As New Date(Convert.ToInt32(strOldYear), Convert.ToInt32(strOldMonth), Convert.ToInt32(strOldDay))

                    ' Date.Now carries the time of day while regdate is midnight, so only a
                    ' calendar date earlier than the start date gives a negative result.
                    If Date.Compare(Date.Now, regdate) < 0 Then

                        'This block of code is executed
                        'when the system date is earlier than the stored date.
                        mblnInTrial = False
                        lblApplicationStatus.Text = "License Expired. Contact Vendor"
                        btnTestKey.Enabled = False
                        Try
                            Dim kwReg As Microsoft.Win32.RegistryKey
                            If UserType = "0" Then
                                kwReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                            ElseIf UserType = "1" Then
                                kwReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                            End If

                            kwReg = kwReg.CreateSubKey(kstrRegSubKeyName)
                            kwReg.SetValue("KAID", "L23I56E467CV")

                            kwReg.Close()
                        Catch ex As Exception
                        End Try
                        Return False
                        '************************************************************
                    End If
                End If

                If strTrialDone = "1" Then
                End If


                ' A non-empty registration name leads to the full-version hardware check.
                If strRegName = "" Then
                ElseIf True Then
                    Dim DeCName As String = Decrypt(gWinPwd, strRegName)
                    Dim DeCCode As String = Decrypt(gWinPwd, strRegCode)

                    Dim Userid As String = strRegName
                    Try
                        ' Keeps the first 16 characters; a shorter string makes Remove throw, and
                        ' the catch leaves Userid unchanged.
                        Userid = Userid.Remove(16, Userid.Length - 16)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try

                    Dim FootPrints As String = GetFootPrint(DeCName, DeCCode, mintTrialPeriod.ToString)
                    Dim tRegProcessorID As String = Nothing
                    Dim tRegVolumeSerial As String = Nothing
                    ' A hardware read failure yields a single space, which matches only if the
                    ' stored value is also a single space.
                    Try
                        tRegProcessorID = cHardware.GetProcessorId
                    Catch ex As Exception
                        tRegProcessorID = " "
                    End Try
                    Try
                        tRegVolumeSerial = cHardware.GetVolumeSerial("C")
                    Catch ex As Exception
                        tRegVolumeSerial = " "
                    End Try

                    ' And evaluates both comparisons; full version requires both decrypted stored
                    ' identifiers to equal the current hardware values.
                    If RegProcessorID = tRegProcessorID And RegVolumeSerial = tRegVolumeSerial Then
                        mblnInTrial = False
                        mblnFullVersion = True
                        ' The serial shown on the label is read from a separate subkey, value
                        ' Digit16, with "0" as the default.
                        Dim kstrRegSubKeyNameRF As String = "WinCAAT\Java"
                        Dim sRegKeyString As String = Nothing

                        Try


                            Dim oRegrf As Microsoft.Win32.RegistryKey

                            If UserType = "0" Then
                                oRegrf = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyNameRF, True)
                            ElseIf UserType = "1" Then
                                oRegrf = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyNameRF, True)
                            End If

                            sRegKeyString = oRegrf.GetValue("Digit16", "0")

                        Catch ex As Exception

                        End Try

                        Try
                            ' If sRegKeyString is Nothing, ToString throws, the catch leaves the
                            ' label and globals unchanged, and the method still returns True.
                            lblVKStatus.Text = "Licensed To: " & DeCName & " " & "Serial No: " & DecryprJustMeBoth(gWinPwd, sRegKeyString.ToString)
                            ' Underscores in the decrypted name are shown as spaces in gLicCLient.
                            gLicCLient = DeCName.Replace("_", " ")
                            gLicSerial = DeCCode.ToString

                        Catch ex As Exception

                        End Try
                        Return True
                    Else
                    End If
                End If

            End If

        End If


    End Function

    ''' <summary>
    ''' Three outcomes. A negative total gives an error message; used &gt;= total gives "Please
    ''' Activate !". Otherwise the remaining days are returned and stored in gLicNoofDays: total 30
    ''' and used 12 gives "18". Only the last case also touches the registry.
    ''' </summary>
    Private Function DisplayApplicationStatus(ByVal pDaysUsed As Integer, ByVal pTotalDays As Integer) As String
        'Function:  Checks if trial days are used up & the validity of demo
        'Inputs:
        'Output: Totaldays to be displayed on label 
        If pTotalDays < 0 Then
            Return "An error has occurred! The author has alloted you a trial period less than zero days, which is impossible. Please contact the author and tell him/her of this error."
        ElseIf pDaysUsed >= pTotalDays Then
            Return "Please Activate !"
        Else
            gLicNoofDays = (pTotalDays - pDaysUsed).ToString
            Try
                Dim kwReg As Microsoft.Win32.RegistryKey
                If UserType = "0" Then
                    kwReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    kwReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If
                ' Only ensures the application subkey exists; no value is written.
                kwReg = kwReg.CreateSubKey(kstrRegSubKeyName)
                kwReg.Close()
            Catch ex As Exception
            End Try
            Return "You have " + (pTotalDays - pDaysUsed).ToString + " days remaining in your License period."
        End If
    End Function

    ''' <summary>
    ''' Writes today's encrypted date to the same three registry values as CreateRegKeys. It also
    ''' stores the encrypted parts in strOldDayDBReg, strOldMonthDBReg and strOldYearDBReg, the
    ''' fields Check_Status decrypts for its rollback test.
    ''' </summary>
    Private Sub CreateRegKeysNew(ByVal gwinpwd As String)
        Dim CurDate As New CurrentDate

        Try

            CurDate.Day = System.DateTime.Now.Day.ToString
            CurDate.Month = System.DateTime.Now.Month.ToString
            CurDate.Year = System.DateTime.Now.Year.ToString

            ' Each date part is encrypted separately with the same gwinpwd that Check_Status
            ' passes to Decrypt when reading them back.
            CurDate.Day = EncryptJustMeBoth(gwinpwd, CurDate.Day)
            CurDate.Month = EncryptJustMeBoth(gwinpwd, CurDate.Month)
            CurDate.Year = EncryptJustMeBoth(gwinpwd, CurDate.Year)


            Dim kwReg As Microsoft.Win32.RegistryKey

            If UserType = "0" Then
                kwReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf UserType = "1" Then
                kwReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            End If
            kwReg = kwReg.CreateSubKey(kstrRegSubKeyName)
            ' pUserSettings, poperatingsystem and pGUID keep the encrypted text, not the plain
            ' numbers.
            pUserSettings = CurDate.Day.ToString
            poperatingsystem = CurDate.Month.ToString
            pGUID = CurDate.Year.ToString
            kwReg.SetValue("UserSettings", CurDate.Day)
            kwReg.SetValue("operatingsystem", CurDate.Month)
            kwReg.SetValue("GUID", CurDate.Year)
            strOldDayDBReg = CurDate.Day
            strOldMonthDBReg = CurDate.Month
            strOldYearDBReg = CurDate.Year

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Records today's date, encrypted part by part, as the start of the trial. It is called by
    ''' Check_Status when no start day is stored. Every failure is swallowed, for example when the
    ''' Software key cannot be opened writable.
    ''' </summary>
    Private Sub CreateRegKeys(ByVal gwinpwd As String)
        Dim CurDate As New CurrentDate

        Try

            CurDate.Day = System.DateTime.Now.Day.ToString
            CurDate.Month = System.DateTime.Now.Month.ToString
            CurDate.Year = System.DateTime.Now.Year.ToString

            CurDate.Day = EncryptJustMeBoth(gwinpwd, CurDate.Day)
            CurDate.Month = EncryptJustMeBoth(gwinpwd, CurDate.Month)
            CurDate.Year = EncryptJustMeBoth(gwinpwd, CurDate.Year)


            Dim kwReg As Microsoft.Win32.RegistryKey

            If UserType = "0" Then
                kwReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf UserType = "1" Then
                kwReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            End If
            kwReg = kwReg.CreateSubKey(kstrRegSubKeyName)
            pUserSettings = CurDate.Day.ToString
            poperatingsystem = CurDate.Month.ToString
            pGUID = CurDate.Year.ToString
            kwReg.SetValue("UserSettings", CurDate.Day)
            kwReg.SetValue("operatingsystem", CurDate.Month)
            kwReg.SetValue("GUID", CurDate.Year)

            kwReg.Close()
        Catch ex As Exception
        End Try

    End Sub

    'This function returns the difference in the days between today's date & (OrigDay , OrigMonth, Origyear)


    Private Function DiffDate(ByVal OrigDay As String, ByVal OrigMonth As String, ByVal OrigYear As String) As Integer
        Try
            ' An empty or non-numeric part, or an impossible date, makes this line throw, and the
            ' catch returns 0.
            Dim dateregFirst As Date = New Date(Convert.ToInt32(OrigYear), Convert.ToInt32(OrigMonth), Convert.ToInt32(OrigDay))

            ' Counts day boundaries from the start date to now, so a start date of yesterday gives
            ' 1; the week arguments have no effect for DateInterval.Day.
            Return Convert.ToInt32(DateDiff(DateInterval.Day, dateregFirst, System.DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
        Catch
            'Handles case when regkey is not present.
            Return 0
        End Try
    End Function

    'This function encrypts the text string and returns hex encrypted result
    Private Function Encrypt(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        ' The parameter is ByRef, so a password longer than 16 characters is also shortened in the
        ' caller's variable.
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If

        ' Whitespace-only input returns an empty string without any encryption.
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        End If

        ' Chained Rijndael passes, each encrypting the previous result's Text, keyed in turn by
        ' the password, the motherboard ID, the processor ID and two form fields, so the output
        ' depends on the machine and the form's current input.
        Dim key As New Encryption.Data(gwinpwd)
        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim d As Encryption.Data = sym.Encrypt(New Encryption.Data(pTextToEncrypt), key)


        Dim key1 As New Encryption.Data(cHardware.GetMotherBoardID)
        Dim sym1 As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim d1 As Encryption.Data = sym1.Encrypt(New Encryption.Data(d.Text), key1)

        Dim key2 As New Encryption.Data(cHardware.GetProcessorId)
        Dim sym2 As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim d2 As Encryption.Data = sym2.Encrypt(New Encryption.Data(d1.Text), key2)

        Dim key3 As New Encryption.Data(txtGetActSerialNo.Text)
        Dim sym3 As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim d3 As Encryption.Data = sym3.Encrypt(New Encryption.Data(d2.Text), key3)

        Dim key4 As New Encryption.Data(CboDays.Text)
        Dim sym4 As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim d4 As Encryption.Data = sym4.Encrypt(New Encryption.Data(d2.Text), key4)

        Return d4.ToHex()
    End Function

    'This function decrypts the hex encrypted string and returns plain text
    Private Function Decrypt(ByRef gwinpwd As String, ByVal pHexStream As String) As String
        Try
            ' A single Rijndael pass keyed by gwinpwd alone turns the hex input back into text.
            Dim sym1 As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim d1 As New Encryption.Data()
            d1.Hex = pHexStream
            Dim d As Encryption.Data = sym1.Decrypt(d1, New Encryption.Data(gwinpwd))
            Decrypt = d.Text
        Catch
            ' Any failure, such as malformed hex or a wrong key, returns Nothing instead of
            ' throwing.
            Return Nothing
        End Try

    End Function
    Private Sub frmactivation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Hides the tray icon when the form closes, so it does not remain in the notification
        ' area.
        niMain.Visible = False
    End Sub
    Private Sub frmactivation_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' Raising the window may fail while the handle is still being set up; such failures are
        ' ignored.
        Try
            Me.BringToFront()
            Me.Activate()
        Catch ex As Exception

        End Try
        Set_My_Version()
        niMain.Visible = False
        ' Loads the welcome HTML into the embedded browser once the form's handle exists.
        WebBrowser1.DocumentText = WelcomeScreen
    End Sub
End Class
End Namespace
