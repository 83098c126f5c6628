' Lets the user search the functions of one plan and keep a per-plan list of favourite functions
' in a local Access database. The plan is chosen from several string flags, and every handler
' tests them in the same order, so search, load, delete and insert all work on the same plan's
' rows and favourites table. Typing reloads the plan's active Menu_List rows and filters them by
' function name. The favourites radio buttons switch between an editable list with a trailing tick
' column and the saved view, and the save button replaces the plan's favourites with the ticked
' rows. Option Compare Text makes every flag test case-insensitive, so "true" selects a plan just
' as "True" does.
Option Compare Text

Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits Form

    ''' <summary>
    ''' Runs on every keystroke. It rebuilds the grid from the database, then narrows it with a
    ''' DataView row filter on the Function column, so the list always reflects both the current
    ''' text and the current add or view mode.
    ''' </summary>
    Private Sub Txt_FunctionName_TextChanged(sender As Object, e As EventArgs) Handles Txt_FunctionName.TextChanged

        ' The T-CAAT flag is tested first and wins over all the others, and T-CAAT Pro comes
        ' second. Only when neither is "True" does the final branch choose among the eCAAT flags.
        If TCAAT_SearchBtn = "True" Then
            ' The filter extender is detached and the grid is unbound before its rows and columns
            ' are cleared, so the rebuild starts from an empty grid with no old columns.
            DataGridFilterExtender1.DataGridView = Nothing
            DGVResults1.DataSource = Nothing
            Try
                ' Each reset step has its own Try, so a failure in one step does not skip the
                ' steps after it.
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
            Me.Cursor = Cursors.Default
            Dim dtTCAAT As New DataTable

            Dim cmd = New OleDb.OleDbCommand
            ' A new connection is opened for each keystroke, and the Finally below disposes it
            ' whether or not the load succeeds.
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                con.Open()
                Dim sqlQ As String
                sqlQ = Nothing
                ' Only rows with status = 1 for this plan are read, in ID order, and that order is
                ' the order shown in the grid.
                sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT' and status = 1 order by ID"

                Dim dat = New OleDb.OleDbDataAdapter(sqlQ, con)
                dat.Fill(dtTCAAT)
                Try
                    ' ds is a form-level DataSet that the other handlers also add to. The copy is
                    ' added to it, and the view of its first table is what gets bound.
                    ds.Tables.Add(dtTCAAT.Copy)
                    ' The search text is wrapped in % on both sides, so it matches anywhere in the
                    ' name. For example, "sum" keeps both "Summary Report" and "Check Sums", and
                    ' an empty box matches every row with a non-null Function.
                    ds.Tables(0).DefaultView.RowFilter = "Function like '%" + EscapeFilterValue(Txt_FunctionName.Text) + "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception

                End Try

                Try
                    ' The tick column is added only in add mode and only after binding, so it
                    ' stays last, where the save button looks for it.
                    If Rb_AddFavourite.Checked = True Then
                        Dim checkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                        checkCol.FlatStyle = FlatStyle.Standard
                        checkCol.ReadOnly = False
                        DGVResults1.Columns.Insert(DGVResults1.Columns.Count, checkCol)
                        DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' Columns are found by name, so these widths depend on the column aliases in
                    ' the SELECT. A missing column is caught here and only skips the remaining
                    ' layout steps.
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                ' Any failure while opening or loading is written only to the console, and the
                ' user sees an empty grid.
                con.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                con.Dispose()
            End Try
        ElseIf TCAATPro_SearchBtn = "True" Then
            ' This branch repeats the one above for the T-CAAT Pro plan, with the same reset,
            ' filter, tick column and layout.
            DataGridFilterExtender1.DataGridView = Nothing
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
            Me.Cursor = Cursors.Default
            Dim dtTCAAT As New DataTable

            Dim cmd = New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                con.Open()
                Dim sqlQ As String
                sqlQ = Nothing
                sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT Pro' and status = 1 order by ID"

                Dim dat = New OleDb.OleDbDataAdapter(sqlQ, con)
                dat.Fill(dtTCAAT)
                Try
                    ds.Tables.Add(dtTCAAT.Copy)
                    ds.Tables(0).DefaultView.RowFilter = "Function like '%" + EscapeFilterValue(Txt_FunctionName.Text) + "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception

                End Try

                Try
                    If Rb_AddFavourite.Checked = True Then
                        Dim checkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                        checkCol.FlatStyle = FlatStyle.Standard
                        checkCol.ReadOnly = False
                        DGVResults1.Columns.Insert(DGVResults1.Columns.Count, checkCol)
                        DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                con.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                con.Dispose()
            End Try
        Else

            DataGridFilterExtender1.DataGridView = Nothing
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
            Me.Cursor = Cursors.Default
            Dim dtTCAAT As New DataTable

            Dim cmd = New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                con.Open()
                Dim sqlQ As String
                sqlQ = Nothing

                ' The eCAAT flags are tested in a fixed order, and when none of them is "True" the
                ' Ent plan is used.
                If eCPro_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Pro' and status = 1 order by ID"
                ElseIf eCAATBI_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-BI' and status = 1 order by ID"
                ElseIf eCAATTS_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-TS' and status = 1 order by ID"
                Else
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Ent' and status = 1 order by ID"
                End If


                Dim dat = New OleDb.OleDbDataAdapter(sqlQ, con)
                dat.Fill(dtTCAAT)
                Try
                    ' The set is cleared first, so Tables(0) is the table just loaded and the
                    ' filter runs on this plan's rows only.
                    ds.Tables.Clear()
                    ds.Tables.Add(dtTCAAT.Copy)
                    ds.Tables(0).DefaultView.RowFilter = "Function like '%" + EscapeFilterValue(Txt_FunctionName.Text) + "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception

                End Try
                Try
                    If Rb_AddFavourite.Checked = True Then
                        Dim checkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                        checkCol.FlatStyle = FlatStyle.Standard
                        checkCol.ReadOnly = False
                        DGVResults1.Columns.Insert(DGVResults1.Columns.Count, checkCol)
                        DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                    End If
                Catch ex As Exception
                End Try
                Try
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                con.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                con.Dispose()
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Saves the ticked rows as the plan's favourites. It replaces the table's contents instead of
    ''' merging with them, then switches the form to view mode.
    ''' </summary>
    Private Sub Btn_AddToFavourite_Click(sender As Object, e As EventArgs) Handles Btn_AddToFavourite.Click

        Dim FileName As New ArrayList
        Dim FileLib As New ArrayList
        Dim funcName As New ArrayList

        For i = 0 To DGVResults1.Rows.Count - 1
            ' The tick column is the last column, and cells 0, 1 and 2 are Panel, Menu and
            ' Function in SELECT order. Comparing with True treats an unticked or empty cell as
            ' not selected.
            If DGVResults1.Rows(i).Cells(DGVResults1.Columns.Count - 1).Value = True Then
                FileName.Add(DGVResults1.Rows(i).Cells(0).Value)
                FileLib.Add(DGVResults1.Rows(i).Cells(1).Value)
                funcName.Add(DGVResults1.Rows(i).Cells(2).Value)
            End If
        Next

        'Delete the all records before Adding the favourite Functions
        Try
            Dim cmd As New OleDb.OleDbCommand
            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            conn.Open()
            Dim sqlQ As String
            sqlQ = Nothing
            ' This uses the same flag order as the search, so the table emptied here belongs to
            ' the plan whose rows are on screen.
            If TCAAT_SearchBtn = "True" Then
                sqlQ = "Delete From [TCAAT_Favourite]"
            ElseIf TCAATPro_SearchBtn = "True" Then
                sqlQ = "Delete From [TCAATPro_Favourite]"
            ElseIf eCPro_SearchRun = "True" Then
                sqlQ = "Delete From [eCAATPro_Favourite]"
            ElseIf eCAATBI_SearchRun = "True" Then
                sqlQ = "Delete From [eCAATBI_Favourite]"
            ElseIf eCAATTS_SearchRun = "True" Then
                sqlQ = "Delete From [eCAATTS_Favourite]"
            Else
                sqlQ = "Delete From [eCAATEnt_Favourite]"
            End If
            cmd = New OleDb.OleDbCommand(sqlQ, conn)
            ' Every row of the plan's favourites table is removed. If nothing is ticked, the table
            ' is left empty.
            cmd.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            ' If the delete fails, the handler stops before any insert runs.
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Try
            Using conn As New OleDb.OleDbConnection
            conn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            conn.Open()
            ' One INSERT is run per ticked row on a single shared connection. If one fails partway
            ' through, the rows already inserted remain and the table stays emptied.
            For Row = 0 To funcName.Count - 1
                Dim panname As String
                Dim menuName As String
                Dim funcx As String

                ' ToString turns a DBNull cell into an empty string, so such a row is stored with
                ' an empty name.
                panname = FileName(Row).ToString
                menuName = FileLib(Row).ToString
                funcx = funcName(Row).ToString

                Dim sqlQ As String
                sqlQ = Nothing

                If TCAAT_SearchBtn = "True" Then
                    sqlQ = "Insert into [TCAAT_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                ElseIf TCAATPro_SearchBtn = "True" Then
                    sqlQ = "Insert into [TCAATPro_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                ElseIf eCPro_SearchRun = "True" Then
                    sqlQ = "Insert into [eCAATPro_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                ElseIf eCAATBI_SearchRun = "True" Then
                    sqlQ = "Insert into [eCAATBI_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                ElseIf eCAATTS_SearchRun = "True" Then
                    sqlQ = "Insert into [eCAATTS_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                Else
                    sqlQ = "Insert into [eCAATEnt_Favourite] ([Panel_Name],[Menu_Name],[Function_Name]) Values (?,?,?)"
                End If

                Using cmd = New OleDb.OleDbCommand(sqlQ)
                    Using adp As New OleDb.OleDbDataAdapter()
                        cmd.Connection = conn
                        ' OleDb binds ? placeholders by position, not by name, so these three
                        ' calls must stay in column order: Panel_Name, Menu_Name, Function_Name.
                        cmd.Parameters.AddWithValue("@Panel_Name", panname)
                        cmd.Parameters.AddWithValue("@Menu_Name", menuName)
                        cmd.Parameters.AddWithValue("@Function_Name", funcx)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
            conn.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' Checking the view button raises its CheckedChanged event, so the form moves to view mode
        ' right after a successful save.
        Rb_ViewFavourite.Checked = True
    End Sub
    ''' <summary>
    ''' When the favourites option is turned on, this clears the grid, enables the favourites
    ''' controls and counts the plan's saved favourites to choose the starting mode. Turning it off
    ''' only disables those controls.
    ''' </summary>
    Private Sub Rb_Favourite_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Favourite.CheckedChanged
        If Rb_Favourite.Checked = True Then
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

            Btn_AddToFavourite.Enabled = True
            Grp_Favourite.Enabled = True
            'Load the Records if checklist is existing
            Try
                Dim al As New ArrayList
                Dim sqlQ As String
                Dim cmd = New OleDb.OleDbCommand
                Dim reader As OleDb.OleDbDataReader
                Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Try
                    con.Open()
                    ' This is the same flag order as the search and save, so the count comes from
                    ' the current plan's table.
                    If TCAAT_SearchBtn = "True" Then
                        sqlQ = "SELECT [Function_Name] FROM [TCAAT_Favourite]"
                    ElseIf TCAATPro_SearchBtn = "True" Then
                        sqlQ = "SELECT [Function_Name] FROM [TCAATPro_Favourite]"
                    ElseIf eCPro_SearchRun = "True" Then
                        sqlQ = "SELECT [Function_Name] FROM [eCAATPro_Favourite]"
                    ElseIf eCAATBI_SearchRun = "True" Then
                        sqlQ = "SELECT [Function_Name] FROM [eCAATBI_Favourite]"
                    ElseIf eCAATTS_SearchRun = "True" Then
                        sqlQ = "SELECT [Function_Name] FROM [eCAATTS_Favourite]"
                    Else
                        sqlQ = "SELECT [Function_Name] FROM [eCAATEnt_Favourite]"
                    End If
                    cmd = New OleDb.OleDbCommand(sqlQ, con)
                    reader = cmd.ExecuteReader
                    While reader.Read
                        ' Only the number of names matters here. The names themselves are not used
                        ' further in this handler.
                        al.Add(reader.Item(0))
                    End While
                    reader.Close()
                    cmd.Cancel()
                    con.Close()
                Catch ex As Exception
                    ' A failed read leaves the list empty, which sends the user to add mode.
                    Console.WriteLine(ex.Message)
                End Try

                ' With no saved favourites, for example on a plan's first use, the form opens in
                ' add mode. With one or more, it opens in view mode.
                If al.Count = 0 Then
                    Rb_AddFavourite.Checked = True
                Else
                    Rb_ViewFavourite.Checked = True

                End If
            Catch ex As Exception
            End Try

        Else
            ' Both controls are disabled again, so saving is possible only while the favourites
            ' option is on.
            Btn_AddToFavourite.Enabled = False
            Grp_Favourite.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the plan's full function list with a tick column so the user can choose favourites.
    ''' The search text is not applied here.
    ''' </summary>
    Private Sub Rb_AddFavourite_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_AddFavourite.CheckedChanged
        If Rb_AddFavourite.Checked = True Then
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

            TCAAT_Button = False
            DataGridFilterExtender1.DataGridView = Nothing

            Me.Cursor = Cursors.Default
            Dim dtTCAAT As New DataTable

            Dim cmd = New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                con.Open()
                Dim sqlQ As String
                sqlQ = Nothing

                ' This is the same plan order as the other handlers, so a later save writes to the
                ' table matching these rows.
                If TCAAT_SearchBtn = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT' and status = 1 order by ID"
                ElseIf TCAATPro_SearchBtn = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT Pro' and status = 1 order by ID"
                ElseIf eCPro_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Pro' and status = 1 order by ID"
                ElseIf eCAATBI_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-BI' and status = 1 order by ID"
                ElseIf eCAATTS_SearchRun = "True" Then
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-TS' and status = 1 order by ID"
                Else
                    ' In this default branch the rows of the Common plan are listed as well.
                    sqlQ = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'Common' or Plan = 'eCAAT Ent' and status = 1 order by ID"
                End If

                Dim dat = New OleDb.OleDbDataAdapter(sqlQ, con)
                dat.Fill(dtTCAAT)
                ' The table is bound directly, with no row filter, so every row loaded for the
                ' plan is shown.
                DGVResults1.DataSource = dtTCAAT

                Try
                    ' The copy in ds is separate from the bound table. Edits in the grid,
                    ' including ticks, reach dtTCAAT and not this copy.
                    ds.Tables.Add(dtTCAAT.Copy)
                Catch ex As Exception
                End Try
                Try

                    ' In add mode the tick column is added whatever the search text is, and it is
                    ' added after binding so it ends up last.
                    Dim checkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                    checkCol.FlatStyle = FlatStyle.Standard
                    checkCol.ReadOnly = False
                    DGVResults1.Columns.Insert(DGVResults1.Columns.Count, checkCol)
                    DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                Catch ex As Exception
                End Try
                Try
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                con.Close()
            Catch ex As Exception
                ' Load errors go only to the console, but the save button is still enabled below.
                Console.WriteLine(ex.Message)
            End Try
            ' The save button is enabled even when the load failed and the grid has no tick
            ' column.
            Btn_AddToFavourite.Enabled = True

        End If
    End Sub

End Class
