' Reads a column's type from an Excel workbook at the path held in s, opened through the ACE OLE
' DB provider with the first row as headers. Each lookup reads the column schema of one sheet and
' maps the OLE DB DATA_TYPE codes to four labels: text, Number, Date and Currency. The names and
' labels go into shared parallel lists, PriRelName/PriRelType or SecRelName/SecRelType, and the
' function returns the label of the first entry whose name matches the requested column. Option
' Compare Text makes those name matches, and the Select Case in TyrpReturn, ignore letter case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the label for SelCol from the sheet picked in cboJoinSecFiles, or Nothing if no
    ''' column matches or any step throws.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim ColType As String = Nothing
        Dim ColFld As String = Nothing
        Dim Ffile As String
        Try
            ' A missing selection leaves setabname Nothing, so Contains throws and the Catch
            ' returns Nothing.
            setabname = Nothing
            setabname = CStr(cboJoinSecFiles.SelectedItem)
            ' Builds the sheet name the provider expects: "Sheet1" becomes "Sheet1$" and "Sales
            ' Data" becomes "'Sales Data$'".
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            Ffile = CStr(cboJoinSecFiles.SelectedItem)
            ' A purely numeric sheet name is wrapped in quotes as well, so "42" becomes "'42$'".
            If IsNumeric(Ffile) Then
                setabname = "'" & setabname & "'"
            End If
            Using connection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                connection.Open()
                Dim schemaTable As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                ' Only the sheet-name restriction is set, so schemaCol holds just that sheet's
                ' columns.
                Dim schemaCol As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                Dim odbcform As New FrmJoinFiles
                Dim tableIndex As Integer
                For i As Integer = 0 To schemaCol.Rows.Count - 1
                    ' tableIndex stays 0, so each column is gated on the first schema table row
                    ' having TABLE_TYPE "TABLE". If schemaTable is empty, this throws and the
                    ' function returns Nothing.
                    If (schemaTable.Rows(tableIndex)("TABLE_TYPE").ToString() = "TABLE") Then
                        Dim dt As Object = schemaCol.Rows(i)("DATA_TYPE")

                        ' Codes outside these four groups add nothing, so those columns can never
                        ' be matched.
                        If dt = 130 OrElse dt = 201 OrElse dt = 129 OrElse dt = 202 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("text")
                        ElseIf dt = 3 OrElse dt = 4 OrElse
                                                 dt = 2 OrElse dt = 14 OrElse dt = 5 OrElse dt = 131 OrElse
                                                 dt = 16 OrElse dt = 21 OrElse dt = 19 OrElse dt = 18 OrElse
                                                 dt = 17 OrElse dt = 20 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Number")
                        ElseIf dt = 7 OrElse dt = 133 OrElse dt = 135 OrElse dt = 131 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Date")
                        ElseIf dt = 6 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Currency")

                        End If
                    End If
                Next
                ' The lists are appended to and never cleared here, so repeated calls pile up
                ' entries. The first match wins, which means entries from an earlier call take
                ' precedence.
                For l As Object = 0 To SecRelName.Count - 1
                    ' Under Option Compare Text, "amount" matches a column named "Amount".
                    If SecRelName(l) = SelCol Then
                        ColFld = CStr(SecRelName(l))
                        ColType = CStr(SecRelType(l))
                        Exit For
                    End If
                Next
                connection.Close()
            End Using
        Catch ex As Exception

        End Try
        ' ColType stays Nothing when no entry matches, so callers must handle Nothing.
        Return ColType
    End Function
    ''' <summary>
    ''' Same lookup as RelSecFlds, but for the primary sheet, and it fills PriRelName/PriRelType
    ''' instead.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim ColType As String = Nothing
        Dim ColFld As String = Nothing
        Try
            Using connection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                connection.Open()
                Dim schemaTable As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                ' tabname is used as it stands, with no quoting added, so it must already be in
                ' the "Name$" or "'Name$'" form.
                Dim schemaCol As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                Dim odbcform As New FrmJoinFiles
                Dim tableIndex As Integer
                For i As Integer = 0 To schemaCol.Rows.Count - 1
                    If (schemaTable.Rows(tableIndex)("TABLE_TYPE").ToString() = "TABLE") Then
                        Dim dt As Object = schemaCol.Rows(i)("DATA_TYPE")

                        If dt = 130 OrElse dt = 201 OrElse dt = 129 OrElse dt = 202 Then
                            PriRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            PriRelType.Add("text")
                        ElseIf dt = 3 OrElse dt = 4 OrElse
                                                 dt = 2 OrElse dt = 14 OrElse dt = 5 OrElse dt = 131 OrElse
                                                 dt = 16 OrElse dt = 21 OrElse dt = 19 OrElse dt = 18 OrElse
                                                 dt = 17 OrElse dt = 20 Then
                            PriRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            PriRelType.Add("Number")
                        ElseIf dt = 7 OrElse dt = 133 OrElse dt = 135 OrElse dt = 131 Then
                            PriRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            PriRelType.Add("Date")
                        ElseIf dt = 6 Then
                            PriRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            PriRelType.Add("Currency")

                        End If
                    End If
                Next
                ' The lists are shared across calls, so an entry added by an earlier lookup can
                ' match before the entries just read.
                For l As Object = 0 To PriRelName.Count - 1
                    If PriRelName(l) = SelCol Then
                        ColFld = CStr(PriRelName(l))
                        ColType = CStr(PriRelType(l))
                        Exit For
                    End If
                Next
                connection.Close()
            End Using

        Catch ex As Exception

        End Try
        ' Returns Nothing on a failed connection, an unknown column or an unmapped type.
        Return ColType
    End Function
    ''' <summary>
    ''' No return type is declared, so the result is typed Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        ' Because of Option Compare Text, an input like "NUMBER" hits Case "Number" and comes back
        ' as "Number". The four known labels are thus returned in their usual casing, and any
        ' other input passes through unchanged.
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function
    ''' <summary>
    ''' Releases a COM wrapper, and any error while doing so is swallowed.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so clearing it only clears this parameter.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Sits in Finally, so a collection is forced whether or not the release succeeded.
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' This matches RelSecFlds but reads Cbo_SecFile. It returns
    ''' the type held in ColFld.
    ''' </summary>
    Private Function RelSecFlds1(ByVal SelCol As String) As String
        ' Unlike RelSecFlds, ColName receives the matched name while ColFld receives the type
        ' label.
        Dim ColType As String = Nothing
        Dim ColFld As String = Nothing
        Dim ColName As String
        Try
            setabname = Nothing
            ' Uses the same sheet-name quoting as RelSecFlds, but reads the selection from
            ' Cbo_SecFile.
            setabname = CStr(Cbo_SecFile.SelectedItem)
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' Tests the raw selection, not the already quoted setabname.
            If IsNumeric(CStr(Cbo_SecFile.SelectedItem)) Then
                setabname = "'" & setabname & "'"
            End If
            Using connection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                connection.Open()
                Dim schemaTable As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                Dim schemaCol As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                Dim odbcform As New FrmJoinFiles
                Dim tableIndex As Integer
                For i As Integer = 0 To schemaCol.Rows.Count - 1
                    If (schemaTable.Rows(tableIndex)("TABLE_TYPE").ToString() = "TABLE") Then
                        Dim dt As Object = schemaCol.Rows(i)("DATA_TYPE")

                        If dt = 130 OrElse dt = 201 OrElse dt = 129 OrElse dt = 202 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("text")
                        ElseIf dt = 3 OrElse dt = 4 OrElse
                                                 dt = 2 OrElse dt = 14 OrElse dt = 5 OrElse dt = 131 OrElse
                                                 dt = 16 OrElse dt = 21 OrElse dt = 19 OrElse dt = 18 OrElse
                                                 dt = 17 OrElse dt = 20 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Number")
                        ElseIf dt = 7 OrElse dt = 133 OrElse dt = 135 OrElse dt = 131 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Date")
                        ElseIf dt = 6 Then
                            SecRelName.Add(schemaCol.Rows(i)("COLUMN_NAME").ToString())
                            SecRelType.Add("Currency")

                        End If
                    End If
                Next
                ' Searches the shared SecRelName list, which may still hold entries from earlier
                ' RelSecFlds or RelSecFlds1 calls.
                For l As Object = 0 To SecRelName.Count - 1
                    If SecRelName(l) = SelCol Then
                        ColName = CStr(SecRelName(l))
                        ColFld = CStr(SecRelType(l))
                        Exit For
                    End If
                Next
                connection.Close()
            End Using

        Catch ex As Exception

        End Try
        ' Returns Nothing when the sheet cannot be read or SelCol is not found.
        Return ColFld
    End Function
End Class
