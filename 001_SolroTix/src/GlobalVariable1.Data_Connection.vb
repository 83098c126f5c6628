' Shared helpers for the add-in: connect through ACE OLE DB, ADO or the ODBC Excel driver, either
' to a fixed Access database when gREeCAATDemo is set or to a workbook path. They run a query
' whose first column lands in the shared resultqry, or pull a recordset into a worksheet through a
' QueryTable. Checked-list-box helpers, help-file setup and reset routines for the shared report
' settings follow; these settings are shared state that other forms read between calls.
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Wincer_PF_Class
Imports Wincer_GPF_Class
Imports SolroTix.WinCeRGridView
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Instance field, unlike the Shared members around it, so each GlobalVariable1 object holds
    ''' its own copy, starting True.
    ''' </summary>
    Public gOptionsPrint_DateTime As Boolean = True

    Public Shared gmin, gReGroupBy, gReGroupByQry As String


    ''' <summary>
    ''' Reads the active workbook's full path into s and opens then closes a connection, to the
    ''' fixed Access file in demo mode, otherwise to that workbook; an unreachable source makes Open
    ''' throw to the caller.
    ''' </summary>
    Public Shared Sub DataConn()
        Dim conn As New OleDbConnection
        Dim qtTable1, qtTable2 As New DataTable
        Dim tbl As DataTable
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWb As Object
        Dim xlWs As Object
        Dim strSQLStatement, strFileName As String

        xlApp = Globals.ThisAddIn.Application
        strFileName = ""
        s = xlApp.ActiveWorkbook.FullName
        xlWb = xlApp.ActiveWorkbook
        Dim sheetname As String = xlApp.ActiveSheet.Name
        Dim i As Integer = xlApp.ActiveSheet.index

        Dim TableDataTable As New DataTable

        If gREeCAATDemo Then

            conn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

        Else
            ' HDR=YES makes ACE take each sheet's first row as column names, so SQL text refers to
            ' header captions.
            conn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        conn.Open()

        conn.Close()
    End Sub

    ''' <summary>
    ''' If pfFolderPath is Nothing, Replace throws and the catch returns String.Empty, so callers
    ''' should test for an empty result before connecting.
    ''' </summary>
    Public Shared Function GetConnectionStringTree() As String
        Dim returnValue As String
        Try
            Dim strFolderPath As String = pfFolderPath.Replace("\License", Nothing)
            returnValue = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pfFolderPath + "\PRISAREX\eCAAT\Tree_DB.mdb;Jet OLEDB:Database Password=" + gWinPwd + ";"
        Catch ex As Exception
            returnValue = String.Empty
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' The parameters are untyped and accept any object. The result comes back through resultqry,
    ''' not the return value, which is always 0.
    ''' </summary>
    Public Shared Function DataExecution(strFileName, strSQLStatement)
        Dim conn As OleDbConnection
        If gREeCAATDemo Then

            conn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + strFileName + ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        conn.Open()
        Dim command As OleDbCommand = New OleDbCommand(strSQLStatement, conn)
        command.CommandType = CommandType.Text




        Dim reader As OleDbDataReader = command.ExecuteReader()
        ' Each row overwrites resultqry, so it ends holding the first column of the last row: rows
        ' 5 then 7 leave "7". With no rows, resultqry keeps whatever an earlier call left.
        Do While reader.Read
            resultqry = reader.Item(0).ToString()
        Loop
        reader.Close()
        conn.Close()
        Return 0
    End Function


    Public Shared Function DataExecutionJet(strFileName, strSQLStatement)

        Dim objADOConn As New ADODB.Connection()
        Dim strSQL, StrConn As String

        If (gREeCAATDemo) Then

            StrConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else

            StrConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
        End If
        StrConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
        strSQL = strSQLStatement
        Dim objADORS As New ADODB.Recordset

        Try
            objADOConn.ConnectionString = StrConn
            objADOConn.Mode = ADODB.ConnectModeEnum.adModeRead
            objADOConn.Open()
            ' The recordset opens with the connection string rather than objADOConn, using a
            ' keyset cursor and read-only locks. On an empty result, reading Fields(0) fails and
            ' the catch branch shows WINCER_Err_Msg, then returns the earlier resultqry.
            objADORS.Open(strSQL, StrConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            resultqry = objADORS.Fields(0).Value.ToString()
            Return resultqry
        Catch Exp As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        objADOConn.Close()
        Return resultqry
    End Function

    ''' <summary>
    ''' Uses the ODBC Excel driver read-only. CursorLocation 3 is a client-side cursor, and the Open
    ''' arguments 1 and 3 are keyset cursor and optimistic locking.
    ''' </summary>
    Public Shared Function GetContentFromDB(strFileName, strSQLStatement, SNo)
        Dim TStampqryTable As Microsoft.Office.Interop.Excel.QueryTable
        Dim adoConnection, adoRS As Object
        adoConnection = CreateObject("ADODB.Connection")
        adoConnection.Open("DRIVER={Microsoft Excel Driver (*.xls)};DBQ=" & strFileName & ";Readonly=True")
        adoRS = CreateObject("ADODB.Recordset")
        adoRS.CursorLocation = 3
        adoRS.Open(strSQLStatement, adoConnection, 1, 3)

        ' SNo counts sheets from zero while Worksheets is one-based, so SNo 0 fills the first
        ' sheet.
        Dim sheetIndex As Integer = SNo + 1
        TStampqryTable = Globals.ThisAddIn.Application.Worksheets(sheetIndex).QueryTables.Add(Connection:=adoRS, Destination:=Globals.ThisAddIn.Application.Worksheets(sheetIndex).Range("A1"))
        ' Refresh copies the recordset rows into the target sheet starting at A1, overwriting
        ' cells there, before the connection is closed.
        TStampqryTable.Refresh(BackgroundQuery:=Missing.Value)
        adoConnection.Close()
        adoConnection = Nothing
        Return 0
    End Function

    ''' <summary>
    ''' Setting each item raises the list's ItemCheck event once per item; an empty list does
    ''' nothing.
    ''' </summary>
    Public Shared Sub SelectAll(ByVal ChkListBox As CheckedListBox)

        Dim i As Integer = 0
        For i = 0 To ChkListBox.Items.Count - 1
            ChkListBox.SetItemChecked(i, True)
        Next i
    End Sub

    Public Shared Sub UnSelectAll(ByVal ChkListBox As CheckedListBox)
        Dim i As Integer = 0
        For i = 0 To ChkListBox.Items.Count - 1
            ChkListBox.SetItemChecked(i, False)
        Next i
    End Sub

    ''' <summary>
    ''' Takes the field chosen in a combo out of the extra display fields, so it is not listed twice,
    ''' and puts back the field that the combo's earlier choice took out (kept in Removed).
    ''' </summary>
    Public Shared Sub SwapDisplayField(ByVal ChkListBox As CheckedListBox, ByRef Removed As String, ByVal Selected As String)
        ' The Contains check keeps a field from being listed twice if it is already back.
        If Removed IsNot Nothing AndAlso Not ChkListBox.Items.Contains(Removed) Then
            ChkListBox.Items.Add(Removed)
        End If
        Removed = Nothing
        ' If Selected is not in the list, Removed stays Nothing, so the next call restores
        ' nothing. Example: choosing "Amount" removes it; choosing "Date" next appends "Amount" at
        ' the end and removes "Date".
        If ChkListBox.Items.Contains(Selected) Then
            ChkListBox.Items.Remove(Selected)
            Removed = Selected
        End If
    End Sub

    ''' <summary>
    ''' Each of these three routines replaces the shared HelpProvider1 with a new one aimed at a
    ''' .chm in Excel's own folder, so the last one called decides which help file is used.
    ''' </summary>
    Public Shared Sub CreateHelpFile()
        HelpProvider1 = New HelpProvider()
        gHelpFile = Globals.ThisAddIn.Application.Path + "\eCAAT.chm"
        HelpProvider1.HelpNamespace = gHelpFile
    End Sub

    Public Shared Sub CreateHelpFile_BI()
        HelpProvider1 = New HelpProvider()
        gHelpFile_BI = Globals.ThisAddIn.Application.Path + "\eCAAT_BI.chm"
        HelpProvider1.HelpNamespace = gHelpFile_BI
    End Sub

    Public Shared Sub CreateHelpFile_TS()
        HelpProvider1 = New HelpProvider()
        gHelpFile_TS = Globals.ThisAddIn.Application.Path + "\eCAAT_TS.chm"
        HelpProvider1.HelpNamespace = gHelpFile_TS
    End Sub

    ''' <summary>
    ''' Returns the Integer 0 converted to the String "0". Unlike EmptyGlobalVariables1, it also
    ''' replaces gRESelFld_ToDis with a new empty list, dropping the chosen display fields.
    ''' </summary>
    Public Shared Function EmptyGlobalVariables() As String
        gmin = Nothing
        gmax = Nothing
        gReFirstFld = Nothing
        gReActualcond = Nothing
        gReCondtoDisp = Nothing
        gReGroupBy = Nothing
        gReGroupByQry = Nothing
        gReGroupCmd = Nothing
        gReIncrVal = Nothing
        gReintFld = Nothing
        gReMaxVal = Nothing
        gReMinVal = Nothing
        gRePeriodType = Nothing
        gReRngFrom = Nothing
        gReRngTo = Nothing
        gReSecFld = Nothing
        gReMinVal1 = Nothing
        gReMaxVal1 = Nothing
        gRESelFld_ToDis = New Collections.ArrayList()
        gCFTopLastOptions = Nothing
        Return 0
    End Function


    ''' <summary>
    ''' Same reset, but the selected display fields in gRESelFld_ToDis are kept.
    ''' </summary>
    Public Shared Function EmptyGlobalVariables1() As String
        gmin = Nothing
        gmax = Nothing
        gReFirstFld = Nothing
        gReActualcond = Nothing
        gReCondtoDisp = Nothing
        gReGroupBy = Nothing
        gReGroupByQry = Nothing
        gReGroupCmd = Nothing
        gReIncrVal = Nothing
        gReintFld = Nothing
        gReMaxVal = Nothing
        gReMinVal = Nothing
        gRePeriodType = Nothing
        gReRngFrom = Nothing
        gReRngTo = Nothing
        gReSecFld = Nothing
        gReMinVal1 = Nothing
        gReMaxVal1 = Nothing
        gCFTopLastOptions = Nothing
        Return 0
    End Function

    Public Shared Sub EnableDisableMenuAfterExcelView()

    End Sub

End Class
