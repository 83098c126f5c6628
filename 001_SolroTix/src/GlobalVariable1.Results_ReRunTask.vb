Option Compare Text
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Runtime.CompilerServices
Partial Public Class GlobalVariable1

    Private Shared Sub CumulativeTotal_NoIndex()
        '------------Cumulative Total without Index---------'
        cDs.Tables(0).Columns.Add("RunningTotal", GetType(Decimal))
        Dim total As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim FrstFld As String
        For i = 0 To cDs.Tables(0).Columns.Count - 1
            If (cDs.Tables(0).Columns.Item(i).ColumnName = "RunningTotal") Then
                j = i
            End If
        Next

        FrstFld = gReFirstFld
        FrstFld = FrstFld.TrimStart("[")
        FrstFld = FrstFld.TrimEnd("]")
        For i = 0 To cDs.Tables(0).Columns.Count - 1
            If (FrstFld = cDs.Tables(0).Columns.Item(i).ColumnName) Then
                Try
                    If (cDs.Tables(0).Rows(0).Item(i) Is DBNull.Value) Then
                        cDs.Tables(0).Rows(0).Item(j) = 0
                    Else
                        cDs.Tables(0).Rows(0).Item(j) = cDs.Tables(0).Rows(0).Item(i)

                    End If

                Catch ex As Exception

                End Try

                For k As Integer = 1 To cDs.Tables(0).Rows.Count - 1

                    Try
                        Dim xx As Decimal = 0
                        Dim yy As Decimal = 0
                        If (cDs.Tables(0).Rows(k).Item(i) Is DBNull.Value) Then
                            xx = 0
                        Else
                            xx = Val(cDs.Tables(0).Rows(k).Item(i))
                        End If

                        If (cDs.Tables(0).Rows(k - 1).Item(j) Is DBNull.Value) Then
                            yy = 0
                        Else
                            yy = Val(cDs.Tables(0).Rows(k - 1).Item(j))
                        End If

                        cDs.Tables(0).Rows(k).Item(j) = xx + yy

                    Catch ex As Exception

                    End Try

                Next
                Exit For

            End If
        Next
    End Sub

    Private Shared Sub CumulativeTotalResult()
        Dim dtFirstRow As New DataTable

        Dim i As Integer = 0
        Dim dsFinal As New DataTable
        Dim cn As OleDbConnection

        If gREeCAATDemo = True Then
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        cn.Open()
        Dim da As OleDbDataAdapter
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim ar As New ArrayList()
        Dim arRaw As New ArrayList()
        Dim cnt As Integer
        Dim cmd1 As String = Nothing

        If (gCFDate.Contains(gReMinVal)) Then
            cmd1 = "Select distinct [" + gReMinVal + "] from [" + tabname + "] " & gReActualcond & " "
        Else
            cmd1 = "Select distinct ([" + gReMinVal + "]) from [" + tabname + "] " & gReActualcond & " "
        End If

        Try
            cmd = New OleDbCommand(cmd1, cn)

            dr = cmd.ExecuteReader()

            While (dr.Read())
                If dr(0) Is DBNull.Value Then
                    ar.Add("''")
                    arRaw.Add(DBNull.Value)
                Else
                    ar.Add(dr(0).ToString())
                    arRaw.Add(dr(0))
                End If
            End While
            dr.Close()
            Dim cmd2_str As String = Nothing
            For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                cmd2_str += "[" + gRESelFld_ToDis.Item(j).ToString() + "],"
            Next

            cmd2_str = cmd2_str.TrimEnd(",")
            If (cmd2_str.Contains(gReFirstFld)) Then
            Else
                cmd2_str += "," + gReFirstFld
            End If
            For x As Integer = 0 To ar.Count - 1
                Dim x1 As Integer
                Dim dsUnique1 As New DataSet()

                Dim cmd2 As String = Nothing
                Dim paramValue As Object = Nothing
                If ar.Item(x).ToString.Trim = Nothing Or ar.Item(x).ToString = "''" Then
                    cmd2 = "Select " + cmd2_str + " from [" + tabname + "] where [" + gReMinVal + "] is null " + Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) + " "
                Else
                    If (gCFDate.Contains(gReMinVal)) Then
                        cmd2 = "Select " + cmd2_str + " from [" + tabname + "] where format([" + gReMinVal + "],'dd/mm/yyyy')=Format(?,'dd/mm/yyyy') " + Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) + " "
                        paramValue = ar.Item(x).ToString()
                    Else
                        If (gCFStr.Contains(gReMinVal)) Then
                            cmd2 = "Select " + cmd2_str + " from [" + tabname + "] where [" + gReMinVal + "]=? " + Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) + " "
                            paramValue = ar.Item(x).ToString()
                        Else
                            cmd2 = "Select " + cmd2_str + " from [" + tabname + "] where [" + gReMinVal + "]=? " + Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) + " "
                            paramValue = arRaw.Item(x)
                        End If
                    End If
                End If

                Dim selCmd As New OleDbCommand(cmd2, cn)
                If paramValue IsNot Nothing Then
                    selCmd.Parameters.AddWithValue("?", paramValue)
                End If
                da = New OleDbDataAdapter(selCmd)
                da.Fill(dsUnique1, "MyTable")

                dsUnique1.Tables(0).Columns.Add("RunningTotal", GetType(Decimal))
                Dim total As Integer = 0
                Dim i1 As Integer = 0
                Dim j1 As Integer = 0
                Dim FrstFld As String

                For i = 0 To dsUnique1.Tables(0).Columns.Count - 1
                    If (dsUnique1.Tables(0).Columns.Item(i).ColumnName = "RunningTotal") Then
                        j1 = i
                    End If
                Next

                For i = 0 To dsUnique1.Tables(0).Columns.Count - 1
                    FrstFld = gReFirstFld
                    FrstFld = FrstFld.TrimStart("[")
                    FrstFld = FrstFld.TrimEnd("]")
                    If (FrstFld = dsUnique1.Tables(0).Columns.Item(i).ColumnName) Then
                        Try
                            If (dsUnique1.Tables(0).Rows(0).Item(i) Is DBNull.Value) Then
                                dsUnique1.Tables(0).Rows(0).Item(j1) = 0
                            Else
                                dsUnique1.Tables(0).Rows(0).Item(j1) = dsUnique1.Tables(0).Rows(0).Item(i)

                            End If

                        Catch ex As Exception

                        End Try

                        For k As Integer = 1 To dsUnique1.Tables(0).Rows.Count - 1

                            Try
                                Dim xx As Decimal = 0
                                Dim yy As Decimal = 0
                                If (dsUnique1.Tables(0).Rows(k).Item(i) Is DBNull.Value) Then
                                    xx = 0
                                Else
                                    xx = Val(dsUnique1.Tables(0).Rows(k).Item(i))
                                End If

                                If (dsUnique1.Tables(0).Rows(k - 1).Item(j1) Is DBNull.Value) Then
                                    yy = 0
                                Else
                                    yy = Val(dsUnique1.Tables(0).Rows(k - 1).Item(j1))
                                End If

                                dsUnique1.Tables(0).Rows(k).Item(j1) = xx + yy

                            Catch ex As Exception

                            End Try

                        Next
                        Exit For

                    End If
                Next

                If IsNothing(dsFinal) Then
                    dsFinal = dsUnique1.Tables(0)
                Else
                    dsFinal.Merge(dsUnique1.Tables(0))
                End If

                cn.Close()
            Next
        Finally
            If dr IsNot Nothing Then dr.Close()
            cn.Close()
        End Try

        cDs.Tables.Clear()
        cDs.Tables.Add(dsFinal)
    End Sub

    Public Shared Function SystematicSamplingResult()
        Dim command As String = Nothing
        If gReIncrVal = "Yes" Then
            command = "SELECT " + gReMaxVal + " FROM [" & tabname & "] " & gReActualcond & ""
        ElseIf gReIncrVal = "No" Then
            command = "SELECT " + gReMaxVal + " FROM [" & tabname & "] " & gReActualcond & ""
        Else

        End If

        GFName = "SystematicSampling"

        Dim dt As DataTable
        dt = New DataTable
        Dim objHTML As DataSet
        Dim ConStr As OleDbConnection

        If gREeCAATDemo = True Then
            ConStr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ConStr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        ConStr.Open()

        Dim da As New OleDbDataAdapter(command, ConStr)
        Dim ds As New DataSet
        da.Fill(ds, "MyTable")
        ConStr.Close()

        Dim myDataSet As New DataSet
        Dim i As Integer = 0
        Dim dt1 As String
        myDataSet.Tables.Add()

        For i = 0 To ds.Tables(0).Columns.Count - 1
            dt1 = ds.Tables(0).Columns(i).DataType.ToString
            myDataSet.Tables(0).Columns.Add(ds.Tables(0).Columns(i).ColumnName, ds.Tables(0).Columns(i).DataType)
        Next

        Dim j As Integer = 0 'Loop through parent rows
        Dim k As Integer = 0 'Incrementer
        Dim interval As Integer = 0 'Check every n th interval
        Dim insertIndex As Integer = 0 'Index of insert row
        Dim columnIndex As Integer = 0 'Index of column
        Dim dummyString As String

        If gReIncrVal = "Yes" Then
            interval = gReMinVal 'Increment number
        ElseIf gReIncrVal = "No" Then
            interval = gReFirstFld 'Increment number
        End If

        For j = 0 To ds.Tables(0).Rows.Count - 1 'Loop through parent rows
            k = k + interval 'Check every n th interval
            dummyString = Nothing
            If k <= ds.Tables(0).Rows.Count Then 'Do not exceed the last index of the row
                myDataSet.Tables(0).Rows.Add() 'Add a new row to the insert table
                For columnIndex = 0 To ds.Tables(0).Columns.Count - 1 'Loop through every column in the parent table
                    myDataSet.Tables(0).Rows(insertIndex).Item(columnIndex) = ds.Tables(0).Rows(k - 1).Item(columnIndex) 'Insert the value of k-th row to the child column under the insert index
                Next
                insertIndex = insertIndex + 1
            Else
            End If
            j = k - 1
        Next
        cDs = myDataSet
        Return cDs

    End Function

    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)

        If cmdParameters Is Nothing Then Exit Sub
        For Each dbParameter As OleDbParameter In cmdParameters

            cmd.Parameters.Add(dbParameter)
        Next

    End Sub

    Public Shared Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters() As OleDbParameter = Nothing) As DataSet

        Dim ds As New DataSet

        Dim dbCmd As OleDbCommand = Nothing

        Dim da As OleDbDataAdapter = Nothing

        Dim cn As OleDbConnection

        If GFName = "JoinSheets" Or GFName = "CompareNColumn" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Else
            If gREeCAATDemo = True Then
                cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or
                    GFName = "CompareFiles" Or GFName = "CompareMultipleFiles" Or GFName = "JoinAndCompute2Files" Or GFName = "JoinAndComputeMultipleFiles" Or
                    GFName = "Consolidate Report" Or GFName = "RSF") Then
                    cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

            End If
        End If
        cn.Open()

        Try

            dbCmd = New OleDbCommand(cmd, cn)
            dbCmd.CommandType = cmdType

            dbCmd.CommandTimeout = 300

            AssignParameters(dbCmd, parameters)
            da = New OleDbDataAdapter(dbCmd)
            Try
                da.Fill(ds)
                HarmoniseSheetStatus = "HarmonisedFalse"
            Catch ex As Exception
                EndProgressBar()

                If ex.Message = "The SELECT statement includes a reserved word or an argument name that is misspelled or missing, or the punctuation is incorrect." Then
                    Dim r As Object = MessageBox.Show("Column name has special characters which are to be removed to perform this function. " & ControlChars.NewLine & " Click ""Yes"" to continue." & ControlChars.NewLine & " Click ""No"" to exit.",
  "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If (r = Windows.Forms.DialogResult.Yes) Then
                        LoadGlobalVariables()
                        Try
                            HarmoniseColumnName()
                            MessageBox.Show("Special characters removed from column name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            HarmoniseSheetStatus = "HarmonisedTrue"
                        Catch
                        End Try

                    ElseIf (r = Windows.Forms.DialogResult.No) Then


                    Else

                    End If
                Else
                    ValidateQry = False
                    Return ds
                End If
            End Try
            Try
                If GFName = "MIS" Then
                    ds.Tables(0).DefaultView.Sort = "Year Asc"
                    gReSecFld = gReSecFld.Replace("[", "")
                    gReSecFld = gReSecFld.Replace("]", "")

                    If MISAsc_Desc = "Ascending" Then
                        If MIS_Sort = "Count" Then
                            ds.Tables(0).DefaultView.Sort = "Count_" & gReSecFld & " Asc"
                        ElseIf MIS_Sort = "Sum" Then
                            ds.Tables(0).DefaultView.Sort = "Sum_" & gReSecFld & " Asc"
                        ElseIf MIS_Sort = "Fin. Year" Then

                        End If
                    ElseIf MISAsc_Desc = "Descending" Then
                        If MIS_Sort = "Count" Then
                            ds.Tables(0).DefaultView.Sort = "Count_" & gReSecFld & " Desc"
                        ElseIf MIS_Sort = "Sum" Then
                            ds.Tables(0).DefaultView.Sort = "Sum_" & gReSecFld & " Desc"
                        ElseIf MIS_Sort = "Fin. Year" Then

                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

            ValidateQry = True
        Catch oleex As OleDbException
            ValidateQry = False

        Finally
            Try
                If cn IsNot Nothing Then cn.Dispose()
                If dbCmd IsNot Nothing Then dbCmd.Dispose()
                If da IsNot Nothing Then da.Dispose()
            Catch ex As Exception
            End Try
        End Try

        Return ds

    End Function

    Public Shared Function LoadGlobalVariables_ReRunTask() As String
        If GFName = "SplitSheetByGroup" Then

        Else
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()

            AvailableSheets.Clear()
            CheckVal = 0

            Dim connect As New OleDbConnection
            Dim TableNames As New DataTable
            Dim SchemaTable As New DataTable
            Dim tableIndex As Integer = 0

            Try

                Dim tbl As DataTable
                tbl = New DataTable()

                connect = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                connect.Open()

                'To establish a connection with Access Worksheet and store data in Data Table (TableNames)
                TableNames = connect.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                'To get all the Sheet Name by looping through TableNames Data Table using For Loop
                Dim stra As String
                Dim DummyCombo = New DumyComboForm
                For i As Integer = 0 To TableNames.Rows.Count - 1
                    stra = TableNames.Rows.Item(i)("TABLE_NAME").ToString
                    DummyCombo.ComboBox1.Items.Add(stra)
                Next

                SchemaTable = connect.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname})
                For i As Integer = 0 To SchemaTable.Rows.Count - 1
                    If (TableNames.Rows(tableIndex)("TABLE_TYPE").ToString = "TABLE") Then
                        Dim ColType As Object = SchemaTable.Rows(i).Item("DATA_TYPE")
                        Dim c As Boolean = CBool(
                            CBool(ColType = 3) OrElse
                            CBool(ColType = 4) OrElse
                            CBool(ColType = 2) OrElse
                            CBool(ColType = 14) OrElse
                            CBool(ColType = 5) OrElse
                            CBool(ColType = 131) OrElse
                            CBool(ColType = 16) OrElse
                            CBool(ColType = 21) OrElse
                            CBool(ColType = 19) OrElse
                            CBool(ColType = 18) OrElse
                            CBool(ColType = 17)
                            ) OrElse CBool(ColType = 20)

                        If c Then
                            gCFNum.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)
                            gCFAllFields.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)

                        Else
                            c = (CBool(ColType = 130) OrElse CBool(ColType = 201) OrElse CBool(ColType = 129)) OrElse CBool(ColType = 202)
                            If c Then
                                gCFStr.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)
                                gCFAllFields.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)

                            Else
                                c = (CBool(ColType = 7) OrElse CBool(ColType = 133) OrElse CBool(ColType = 135)) OrElse CBool(ColType = 131)
                                If c Then
                                    gCFDate.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)
                                    gCFAllFields.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)

                                Else

                                    c = (ColType = 6)
                                    If c Then
                                        gCFMoney.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)
                                        gCFAllFields.Add(SchemaTable.Rows(i).Item("COLUMN_NAME").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                connect.Close()

                gCFOrderFields.Clear()
            Catch ex As Exception
                connect.Close()
            End Try

            connect = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            connect.Open()
            Dim Cmd As String = "select count(*) from [" + tabname + "]"
            Dim out1 As OleDbCommand = New OleDbCommand(Cmd, connect)
            out1.CommandType = CommandType.Text
            Dim dr As OleDbDataReader
            Try

                dr = out1.ExecuteReader()
                While dr.Read()
                    gCFTotalRows = dr.Item(0).ToString
                End While
            Catch
                gCFTotalRows = 0
            End Try
            Dim CountArr As New ArrayList

            For i As Integer = 0 To gCFAllFields.Count - 1
                Try
                    Dim COmmand1 As String = "Select [" + gCFAllFields.Item(i).ToString + "] from [" + tabname + "]"
                    Dim ComOleDb As OleDbCommand = New OleDbCommand(COmmand1, connect)
                    ComOleDb.CommandType = CommandType.Text
                    Dim DR2 As OleDbDataReader
                    DR2 = ComOleDb.ExecuteReader()
                Catch ex As Exception
                    CountArr.Add("[" + gCFAllFields.Item(i).ToString + "]")
                    CheckVal = 1
                End Try
            Next
            connect.Close()
            If CountArr.Count >= 1 Then
                Dim Frm = New Frm_ErrorFields
                For j As Integer = 0 To CountArr.Count - 1
                    Frm.DGV_Errorfld.Rows(j).Cells(0).Value = CountArr(j).ToString
                Next
                Frm.ShowDialog()
            End If
        End If

        Return 0
End Function

End Class
