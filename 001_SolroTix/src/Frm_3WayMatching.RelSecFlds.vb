' Looks up the data type of one named column in a worksheet of the Excel workbook at path s, using
' the ACE OLE DB provider's schema tables rather than reading any cells. Both functions follow the
' same steps on a different sheet field: build the sheet's schema name, read its table and column
' schema rows, refill the shared SecRelName/SecRelType lists with each column's name and a type
' label, then search those lists for SelCol. Because both functions overwrite setabname and the
' two lists, the lists only reflect whichever function ran last.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for SelCol in the sheet picked in Cbo_SecSht
    ''' (SecFld, the name of its copy when one was made), or Nothing.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim Typ, DTyp As String
        Typ = Nothing
        DTyp = Nothing
        Try
            ' Builds the schema name of the sheet: "Sheet1" becomes Sheet1$, while "My Sheet"
            ' contains a space and becomes 'My Sheet$'.
            setabname = Nothing
            setabname = SecFld
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' HDR=YES makes the first row of the sheet supply the column names that are matched
            ' against SelCol.
            Using MyConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            MyConn.Open()
            Dim MyData8 As System.Data.DataTable
            ' Restricting both schema queries to setabname limits the column rows to that one
            ' sheet.
            MyData8 = MyConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname})
            Dim MyData9 As System.Data.DataTable
            MyData9 = MyConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim j As Integer
            Dim h As New FrmJoinFiles
            Dim DataType
            ' Only this sheet's columns are looked up: earlier calls leave other sheets' columns in the lists.
            SecRelName.Clear() : SecRelType.Clear()

            For j = 0 To MyData9.Rows.Count - 1
                ' If the sheet is not found, Rows(0) throws and the Catch makes the function
                ' return Nothing. If the sheet is not of type TABLE, every column is skipped,
                ' which also leaves Typ as Nothing.
                If Not MyData8.Rows(0).Item("TABLE_TYPE").ToString = "TABLE" Then Continue For
                DataType = MyData9.Rows(j).Item("DATA_TYPE")
                ' DATA_TYPE codes are sorted into four labels, and a code that fits none of them
                ' adds no entry. The branches are tested in order, so code 131, which appears in
                ' both the Number and Date lists, is labelled "Number".
                If DataType = 130 OrElse DataType = 201 OrElse DataType = 129 OrElse DataType = 202 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("text")
                ElseIf DataType = 3 OrElse DataType = 4 OrElse DataType = 2 OrElse DataType = 14 OrElse DataType = 5 OrElse DataType = 131 OrElse DataType = 16 OrElse DataType = 21 OrElse DataType = 19 OrElse DataType = 18 OrElse DataType = 17 OrElse DataType = 20 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Number")
                ElseIf DataType = 7 OrElse DataType = 133 OrElse DataType = 135 OrElse DataType = 131 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Date")
                ElseIf DataType = 6 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Currency")
                End If
            Next

            ' Under Option Compare Text, the = comparison ignores case, so "amount" matches a
            ' column named "Amount". The first match wins.
            For i As Object = 0 To SecRelName.Count - 1
                If SecRelName(i) = SelCol Then
                    DTyp = SecRelName(i)
                    Typ = SecRelType(i)
                    Exit For
                End If
            Next
            MyConn.Close()
            End Using
        Catch ex As Exception
        End Try
        ' Typ is still Nothing when there is no match, no type label, or any exception.
        Return Typ
    End Function
    ''' <summary>
    ''' Same steps as RelSecFlds, but it reads the sheet picked in Cbo_3WaySht (ThdFld).
    ''' </summary>
    Private Function Rel3WayFlds(ByVal SelCol As String) As String
        Dim Typ, DTyp As String
        Typ = Nothing
        DTyp = Nothing
        Try
            setabname = Nothing
            ' Same naming rule as RelSecFlds, applied to ThdFld.
            setabname = ThdFld
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            Using MyConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            MyConn.Open()
            Dim MyData8 As System.Data.DataTable
            MyData8 = MyConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname})
            Dim MyData9 As System.Data.DataTable
            MyData9 = MyConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim j As Integer
            Dim h As New FrmJoinFiles
            Dim DataType
            ' Only this sheet's columns are looked up: earlier calls leave other sheets' columns in the lists.
            SecRelName.Clear() : SecRelType.Clear()

            For j = 0 To MyData9.Rows.Count - 1
                ' A sheet that is missing or not of type TABLE yields Nothing, as in RelSecFlds.
                If Not MyData8.Rows(0).Item("TABLE_TYPE").ToString = "TABLE" Then Continue For
                DataType = MyData9.Rows(j).Item("DATA_TYPE")
                If DataType = 130 OrElse DataType = 201 OrElse DataType = 129 OrElse DataType = 202 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("text")
                ElseIf DataType = 3 OrElse DataType = 4 OrElse DataType = 2 OrElse DataType = 14 OrElse DataType = 5 OrElse DataType = 131 OrElse DataType = 16 OrElse DataType = 21 OrElse DataType = 19 OrElse DataType = 18 OrElse DataType = 17 OrElse DataType = 20 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Number")
                ElseIf DataType = 7 OrElse DataType = 133 OrElse DataType = 135 OrElse DataType = 131 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Date")
                ElseIf DataType = 6 Then
                    SecRelName.Add(MyData9.Rows(j).Item("COLUMN_NAME").ToString)
                    SecRelType.Add("Currency")
                End If
            Next

            ' Case-insensitive, first-match lookup; the function returns Nothing if the column is
            ' absent.
            For i As Object = 0 To SecRelName.Count - 1
                If SecRelName(i) = SelCol Then
                    DTyp = SecRelName(i)
                    Typ = SecRelType(i)
                    Exit For
                End If
            Next
            MyConn.Close()
            End Using
        Catch ex As Exception
        End Try
        Return Typ
    End Function

End Class
