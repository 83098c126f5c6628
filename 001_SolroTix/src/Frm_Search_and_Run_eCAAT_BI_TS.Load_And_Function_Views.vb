' Builds the function-search grid of this form and switches it between three views. On load, a
' menu workbook is written from embedded resources and copied with SELECT INTO into a Menu_List
' table of the Access database, after which the workbook is deleted and Load_Events runs.
' RB_Functions hands the grid to Load_Events. Rb_Frequent and Rb_Recently instead fill a list of
' function names and query Menu_List with one LIKE parameter per name. The filter extender is
' detached before each rebinding and attached again in DataBindingComplete, and the frequent view
' pairs Fre_AryList with FreNoOfTimes_AryList by index to add a usage count column.
Imports System.Data.OleDb

Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

#Region "000 Frm_Load"

    ''' <summary>
    ''' If the first pass throws, the Catch runs the same steps once more, and an exception in that
    ''' retry leaves this handler. Focus goes to Txt_FunctionName whichever path ran.
    ''' </summary>
    Private Sub Frm_Search_and_Run_eCAAT_BI_TS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Read_From_Directory_and_create_Table()
            Load_Events()
            Rb_Frequent.Visible = True
            Rb_Recently.Visible = True
        Catch ex As Exception
            Read_From_Directory_and_create_Table()
            Load_Events()
            Rb_Frequent.Visible = True
            Rb_Recently.Visible = True
        End Try
        Txt_FunctionName.Focus()
    End Sub

    Private Sub DGVResults1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGVResults1.CellPainting
        ' Runs on every cell paint, so the extender's filter text stays hidden each time the grid
        ' redraws.
        DataGridFilterExtender1.FilterTextVisible = False
    End Sub

    Private Sub DGVResults1_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DGVResults1.DataBindingComplete
        ' Reattaches the filter extender once binding finishes. The Frequent and Recently handlers
        ' set it to Nothing before rebinding, so this is where it comes back.
        DataGridFilterExtender1.DataGridView = Me.DGVResults1
    End Sub

