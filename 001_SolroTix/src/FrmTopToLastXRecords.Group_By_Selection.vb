' Builds grouped queries over an Access database or an Excel workbook through OLE DB, and runs the
' form's select-all checkboxes and group-by value list. The flag gREeCAATDemo picks the source;
' otherwise the workbook path comes from s. The query method adds each result to
' TopLastDataAdapter, which keeps rows across calls. The group-by handler reads distinct values of
' the chosen field from tabname into the checklist.
Option Compare Text

Imports System.Data.OleDb
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the caller's query as derived table Tem, runs the grouped select and adds the rows to
    ''' TopLastDataAdapter. Callers read results from that table, not from the returned value.
    ''' Errors reach the caller.
    ''' </summary>
    Public Function ResultQueryDataTable_TopLastXRecords(ByVal toplastqry As String) As String

        Try


            Dim connection As OleDbConnection
            If gREeCAATDemo = True Then
                connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ' HDR=YES makes the workbook's first row supply column names, so fields can be
                ' referenced by header.
                connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            connection.Open()
            Try
                toplastqry = toplastqry.TrimEnd(" "c)
                ' The trimmed query must end with exactly ten characters to drop. A shorter string
                ' throws, and the Catch passes the error to the caller.
                toplastqry = toplastqry.Substring(0, toplastqry.Length - 10)

                ' With gReSecFld "Amt", gReActualcond "where Amt>0" and gReGroupBy "Region", this
                ' gives "Select Amt from(...) Tem where Amt>0 group by Region ,Amt". The condition
                ' sits between the alias and GROUP BY, so it must be empty or a valid clause.
                res = "Select " & gReSecFld & " from(" & toplastqry & ") Tem " & gReActualcond & " group by " & gReGroupBy & " ," & gReSecFld & ""
                Dim command As New OleDbDataAdapter(res, connection)
                ds1 = New DataSet()
                command.Fill(ds1, "MyTable")
                ' The first call takes the filled table as is; later calls merge their rows into
                ' it, so results build up until the shared table is reset.
                If IsNothing(TopLastDataAdapter) = True Then
                    TopLastDataAdapter = ds1.Tables(0)
                Else
                    TopLastDataAdapter.Merge(ds1.Tables(0))
                End If

                toplastqry = Nothing
            Finally
                ' The connection closes even when Fill throws.
                connection.Close()
            End Try
        Catch
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
        Return 0
    End Function

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub Cbo_GrpByFld_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_GrpByFld.SelectedIndexChanged

        ' Clearing Select all keeps it from claiming the new value list is all checked.
        Chk_GrpBy_SelectAll.Checked = False
        ' Errors here, such as no item being selected, are swallowed, and the list is left as it
        ' was at the point of failure.
        Try
            ' Option Compare Text makes this match "None" in any case; that choice leaves the
            ' current list untouched.
            If Cbo_GrpByFld.SelectedItem.ToString = "None" Then
            Else
                Try


                Catch ex As Exception
                End Try

                Chlb_GrpBy_Flds.Items.Clear()
                Dim SelGrpby As String = Cbo_GrpByFld.SelectedItem.ToString
                ' When Svr_sCAAT_Active is True, nothing is loaded and the list stays empty after
                ' the clear.
                If Svr_sCAAT_Active = False Then
                    ' Brackets allow names with spaces. Distinct gives one entry per value, so
                    ' rows N, S, N yield N and S.
                    Dim Qry = "Select Distinct([" & SelGrpby & "]) from [" & tabname & "]"

                    Dim connection As OleDbConnection

                    If gREeCAATDemo = True Then
                        connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    End If
                    connection.Open()
                    Try
                        Dim cmd As New OleDbCommand(Qry, connection)

                        cmd.CommandType = CommandType.Text
                        Dim arReader As OleDbDataReader = cmd.ExecuteReader()

                        While (arReader.Read())

                            Chlb_GrpBy_Flds.Items.Add(arReader.Item(0).ToString)

                        End While

                        arReader.Close()
                    Finally
                        connection.Close()
                    End Try

                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_GrpBy_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_GrpBy_SelectAll.CheckedChanged
        Try
            If Chk_GrpBy_SelectAll.Checked = True Then

                SelectAll(Chlb_GrpBy_Flds)

            Else
                UnSelectAll(Chlb_GrpBy_Flds)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles Click, so a click copies the box's new state to all six aggregate boxes.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelectAll.Click
        Try


            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
