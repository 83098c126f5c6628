' Counts how many values in a chosen numeric column have each digit 0 to 9 at the digit position
' picked on the form, and adds those counts into one total. The query goes through
' GlobalVariable1.GetContentFromDB123Jet, and its rows are read back as a two-dimensional array
' with GetRows. The nine shared GetContentFromDB123JetRC1 to RC9 functions take the same steps as
' each other: they pick a connection string from GlobalVariable1.gREeCAATDemo and
' GlobalVariable1.s, and open a read-only recordset for the SQL they are given. Errors inside
' their Try blocks show a message box and are not rethrown.
Imports System.Data.OleDb
Imports ADODB

Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the number of rows in GlobalVariable1.TabName whose rounded fieldtoblaw value has a
    ''' character from 0 to 9 at the selected digit position. fieldtoblaw is pasted into the SQL
    ''' unchanged, so it must be a column expression the provider accepts. On failure the form
    ''' closes and the count built so far is returned, which is 0 if the query itself failed.
    ''' </summary>
    Private Function Total_Acc_Count(ByVal fieldtoblaw) As Integer
        Dim TotalCount As Integer = 0
        Try


            Dim sSQLStatement As Object = Nothing
            Dim add_Chk1 As Object = Nothing
            Dim len_chk As Object = Nothing
            ' Only the first checked box in this order counts, so the fourth digit wins over the
            ' others. If no box is checked, len_chk stays Nothing and joins the SQL as an empty
            ' string, which leaves mid without a start position.
            If Chk_FourthDigit.Checked = True Then
                ' Only the fourth-digit test adds a length filter, so rows whose rounded value is
                ' shorter than four characters are left out of all ten counts.
                add_Chk1 = " and len(Round(" & fieldtoblaw & ",0))>=4 "
                len_chk = 4
            ElseIf Chk_FirstDigit.Checked = True Then
                add_Chk1 = ""
                len_chk = 1
            ElseIf Chk_SecondDigit.Checked = True Then
                add_Chk1 = ""
                len_chk = 2
            ElseIf Chk_ThirdDigit.Checked = True Then
                add_Chk1 = ""
                len_chk = 3
            End If

                ' Builds ten SELECT COUNT queries joined by UNION ALL, one for each digit
                ' character, each testing the single character at position len_chk of the value
                ' rounded to a whole number. Example: 1234.6 rounds to 1235, and with the second
                ' digit selected mid gives "2", so the row counts under '2'. A value of 7 gives an
                ' empty string at position 2 and is counted nowhere.
                sSQLStatement = "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='0' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='1' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='2' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='3' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='4' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='5' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='6' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='7' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='8' " & add_Chk1 & " union all " _
                & "Select count(" & fieldtoblaw & ") as Cnt from [" & GlobalVariable1.TabName & "] where mid(Round(" & fieldtoblaw & ",0)," & len_chk & ",1)='9' " & add_Chk1 & ""

                ' The first argument is the data source path held in GlobalVariable1.s. The query
                ' text is passed as the second argument.
                Dim rs As ADODB.Recordset = GlobalVariable1.GetContentFromDB123Jet(GlobalVariable1.s, sSQLStatement)
                ' GetRows returns an array indexed as (field, row), so Rows(0, i) is the Cnt
                ' column of the i-th SELECT in the union. The recordset is closed straight away
                ' because only this array is used afterwards.
                Dim Rows As Object = rs.GetRows
                rs.Close()

                ' The loop expects exactly ten result rows, one per digit. The loop only adds the
                ' values, so the order in which the union returns its rows does not affect the
                ' total.
                For i As Integer = 0 To 9
                    TotalCount = TotalCount + Rows(0, i)
                Next

        Catch ex As Exception
            ' The form is closed before the message is shown. The Excel add-in cursor is then
            ' reset to the default pointer.
            Me.Close()

            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        ' TotalCount is the denominator for the digit frequencies. It is 0 whenever the query
        ' fails before the loop starts.
        Return TotalCount
    End Function

    ''' <summary>
    ''' Opens a read-only keyset recordset for strSQLStatement and returns it. With no As clause,
    ''' the return type is Object, so callers use it late-bound. strFileName is not read, and the
    ''' source comes from GlobalVariable1.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC1(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String

        ' In demo mode the query runs against a fixed local Access .mdb file through the ACE
        ' provider. Otherwise it runs against the workbook named by GlobalVariable1.s.
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            ' The Excel 12.0 extended property opens the workbook through ACE, and HDR=YES makes
            ' the first worksheet row supply the column names. Queries can then refer to sheet
            ' columns by their header text.
            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If


        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            ' adModeRead opens this connection for reading only. Nothing here writes back to the
            ' source.
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            ' The recordset is given the connection string, not cn, so it opens its own
            ' connection. That is why cn can be closed below while rs stays usable.
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            ' After a failure the message is shown and execution continues, so the caller gets
            ' back a recordset that may not be open. Reading it, for example with GetRows, would
            ' then raise an error in the caller.
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Closes only the separate connection opened above, if it is open. It does not touch the
        ' recordset's own connection, which rs keeps.
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        ' The recordset is returned still open, and closing it is the caller's job.
        ' Total_Acc_Count, for example, closes its recordset right after GetRows.
        Return rs
    End Function
    ''' <summary>
    ''' Same steps and return value as GetContentFromDB123JetRC1. It is shared, so it can be called
    ''' without a form instance.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC2(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String

        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If


        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            ' As in RC1, the recordset opens through its own copy of the connection string, with a
            ' keyset cursor and read-only locking.
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1. The demo flag is read on every call, so changing
    ''' GlobalVariable1.gREeCAATDemo between calls switches the data source.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC3(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1. GlobalVariable1.s must hold a workbook path before
    ''' any call outside demo mode.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC4(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1, returning the opened recordset as Object.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC5(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1. Failures show the shared error message and do not
    ''' reach the caller as exceptions.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC6(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1. Each call creates and closes its own Connection
    ''' object, so no connection is kept between calls.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC7(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1, with the same read-only mode and cursor settings.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC8(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        Return rs
    End Function
    ''' <summary>
    ''' Same steps as GetContentFromDB123JetRC1. The recordset it returns must be closed by the
    ''' caller.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC9(ByVal strFileName As String, ByVal strSQLStatement As String)
        Dim cn As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim sSQLstring As String
        Dim sConnection As String
        If GlobalVariable1.gREeCAATDemo = True Then

            sConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Else

            sConnection = "Provider=" & _
                 "Microsoft.Ace.OLEDB.12.0" & _
                 ";Data Source=" & GlobalVariable1.s & _
                 ";Extended Properties=""Excel 12.0;" & _
                 "HDR=YES;"""

        End If

        sSQLstring = strSQLStatement

        rs = New ADODB.Recordset
        Try

            cn.ConnectionString = sConnection
            cn.Mode = ADODB.ConnectModeEnum.adModeRead
            cn.Open()
            rs.Open(sSQLstring, sConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
        ' As in the other eight functions, this returns the recordset even when opening it failed
        ' inside the Try block.
        Return rs
    End Function
End Class
