' Reshapes a three-column slice of a trend table for grouped display. Rows are sorted and cut into
' groups that share one primary value and one grouping value. Each group goes to
' TransposewithGrpBy, and the returned tables are merged into one result. That result replaces the
' shared cDs DataSet, the only shared state written here. Both column types must be DateTime,
' String, Double or an integer type for any output to appear, and Option Compare Text makes the =
' tests on type names case-insensitive.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports PRISAREX_GRD
Imports System.Management
Imports Microsoft.Win32.TaskScheduler
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class GlobalVariable1


    ''' <summary>
    ''' Sorts TrendDatatableGrpBy, splits it into one table per pair of primary and grouping values,
    ''' transposes each pair with TransposewithGrpBy, merges the results and stores them in cDs.
    ''' An exception is passed on to the caller. A failure before the final step leaves cDs with its
    ''' previous value.
    ''' </summary>
    Shared Sub AddSelectedColumnFromExcelWithGrpBy(TrendDatatableGrpBy As DataTable, PrimaryColGrpBy As String, TransposeColGrpBy As String, GrpColGrpBy As String, sortType1GrpBy As String, sortType2GrpBy As String)

        ' The outer handler only rethrows with a bare Throw, which keeps the original stack trace,
        ' so every failure reaches the caller, from a bad column name to a merge conflict.
        Try

            Dim PrimColExcel As String = PrimaryColGrpBy                    'Primary datacoulumn 
            Dim TransposeCol As String
            Dim GrpColExcel As String                        'Grouping column

            ' These names index the source columns and later find the same columns in the merged
            ' result, so they must resolve in both tables by DataTable name lookup
            ' (case-insensitive when unambiguous).
            TransposeCol = TransposeColGrpBy
            GrpColExcel = GrpColGrpBy

            Dim TrendView1 As DataView

            ' The view sorts without touching TrendDatatableGrpBy itself; only the copy made below
            ' carries the sorted order.
            TrendView1 = New DataView(TrendDatatableGrpBy)
            ' sortType1GrpBy applies to both the primary and grouping columns, and sortType2GrpBy
            ' only to the transposition column. Each must be ASC, DESC or empty, e.g. "Region ASC
            ' , Year ASC , Month DESC". A column name not in the table throws here, and the outer
            ' catch passes it on.
            TrendView1.Sort = TrendDatatableGrpBy.Columns(PrimColExcel).ColumnName + " " + sortType1GrpBy + " , " + TrendDatatableGrpBy.Columns(GrpColExcel).ColumnName + " " + sortType1GrpBy + " , " + TrendDatatableGrpBy.Columns(TransposeCol).ColumnName + " " + sortType2GrpBy

            ' ToTable with distinct False keeps duplicate rows and projects just these three
            ' columns in this order, copying rows in the view's sort order; every later step works
            ' on this copy.
            Dim dtSortedGrpBy As DataTable = TrendView1.ToTable(False, PrimColExcel, GrpColExcel, TransposeCol)             ' Datatable with three id thare  first is datacolumn   , second is Grouping column and 3rd is transposition column


            ' If a type cannot be read, these empty defaults match no branch below and dsSplit
            ' stays empty. The merge step then has no primary column to move, so it throws and the
            ' error reaches the caller.
            Dim datatypePrimColExcel As String = ""
            Dim datatypeGrpColExcel As String = ""

            Try

                ' DataType.ToString gives the full type name, e.g. System.DateTime or
                ' System.Int32, which the branches below compare against.
                datatypePrimColExcel = dtSortedGrpBy.Columns(PrimColExcel).DataType.ToString()             ' check data type of primec olumn of excel
                datatypeGrpColExcel = dtSortedGrpBy.Columns(GrpColExcel).DataType.ToString()               ' check data type of Grpcolumn of excel

            Catch ex As Exception

            End Try

            Dim dsSplit = New DataSet                                                                       ' Datatable set 



            ''''''' checking Primec0l data type and Grpcolex at is come under same group  then split into small code

            If datatypePrimColExcel = "System.DateTime" Then
                ' Each branch pairs typed Field reads with the column types so the Key values
                ' compare by value; e.g. a Date primary and a String grouping column give keys
                ' like (1/1/2020, North).
                dsSplit = New DataSet
                If datatypeGrpColExcel = "System.DateTime" Then
                    ' The Key fields make each group one distinct pair of primary and grouping
                    ' values. Groups come out in order of first occurrence, so the sort above
                    ' fixes their order. A blank cell reads as Nothing, so rows with a blank
                    ' primary or grouping value form their own group.
                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Date?)(PrimColExcel), Key .GroupValue = row.Field(Of Date?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        ' CopyToDataTable keeps the three-column schema; it throws on an empty
                        ' source, but every group holds at least one row.
                        DtTemp = dt.Group.CopyToDataTable()
                        ' Tables are added in group order, which fixes the row order of the merged
                        ' result. A non-empty TableName shared by two returned tables would make
                        ' Tables.Add throw here.
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel = "System.String" Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Date?)(PrimColExcel), Key .GroupValue = row.Field(Of String)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next
                ElseIf datatypeGrpColExcel = "System.Double" Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Date?)(PrimColExcel), Key .GroupValue = row.Field(Of Double?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel.Contains("Int") Then
                    ' Contains is a .NET method, so it stays case-sensitive despite Option Compare
                    ' Text; it matches Int16, Int32, Int64 and the unsigned UInt names. Types such
                    ' as Decimal, Single or Boolean match no branch and add no tables.
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Date?)(PrimColExcel), Key .GroupValue = row.Field(Of Object)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next
                End If

            ElseIf datatypePrimColExcel = "System.String" Then
                ' The anonymous key compares strings with String.Equals, so "North" and "north"
                ' form separate groups even under Option Compare Text.
                dsSplit = New DataSet
                If datatypeGrpColExcel = "System.DateTime" Then

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of String)(PrimColExcel), Key .GroupValue = row.Field(Of Date?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel = "System.String" Then
                    dsSplit = New DataSet
                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of String)(PrimColExcel), Key .GroupValue = row.Field(Of String)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel = "System.Double" Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of String)(PrimColExcel), Key .GroupValue = row.Field(Of Double?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next

                ElseIf datatypeGrpColExcel.Contains("Int") Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of String)(PrimColExcel), Key .GroupValue = row.Field(Of Object)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next

                End If

            ElseIf datatypePrimColExcel = "System.Double" Then
                ' Double? keys compare by exact value, so a cell holding 0.30000000000000004 and
                ' one holding 0.3 land in different groups.
                dsSplit = New DataSet
                If datatypeGrpColExcel = "System.DateTime" Then

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Double?)(PrimColExcel), Key .GroupValue = row.Field(Of Date?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel = "System.String" Then
                    dsSplit = New DataSet
                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Double?)(PrimColExcel), Key .GroupValue = row.Field(Of String)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next

                ElseIf datatypeGrpColExcel = "System.Double" Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Double?)(PrimColExcel), Key .GroupValue = row.Field(Of Double?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel.Contains("Int") Then
                    dsSplit = New DataSet

                    ' The key properties here carry different names from the other branches; only
                    ' the Key values take part in equality, so grouping behaves the same.
                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryVal = row.Field(Of Double?)(PrimColExcel), Key .GroupVal = row.Field(Of Object)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next

                End If
            ElseIf datatypePrimColExcel.Contains("Int") Then
                ' Object reads keep the boxed integer, so a cell holding 5 groups with other 5s of
                ' the same column type; a blank cell reads as Nothing and forms its own group.
                dsSplit = New DataSet

                If datatypeGrpColExcel = "System.DateTime" Then

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Object)(PrimColExcel), Key .GroupValue = row.Field(Of Date?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next


                ElseIf datatypeGrpColExcel = "System.String" Then
                    dsSplit = New DataSet
                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Object)(PrimColExcel), Key .GroupValue = row.Field(Of String)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next
                ElseIf datatypeGrpColExcel = "System.Double" Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Object)(PrimColExcel), Key .GroupValue = row.Field(Of Double?)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next
                ElseIf datatypeGrpColExcel.Contains("Int") Then
                    dsSplit = New DataSet

                    For Each dt In (From row In dtSortedGrpBy
                                    Group row By dateGroup = New With {Key .PrimaryValue = row.Field(Of Object)(PrimColExcel), Key .GroupValue = row.Field(Of Object)(GrpColExcel)} Into Group)
                        Dim DtTemp = New DataTable
                        DtTemp = dt.Group.CopyToDataTable()
                        dsSplit.Tables.Add(TransposewithGrpBy(DtTemp, PrimColExcel, GrpColExcel))

                    Next

                End If
            End If
            ' This handler only rethrows. The merge step still runs when dsSplit holds no tables.
            Try
                ' dttmp starts with no columns, and each Merge adds any columns it lacks from the
                ' incoming table. The result holds the union of all transposed columns, and
                ' earlier rows get DBNull in columns added later. With no primary key set, rows
                ' are appended, not matched, and a column name with two different types makes
                ' Merge throw.
                Dim dttmp = New DataTable
                For Each tab As DataTable In dsSplit.Tables

                    dttmp.Merge(tab)

                Next
                ' Merge orders columns by first appearance, so the two key columns are pulled back
                ' to the front while the others keep their relative order. If dsSplit was empty,
                ' Columns(PrimColExcel) is Nothing and this line throws.
                dttmp.Columns(PrimColExcel).SetOrdinal(0)
                dttmp.Columns(GrpColExcel).SetOrdinal(1)
                Try
                    ' cDs is replaced rather than appended to, so readers see only this call's
                    ' table. If the Add failed, the swallowed exception would leave cDs as a new,
                    ' empty DataSet.
                    cDs = New DataSet
                    cDs.Tables.Add(dttmp)
                Catch ex2 As Exception

                End Try

            Catch ex1 As Exception
                ' A bare Throw keeps the stack trace, and the outer handler rethrows it once more.
                Throw
            End Try

        Catch exMain As Exception
            Throw
        End Try

    End Sub
End Class
