' Reads the column types of one Excel sheet through the ACE OLE DB provider, styles the results
' grid from global option values, and keeps two checked lists in step with tab changes, workbook
' picks and select-all boxes. RelPriFlds appends each typed column of the sheet named by tabname
' to the shared lists PriRelName and PriRelType, then looks up one column's type word there.
' ResultDataGridViewSettings tags each grid column by its .NET value type first, and its alignment
' and format loop reads those tags, so the tagging pass must run before it. Option Compare Text
' makes the = and Select Case string tests here ignore case.
Option Compare Text

Imports WINCER_GRD
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports WINCER_PF
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices


Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for the column named SelCol, or Nothing when
    ''' no column matches or any step throws, since the Catch is empty. The shared lists are
    ''' appended on every call and not cleared here, so the first matching entry decides the result.
    ''' For example, SelCol "amount" matches a column "Amount" of DATA_TYPE 5 and yields "Number".
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim NewPriField As String = Nothing
        Dim NewPriFieldType As String = Nothing
        Dim conn As OleDbConnection = Nothing, i As Integer
        Try
            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & _
                            "Extended Properties=""Excel 12.0;HDR=YES;""")
            conn.Open()
            ' Get the list of all tables in the workbook
            Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
            ' The third restriction limits the column schema to the sheet whose TABLE_NAME equals
            ' tabname.
            Dim schema01 As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim fMain As New FrmJoinFiles
            ' Finds the row of tabname in the table list, ignoring the single quotes that can wrap
            ' sheet names on either side. If there is no match, i ends one past the last row, and
            ' the schema.Rows(i) read below throws into the Catch.
            For i = 0 To schema.Rows.Count - 1
                If schema.Rows(i).Item("TABLE_NAME").ToString.Trim("'"c) = tabname.Trim("'"c) Then Exit For
            Next
            For iii As Integer = 0 To schema01.Rows.Count - 1
                ' This tests the sheet row found above rather than a column row, so either every
                ' column of the sheet is mapped or none is.
                If schema.Rows(i).Item("TABLE_TYPE").ToString = "TABLE" Then
                    Select Case schema01.Rows(iii).Item("DATA_TYPE")

                        ' Each Case appends the name and its type word together, so both lists
                        ' keep the same length and index.
                        Case 130, 201, 129, 202 'text,LongVarWChar,LongVarChar,nvarchar
                            PriRelName.Add(schema01.Rows(iii).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("text")

                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 'Int32,Single,Int16,decimal,Double,decimal,Int8,Int64,UInt8,UInt16,UInt32,UInt64
                            PriRelName.Add(schema01.Rows(iii).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Number")

                        ' 131 is also listed in the numeric Case above, and Select Case takes the
                        ' first match, so it maps to "Number". DATA_TYPE codes not listed in any
                        ' Case add nothing.
                        Case 7, 133, 135, 131 'DBTimeStamp, DBDate, DBTime
                            PriRelName.Add(schema01.Rows(iii).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Date")


                        Case 6 'currency
                            PriRelName.Add(schema01.Rows(iii).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Currency")

                    End Select


                End If
            Next


            ' Compares with Option Compare Text, so the match ignores case, and the loop stops at
            ' the first hit.
            For iRel As Object = 0 To PriRelName.Count - 1
                If PriRelName(iRel) = SelCol Then
                    NewPriField = PriRelName(iRel)
                    NewPriFieldType = PriRelType(iRel)
                    Exit For
                End If


            Next
            conn.Close()
        Catch ex As Exception

        Finally
            ' Runs on success and failure alike, so the connection is released even when Close was
            ' never reached.
            If conn IsNot Nothing Then conn.Dispose()
        End Try


        Return NewPriFieldType
    End Function

    ''' <summary>
    ''' Returns the four known type words with fixed casing and passes any other value, Nothing
    ''' included, through unchanged. Because of Option Compare Text, "number" becomes "Number" and
    ''' "TEXT" becomes "text". No return type is declared, so the result is Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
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
    ''' Releases one runtime-callable-wrapper reference to a COM object. Setting obj to Nothing
    ''' clears only this ByVal copy, not the caller's variable. GC.Collect runs in Finally whether
    ''' or not the release threw.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Applies global display options to DataGridView2 and then sets per-column alignment, number
    ''' or date format, and wrapping by the tag each column receives here. The empty Catch ends the
    ''' method at the first exception, leaving later columns unstyled.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()
        Try
            'Modify Data grid default view
            '-----------------------------
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridView2.AllowUserToOrderColumns = True
            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True
            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control

            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            ' This row-header selection colour is replaced a few steps below by the results-grid
            ' back colour, so only that later value shows.
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor


            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor

            DataGridView2.Font = gOptionsResultsGrid_Font
            ' "0" and "2" give Raised, "1" Single; any value not listed gives Single.
            Select Case gOptionsMainGrid_GridLines
                Case "0"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "1"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case "2"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "3"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                Case "4"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case "5"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case "6"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
                Case "7"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
                Case "8"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case "9"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
                Case "10"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
                Case Else
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single

            End Select


            'CONVERT COLUMN TYPE TO .NET DATAGRIDVIEW
            '-----------------------------------------
            For Each rCol In DataGridView2.Columns
                ' A column with no ValueType throws here, and the empty Catch then ends the whole
                ' method, so the alignment and format steps below never run.
                Select Case CType(rCol, DataGridViewColumn).ValueType.FullName
                    ' Maps value types to tags read by the next loop. For example, an Int32 column
                    ' gets "c" and a Boolean column gets "S". A type not listed, such as Object,
                    ' keeps whatever Tag it already had.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        rCol.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        rCol.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        rCol.tag = "D"
                End Select
            Next

            'ALIGNMENT SETTINGS AS DEFINED 
            '------------------------------
            For Each gridcolumn As DataGridViewColumn In DataGridView2.Columns
                ' Every column becomes non-sortable before the tag test, so this applies to
                ' untagged columns too.
                gridcolumn.SortMode = DataGridViewColumnSortMode.NotSortable
                If gridcolumn.Tag = "N" Or gridcolumn.Tag = "c" Then
                    ' The option can hold either a word or a number. 16, 32 and 64 are the
                    ' DataGridViewContentAlignment values of MiddleLeft, MiddleCenter and
                    ' MiddleRight.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_Alignment = "32" Or gOptionsMainGrid_Alignment = "Center" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If

                    ' Numeric display format comes from gOptionsMainGrid_Numeric. Columns(Index)
                    ' is the same column object as gridcolumn.
                    DataGridView2.Columns(gridcolumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    ' When no alignment is picked above, numeric columns default to MiddleRight.
                    If gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf gridcolumn.Tag = "S" Then
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_StringAlignment = "32" Or gOptionsMainGrid_StringAlignment = "Center" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If

                    ' Text in string columns wraps within the cell instead of being cut off.
                    gridcolumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim column As Integer = gridcolumn.Index

                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If

                    ' Likewise string columns default to MiddleLeft.
                    If gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gridcolumn.Tag = "D" Then
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        ' Unknown date alignment values fall back to MiddleRight here, the same as
                        ' the NotSet default further down.
                        gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If


                    ' For a String, = Nothing is also true for "", so an empty option gets the
                    ' fixed pattern too. The quoted hyphens are literal text in that pattern.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(gridcolumn.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(gridcolumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If

                    ' Likewise date columns default to MiddleRight.
                    If gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch
        End Try
    End Sub

    Private Sub tabAnalysisTotal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabAnalysisTotal.SelectedIndexChanged
        Try
            ' On the Fields tab, each SelectFld entry is added once. Items.Contains uses Equals,
            ' so it matches case-sensitively regardless of Option Compare Text.
            If CType(tabAnalysisTotal, TabControl).SelectedTab.Name = "TabPage1" Then 'Fields
                For i As Integer = 0 To SelectFld.Count - 1
                    If Chlb_SelectFld.Items.Contains(SelectFld(i)) = True Then Continue For
                    Chlb_SelectFld.Items.Add(SelectFld(i))
                Next
                ' CheckedChanged fires only when the value changes, so an already checked box
                ' selects the items just added directly.
                If Chk_SF_SelectAll.Checked = True Then SelectAll(Chlb_SelectFld)
                Chk_SF_SelectAll.Checked = True
            End If
            ' Setting an already checked box raises no CheckedChanged, so opening this tab again
            ' does not pass the list to SelectAll.
            If CType(tabAnalysisTotal, TabControl).SelectedTab.Name = "TabPage2" Then Chk_DR_SelectAll.Checked = True


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes the field list to SelectAll or UnSelectAll, depending on the box's new state. It also
    ''' runs when code sets Checked, as the tab handler does.
    ''' </summary>
    Private Sub Chk_SF_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SF_SelectAll.CheckedChanged
        If Chk_SF_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectFld)
        Else
            UnSelectAll(Chlb_SelectFld)
        End If
    End Sub

    ''' <summary>
    ''' Items.Contains is case-sensitive, so names differing only in case are listed separately.
    ''' </summary>
    Private Sub Cbo_ActiveWb_Name_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ActiveWb_Name.SelectedIndexChanged
        Try
            ' Each selection change appends the workbook only if it is not already listed.
            ' With no selection, ToString throws and the empty Catch skips the add.
            If Not Chlb_DisplayResult.Items.Contains(Cbo_ActiveWb_Name.SelectedItem.ToString) Then Chlb_DisplayResult.Items.Add(Cbo_ActiveWb_Name.SelectedItem.ToString)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the field select-all box, applied to the display-result list.
    ''' </summary>
    Private Sub Chk_DR_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DR_SelectAll.CheckedChanged
        If Chk_DR_SelectAll.Checked = True Then
            SelectAll(Chlb_DisplayResult)
        Else
            UnSelectAll(Chlb_DisplayResult)
        End If
    End Sub

End Class
