' Reads per-panel on/off flags for several product modules from a local Access database into
' shared ArrayLists, and falls back to fixed registry values when a query fails. Each
' *_PanelEnableDisable method follows the same path: open an OLE DB connection to the fixed .mdb
' path, select Panel_Status ordered by Sc_No, and append each status so that list position matches
' row order. Only eCAAT_PanelEnableDisable reads its list back, using it to show or hide Excel
' ribbon groups; the other methods only refill their own shared list. LoadAutoOpenWorkbooks fills
' AutoOpenWorkbooks the same way but has no registry fallback, and the CRM helpers open a SQL
' Server connection held in the shared SQLDBConn.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32


Partial Public Class GlobalVariable1



    ''' <summary>
    ''' Rebuilds PanelStatus_Arry and maps its first seven entries, by position, onto ribbon group
    ''' visibility. A status equal to "1" shows a group and any other value hides it.
    ''' </summary>
    Public Shared Sub eCAAT_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            ' A fresh list is assigned before the connection opens. If Open fails, the outer Catch
            ' leaves PanelStatus_Arry empty and no ribbon group is changed.
            PanelStatus_Arry = New ArrayList()
            ' Each method builds its own connection to the Access file at this fixed path through
            ' the ACE OLE DB provider, so no connection is shared between calls.
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            ' Only the query and the read sit in this inner Try. A failure here, such as a missing
            ' table or a read error, switches to the registry values below, but a failure to open
            ' the database above skips the fallback entirely.
            Try
                ' Ordering by Sc_No fixes list positions: the row with the lowest Sc_No lands at
                ' index 0 and drives Group_Curate, the next drives Group_Profile, and so on.
                ' Panel_Name is selected, but only Panel_Status is kept.
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCAATPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                ' Rows are appended until Read returns False. An empty table therefore leaves an
                ' empty list, and the first index check below throws into the outer Catch, so no
                ' group is touched.
                While (objDR.Read())
                    PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                ' The fallback appends to whatever rows were already read rather than clearing the
                ' list. For example, if two rows were added before the error, gReP1 lands at index
                ' 2 and every ribbon mapping shifts by two.
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                ' The Software key is opened read-only (False), so the fallback only reads HKLM.
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                ' OpenSubKey returns Nothing when the subkey is absent. The GetValue calls below
                ' then throw, and the outer Catch ends the method with ribbon visibility
                ' unchanged.
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                ' Closing the parent Software key does not close the child handle already obtained
                ' from it, so baseKey1 stays usable.
                softwareKey.Close()
                ' Generate the Key
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                PanelStatus_Arry.Add(baseKey1.GetValue("gReP6"))
                baseKey1.Close()

            End Try

            ' Any index or comparison error in this chain jumps to the outer Catch and skips every
            ' later group. For example, with only four rows, PanelStatus_Arry(4) throws: Curate,
            ' Profile, Analyse and Investigate are set, while Utilities and Grp_Analysis keep
            ' their previous visibility.
            If PanelStatus_Arry(0) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
            End If
            If PanelStatus_Arry(1) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
            End If
            If PanelStatus_Arry(2) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
            End If
            If PanelStatus_Arry(3) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
            End If
            ' Indexes 4 and 5 both set Group_Utilities, so the sixth status decides its final
            ' visibility; the fifth status only stands if reading index 5 throws.
            If PanelStatus_Arry(4) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
            End If
            If PanelStatus_Arry(5) = "1" Then
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            Else
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
            End If
            ' The seventh status gets its own Try so that a six-entry list, as the registry
            ' fallback produces, fails quietly here and leaves Grp_Analysis as it was.
            Try
                If PanelStatus_Arry(6) = "1" Then
                    Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = True
                Else
                    Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills eCPro_PanelStatus_Arry from eCAATProPanel_Details in the same way, with eight registry
    ''' values (gReP1 to gReP8) as the fallback. It sets no ribbon state itself.
    ''' </summary>
    Public Shared Sub eCAATPro_PanelEnableDisable()

        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            eCPro_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            ' Open sits outside the inner Try, so if the database cannot be opened, the outer
            ' Catch leaves eCPro_PanelStatus_Arry empty and the registry is never read.
            objConn.Open()

            Try
                ' Index n of the list holds the status of the (n+1)th row by Sc_No, and Panel_Name
                ' is discarded.
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCAATProPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    eCPro_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                ' The connection is closed before the registry is read, and any rows already
                ' appended stay ahead of the registry values.
                objConn.Close()
                Dim baseKey As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey
                ' If this subkey is missing, baseKey is Nothing and the first GetValue throws into
                ' the outer Catch, leaving only the rows read before the failure.
                baseKey = baseKey.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP1"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP2"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP3"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP4"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP5"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP6"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP7"))
                eCPro_PanelStatus_Arry.Add(baseKey.GetValue("gReP8"))
                baseKey.Close()


            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills eCTemp_PanelStatus_Arry from eCTempPanel_Details. Its registry fallback supplies five
    ''' values (gReP1 to gReP5).
    ''' </summary>
    Public Shared Sub eCTemp_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            eCTemp_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            Try
                ' List position follows Sc_No order, as in the other panel tables.
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCTempPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    eCTemp_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                ' A missing subkey makes the GetValue calls below throw into the outer Catch, so
                ' the list keeps only rows read before the query failed.
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                eCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                eCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                eCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                eCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                eCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                baseKey1.Close()


            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills eCTempPro_PanelStatus_Arry from eCTempPanel_Details_Pro. Its registry fallback
    ''' supplies three values (gReP1 to gReP3).
    ''' </summary>
    Public Shared Sub eCTempPro_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            eCTempPro_PanelStatus_Arry = New ArrayList()

            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            ' An open failure here leaves the new, empty list in place, because the fallback lives
            ' only in the inner Catch below.
            objConn.Open()
            Try
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCTempPanel_Details_Pro] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    eCTempPro_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                ' The same subkey and the same gReP value names are used as in every other method,
                ' so all fallbacks read from one registry location.
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                eCTempPro_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                eCTempPro_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                eCTempPro_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                baseKey1.Close()
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills BI_PanelStatus_Arry from eCAATBIPanel_Details. Its registry fallback supplies six
    ''' values (gReP1 to gReP6).
    ''' </summary>
    Public Shared Sub eCAATBI_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            BI_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            Try
                ' Rows are kept in Sc_No order, so index 0 is the panel with the lowest Sc_No.
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCAATBIPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    BI_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                BI_PanelStatus_Arry.Add(baseKey1.GetValue("gReP6"))
                baseKey1.Close()


            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills TS_PanelStatus_Arry from eCAATTSPanel_Details. Its registry fallback supplies five
    ''' values (gReP1 to gReP5).
    ''' </summary>
    Public Shared Sub eCAATTS_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            TS_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            Try
                ' Only Panel_Status is stored, in Sc_No order.
                Str_Query = "Select [Panel_Name],[Panel_Status] From [eCAATTSPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    TS_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                TS_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                TS_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                TS_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                TS_PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                TS_PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                baseKey1.Close()


            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills SC_PanelStatus_Arry from SCAATPanel_Details. Its registry fallback supplies six values
    ''' (gReP1 to gReP6).
    ''' </summary>
    Public Shared Sub SCAAT_PanelEnableDisable()

        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            SC_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            Try
                Str_Query = "Select [Panel_Name],[Panel_Status] From [SCAATPanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    SC_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()
            Catch ex As Exception
                ' As elsewhere, the fallback appends after any rows already read and does not
                ' reset the list.
                objConn.Close()
                Dim baseKey1 As RegistryKey
                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                SC_PanelStatus_Arry.Add(baseKey1.GetValue("gReP6"))
                baseKey1.Close()
            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills SCTemp_PanelStatus_Arry from sCTemplatePanel_Details. Its registry fallback supplies
    ''' five values (gReP1 to gReP5).
    ''' </summary>
    Public Shared Sub sCTemplate_PanelEnableDisable()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            SCTemp_PanelStatus_Arry = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()

            Try
                Str_Query = "Select [Panel_Name],[Panel_Status] From [sCTemplatePanel_Details] order by [Sc_No]"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    SCTemp_PanelStatus_Arry.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                ' The connection is closed first, and a missing subkey below ends the method
                ' through the outer Catch.
                objConn.Close()
                Dim baseKey1 As RegistryKey

                Dim v_sSubKey As String
                v_sSubKey = "MicrosoftWave3XL\\JavaVM"
                baseKey1 = Registry.LocalMachine.OpenSubKey("Software", False)
                ' Open the SubKey
                Dim softwareKey As RegistryKey = baseKey1
                baseKey1 = baseKey1.OpenSubKey(v_sSubKey)
                softwareKey.Close()
                ' Generate the Key
                SCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP1"))
                SCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP2"))
                SCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP3"))
                SCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP4"))
                SCTemp_PanelStatus_Arry.Add(baseKey1.GetValue("gReP5"))
                baseKey1.Close()

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects only the FilePath column (aliased Places) of AutoOpenWorkbook into
    ''' AutoOpenWorkbooks. FileName and AutoOpenStatus are selected but not stored, so every row's
    ''' path is added whatever its Auto Open value.
    ''' </summary>
    Public Shared Sub LoadAutoOpenWorkbooks()
        Try
            Dim objConn As New OleDbConnection()
            Dim objCmdSelect As New OleDbCommand()
            Dim objDR As OleDbDataReader
            Dim Str_Query As String
            AutoOpenWorkbooks = New ArrayList()
            objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            objConn.Open()
            Try
                ' There is no ORDER BY, so list order is whatever the provider returns rather than
                ' a defined sequence.
                Str_Query = "Select [FileName] as [Workbooks], [FilePath] as [Places], [AutoOpenStatus] as [Auto Open] from AutoOpenWorkbook"
                objCmdSelect = New OleDbCommand(Str_Query, objConn)
                objDR = objCmdSelect.ExecuteReader()
                While (objDR.Read())
                    AutoOpenWorkbooks.Add(objDR(1)) 'Reading 2nd column value from table 
                End While
                objDR.Close()
                objCmdSelect.Cancel()
                objConn.Close()

            Catch ex As Exception
                ' There is no fallback here: on failure the list keeps any paths read before the
                ' error, possibly none.
                objConn.Close()

            End Try

        Catch ex As Exception

        End Try
    End Sub

    '<---- GRDA Panel Insertion Start
    Private Shared Function GetConnectionString_CRM() As String
        ' strConnection is set to Nothing just before the test, so the first branch is always
        ' taken and the function always returns the shared CRM_Connection_String.
        Dim strConnection As String
        strConnection = Nothing
        If strConnection = Nothing Then
            'return the module level variable
            Return CRM_Connection_String
        Else
            'Return the local function variable
            Return strConnection
        End If

    End Function

    ''' <summary>
    ''' Stores the CRM user name and password in shared fields, then opens a new SqlConnection built
    ''' from GetConnectionString_CRM into SQLDBConn. Any open failure reaches the caller, since
    ''' there is no Try here.
    ''' </summary>
    Private Shared Sub OpengREConnString_CRM()
        gWinUn_CRM = "crm_user"
        gWinPwd_CRM = "<CRM_PASSWORD>"
        SQLDBConn = New System.Data.SqlClient.SqlConnection()
        SQLDBConn.ConnectionString = GetConnectionString_CRM()
        ' SQLDBConn was just replaced by a new connection, which starts Closed, so the ElseIf
        ' branch is the one that opens it.
        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
            SQLDBConn.Open()
        ElseIf (SQLDBConn.State = ConnectionState.Closed) Then
            SQLDBConn.Open()
        End If
    End Sub
    Private Shared Sub ClosegREConnString_CRM()
        ' Replaces SQLDBConn with a new connection built from the same string, then closes that
        ' connection only if it reports Open.
        SQLDBConn = New System.Data.SqlClient.SqlConnection()
        SQLDBConn.ConnectionString = GetConnectionString_CRM()
        If SQLDBConn.State = ConnectionState.Open Then SQLDBConn.Close()
    End Sub

    '<---- GRDA Panel Insertion End

End Class
