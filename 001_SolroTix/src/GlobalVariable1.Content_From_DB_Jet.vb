' Runs SQL queries against an Excel workbook through the ACE OLE DB provider and returns the
' results as ADO recordsets. Three variants differ in which workbook they read and in how they
' report failures. The first falls back to the active workbook. The second fails silently. The
' third always reads the workbook at TB_FilePath. A fourth function loads one numeric column into
' an array and asks a separate Excel instance for its percentile.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class GlobalVariable1

  
    Public Shared Function GetContentFromDB123Jet(ByVal strFileName As String, ByVal strSQLStatement As String) As ADODB.Recordset
        Dim objRs As ADODB.Recordset = Nothing

        Dim objConnection As ADODB.Connection = New ADODB.Connection
        ' Under VB string comparison, an empty path also equals Nothing, so both a missing path
        ' and an empty path select the active workbook's full path.
        If strFileName = Nothing Then
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            strFileName = s

        End If

        Try
            Dim strConnection As String
            Dim strSQL As String
            ' HDR=YES makes the sheet's first row supply the column names, so the SQL and the
            ' Fields lookups refer to columns by their header text.
            strConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & _
                         ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""

            strSQL = strSQLStatement

            objRs = New ADODB.Recordset
            Try

                objConnection.ConnectionString = strConnection
                ' The connection is opened read-only, and the recordset below is read-only too, so
                ' nothing is written back to the workbook.
                objConnection.Mode = ADODB.ConnectModeEnum.adModeRead
                objConnection.Open()


                Try
                    ' The recordset is handed the connection string rather than objConnection, so
                    ' it opens its own connection and stays usable after objConnection is closed.
                    objRs.Open(strSQL, strConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                Catch ex As Exception
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Catch ex As Exception
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            objConnection.Close()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' If the failure happens after the recordset is created, the caller gets an unopened
        ' Recordset rather than Nothing, so callers should check its State before reading it.
        Return objRs

    End Function
    ''' <summary>
    ''' Unlike the first variant, this one has no fallback to the active workbook and swallows every
    ''' error without a message, which suits callers that probe optional data.
    ''' </summary>
    Public Shared Function GetContentFromDB123Jet1(ByVal strFileName As String, ByVal strSQLStatement As String) As ADODB.Recordset
        Dim objRs As ADODB.Recordset = Nothing

        Dim objConnection As ADODB.Connection = New ADODB.Connection

        Try
            Dim strConnection As String
            Dim strSQL As String
            strConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & _
                        ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""

            strSQL = strSQLStatement

            objRs = New ADODB.Recordset
            Try
                objConnection.ConnectionString = strConnection
                objConnection.Mode = ADODB.ConnectModeEnum.adModeRead
                objConnection.Open()


                objRs.Open(strSQL, strConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Catch ex As Exception

            End Try
            objConnection.Close()
        Catch ex As Exception

        End Try

        Return objRs

    End Function
    Public Shared Function GetContentFromDB123Jet_TB(ByVal strFileName As String, ByVal strSQLStatement As String) As ADODB.Recordset
        Dim objRs As ADODB.Recordset = Nothing

        Dim objConnection As ADODB.Connection = New ADODB.Connection
        Dim strSQL As String

        Dim strConnection As String
        ' Whatever path the caller passes is replaced by the shared TB_FilePath, so the argument
        ' has no effect on which workbook is read.
        strFileName = TB_FilePath
        Try

            strConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & _
                         ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""

            strSQL = strSQLStatement

            objRs = New ADODB.Recordset
            Try

                objConnection.ConnectionString = strConnection
                objConnection.Mode = ADODB.ConnectModeEnum.adModeRead
                objConnection.Open()


                Try
                    objRs.Open(strSQL, strConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                Catch ex As Exception
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Catch ex As Exception
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            objConnection.Close()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return objRs

    End Function
   
    ''' <summary>
    ''' Reads every row of the table named by tabname, not strSQLStatement, and returns the k-th
    ''' percentile of the StrFld column.
    ''' </summary>
    Public Shared Function GetContentFromDB_QueryByFormula(ByVal strFileName As String, ByVal strSQLStatement As String, ByVal StrFld As String, ByVal k As Double) As Double
        Dim objConnection As ADODB.Connection = New ADODB.Connection
        Dim strConnection, strSQL As String

        strConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & _
                     ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
        strSQL = strSQLStatement

        Dim objRs As ADODB.Recordset
        Dim objExcel As Object = CreateObject("Excel.Application")
        Try
            objRs = New ADODB.Recordset
            objRs.Open("Select * from " & tabname, strConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ' The keyset cursor reports a true RecordCount, and the array is sized from it, with
            ' one slot per row.
            Dim ary(objRs.RecordCount - 1) As Double
            For i = 0 To objRs.RecordCount - 1
                ary(i) = CDbl(objRs.Fields(StrFld).Value)
                objRs.MoveNext()
            Next
            ' Excel interpolates between the sorted values. For example, values 10, 20, 30, 40
            ' with k = 0.5 give position 1.5, which is halfway between 20 and 30, so the result is
            ' 25.
            Dim Q As Object = (objExcel.WorksheetFunction.Percentile(ary, k))
            objRs.Close()
            objRs = Nothing
            objExcel.Quit()
            ' Clearing objExcel here means the Finally block calls Quit only when an error skipped
            ' this point.
            objExcel = Nothing
            Return Q
        Finally
            If objExcel IsNot Nothing Then objExcel.Quit()
        End Try
    End Function

    
End Class
