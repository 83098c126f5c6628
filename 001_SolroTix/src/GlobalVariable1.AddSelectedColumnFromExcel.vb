' Reshapes a table so that each distinct value of one column becomes a single row holding, in
' sorted order, the values of a second column. AddSelectedColumnFromExcel sorts the table and
' keeps only those two columns. It groups the rows by the key column in a way that depends on the
' key's type, and hands each group to Transpose to get a one-row table. It then merges those rows
' into one table and stores it in the shared cDs.
Option Compare Text

Partial Public Class GlobalVariable1
    Public Shared Sub AddSelectedColumnFromExcel(TrendDatatable As DataTable, PrimaryCol As String, TransposeCol As String, sortType1 As String, sortType2 As String)
        Try
            Dim SortCol As String
            SortCol = TransposeCol
            Dim d As DataView = New DataView(TrendDatatable)
            ' sortType1 and sortType2 are placed straight into the sort expression, so each must
            ' be a valid direction such as ASC or DESC. sortType2 sets the left-to-right order of
            ' the values in each output row.
            d.Sort = TrendDatatable.Columns(PrimaryCol).ColumnName & " " & sortType1 & " , " + TrendDatatable.Columns(SortCol).ColumnName & " " & sortType2
            ' Passing False for distinct keeps duplicate pairs, so a value repeated within a group
            ' produces repeated columns.
            Dim result As DataTable = d.ToTable(False, New String() {PrimaryCol, SortCol})

            Dim currenttype As String = Nothing
            Try
                currenttype = result.Columns(PrimaryCol).DataType.ToString
            Catch ex As Exception
            End Try
            Dim ds As DataSet = New DataSet()

            ' Other column types add no tables. dt then has no PrimaryCol column, the error below
            ' is passed on to the caller, and cDs keeps its previous value.
            If currenttype = "System.DateTime" Then

                ' Each distinct key becomes one group. A null key forms a group of its own.
                Dim recordByDate = From row In result
                                   Group row By dateGroup = row.Field(Of Date?)(PrimaryCol) Into Group

                For Each dateGroup In recordByDate
                    Dim dtDateWise As DataTable = New DataTable
                    dtDateWise = dateGroup.Group.CopyToDataTable
                    ds.Tables.Add(Transpose(dtDateWise, PrimaryCol))
                Next
            ElseIf currenttype = "System.String" Then

                Dim recordByDate = From row In result
                                   Group row By dateGroup = row.Field(Of String)(PrimaryCol) Into Group
                For Each dateGroup In recordByDate
                    Dim dtDateWise As DataTable = New DataTable
                    dtDateWise = dateGroup.Group.CopyToDataTable
                    ds.Tables.Add(Transpose(dtDateWise, PrimaryCol))
                Next
            ElseIf currenttype = "System.Double" Then

                Dim recordByDate = From row In result
                                   Group row By dateGroup = row.Field(Of Double?)(PrimaryCol) Into Group
                For Each dateGroup In recordByDate
                    Dim dtDateWise As DataTable = New DataTable
                    dtDateWise = dateGroup.Group.CopyToDataTable

                    ds.Tables.Add(Transpose(dtDateWise, PrimaryCol))
                Next
            ElseIf currenttype.Contains("Int") Then

                ' Grouping on the boxed value covers every integer type matched by the Contains
                ' test, because boxed numbers compare by value.
                Dim recordByDate = From row In result
                                   Group row By dateGroup = row.Field(Of Object)(PrimaryCol) Into Group
                For Each dateGroup In recordByDate
                    Dim dtDateWise As DataTable = New DataTable
                    dtDateWise = dateGroup.Group.CopyToDataTable
                    ds.Tables.Add(Transpose(dtDateWise, PrimaryCol))
                Next
            End If


            Try
                Dim dt As New DataTable
                For Each table As DataTable In ds.Tables
                    ' Merge has no primary key to match on, so it appends rows and adds any wider
                    ' Column names. For example, groups A with values 1 and 3 and B with value 2
                    ' give two rows, and B's Column2 is null.
                    dt.Merge(table)
                Next
                ' Moves the key column to the front, ahead of the auto-named value columns.
                dt.Columns(PrimaryCol).SetOrdinal(0)
                Try


                    cDs = New DataSet
                    cDs.Tables.Add(dt)
                Catch ex As Exception
                End Try

            Catch ex As Exception
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Shared Function Transpose(table As DataTable, colname As String) As DataTable
        Dim transposedTable As New DataTable()
        ' Adds one column per row in the group. Empty names are auto-named Column1, Column2 and so
        ' on.
        transposedTable.Columns.AddRange(table.Select().Select(Function(tr) New DataColumn("")).ToArray)
        ' Builds the single row from the second column of each row, which holds the TransposeCol
        ' value.
        transposedTable.Rows.Add(table.Select().Select(Function(dr) dr(1)).ToArray)

        Dim dt As DataTable = table.DefaultView.ToTable(True, colname)
        Dim newColumn As New DataColumn(colname, GetType(String))
        For Each dr As DataRow In dt.Rows
            ' Every row in a group shares one key, so the loop leaves that key as the default. The
            ' already-added row takes it when the column is added.
            newColumn.DefaultValue = dr(colname)
        Next
        transposedTable.Columns.Add(newColumn)
        Return transposedTable
    End Function

End Class
