' Finds the data type of a chosen column in one of three worksheets of an Excel workbook by
' reading the ACE OLE DB provider's schema tables. Each function takes its sheet from its own
' combo box and opens the workbook. It appends every column of that sheet whose type code maps to
' text, Number, Date or Currency onto the shared lists SecRelName and SecRelType, which stay
' index-aligned. It then searches only the entries it just added for SelCol and returns the
' matching label, or Nothing. The lists are not cleared here, so they grow with each call, and
' Option Compare Text makes every string = in the file ignore case.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_GRD.FlexCel.Core
Imports System.Data.OleDb
Imports WINCER_PF

Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the type label of column SelCol in the sheet picked in Cbo_SecSht, for example
    ''' "text" for a column whose DATA_TYPE is 130. It returns Nothing if the column is absent, if
    ''' its type is unmapped, or if any step throws, because the Catch swallows the exception.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim ReturnType As String = Nothing
        Dim SelName As String = Nothing
        Dim conSCH As OleDb.OleDbConnection = Nothing
        Try
            setabname = Nothing
            setabname = Cbo_SecSht.SelectedItem
            ' ACE names a worksheet table with a trailing $ and quotes it when the name holds a
            ' space, so "Sales" becomes Sales$ and "Q1 Data" becomes 'Q1 Data$'. If no sheet is
            ' selected, Contains throws and the function returns Nothing.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' HDR=YES makes the first row supply the column names, so the COLUMN_NAME values read
            ' below are the header texts.
            conSCH = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conSCH.Open()
            Dim ShtIdx As Integer
            ' The tables schema is read unfiltered so that each column's table can be looked up
            ' below to check its TABLE_TYPE.
            Dim dtShts As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' Of the four restriction slots, only the third, the table name, is set, so this lists
            ' every column of the chosen sheet.
            Dim dtCol As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim FrmJoinFiles As New FrmJoinFiles
            ' Taken before any Add, so the search below skips entries left by earlier calls of
            ' this function or the other two.
            Dim firstIdx As Integer = SecRelName.Count
            For i As Integer = 0 To dtCol.Rows.Count - 1
                ' If no table row matches, the loop leaves ShtIdx equal to dtShts.Rows.Count, and
                ' the test on the next line rejects that value.
                For ShtIdx = 0 To dtShts.Rows.Count - 1
                    If dtShts.Rows(ShtIdx).Item("TABLE_NAME").ToString() = dtCol.Rows(i).Item("TABLE_NAME").ToString() Then Exit For
                Next
                If ShtIdx < dtShts.Rows.Count AndAlso dtShts.Rows(ShtIdx).Item("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim Col_DataType = dtCol.Rows(i).Item("DATA_TYPE")
                    ' DATA_TYPE holds the OLE DB type code. Cases are tested in order and the
                    ' first match wins, so a code listed under two labels gets the earlier one.
                    ' Codes that match no Case add nothing to either list, which keeps the names
                    ' and types aligned.
                    Select Case Col_DataType
                        Case 130, 201, 129, 202 '"Text"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 '"Number"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Number")
                        Case 7, 133, 135, 131 '"Date"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Date")
                        Case 6 '"Currency"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Currency")
                    End Select
                End If
            Next
            ' Under Option Compare Text this match ignores case. The first hit wins, and only the
            ' entries this call added are searched.
            For j = firstIdx To SecRelName.Count - 1
                If SecRelName(j) = SelCol Then
                    SelName = SecRelName(j)
                    ReturnType = SecRelType(j)
                    Exit For
                End If
            Next
            conSCH.Close()
        Catch ex As Exception
        Finally
            ' Dispose runs on both the normal and the exception path, so the workbook connection
            ' is released even when the schema read or the search throws.
            If conSCH IsNot Nothing Then conSCH.Dispose()
        End Try
        Return ReturnType
    End Function
    ''' <summary>
    ''' Same steps as RelSecFlds, but for the sheet in Cbo_3WaySht. Its columns are still appended
    ''' to SecRelName and SecRelType rather than to separate lists.
    ''' </summary>
    Private Function Rel3WayFlds(ByVal SelCol As String) As String
        Dim ReturnType As String = Nothing
        Dim SelName As String = Nothing
        Dim conSCH As OleDb.OleDbConnection = Nothing
        Try
            setabname = Nothing
            setabname = Cbo_3WaySht.SelectedItem
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            conSCH = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conSCH.Open()
            Dim ShtIdx As Integer
            Dim dtShts As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim dtCol As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim FrmJoinFiles As New FrmJoinFiles
            ' As in RelSecFlds, the starting count limits the search to this call's entries, so a
            ' same-named column from the second sheet cannot answer for the third.
            Dim firstIdx As Integer = SecRelName.Count
            For i As Integer = 0 To dtCol.Rows.Count - 1
                For ShtIdx = 0 To dtShts.Rows.Count - 1
                    If dtShts.Rows(ShtIdx).Item("TABLE_NAME").ToString() = dtCol.Rows(i).Item("TABLE_NAME").ToString() Then Exit For
                Next
                If ShtIdx < dtShts.Rows.Count AndAlso dtShts.Rows(ShtIdx).Item("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim Col_DataType = dtCol.Rows(i).Item("DATA_TYPE")
                    Select Case Col_DataType
                        Case 130, 201, 129, 202 '"Text"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 '"Number"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Number")
                        Case 7, 133, 135, 131 '"Date"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Date")
                        Case 6 '"Currency"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Currency")
                    End Select
                End If
            Next
            ' With firstIdx 5 and three columns added by this call, j runs from 5 to 7. If no
            ' column was added, the loop does not run and the function returns Nothing.
            For j = firstIdx To SecRelName.Count - 1
                If SecRelName(j) = SelCol Then
                    SelName = SecRelName(j)
                    ReturnType = SecRelType(j)
                    Exit For
                End If
            Next
            conSCH.Close()
        Catch ex As Exception
        Finally
            If conSCH IsNot Nothing Then conSCH.Dispose()
        End Try
        Return ReturnType
    End Function
    ''' <summary>
    ''' Same steps again, for the sheet in Cbo_4thSht. If a name matching SelCol appears twice in
    ''' this sheet's schema rows, the first one's type is returned.
    ''' </summary>
    Private Function Rel4thFlds(ByVal SelCol As String) As String
        Dim ReturnType As String = Nothing
        Dim SelName As String = Nothing
        Dim conSCH As OleDb.OleDbConnection = Nothing
        Try
            setabname = Nothing
            setabname = Cbo_4thSht.SelectedItem
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            conSCH = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            conSCH.Open()
            Dim ShtIdx As Integer
            Dim dtShts As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim dtCol As System.Data.DataTable = conSCH.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            Dim FrmJoinFiles As New FrmJoinFiles
            ' This call's columns land after everything the other two functions have already
            ' appended, so indexes below firstIdx belong to earlier calls.
            Dim firstIdx As Integer = SecRelName.Count
            For i As Integer = 0 To dtCol.Rows.Count - 1
                For ShtIdx = 0 To dtShts.Rows.Count - 1
                    If dtShts.Rows(ShtIdx).Item("TABLE_NAME").ToString() = dtCol.Rows(i).Item("TABLE_NAME").ToString() Then Exit For
                Next
                If ShtIdx < dtShts.Rows.Count AndAlso dtShts.Rows(ShtIdx).Item("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim Col_DataType = dtCol.Rows(i).Item("DATA_TYPE")
                    Select Case Col_DataType
                        Case 130, 201, 129, 202 '"Text"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 '"Number"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Number")
                        Case 7, 133, 135, 131 '"Date"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Date")
                        Case 6 '"Currency"
                            SecRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Currency")
                    End Select
                End If
            Next
            ' The match ignores case here too, so a SelCol of "amount" finds a header named
            ' "Amount".
            For j = firstIdx To SecRelName.Count - 1
                If SecRelName(j) = SelCol Then
                    SelName = SecRelName(j)
                    ReturnType = SecRelType(j)
                    Exit For
                End If
            Next
            conSCH.Close()
        Catch ex As Exception
        Finally
            If conSCH IsNot Nothing Then conSCH.Dispose()
        End Try
        Return ReturnType
    End Function
End Class
