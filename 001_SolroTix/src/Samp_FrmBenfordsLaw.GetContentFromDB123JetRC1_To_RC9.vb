' Counts how many values of one column have each digit 0 to 9 at a chosen position, and provides
' nine query helpers that open a read-only ADO recordset over either a fixed Access database or
' the workbook at s. Total_Acc_Count builds a single UNION ALL query of ten COUNT selects, runs it
' through GetContentFromDB123Jet, and adds the ten counts into one total. The helpers RC1 to RC9
' have identical bodies: the demo flag picks the connection string, the recordset opens its own
' connection, and it is returned still open. The table name in tabname, the source in s and the
' demo flag are form-level state shared by all of these methods.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Data.Odbc
Imports System.Drawing.Printing

Partial Public Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the number of rows whose rounded field value has a digit 0 to 9 at the position
    ''' picked by the digit check boxes, so it can serve as the denominator for per-digit shares.
    ''' The fieldtoblaw argument is pasted into the SQL text as a column expression.
    ''' </summary>
    Private Function Total_Acc_Count(ByVal fieldtoblaw) As Integer

        Try
            Dim my_Request As Object = Nothing
            Dim lcheck_tol_exp_value1 As Object = Nothing

            Dim lcheck_tol_exp_value2 As Object = Nothing

            Dim lcheck_tol_findvalue As Object = Nothing

            ' The fourth-digit box is tested first, so if several boxes are checked, the fourth
            ' position wins, then first, second and third in that order. One box is expected to be
            ' checked so that a position number reaches the query.
            If Me.Chk_FourthDigit.Checked = True Then

                ' For the fourth position the rounded value must also be at least four characters
                ' long. For example, 987.4 rounds to 987, which has length 3, so it is excluded.
                lcheck_tol_exp_value1 = " and len(Round(" & fieldtoblaw & ",0))>=4 "
                lcheck_tol_findvalue = 4

            ElseIf Me.Chk_FirstDigit.Checked = True Then

                ' No length filter is needed for positions one to three. A value shorter than the
                ' position yields an empty Mid result, which matches none of the ten digit tests
                ' and is not counted.
                lcheck_tol_exp_value1 = ""
                lcheck_tol_findvalue = 1

            ElseIf Me.Chk_SecondDigit.Checked = True Then

                lcheck_tol_exp_value1 = ""
                lcheck_tol_findvalue = 2

            ElseIf Me.Chk_ThirdDigit.Checked = True Then

                lcheck_tol_exp_value1 = ""
                lcheck_tol_findvalue = 3

            End If

            ' Ten selects, one for each digit character '0' to '9', all using the same position
            ' and length filter. They are joined with UNION ALL so the result has exactly ten rows
            ' in digit order. For example, with the third digit selected, 1234.6 rounds to 1235,
            ' Mid gives "3", and the row is counted only in the '3' select.
            my_Request = "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='0' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='1' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='2' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='3' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='4' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='5' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='6' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='7' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='8' " & lcheck_tol_exp_value1 & _
            " union all " & "Select count(" & fieldtoblaw & ") as Cnt from [" & tabname & "] where mid(Round(" & fieldtoblaw & ",0)," & lcheck_tol_findvalue & ",1)='9' " & lcheck_tol_exp_value1 & ""
            ' The returned rows keep the digit order of the union, so row k holds the count for
            ' digit k.
            Dim rst As ADODB.Recordset = GetContentFromDB123Jet(s, my_Request)

            Total_Acc_Count = 0

            Dim the_result_array As Object

            Try
                ' GetRows gives a two-dimensional array indexed as (field, row), so (0, k) is the
                ' Cnt value of row k. The Finally block closes the recordset even if GetRows
                ' fails, because this method owns it.
                the_result_array = rst.GetRows()
            Finally
                If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
            End Try

            Dim k As Integer = 0
            ' The ten counts are added. For example, counts 0, 30, 18, 12, 10, 8, 7, 6, 5, 4 give
            ' 100.
            For k = 0 To 9
                Total_Acc_Count = Total_Acc_Count + the_result_array(0, k)
            Next

        Catch ex As Exception

            ' On any failure the form is closed and a message is shown. The function then returns
            ' whatever total had been reached, which is 0 if the failure happened before the loop.
            Close()

            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' The Excel application cursor is set back to the default pointer so it is not left in
            ' a busy state after the error.
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        End Try

    End Function

    ''' <summary>
    ''' Runs strSQLStatement read-only and returns the ADO recordset as an untyped Object, still
    ''' open, for the caller to read and close. RC2 to RC9 repeat these steps exactly, so a change
    ''' here has to be copied to all of them.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC1(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        ' In demo mode the query always goes to a fixed Access database file, whatever workbook s
        ' names.
        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            ' Otherwise s is opened as an Excel 12.0 workbook through ACE. HDR=YES makes the first
            ' sheet row supply the column names that queries refer to.
            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        ' The recordset is opened with the connection string rather than with cn, so ADO gives it
        ' its own connection. A keyset cursor lets the caller call GetRows or move freely through
        ' the rows.
        Try

            With cn
                .ConnectionString = conStr1
                ' Read-only mode matches the read-only lock used for the recordset.
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            ' On failure only a message is shown, and the recordset is returned unopened, so
            ' callers that check its State must handle that case.
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

        ' Closing cn here does not close rs, because rs holds a separate connection built from
        ' conStr1.
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        ' The caller owns the open recordset and should close it, as Total_Acc_Count does with its
        ' recordset.
        Return rs

    End Function

    ''' <summary>
    ''' Same read-only query steps as GetContentFromDB123JetRC1, with the same return of an open
    ''' recordset.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC2(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            ' The demo source ignores s, so demo queries must name tables that exist in that
            ' database.
            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Identical to RC1: it chooses the source by the demo flag, opens the recordset with its own
    ''' connection and returns it open.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC3(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            ' The HDR=YES setting makes the sheet's header row the field names.
            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Same behaviour as RC1. Errors are reported by a message, not raised, so the caller sees no
    ''' exception.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC4(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            ' After this message the returned recordset is closed, and reading it will fail.
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Copy of RC1: the caller gets an open keyset, read-only recordset and must close it.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC5(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If

        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Only the helper connection is closed here, while the recordset's own connection stays
        ' open.
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Same steps as RC1, returning the open recordset as an untyped Object.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC6(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If


        ' The SQL text is passed to the provider unchanged.
        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Identical to RC1, including the demo and workbook choice of source.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC7(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Closing cn leaves rs readable, because rs opened its own connection.
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function

    ''' <summary>
    ''' Same as RC1. A failure shows the message and returns an unopened recordset.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC8(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If


        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Only cn is closed here, and the caller remains responsible for rs.
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        Return rs

    End Function
    ''' <summary>
    ''' Last of the nine identical helpers, with the same source choice, the same read-only open and
    ''' the same open return value as RC1.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC9(ByVal strFileName As String, ByVal strSQLStatement As String)

        Dim cn As New ADODB.Connection()
        Dim conStr1 As String
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        If gREeCAATDemo = True Then

            Dim setCAATDemo As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

            conStr1 = setCAATDemo

        Else

            conStr1 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

        End If

        strSQL = strSQLStatement
        rs = New ADODB.Recordset()

        Try

            With cn
                .ConnectionString = conStr1
                .Mode = ADODB.ConnectModeEnum.adModeRead
                .Open()
            End With

            'Open the Recordset...
            rs.Open(strSQL, conStr1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()

        ' The recordset goes back open, and the caller closes it once the rows are read.
        Return rs

    End Function

End Class
