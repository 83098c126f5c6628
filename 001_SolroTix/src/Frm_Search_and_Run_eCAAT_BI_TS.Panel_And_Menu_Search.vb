' Searches the menu list in a local Access database and shows matching rows in DGVResults1, where
' right-clicking a Function cell shows that row's description in a balloon. Typing in either
' search box re-runs a query for one plan's active rows, copies the result into the form's DataSet
' ds, and filters its default view with a LIKE pattern built by EscapeFilterValue. The plan comes
' from shared flags, checked in a fixed order, with 'eCAAT Ent' as the fallback. Option Compare
' Text makes comparisons such as TCAAT_SearchBtn = "True" case-insensitive. The last right-click
' balloon is kept in a field and disposed on the next right-click or when the form closes.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports WINCER_GRD
Imports GridViewExtensions
Imports System.Data.Common
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Net.Mail
Imports Wincer_HtmlTextEditor
Imports WINCER_PF.CommonValidationField
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the balloon created by the most recent right-click so it can be disposed before a new
    ''' one is made and again on FormClosed; Nothing until the first right-click.
    ''' </summary>
    Private lastRightClickToolTip As ToolTip

    ''' <summary>
    ''' Runs on FormClosed, including the close started by Btn_Cancel, so the last right-click
    ''' balloon does not outlive the form.
    ''' </summary>
    Private Sub DisposeRightClickToolTip(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If lastRightClickToolTip IsNot Nothing Then lastRightClickToolTip.Dispose()
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosed, which disposes any right-click balloon.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Drops Menu_List from the same database the search handlers query; after this runs, their
    ''' Select statements fail and the errors are only written to the console. Errors from Open or
    ''' ExecuteNonQuery are not caught here and reach the caller, while the Using blocks still
    ''' dispose the command and connection.
    ''' </summary>
    Private Sub Drop_Table_Menu_List()
        Dim strSqlDrop As String = Nothing
        Using con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            con.Open()
            strSqlDrop = Nothing
            strSqlDrop = "Drop Table [Menu_List]"

            Using cmd As New OleDbCommand(strSqlDrop, con)
                cmd.ExecuteNonQuery()

            End Using
            con.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Escapes text for a DataView RowFilter LIKE pattern so typed characters match literally; for
    ''' example, 50%'s becomes 50[%]''s. The value must not be Nothing, since its characters are
    ''' enumerated directly. Friend Shared lets other code in the assembly call it without a form
    ''' instance.
    ''' </summary>
    Friend Shared Function EscapeFilterValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In value
            Select Case ch
                ' A single quote would end the quoted literal in the filter expression, so it is
                ' doubled.
                Case "'"c
                    sb.Append("''")
                ' Brackets and wildcard characters are wrapped in brackets so LIKE treats them as
                ' literal characters instead of pattern syntax.
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Sets the hover hint on every formatted cell of column 2, which is Function because of the
    ''' Select column order. A RowIndex of -1 is the header row, which is skipped.
    ''' </summary>
    Private Sub DGVResults1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DGVResults1.CellFormatting
        Try
            If e.RowIndex <> -1 And e.ColumnIndex = 2 Then
                Dim mydatagridviewcell As DataGridViewCell = DGVResults1.Rows(e.RowIndex).Cells(e.ColumnIndex)
                mydatagridviewcell.ToolTipText = "Right click to view the description."
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Although the name says MouseEnter, this handles CellMouseUp and acts only on a right-button
    ''' release over a Function cell. Any error, such as a null ToolTip value that cannot convert to
    ''' String, is swallowed, and no balloon appears.
    ''' </summary>
    Private Sub DGVResults1_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVResults1.CellMouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.RowIndex <> -1 And e.ColumnIndex = 2 Then
                    ' Disposing the previous balloon first means only one right-click balloon
                    ' exists at a time.
                    If lastRightClickToolTip IsNot Nothing Then lastRightClickToolTip.Dispose()
                    Dim mytooltip = New ToolTip()
                    lastRightClickToolTip = mytooltip
                    Dim msg As String = ""
                    ' Registers Panel1 with empty text so the balloon is tied to Panel1 without a
                    ' hover hint of its own. The delay properties below affect only hover display,
                    ' because the text is shown explicitly with Show.
                    mytooltip.SetToolTip(Panel1, msg)
                    mytooltip.UseFading = True
                    mytooltip.UseAnimation = True
                    mytooltip.IsBalloon = True
                    mytooltip.ShowAlways = True
                    mytooltip.AutoPopDelay = 1000
                    mytooltip.InitialDelay = 500
                    mytooltip.ReshowDelay = 1000

                    ' Force the ToolTip text to be displayed whether Or Not it's needed.
                    Dim myrectangle As Rectangle = DGVResults1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                    ' The cell's top-left corner, taken in grid coordinates, is moved 30 pixels
                    ' up, so a cell at (200, 90) gives the point (200, 60). That point is then
                    ' used as a position relative to Panel1.
                    Dim mypoint As Point = myrectangle.Location
                    mypoint.Offset(0, -30)
                    ' Cells(3) is the hidden ToolTip column. The optional favourite checkbox is
                    ' appended after it, so indices 0 to 3 stay fixed. The balloon closes after
                    ' 3000 ms.
                    mytooltip.Show(DGVResults1.Rows(e.RowIndex).Cells(3).Value, Panel1, mypoint, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a throwaway tooltip, sets empty text for Panel1 and disposes it.
    ''' lastRightClickToolTip is not touched, so a right-click balloon stays until its 3000 ms run
    ''' out or the next right-click.
    ''' </summary>
    Private Sub DGVResults1_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVResults1.CellMouseLeave

        Dim mytooltip = New ToolTip()
        Dim msg As String = ""
        mytooltip.SetToolTip(Panel1, msg)
        mytooltip.Dispose()

    End Sub

    ''' <summary>
    ''' Every keystroke rebuilds the grid from a fresh query and filters it on the Panel column.
    ''' Failures in any step are swallowed, either by the inner Try blocks or by the outer one.
    ''' </summary>
    Private Sub Txt_PanelName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_PanelName.TextChanged
        Try

            ' The T-CAAT flag wins over T-CAAT Pro, and both win over the eCAAT flags in the last
            ' branch.
            If TCAAT_SearchBtn = "True" Then
                ' The filter extender is detached before the grid is unbound and cleared, so it
                ' does not act on a grid whose columns are being removed.
                DataGridFilterExtender1.DataGridView = Nothing
                ' Unbinding comes first because the grid's Rows.Clear throws on a data-bound grid.
                ' Clearing the columns then lets the next binding regenerate Panel, Menu, Function
                ' and ToolTip from scratch.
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

                ' DTResult and the connection are new on each call, so nothing from the previous
                ' keystroke's query is reused.
                Dim DTResult As New DataTable
                Dim CmdData As New OleDb.OleDbCommand
                Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Try
                    con.Open()
                    Dim strSql As String = Nothing
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT' and status = 1 order by ID"

                    Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                    ' Fill opens nothing new here, since the connection is already open. It loads
                    ' only rows with status 1, in ID order, and the filter then narrows them
                    ' without another query.
                    da.Fill(DTResult)
                    Try
                        ' Clearing first makes sure Tables(0) is the copy added on the next line.
                        ds.Tables.Clear()
                        ds.Tables.Add(DTResult.Copy)
                        ' For Txt_PanelName holding a'b, the filter becomes Panel like '%a''b%', a
                        ' case-insensitive substring match on Panel.
                        ds.Tables(0).DefaultView.RowFilter = "Panel like '%" & EscapeFilterValue(Txt_PanelName.Text) & "%'"
                        DGVResults1.DataSource = ds.Tables(0).DefaultView
                    Catch ex As Exception
                    End Try

                    Try
                        ' Column names come from the Select list. Inside Try, a missing column
                        ' stops only the remaining width settings. Hiding ToolTip keeps its value
                        ' available for the right-click balloon.
                        DGVResults1.Columns("Panel").Width = 100
                        DGVResults1.Columns("Menu").Width = 150
                        DGVResults1.Columns("Function").Width = 360
                        DGVResults1.Columns("ToolTip").Visible = False
                    Catch ex As Exception
                    End Try

                    ' Close runs only on success, while the Finally's Dispose releases the
                    ' connection even when Open or Fill throws. Errors are only written to the
                    ' console.
                    con.Close()
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                Finally
                    con.Dispose()
                End Try

            ElseIf TCAATPro_SearchBtn = "True" Then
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
                Dim DTResult As New DataTable
                Dim CmdData As New OleDb.OleDbCommand
                Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Try
                    con.Open()
                    Dim strSql As String = Nothing
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT Pro' and status = 1 order by ID"

                    Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                    da.Fill(DTResult)
                    Try
                        ds.Tables.Add(DTResult.Copy)
                        ds.Tables(0).DefaultView.RowFilter = "Panel like '%" & EscapeFilterValue(Txt_PanelName.Text) & "%'"
                        DGVResults1.DataSource = ds.Tables(0).DefaultView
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
                Dim DTResult As New DataTable
                Dim CmdData As New OleDb.OleDbCommand
                Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Try
                    con.Open()
                    Dim strSql As String = Nothing
                    ' The first flag equal to "True" picks the plan, in the order eCAAT Pro,
                    ' eCAAT-BI, eCAAT-TS; otherwise the plan is eCAAT Ent.
                    If eCPro_SearchRun = "True" Then
                        strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Pro' and status = 1 order by ID"
                    ElseIf eCAATBI_SearchRun = "True" Then
                        strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-BI' and status = 1 order by ID"
                    ElseIf eCAATTS_SearchRun = "True" Then
                        strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-TS' and status = 1 order by ID"
                    Else
                        strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Ent' and status = 1 order by ID"
                    End If


                    Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                    da.Fill(DTResult)
                    Try
                        ds.Tables.Clear()
                        ds.Tables.Add(DTResult.Copy)
                        ds.Tables(0).DefaultView.RowFilter = "Panel like '%" & EscapeFilterValue(Txt_PanelName.Text) & "%'"
                        DGVResults1.DataSource = ds.Tables(0).DefaultView
                    Catch ex As Exception
                    End Try


                    Try
                        ' Only the eCAAT branches add the favourite checkbox column. It is
                        ' unbound, and the next keystroke's Columns.Clear discards it along with
                        ' any ticks.
                        If Rb_AddFavourite.Checked = True Then
                            Dim colCls As New DataGridViewCheckBoxColumn()
                            colCls.FlatStyle = FlatStyle.Standard
                            colCls.ReadOnly = False
                            ' Inserting at Columns.Count appends the checkbox after ToolTip,
                            ' leaving the indices used by the formatting and right-click handlers
                            ' unchanged.
                            DGVResults1.Columns.Insert(DGVResults1.Columns.Count, colCls)
                            DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                        End If

                    Catch ex As Exception
                        '    Handle exceptions silently.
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

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the panel search, but filters on the Menu column. It has no outer Try, so only the
    ''' inner Try blocks guard its steps.
    ''' </summary>
    Private Sub Txt_MenuName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_MenuName.TextChanged
        If TCAAT_SearchBtn = "True" Then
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
            Dim DTResult As New DataTable
            Dim CmdData As New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Try
                con.Open()
                Dim strSql As String = Nothing
                strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT' and status = 1 order by ID"

                Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                da.Fill(DTResult)
                Try
                    ds.Tables.Add(DTResult.Copy)
                    ' The filter targets Menu; for example, typing Ledger gives Menu like
                    ' '%Ledger%'.
                    ds.Tables(0).DefaultView.RowFilter = "Menu like '%" & EscapeFilterValue(Txt_MenuName.Text) & "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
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

        ElseIf TCAATPro_SearchBtn = "True" Then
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
            Dim DTResult As New DataTable
            Dim CmdData As New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Try
                con.Open()
                Dim strSql As String = Nothing
                strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'T-CAAT Pro' and status = 1 order by ID"

                Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                da.Fill(DTResult)
                Try
                    ds.Tables.Add(DTResult.Copy)
                    ds.Tables(0).DefaultView.RowFilter = "Menu like '%" & EscapeFilterValue(Txt_MenuName.Text) & "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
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
            Dim DTResult As New DataTable
            Dim CmdData As New OleDb.OleDbCommand
            Dim con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

            Try
                con.Open()
                Dim strSql As String = Nothing
                If eCPro_SearchRun = "True" Then
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Pro' and status = 1 order by ID"
                ElseIf eCAATBI_SearchRun = "True" Then
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-BI' and status = 1 order by ID"
                ElseIf eCAATTS_SearchRun = "True" Then
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT-TS' and status = 1 order by ID"
                Else
                    strSql = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'eCAAT Ent' and status = 1 order by ID"
                End If

                Dim da = New OleDb.OleDbDataAdapter(strSql, con)
                da.Fill(DTResult)
                Try
                    ' As in the panel search, clearing first makes the new copy Tables(0) before
                    ' the Menu filter is applied.
                    ds.Tables.Clear()
                    ds.Tables.Add(DTResult.Copy)
                    ds.Tables(0).DefaultView.RowFilter = "Menu like '%" & EscapeFilterValue(Txt_MenuName.Text) & "%'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception
                End Try

                Try
                    If Rb_AddFavourite.Checked = True Then
                        Dim colCls As New DataGridViewCheckBoxColumn()
                        colCls.FlatStyle = FlatStyle.Standard
                        colCls.ReadOnly = False
                        ' This is the same appended, editable favourite column as in the panel
                        ' search, so column indices 0 to 3 stay the same.
                        DGVResults1.Columns.Insert(DGVResults1.Columns.Count, colCls)
                        DGVResults1.Columns(DGVResults1.Columns.Count - 1).ReadOnly = False
                    End If
                Catch ex As Exception
                    '    Handle exceptions silently.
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
End Class