#End Region

    Private Sub Read_From_Directory_and_create_Table()
        Try
            Try
                Try
                    ' The workbook is always deleted first so the resource copy is written fresh.
                    ' If the delete or the save throws, the Catch deletes and saves once more, and
                    ' the outer Try swallows a second failure.
                    IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
                    If Not (IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")) Then
                        GlobalFunctions.SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)
                    End If
                Catch ex As Exception
                    IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
                    GlobalFunctions.SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)
                End Try
            Catch ex As Exception
            End Try
            Try
                ' SELECT INTO creates Menu_List and fails if that table already exists, so it is
                ' dropped first. Any error here, such as there being no table yet, is ignored.
                Drop_Table_Menu_List()
            Catch ex As Exception
            End Try

            ' HDR=Yes makes the first row of the eCAAT sheet supply the column names used in the
            ' SELECT list.
            Dim connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx;Extended Properties=""Excel 12.0;HDR=Yes;""")
            Using connection

                Using command As New OleDbCommand()
                    command.Connection = connection
                    ' One statement reads the sheet through the Excel provider and writes its rows
                    ' into a new Menu_List table in Prisarex.mdb, so no row loop is needed.
                    command.CommandText = "Select [ID],[Panel],[Menu],[Function],[Plan],[Status],[ToolTip] Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Menu_List] from [eCAAT$] "

                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                    connection.Open()
                    command.ExecuteNonQuery()
                End Using
            End Using
            ' The workbook only carries the data across, so it is removed after success and also
            ' after failure, where the error message is shown as well.
            System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
        Catch ex As Exception
            System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when a button is unchecked, so the If limits the work to the newly
    ''' selected option.
    ''' </summary>
    Private Sub RB_Functions_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Functions.CheckedChanged
        If RB_Functions.Checked = True Then
            Me.DGVResults1.DataSource = Nothing
            ' Each clearing step has its own Try so that one which throws does not stop the ones
            ' after it.
            Try
                Me.DGVResults1.Refresh()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Rows.Clear()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Columns.Clear()
            Catch ex As Exception
            End Try
            ' In this view the record count, favourites button and favourites group stay disabled.
            Lbl_MnuName.Enabled = False
            Nup_NoOfRecords.Enabled = False
            Load_Events()
            Btn_AddToFavourite.Enabled = False
            Grp_Favourite.Enabled = False
        End If
    End Sub

    Private Sub Rb_Frequent_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Frequent.CheckedChanged
        If Rb_Frequent.Checked = True Then
            Me.DGVResults1.DataSource = Nothing
            Try
                Me.DGVResults1.Refresh()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Rows.Clear()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Columns.Clear()
            Catch ex As Exception
            End Try
            ' Fills Fre_AryList and FreNoOfTimes_AryList, which must be ready before the query
            ' below is built from them.
            FrequentlyUsedFunctions()
            TCAAT_Button = False
            ' Detached while the grid is rebound; DataBindingComplete attaches it again.
            Me.DataGridFilterExtender1.DataGridView = Nothing
            Cursor = Cursors.Default
            Dim tempDT As New DataTable
            Dim selCmd As New OleDb.OleDbCommand
            Dim dbPath = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Dim Conn As New OleDb.OleDbConnection(dbPath)
            Try
                Conn.Open()
                Dim strQuery As String = Nothing
                Dim chk As String = Nothing

                ' One placeholder is added per function name. With two names, chk ends as
                ' "[Function] LIKE ? Or [Function] LIKE ? Or ", and the four TrimEnd calls strip
                ' the space, "r", "O" and space to leave "[Function] LIKE ? Or [Function] LIKE ?".
                ' With no names chk stays Nothing, TrimEnd throws, and the Catch leaves the grid
                ' empty.
                For i = 0 To Fre_AryList.Count - 1
                    chk = chk & "[Function] LIKE ? Or "
                Next
                chk = chk.TrimEnd(" ")
                chk = chk.TrimEnd("r")
                chk = chk.TrimEnd("O")
                chk = chk.TrimEnd(" ")

                strQuery = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List Where (Plan = 'Common' Or Plan = 'eCAAT Ent') And (" & chk & ") Order By ID"

                Dim myDataAdapter As New OleDb.OleDbDataAdapter(strQuery, Conn)
                For i = 0 To Fre_AryList.Count - 1
                    ' OleDb binds ? placeholders by position, so parameters are added in list
                    ' order and their names play no part in matching. The % on both sides makes
                    ' each one a substring match.
                    myDataAdapter.SelectCommand.Parameters.AddWithValue("@Function" & i, "%" & Fre_AryList(i).ToString() & "%")
                Next
                myDataAdapter.Fill(tempDT)

                Try
                    ' Keeps distinct rows over Panel, Menu and Function only, so ToolTip is
                    ' dropped and repeated entries collapse. If this fails, the full table is
                    ' kept.
                    tempDT = tempDT.DefaultView.ToTable(True, "Panel", "Menu", "Function")
                Catch ex As Exception

                End Try

                Me.DGVResults1.DataSource = tempDT
                Try
                    ' The new unbound column is named after the current column count, for example
                    ' "3" after three bound columns, and headed "No of Times". It is always the
                    ' last column, which is where the loop below writes.
                    Me.DGVResults1.Columns.Add(Me.DGVResults1.Columns.Count, "No of Times")

                    For i = 0 To Me.DGVResults1.Rows.Count - 1
                        ' Counts are placed by function name. Each row gets the count of the
                        ' matching FrequentlyUsedFunctions entry.
                        Dim idx As Integer = Fre_AryList.IndexOf(Convert.ToString(Me.DGVResults1.Rows(i).Cells("Function").Value))
                        ' Because the query matches substrings, a row can come back whose Function
                        ' is not exactly in the list. For example, the entry "Sort" returns a row
                        ' "Sort Data", IndexOf gives -1 and that count cell stays blank.
                        If idx >= 0 Then Me.DGVResults1.Rows(i).Cells(Me.DGVResults1.Columns.Count - 1).Value = FreNoOfTimes_AryList(idx).ToString()
                    Next
                Catch ex As Exception
                    ' Runs the same count fill again if the first pass throws.
                    For i = 0 To Me.DGVResults1.Rows.Count - 1
                        Dim idx As Integer = Fre_AryList.IndexOf(Convert.ToString(Me.DGVResults1.Rows(i).Cells("Function").Value))
                        If idx >= 0 Then Me.DGVResults1.Rows(i).Cells(Me.DGVResults1.Columns.Count - 1).Value = FreNoOfTimes_AryList(idx).ToString()
                    Next
                End Try

                Try
                    ' Errors from adding the copy are ignored, so the column layout below still
                    ' runs.
                    ds.Tables.Add(tempDT.Copy)
                Catch ex As Exception
                End Try


                Try
                    ' The widths are applied before ToolTip is touched. After the distinct step
                    ' that column may be missing, and the resulting error is swallowed once the
                    ' widths are already set.
                    Me.DGVResults1.Columns("Panel").Width = 100
                    Me.DGVResults1.Columns("Menu").Width = 150
                    Me.DGVResults1.Columns("Function").Width = 360
                    Me.DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                Conn.Close()
            Catch ex As Exception
                ' On any failure the grid keeps whatever was bound before the error, and the
                ' connection is closed.
                Console.WriteLine(ex.Message)
                Conn.Close()
            End Try
            Btn_AddToFavourite.Enabled = False
            Grp_Favourite.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counts how often each chkFunc value appears in ReRunMst, most used first, into two parallel
    ''' lists where Fre_AryList(i) is a name and FreNoOfTimes_AryList(i) is its count. Both lists
    ''' are cleared first so repeat calls do not append duplicates. On error they stay empty or hold
    ''' only the rows read before the failure.
    ''' </summary>
    Private Sub FrequentlyUsedFunctions()
        Fre_AryList.Clear()
        FreNoOfTimes_AryList.Clear()
        Dim strQuery As String
        Dim myCommand As New OleDb.OleDbCommand

        Dim reader As OleDb.OleDbDataReader
        Dim dbPath = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Dim Conn As New OleDb.OleDbConnection(dbPath)
        Try
            Conn.Open()
            strQuery = "SELECT [chkFunc],Count([chkFunc]) As NoOfTimes FROM [ReRunMst] Group By [chkFunc] Order By Count([chkFunc]) Desc"

            myCommand = New OleDb.OleDbCommand(strQuery, Conn)
            reader = myCommand.ExecuteReader()

            While reader.Read = True
                Fre_AryList.Add(reader.Item(0))
                FreNoOfTimes_AryList.Add(reader.Item(1))
            End While

            reader.Close()
            myCommand.Cancel()
            Conn.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Rb_Frequent, but driven by AryList and with no count column.
    ''' </summary>
    Private Sub Rb_Recently_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Recently.CheckedChanged
        If Rb_Recently.Checked = True Then
            Me.DGVResults1.DataSource = Nothing
            Try
                Me.DGVResults1.Refresh()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Rows.Clear()
            Catch ex As Exception
            End Try
            Try
                Me.DGVResults1.Columns.Clear()
            Catch ex As Exception
            End Try
            RecentlyUsedFunctions()
            TCAAT_Button = False
            Me.DataGridFilterExtender1.DataGridView = Nothing
            Cursor = Cursors.Default
            Dim tempDT As New DataTable
            Dim selCmd As New OleDb.OleDbCommand
            Dim dbPath = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Dim Conn As New OleDb.OleDbConnection(dbPath)
            Try
                Conn.Open()
                Dim strQuery As String = Nothing
                Dim chk As String = Nothing
                ' AryList is read after RecentlyUsedFunctions, and its length sets the number of
                ' placeholders. The trailing " Or " is trimmed exactly as in the frequent view,
                ' and an empty list throws into the Catch below.
                For i = 0 To AryList.Count - 1
                    chk = chk & "[Function] LIKE ? Or "
                Next
                chk = chk.TrimEnd(" ")
                chk = chk.TrimEnd("r")
                chk = chk.TrimEnd("O")
                chk = chk.TrimEnd(" ")

                strQuery = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List Where (Plan = 'Common' Or Plan = 'eCAAT Ent') And (" & chk & ") Order By ID"

                Dim myDataAdapter As New OleDb.OleDbDataAdapter(strQuery, Conn)
                For i = 0 To AryList.Count - 1
                    ' The parameters follow AryList order to match the positional placeholders,
                    ' and each is wrapped in % for a substring match.
                    myDataAdapter.SelectCommand.Parameters.AddWithValue("@Function" & i, "%" & AryList(i).ToString() & "%")
                Next
                myDataAdapter.Fill(tempDT)

                Try
                    tempDT = tempDT.DefaultView.ToTable(True, "Panel", "Menu", "Function")
                Catch ex As Exception

                End Try

                Me.DGVResults1.DataSource = tempDT

                Try
                    ' Errors from adding the copy are ignored so the column layout still runs.
                    ds.Tables.Add(tempDT.Copy)
                Catch ex As Exception
                End Try

                Try
                    Me.DGVResults1.Columns("Panel").Width = 100
                    Me.DGVResults1.Columns("Menu").Width = 150
                    Me.DGVResults1.Columns("Function").Width = 360
                    Me.DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try

                Conn.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                Conn.Close()
            End Try
            Btn_AddToFavourite.Enabled = False
            Grp_Favourite.Enabled = False
        End If
    End Sub

End Class
