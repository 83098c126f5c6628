' Fills the search-and-run grid with function lists read from an Access database over OLE DB, and
' launches the chosen function. Each loader follows the same sequence: detach the filter extender,
' open a new connection, fill a DataTable, bind it to DGVResults1, keep a copy in ds, then size
' the columns. The queries are built only when the ribbon's eCAATEnt control is visible. The
' double-click and Run handlers read the selected grid row and pass it to
' Open_Form_Based_on_Function_Name. Progress-bar start and end calls wrap each launch. Option
' Compare Text makes the string tests here case-insensitive.
Option Compare Text

Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

#Region "Variables and Funtions Used From Other Part of Same Partial class"

    ''' <summary>
    ''' Rebuilds AryList from scratch with each distinct chkFunc whose ResultType is not '0',
    ''' highest value first. If the query or a read fails, the error goes to the console and AryList
    ''' keeps whatever rows were added before the failure.
    ''' </summary>
    Private Sub RecentlyUsedFunctions()
        AryList.Clear()

        Dim Query As String
        Dim MyCommand As New OleDb.OleDbCommand
        Dim DtR As OleDb.OleDbDataReader
        Dim oleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            oleDbcon.Open()

            Query = "Select Distinct([chkFunc]) From [ReRunMst] Where [ResultType] <> '0' Order By [chkFunc] Desc"

            MyCommand = New OleDb.OleDbCommand(Query, oleDbcon)
            DtR = MyCommand.ExecuteReader
            While DtR.Read

                AryList.Add(DtR(0))
            End While

            DtR.Close()
            MyCommand.Cancel()
            oleDbcon.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub
#End Region

#Region "Display the selected type Functions in Search and Run List"

    ''' <summary>
    ''' Shows the NoOfFunctions most-used functions, ordered by NoOfOccurance. For example, 10
    ''' produces "Select Top 10 ...".
    ''' </summary>
    Public Sub Load_FrequentFunctions(ByVal NoOfFunctions As Integer)
        Try
            ' Detaches the filter extender before the grid is rebound, so filtering can be
            ' reattached to the new data source.
            DataGridFilterExtender1.DataGridView = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Dim DTR_Results As New DataTable
            Dim MyQuery As String
            Dim command As New OleDb.OleDbCommand
            Dim oleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                oleDbcon.Open()
                MyQuery = Nothing


                ' When the control is hidden, MyQuery stays Nothing, so the adapter Fill below
                ' throws and the inner Catch only logs it.
                If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then
                    MyQuery = "Select Top " & NoOfFunctions & " [Panel],[Menu],[Function_Name] as [Function] from [eCAAT_MostUsedFunctions] where NoOfOccurance <> 0 and Plan = 'eCAAT Ent' order by [NoOfOccurance] desc"
                End If


                Dim FillData As New OleDb.OleDbDataAdapter(MyQuery, oleDbcon)
                FillData.Fill(DTR_Results)
                DGVResults1.DataSource = DTR_Results

                Try
                    ' A copy goes into ds, so the table bound to the grid is never added to the
                    ' DataSet itself. Any error from the Add is ignored.
                    ds.Tables.Add(DTR_Results.Copy)
                Catch ex As Exception
                End Try

                oleDbcon.Close()
                ' Each width is set before the ToolTip lookup. If a named column is absent, the
                ' Catch leaves the settings already made in place.
                Try
                    DGVResults1.Columns.Item("Panel").Width = 100
                    DGVResults1.Columns.Item("Menu").Width = 150
                    DGVResults1.Columns.Item("Function").Width = 360
                    DGVResults1.Columns.Item("ToolTip").Visible = False

                Catch ex As Exception

                End Try
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                oleDbcon.Close()
            End Try

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Display the Last used Functions in Search and Run List"

    ''' <summary>
    ''' Same flow as Load_FrequentFunctions, but the rows are ordered by LastUsed, newest first.
    ''' Rows with a zero NoOfOccurance are still excluded.
    ''' </summary>
    Public Sub Load_LastUsedFunctions(ByVal NoOfFunctions As Integer)
        Try
            DataGridFilterExtender1.DataGridView = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Dim DTR_Results As New DataTable
            Dim MyQuery As String
            Dim command As New OleDb.OleDbCommand
            Dim oleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                oleDbcon.Open()
                MyQuery = Nothing

                If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then
                    MyQuery = "Select Top " & NoOfFunctions & " [Panel],[Menu],[Function_Name] as [Function] from [eCAAT_MostUsedFunctions] where NoOfOccurance <> 0 and Plan = 'eCAAT Ent' order by [LastUsed] desc"

                End If

                Dim FillData As New OleDb.OleDbDataAdapter(MyQuery, oleDbcon)
                FillData.Fill(DTR_Results)
                DGVResults1.DataSource = DTR_Results

                Try
                    ds.Tables.Add(DTR_Results.Copy)
                Catch ex As Exception
                End Try

                oleDbcon.Close()
                Try
                    DGVResults1.Columns.Item("Panel").Width = 100
                    DGVResults1.Columns.Item("Menu").Width = 150
                    DGVResults1.Columns.Item("Function").Width = 360
                    DGVResults1.Columns.Item("ToolTip").Visible = False

                Catch ex As Exception

                End Try
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                oleDbcon.Close()
            End Try


        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Display All the Functions in Search and Run List"
    ''' <summary>
    ''' Loads the full function list. Unlike the other two loaders, this one also clears
    ''' TCAAT_Button, and it selects ToolTip so that column can be hidden.
    ''' </summary>
    Public Sub Load_Events()
        TCAAT_Button = False

        DataGridFilterExtender1.DataGridView = Nothing
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Dim DTR_Results As New DataTable
        Dim MyQuery As String
        Dim command As New OleDb.OleDbCommand
        Dim oleDbcon As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            oleDbcon.Open()
            MyQuery = Nothing
            MyQuery = Load_Functions_Query()
            Dim FillData As New OleDb.OleDbDataAdapter(MyQuery, oleDbcon)
            FillData.Fill(DTR_Results)
            DGVResults1.DataSource = DTR_Results

            Try
                ds.Tables.Add(DTR_Results.Copy)
            Catch ex As Exception
            End Try
            Try
                DGVResults1.Columns.Item("Panel").Width = 100
                DGVResults1.Columns.Item("Menu").Width = 150
                DGVResults1.Columns.Item("Function").Width = 360
                DGVResults1.Columns.Item("ToolTip").Visible = False
            Catch ex As Exception

            End Try
            ' Closing here and again in Finally does no harm, because Close on a connection that
            ' is already closed does nothing.
            oleDbcon.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            oleDbcon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when eCAATEnt is hidden. Load_Events then fails at Fill and only logs the
    ''' error.
    ''' </summary>
    Private Function Load_Functions_Query() As String

        Dim MyQuery As String
        MyQuery = Nothing

        If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then

            MyQuery = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List where Plan = 'Common' or Plan = 'eCAAT Ent' and status = 1 order by ID"
            'get all functions where ec enterprise is checked
            Return MyQuery

        Else

            Return MyQuery

        End If
    End Function

#End Region

#Region "Double click on any functoion it will run the particular form"

    ''' <summary>
    ''' The grid's second column (Menu) is read into FunctionName and its third (Function) into
    ''' ModuleName. Only the last selected row iterated is kept.
    ''' </summary>
    Private Sub DGVResults1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVResults1.CellDoubleClick
        STartProgressBar()
        Dim ModuleName As String = Nothing
        Dim FunctionName As String = Nothing

        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            FunctionName = row.Cells(1).Value.ToString
            ModuleName = row.Cells(2).Value.ToString
        Next
        ' With Option Compare Text, comparing to Nothing is also true for an empty string. So both
        ' "no row selected" and a blank Function cell lead to the prompt.
        If ModuleName = Nothing Then
            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
        Else
            ' Trailing spaces are trimmed from the function text before the form lookup.
            ' EndProgressBar runs on both branches to balance the STartProgressBar call above.
            Open_Form_Based_on_Function_Name(ModuleName.TrimEnd, FunctionName)
            EndProgressBar()
        End If
    End Sub
#End Region

#Region "Btn_Run Action"
    ''' <summary>
    ''' Works like the double-click handler, and also records a fifth column in the form's
    ''' ModuleName member when one exists.
    ''' </summary>
    Private Sub Btn_Run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Run.Click
        STartProgressBar()
        Dim ModuleName As String = Nothing
        Dim FunctionName As String = Nothing
        Dim UserMenuName As String = Nothing
        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            FunctionName = row.Cells(1).Value.ToString
            ModuleName = row.Cells(2).Value.ToString
            Try
                ' None of this file's queries return a fifth column, so for these lists Cells(4)
                ' fails, the Catch swallows the error, and Me.ModuleName keeps its previous value.
                ' Me.ModuleName is a form member, separate from the local ModuleName.
                UserMenuName = row.Cells(4).Value.ToString
                Me.ModuleName = UserMenuName
            Catch ex As Exception

            End Try
        Next
        ' This test is the same as in the double-click handler. An empty or missing Function value
        ' shows the prompt instead of trying to open a form.
        If ModuleName = Nothing Then

            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
        Else
            Open_Form_Based_on_Function_Name(ModuleName.TrimEnd, FunctionName)
            EndProgressBar()
        End If
    End Sub

#End Region


End Class
