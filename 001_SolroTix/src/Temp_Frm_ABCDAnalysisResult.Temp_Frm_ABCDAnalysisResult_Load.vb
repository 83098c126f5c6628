' When the form loads, each column of the four result grids gets a one-letter Tag ("S", "c" or
' "D") and a cell alignment, both chosen from the .NET type of the column's values. After that the
' progress bar is ended, the grids' cursor is set from DisplayType, and the form is brought to the
' front. Option Compare Text makes the Select Case string matches below ignore letter case, so a
' FullName or label that differs only in case still falls into the same group.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event. The four grid loops are identical and run in order from
    ''' DataGridView1 to DataGridView4, so an exception in one grid leaves the later grids untagged.
    ''' </summary>
    Public Sub Temp_Frm_ABCDAnalysisResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpDateMyStatus()

        ' UpDateMyStatus and NumericSettings run before any column Tag is set in this method, so
        ' they see the grids' tags as they were before this pass.
        NumericSettings(2, False)

        '/// Respective Data Grid View's Column Tag Change into Resepective Data Type Name
        '/// For Grid View 1
        For Each _Column As Object In DataGridView1.Columns
            ' Every column must have ValueType set, or this line throws and Load stops before the
            ' cursor and BringToFront steps.
            Select Case CType(_Column, DataGridViewColumn).ValueType.FullName
                ' Text-like types, including Boolean, Byte and Char, are tagged "S" and
                ' left-aligned. A type named in no Case, such as a Nullable wrapper whose FullName
                ' starts with "System.Nullable", keeps its existing Tag and alignment.
                Case "S", _
                     "System.String", _
                     "System.Boolean", _
                     "System.Byte", _
                     "System.Char"
                    ' Because _Column is typed Object, Tag and DefaultCellStyle are reached
                    ' through late binding, so a misspelled member fails only at run time.
                    _Column.tag = "S"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Integer, floating-point and Decimal columns all share the tag "c". Under Option
                ' Compare Text the label "c" also matches "C".
                Case "N", _
                     "c", _
                     "System.Decimal", _
                     "System.Double", _
                     "System.Int16", _
                     "System.Int32", _
                     "System.Int64", _
                     "System.SByte", _
                     "System.Single", _
                     "System.UInt16", _
                     "System.UInt32", _
                     "System.UInt64"
                    _Column.tag = "c"
                    ' Numeric values are anchored bottom-right rather than middle-right, so in a
                    ' tall row they sit lower than the middle-aligned text and date columns.
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                ' DateTime and TimeSpan both become "D" and are left-aligned like text, so
                ' durations are grouped with dates rather than with numbers.
                Case "D", _
                     "System.DateTime", _
                     "System.TimeSpan"
                    _Column.tag = "D"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next

        '/// For Grid View 2
        For Each _Column As Object In DataGridView2.Columns
            ' This uses the same mapping as DataGridView1, and a column without ValueType throws
            ' here too. Any change to the type lists or tags must be copied into all four loops to
            ' keep the grids consistent.
            Select Case CType(_Column, DataGridViewColumn).ValueType.FullName
                Case "S", _
                     "System.String", _
                     "System.Boolean", _
                     "System.Byte", _
                     "System.Char"
                    _Column.tag = "S"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", _
                     "c", _
                     "System.Decimal", _
                     "System.Double", _
                     "System.Int16", _
                     "System.Int32", _
                     "System.Int64", _
                     "System.SByte", _
                     "System.Single", _
                     "System.UInt16", _
                     "System.UInt32", _
                     "System.UInt64"
                    _Column.tag = "c"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case "D", _
                     "System.DateTime", _
                     "System.TimeSpan"
                    _Column.tag = "D"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next

        '/// For Grid View 3
        For Each _Column As Object In DataGridView3.Columns
            ' This is the third copy of the mapping; its tags and alignments must stay in step
            ' with the other grids.
            Select Case CType(_Column, DataGridViewColumn).ValueType.FullName
                Case "S", _
                     "System.String", _
                     "System.Boolean", _
                     "System.Byte", _
                     "System.Char"
                    _Column.tag = "S"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", _
                     "c", _
                     "System.Decimal", _
                     "System.Double", _
                     "System.Int16", _
                     "System.Int32", _
                     "System.Int64", _
                     "System.SByte", _
                     "System.Single", _
                     "System.UInt16", _
                     "System.UInt32", _
                     "System.UInt64"
                    _Column.tag = "c"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case "D", _
                     "System.DateTime", _
                     "System.TimeSpan"
                    _Column.tag = "D"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next

        '/// For Grid View 4
        For Each _Column As Object In DataGridView4.Columns
            ' This is the last grid pass; it runs only if none of the first three loops threw.
            Select Case CType(_Column, DataGridViewColumn).ValueType.FullName
                Case "S", _
                     "System.String", _
                     "System.Boolean", _
                     "System.Byte", _
                     "System.Char"
                    _Column.tag = "S"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", _
                     "c", _
                     "System.Decimal", _
                     "System.Double", _
                     "System.Int16", _
                     "System.Int32", _
                     "System.Int64", _
                     "System.SByte", _
                     "System.Single", _
                     "System.UInt16", _
                     "System.UInt32", _
                     "System.UInt64"
                    _Column.tag = "c"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case "D", _
                     "System.DateTime", _
                     "System.TimeSpan"
                    _Column.tag = "D"
                    _Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next

        '/// Ending Progress Bar
        GlobalVariable1.EndProgressBar()

        '/// Change Cursor
        If DisplayType Is Nothing Then
            ' With no DisplayType set, all four grids show the default arrow cursor.
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
        Else
            ' Only whether DisplayType is Nothing matters here; its actual value is not inspected,
            ' so any non-Nothing value gives every grid the hand cursor.
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
            DataGridView4.Cursor = Cursors.Hand

        End If

        '/// Bring Form to front
        Me.BringToFront()
    End Sub


End Class
