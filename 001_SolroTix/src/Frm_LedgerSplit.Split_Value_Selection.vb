' Lets the user pick a column of the active workbook's data, lists that column's distinct non-null
' values, and moves chosen values between an available list (lst_UnusedItems) and a selected list
' (lst_UsedItems). On load the column combo is filled from gCFAllFields, and selecting its first
' entry runs the query handler, which reads distinct values from SQL Server when Svr_sCAAT_Active
' is set and otherwise through the ACE OLE DB provider. Columns named in gCFDate are treated as
' dates, so their list items are held as Date values. Choosing another column clears both lists
' and reloads the available one. Cancel resets SavedTemplate_ModifiedStatus and restores Excel's
' alert and screen-update settings.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Application = Microsoft.Office.Interop.Excel.Application
Imports WINCER_PF
Imports System.Runtime.InteropServices
Imports WINCER_GRD.WINGRID
Imports WINCER_GRD.WINGRID.GridTool
Imports WINCER_GRD.WINGRID.GridEditBox
Imports System.Runtime.CompilerServices

Partial Public Class Frm_LedgerSplit
    Inherits System.Windows.Forms.Form

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' The modified flag is kept as the string "False", not a Boolean. After the form closes,
        ' Excel alerts and screen redrawing are switched back on.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Frm_LedgerSplit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
        End If

        ' Only the first flag gives "By Value(s)". Every other case, including no flag set, gives
        ' "Split By Value(s)".
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "By Value(s)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Value(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Value(s)"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Split By Value(s)"
        Else
            QuickTip = "Split By Value(s)"
        End If

        ' Only the first pass changes SelectedIndex from -1 to 0, so SelectedIndexChanged fires
        ' once and loads the first column's values. Later passes re-set the same index and raise
        ' nothing.
        For i = 0 To gCFAllFields.Count - 1
            cmb_ColumnName.Items.Add(gCFAllFields.Item(i))
            cmb_ColumnName.SelectedIndex = 0
        Next

        ' This runs after the first column's values were loaded. The list is empty when there are
        ' no fields, when the column holds only nulls, or when the query failed; in each case the
        ' form closes.
        If lst_UnusedItems.Items.Count = 0 Then
            MessageBox.Show("There are no numeric fields in the active sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub

    Private Sub cmb_ColumnName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_ColumnName.SelectedIndexChanged
        Dim arraylist As New ArrayList()

        If Svr_sCAAT_Active = True Then
            Dim sConn As SqlConnection = New SqlConnection
            Dim sCmd As SqlCommand = New SqlCommand
            lst_UnusedItems.Items.Clear()
            lst_UsedItems.Items.Clear()
            Dim myReader As SqlDataReader
            Dim sSql3 As String

            ' On SQL Server, FORMAT turns each date into dd/MM/yyyy text before DISTINCT, so
            ' values on the same day with different times give one row. ParseExact with the same
            ' pattern and the invariant culture turns each row back into a DateTime.
            If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                ' Each ']' is doubled so that a column or table name containing it stays a single
                ' bracketed identifier.
                sSql3 = "select distinct(format([" & cmb_ColumnName.SelectedItem.ToString().Replace("]", "]]") & "],'dd/MM/yyyy')) from [" & Svr_gReTblNo.Replace("]", "]]") & "]"
            Else
                sSql3 = "select distinct([" & cmb_ColumnName.SelectedItem.ToString().Replace("]", "]]") & "]) from [" & Svr_gReTblNo.Replace("]", "]]") & "]"
            End If
            sConn = New SqlConnection(Svr_ConnectionString)

            Try
                sConn.Open()
                sCmd = New SqlCommand(sSql3, sConn)
                myReader = sCmd.ExecuteReader()

                While myReader.Read()
                    ' Null values are skipped, so the list holds only real values.
                    If myReader(0) Is DBNull.Value Then
                    Else
                        If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                            lst_UnusedItems.Items.Add(DateTime.ParseExact(myReader(0).ToString(), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                        Else
                            lst_UnusedItems.Items.Add(myReader(0).ToString())
                        End If
                    End If
                End While
                myReader.Close()
                sCmd.Cancel() ' End command
                sConn.Close()
            Catch ex As Exception
                ' After an error, any rows already added stay in the list.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                sCmd.Cancel()
                sConn.Close()
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            Dim oconn As OleDbConnection = New OleDbConnection
            Dim ocmd As OleDbCommand = New OleDbCommand
            lst_UnusedItems.Items.Clear()
            lst_UsedItems.Items.Clear()
            Dim myReader As OleDbDataReader
            Dim sSql3 As String

            If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                ' In the ACE dialect, CDATE converts the column before DISTINCT, so duplicates are
                ' removed on the converted dates.
                sSql3 = "select distinct(CDATE([" & cmb_ColumnName.SelectedItem.ToString() & "])) from [" & tabname & "]"
            Else
                sSql3 = "select distinct([" & cmb_ColumnName.SelectedItem.ToString() & "]) from [" & tabname & "]"
            End If

            ' Demo mode reads a fixed Access database. Otherwise the workbook file in s is opened
            ' as an Excel 12.0 source with HDR=YES, so the first sheet row supplies the column
            ' names used in the query.
            If gREeCAATDemo = True Then
                oconn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                oconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""") '  Microsoft.Ace provider to Microsoft.Jet.OLEDB
            End If

            Try
                oconn.Open()
                ocmd = New OleDbCommand(sSql3, oconn)
                myReader = ocmd.ExecuteReader()

                While myReader.Read()
                    If myReader(0) Is DBNull.Value Then
                    Else
                        If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                            lst_UnusedItems.Items.Add(CDate(myReader(0)))
                        Else
                            lst_UnusedItems.Items.Add(myReader(0).ToString())
                        End If
                    End If
                End While
                myReader.Close()
                ocmd.Cancel() ' End command
                oconn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ocmd.Cancel()
                oconn.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The used item goes back as its text, so a date returns as a string. With nothing selected,
    ''' SelectedItem is Nothing, and the exception is swallowed by the empty Catch.
    ''' </summary>
    Private Sub btn_Remove_Click(sender As Object, e As EventArgs) Handles btn_Remove.Click
        Try
            Dim sendID As String
            ' The index is stored in a String and converted back to Integer when it is passed to
            ' RemoveAt.
            sendID = lst_UsedItems.SelectedIndex
            lst_UnusedItems.Items.Add(lst_UsedItems.SelectedItem.ToString)
            lst_UsedItems.Items.RemoveAt(sendID)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_RemoveAll_Click(sender As Object, e As EventArgs) Handles btn_RemoveAll.Click
        ' Items are copied as they are, so Date objects stay Dates. Clearing afterwards avoids
        ' changing the collection while looping over it.
        For i As Integer = 0 To lst_UsedItems.Items.Count - 1
            lst_UnusedItems.Items.Add(lst_UsedItems.Items(i))
        Next
        lst_UsedItems.Items.Clear()
    End Sub

    Private Sub btn_Add_Click(sender As Object, e As EventArgs) Handles btn_Add.Click
        Try
            Dim sendID As String
            sendID = lst_UnusedItems.SelectedIndex

            ' CDate re-parses the item's text in the current culture. This also restores dates
            ' that Remove sent back as strings.
            If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                lst_UsedItems.Items.Add(CDate(lst_UnusedItems.SelectedItem.ToString))
                lst_UnusedItems.Items.RemoveAt(sendID)
            Else
                lst_UsedItems.Items.Add(lst_UnusedItems.SelectedItem.ToString)
                lst_UnusedItems.Items.RemoveAt(sendID)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_AddAll_Click(sender As Object, e As EventArgs) Handles btn_AddAll.Click
        Try
            If gCFDate.Contains(cmb_ColumnName.SelectedItem.ToString()) Then
                For i As Integer = 0 To lst_UnusedItems.Items.Count - 1
                    ' Each item goes through CDate, so string and Date items alike end up as
                    ' Dates. Any conversion error stops the loop and skips the Clear, leaving
                    ' items in both lists.
                    lst_UsedItems.Items.Add(CDate(lst_UnusedItems.Items(i)))
                Next
            Else
                For i As Integer = 0 To lst_UnusedItems.Items.Count - 1
                    lst_UsedItems.Items.Add(lst_UnusedItems.Items(i))
                Next
            End If
            lst_UnusedItems.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

End Class
