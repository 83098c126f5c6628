' Loads a key-field stratification query into the result grid. LoadStrataResults picks a query
' builder by GFName and runs the query through FillDataset. It then binds the first returned table
' to DataGridView1, writes an audit entry and updates the record label and status. FillDataset
' opens an OLE DB connection to either the demo database file or the workbook path in s, then
' fills a DataSet with the command and any parameters. A progress bar is started before the work
' and ended after it.
Option Compare Text
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports SolroTix.ExtensionMethods
Imports System.Windows.Forms.VisualStyles
Imports SolroTix.MyDataGridView
Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    Public Sub LoadStrataResults()
        '@ Loadstrataresult 
        Call StartPrB()

        Try
            Call Stylize(Me)
            DataGridView1.AllowUserToOrderColumns = True
            Me.SuspendLayout()
            Me.Cursor = Cursors.WaitCursor

            ' cDs is refreshed only when Svr_sCAAT_Active is False and GFName matches one of the
            ' two cases; otherwise the grid binds whatever cDs already held.
            If Svr_sCAAT_Active = False Then
                Select Case GFName
                    Case "SKeyfield"
                        QryString = KeyfieldStratification()
                        cDs = FillDataset(QryString, CommandType.Text)

                    Case "SKeyfield_Two"
                        QryString = KeyfieldStratification_Two()
                        cDs = FillDataset(QryString, CommandType.Text)
                End Select
            End If

            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)
            DataGridView1.DataSource = cDs.Tables(0)

            ' The audit entry is written only when the first table has rows, and it is given the
            ' grid's row count.
            If cDs.Tables(0).Rows.Count > 0 Then
                Call AddToAuditLog(DataGridView1.RowCount)
            End If

            Call EndPrb()

        Catch ex As Exception
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' This runs whether or not the Try failed, so on success EndPrb is called twice.
        Call EndPrb()

        Call ResultDataGridViewSettings()
        ' TotalRec is taken from the same RowCount just before the label is built, so both numbers
        ' match, e.g. "12/12 Records".
        TotalRec = DataGridView1.RowCount
        lblRecords.Text = CStr(DataGridView1.RowCount) & "/" & CStr(TotalRec) & " Records"
        Cursor = Cursors.Default
        Call UpDateMyStatus()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub FrmAnaKeyFieldStratisficationResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelIndex.Anchor = AnchorStyles.Left
        Label2.Anchor = AnchorStyles.Left
        Label3.Anchor = AnchorStyles.Left
        Label4.Anchor = AnchorStyles.Left
        Label5.Anchor = AnchorStyles.Left

    End Sub

    Public Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType,
          Optional ByVal parameters() As OleDbParameter = Nothing) As DataSet
        Dim ds As New DataSet()
        Dim myConnection As OleDbConnection = Nothing
        Dim myCommand As OleDbCommand = Nothing
        Dim myAdapter As OleDbDataAdapter = Nothing

        Try
            Dim oleDbConn As OleDbConnection

            If gREeCAATDemo Then
                oleDbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                oleDbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myConnection = oleDbConn

            oleDbConn.Open()

            myCommand = New OleDbCommand(cmd, oleDbConn)
            myCommand.CommandType = cmdType
            ' Timeout is 300 seconds, for long-running stratification queries.
            myCommand.CommandTimeout = 300

            AssignParameters(myCommand, parameters)
            myAdapter = New OleDbDataAdapter(myCommand)

            myAdapter.Fill(ds)

        Catch oleDbEx As OleDbException
            ' Only OleDbException is handled here, and ds is returned with no tables; any other
            ' exception propagates to the caller.
            Call EndPrb()

        Finally
            ' The connection, command and adapter are disposed on every path, including after an
            ' exception.
            If myConnection IsNot Nothing Then
                myConnection.Dispose()
            End If

            If myCommand IsNot Nothing Then
                myCommand.Dispose()
            End If

            If myAdapter IsNot Nothing Then
                myAdapter.Dispose()
            End If
        End Try

        Return ds
    End Function


    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        ' A Nothing array leaves the command without parameters.
        If cmdParameters IsNot Nothing Then
            For Each p As OleDbParameter In cmdParameters
                cmd.Parameters.Add(p)
            Next
        End If
    End Sub


End Class
