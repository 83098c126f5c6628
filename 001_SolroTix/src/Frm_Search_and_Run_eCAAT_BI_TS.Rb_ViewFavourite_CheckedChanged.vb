' Shows the current plan's saved favourite functions in the results grid and lets the user toggle
' a checkbox in the grid's last column. Rb_ViewFavourite_CheckedChanged first calls ViewFavourite,
' which fills three parallel lists (panel, menu, function) from the plan's favourites table. It
' then turns those lists into one parameterised query on Menu_List. The same chain of plan flags
' picks both the favourites table and the Plan filter, so the two queries stay matched. Option
' Compare Text makes the "True" and blank-menu string tests case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

#Region "View Results"
#End Region

    Private Sub Rb_ViewFavourite_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ViewFavourite.CheckedChanged
        If Rb_ViewFavourite.Checked = True Then
            ' Unbinding first lets Rows.Clear and Columns.Clear act on an unbound grid; each step
            ' has its own Try so one failure does not skip the others.
            DGVResults1.DataSource = Nothing
            Try
                DGVResults1.Refresh()
            Catch ex As Exception

            End Try

            Try
                DGVResults1.Rows.Clear()
            Catch ex As Exception

            End Try

            Try
                DGVResults1.Columns.Clear()
            Catch ex As Exception

            End Try


            ViewFavourite()

            TCAAT_Button = False
            DataGridFilterExtender1.DataGridView = Nothing
            Me.Cursor = Cursors.Default

            Dim dTable As New DataTable()
            Dim dCommand As New OleDbCommand()
            Dim dConnection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")


            Try
                dConnection.Open()
                Dim dSql As String = Nothing
                Dim FunctionNumber As String = Nothing
                Dim dParams As New List(Of String)
                ' Row i of the three lists is one favourite, since ViewFavourite adds to all three
                ' together. Each ? is filled by position, so the values must be added to dParams
                ' in the same order as their placeholders.
                For i As Integer = 0 To ViewFun_AryList.Count - 1
                    ' A blank menu, including a DBNull read from the database, whose ToString is
                    ' empty, matches on panel and function only.
                    If ViewMenu_AryList(i).ToString = "" Then
                        FunctionNumber = FunctionNumber + "([Panel] = ? And [Function] LIKE ?) Or "
                        dParams.Add(ViewPanel_AryList(i).ToString)
                        ' The % wildcards match any function whose name contains the saved text.
                        dParams.Add("%" + ViewFun_AryList(i).ToString + "%")
                    Else
                        FunctionNumber = FunctionNumber + "([Panel] = ? And [Menu] = ? And [Function] LIKE ?) Or "
                        dParams.Add(ViewPanel_AryList(i).ToString)
                        dParams.Add(ViewMenu_AryList(i).ToString)
                        dParams.Add("%" + ViewFun_AryList(i).ToString + "%")
                    End If

                Next
                ' Removes the trailing " Or " one character class at a time. For example "(A) Or
                ' (B) Or " becomes "(A) Or (B)"; the closing parenthesis stops the trimming. With
                ' no favourites FunctionNumber stays Nothing, so this call throws and the outer
                ' Catch only logs the message.
                FunctionNumber = FunctionNumber.TrimEnd(" ")
                FunctionNumber = FunctionNumber.TrimEnd("r")
                FunctionNumber = FunctionNumber.TrimEnd("O")
                FunctionNumber = FunctionNumber.TrimEnd(" ")

                ' The first flag equal to "True" wins. If none is set, rows from the Common and
                ' eCAAT Ent plans are used.
                If TCAAT_SearchBtn = "True" Then
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT' And (" + FunctionNumber + ") Order By ID"
                ElseIf TCAATPro_SearchBtn = "True" Then
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT Pro' And (" + FunctionNumber + ") Order By ID"
                ElseIf eCPro_SearchRun = "True" Then
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Pro' And (" + FunctionNumber + ") Order By ID"
                ElseIf eCAATBI_SearchRun = "True" Then
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-BI' And (" + FunctionNumber + ") Order By ID"
                ElseIf eCAATTS_SearchRun = "True" Then
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-TS' And (" + FunctionNumber + ") Order By ID"
                Else
                    dSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List Where (Plan = 'Common' Or Plan = 'eCAAT Ent') And (" + FunctionNumber + ") Order By ID"
                End If

                Dim da As New OleDbDataAdapter(dSql, dConnection)
                For Each dParam As String In dParams
                    da.SelectCommand.Parameters.AddWithValue("?", dParam)
                Next

                da.Fill(dTable)

                Try
                    ' Keeps one row per distinct Panel/Menu/Function combination and drops
                    ' ToolTip. If this fails, the full filled table is shown.
                    dTable = dTable.DefaultView.ToTable(True, "Panel", "Menu", "Function")
                Catch ex As Exception

                End Try

                DGVResults1.DataSource = dTable

                Try
                    ' A copy is added, so the DataSet holds its own table apart from the one bound
                    ' to the grid.
                    ds.Tables.Add(dTable.Copy)
                Catch ex As Exception

                End Try

                ' Widths are set in order. The first missing column throws, and the remaining
                ' settings are skipped.
                Try
                    DGVResults1.Columns.Item("Panel").Width = 100
                    DGVResults1.Columns.Item("Menu").Width = 150
                    DGVResults1.Columns.Item("Function").Width = 360
                    DGVResults1.Columns.Item("ToolTip").Visible = False
                Catch ex As Exception

                End Try

                dConnection.Close()

            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                dConnection.Close()
            End Try

            ' This runs whether or not the query succeeded.
            Btn_AddToFavourite.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Reloads the parallel favourite lists. They are cleared first, so a failed read leaves them
    ''' empty or holding only the rows read before the error.
    ''' </summary>
    Private Sub ViewFavourite()
        ViewPanel_AryList.Clear()
        ViewMenu_AryList.Clear()
        ViewFun_AryList.Clear()
        Dim sqlSelect As String
        Dim Command As OleDbCommand = New OleDbCommand
        Dim dataReader As OleDbDataReader
        Dim Connection As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            Connection.Open()

            ' Uses the same flag order as the caller, so both pick the same plan.
            If TCAAT_SearchBtn = "True" Then
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [TCAAT_Favourite]"
            ElseIf TCAATPro_SearchBtn = "True" Then
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [TCAATPro_Favourite]"
            ElseIf eCPro_SearchRun = "True" Then
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [eCAATPro_Favourite]"
            ElseIf eCAATBI_SearchRun = "True" Then
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [eCAATBI_Favourite]"
            ElseIf eCAATTS_SearchRun = "True" Then
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [eCAATTS_Favourite]"
            Else
                sqlSelect = "SELECT [Panel_Name],[Menu_Name],[Function_Name] FROM [eCAATEnt_Favourite]"
            End If

            Command = New OleDbCommand(sqlSelect, Connection)
            dataReader = Command.ExecuteReader()

            While dataReader.Read
                ViewPanel_AryList.Add(dataReader(0))
                ViewMenu_AryList.Add(dataReader(1))
                ViewFun_AryList.Add(dataReader(2))
            End While

            dataReader.Close()
            ' Cancel is called after the reader is closed.
            Command.Cancel()
            Connection.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub DGVResults1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVResults1.CellClick
        ' Only a checkbox cell in the last column is toggled; clicks on any other cell do nothing.
        If DGVResults1.CurrentCell.ColumnIndex = DGVResults1.Columns.Count - 1 AndAlso TypeOf DGVResults1.CurrentCell Is DataGridViewCheckBoxCell Then
            ' With late binding, a Nothing value compares unequal to True, so an empty cell
            ' becomes checked.
            If Me.DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = True Then
                Me.DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = False
            Else
                Me.DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = True
            End If
        End If
    End Sub

End Class
