' Looks up how a named column is classed in one worksheet of the Excel workbook at path s. The
' worksheet is either the primary sheet (tabname) or the sheet picked in Cbo_SecSht or
' Cbo_3WaySht. Each function opens an ACE OLE DB connection and reads the table and column
' schemas. It keeps columns of real tables only, sorts their data type codes into text, Number,
' Date or Currency, and appends name and class to parallel lists. Those lists are
' PriRelName/PriRelType for the primary sheet and SecRelName/SecRelType for both other sheets. It
' then finds SelCol in the list and returns its class, with Option Compare Text making the string
' comparisons ignore case.
Option Compare Text
Imports System.Runtime
Imports System.Data.OleDb
Imports System.Math

Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the class of SelCol in the primary sheet. It returns Nothing if the column is
    ''' absent, if its type code fits none of the four classes, or if any step throws. Entries are
    ''' appended to PriRelName/PriRelType on every call, so the lists grow with repeated calls.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim RelTyp As String = Nothing
        Dim RelName As String = Nothing
        Dim i As Integer
        Dim idx As Object
        Dim myCon As OleDb.OleDbConnection = Nothing
        Try
            ' HDR=YES makes the provider read the first row of each sheet as column names, so
            ' COLUMN_NAME values are the header cells.
            myCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=" + Chr(34) + "Excel 12.0;HDR=YES;" + Chr(34))
            myCon.Open()
            ' The unrestricted table schema is used only to look up the TABLE_TYPE of the sheet
            ' each column belongs to.
            Dim tTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The third restriction element limits the result to the columns of tabname, which
            ' must already be in provider form such as Sheet1$.
            Dim ccTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim FrmJoin As New FrmJoinFiles
            Dim nrow As Integer
            For nrow = 0 To ccTable.Rows.Count - 1
                ' Linear search for the column's table. If nothing matches, i ends equal to
                ' Rows.Count, and the i < Count guard below stops the lookup before it indexes
                ' past the end.
                For i = 0 To tTable.Rows.Count - 1
                    If tTable.Rows(i)("TABLE_NAME").ToString() = ccTable.Rows(nrow)("TABLE_NAME").ToString() Then Exit For
                Next
                ' Only columns whose table type is TABLE are recorded; columns of any other table
                ' kind are skipped.
                If i < tTable.Rows.Count AndAlso tTable.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim DType As Object = ccTable.Rows(nrow)("DATA_TYPE")
                    Dim ConsFields As Boolean
                    ' Each code is tested as text, then Number, Date and Currency, and the first
                    ' list containing it decides the class. A code in none of the lists adds
                    ' nothing, so the search below cannot find that column.
                    ConsFields = DType = 130 Or DType = 201 Or DType = 129 Or DType = 202   'String
                    If (ConsFields) Then
                        PriRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                        PriRelType.Add("text")
                    Else
                        ' 131 appears here and also in the Date list below. Because this test runs
                        ' first, such a column is classed Number.
                        ConsFields = DType = 3 Or DType = 4 Or DType = 2 Or DType = 14 Or DType = 5 _
                        Or DType = 131 Or DType = 16 Or DType = 21 Or DType = 19 Or DType = 18 _
                        Or DType = 17 Or DType = 20
                        If (ConsFields) Then
                            PriRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                            PriRelType.Add("Number")
                        Else
                            ConsFields = DType = 7 Or DType = 133 Or DType = 135 Or DType = 131 'Date
                            If (ConsFields) Then
                                PriRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                PriRelType.Add("Date")
                            Else
                                ConsFields = DType = 6
                                If (ConsFields) Then
                                    PriRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                    PriRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' The search starts at index 0, so entries from earlier calls come first and the first
            ' matching name wins. Under Option Compare Text, "amount" matches a header "Amount".
            For idx = 0 To PriRelName.Count - 1
                If PriRelName(idx) = SelCol Then
                    RelName = PriRelName(idx)
                    RelTyp = PriRelType(idx)
                    Exit For
                End If
            Next
            myCon.Close()
        Catch ex As Exception
        Finally
            ' Runs on success and after a swallowed exception. On error, RelTyp stays Nothing, and
            ' that is what the caller receives.
            If myCon IsNot Nothing Then myCon.Dispose()
        End Try
        Return RelTyp
    End Function
    ''' <summary>
    ''' Same classification as RelPriFlds, but for the sheet selected in Cbo_SecSht, and it appends
    ''' to SecRelName/SecRelType. Only the entries this call adds are searched.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim RelTyp As String = Nothing
        Dim RelName As String = Nothing
        Dim i As Integer
        Dim idx As Object
        Dim myCon As OleDb.OleDbConnection = Nothing
        Try
            Setabname = Nothing
            ' If no sheet is selected, Setabname is Nothing and the Contains call below throws.
            ' The exception is caught and the function returns Nothing.
            Setabname = Cbo_SecSht.SelectedItem
            ' Recording the list length before appending lets the final loop skip entries left by
            ' earlier calls. That way, a column with the same name in another sheet cannot match.
            Dim firstIdx As Integer = SecRelName.Count
            ' Turns the sheet name into a provider table name: "Sheet1" becomes "Sheet1$", and a
            ' name with a space, "Sales Data", becomes "'Sales Data$'".
            If Setabname.Contains(" ") Then
                Setabname = "'" + Setabname + "$'"
            Else
                Setabname = Setabname + "$"
            End If
            myCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=" + Chr(34) + "Excel 12.0;HDR=YES;" + Chr(34))
            myCon.Open()
            Dim tTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The Columns schema is restricted to the converted sheet name, so only that sheet's
            ' columns are classified.
            Dim ccTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Setabname, Nothing})
            Dim FrmJoin As New FrmJoinFiles
            Dim nrow As Integer
            For nrow = 0 To ccTable.Rows.Count - 1
                For i = 0 To tTable.Rows.Count - 1
                    If tTable.Rows(i)("TABLE_NAME").ToString() = ccTable.Rows(nrow)("TABLE_NAME").ToString() Then Exit For
                Next
                If i < tTable.Rows.Count AndAlso tTable.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim DType As Object = ccTable.Rows(nrow)("DATA_TYPE")
                    Dim ConsFields As Boolean
                    ConsFields = DType = 130 Or DType = 201 Or DType = 129 Or DType = 202   'String
                    If (ConsFields) Then
                        SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                        SecRelType.Add("text")
                    Else
                        ConsFields = DType = 3 Or DType = 4 Or DType = 2 Or DType = 14 Or DType = 5 _
                        Or DType = 131 Or DType = 16 Or DType = 21 Or DType = 19 Or DType = 18 _
                        Or DType = 17 Or DType = 20
                        If (ConsFields) Then
                            SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                            SecRelType.Add("Number")
                        Else
                            ConsFields = DType = 7 Or DType = 133 Or DType = 135 Or DType = 131 'Date
                            If (ConsFields) Then
                                SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                SecRelType.Add("Date")
                            Else
                                ConsFields = DType = 6
                                If (ConsFields) Then
                                    SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                    SecRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' The loop starts at firstIdx. If this call added nothing, firstIdx is greater than
            ' Count - 1, the body never runs, and the result is Nothing.
            For idx = firstIdx To SecRelName.Count - 1
                If SecRelName(idx) = SelCol Then
                    RelName = SecRelName(idx)
                    RelTyp = SecRelType(idx)
                    Exit For
                End If
            Next
            myCon.Close()
        Catch ex As Exception
        Finally
            ' Disposes the connection on both success and error paths; any exception has already
            ' been swallowed and leaves RelTyp as Nothing.
            If myCon IsNot Nothing Then myCon.Dispose()
        End Try
        Return RelTyp
    End Function

    ''' <summary>
    ''' Same steps as RelSecFlds, but for the sheet chosen in Cbo_3WaySht. It writes into the shared
    ''' SecRelName/SecRelType lists.
    ''' </summary>
    Private Function Rel3WayFlds(ByVal SelCol As String) As String
        Dim RelTyp As String = Nothing
        Dim RelName As String = Nothing
        Dim i As Integer
        Dim idx As Object
        Dim myCon As OleDb.OleDbConnection = Nothing
        Try
            Setabname = Nothing
            Setabname = Cbo_3WaySht.SelectedItem
            ' The start index comes from SecRelName because this function appends there too; it
            ' confines the search to this call's entries.
            Dim firstIdx As Integer = SecRelName.Count
            ' Uses the same name conversion as RelSecFlds, so "Q1 Data" becomes "'Q1 Data$'".
            If Setabname.Contains(" ") Then
                Setabname = "'" + Setabname + "$'"
            Else
                Setabname = Setabname + "$"
            End If
            myCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=" + Chr(34) + "Excel 12.0;HDR=YES;" + Chr(34))
            myCon.Open()
            Dim tTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim ccTable As DataTable = myCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Setabname, Nothing})
            Dim FrmJoin As New FrmJoinFiles
            Dim nrow As Integer
            For nrow = 0 To ccTable.Rows.Count - 1
                For i = 0 To tTable.Rows.Count - 1
                    If tTable.Rows(i)("TABLE_NAME").ToString() = ccTable.Rows(nrow)("TABLE_NAME").ToString() Then Exit For
                Next
                ' Same filter as the other functions: a column is kept only if its sheet is found
                ' in the table schema with type TABLE.
                If i < tTable.Rows.Count AndAlso tTable.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim DType As Object = ccTable.Rows(nrow)("DATA_TYPE")
                    Dim ConsFields As Boolean
                    ConsFields = DType = 130 Or DType = 201 Or DType = 129 Or DType = 202   'String
                    If (ConsFields) Then
                        SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                        SecRelType.Add("text")
                    Else
                        ConsFields = DType = 3 Or DType = 4 Or DType = 2 Or DType = 14 Or DType = 5 _
                        Or DType = 131 Or DType = 16 Or DType = 21 Or DType = 19 Or DType = 18 _
                        Or DType = 17 Or DType = 20
                        If (ConsFields) Then
                            SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                            SecRelType.Add("Number")
                        Else
                            ConsFields = DType = 7 Or DType = 133 Or DType = 135 Or DType = 131 'Date
                            If (ConsFields) Then
                                SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                SecRelType.Add("Date")
                            Else
                                ConsFields = DType = 6
                                If (ConsFields) Then
                                    SecRelName.Add(ccTable.Rows(nrow)("COLUMN_NAME").ToString())
                                    SecRelType.Add("Currency")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Searches only the entries this call appended, so matches left over from the
            ' secondary sheet are ignored.
            For idx = firstIdx To SecRelName.Count - 1
                If SecRelName(idx) = SelCol Then
                    RelName = SecRelName(idx)
                    RelTyp = SecRelType(idx)
                    Exit For
                End If
            Next
            myCon.Close()
        Catch ex As Exception
        Finally
            If myCon IsNot Nothing Then myCon.Dispose()
        End Try
        Return RelTyp
    End Function
End Class
