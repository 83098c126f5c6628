Option Compare Text

Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization

Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    Sub ResultDataGridViewSettings()
        'populate the Column Width for each column
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        '''''''''''''''''Selection Mode For DataGridView may be [FullRowSelect] OR [CellSelect]
        DataGridView1.AllowUserToOrderColumns = True
        'SelectionMode sets or gets a value indicating how the cells in the DataGridView can be selected.
        'FullRowSelect - Selecting a cell in the DataGridView selects the whole row of cell
        'CellSelect - Selecting a cell in the DataGridView selects the individual cell only
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True    'can resize rows in dgv
        DataGridView1.AllowUserToResizeColumns = True 'can resize columns in dgv

        'Header Styles
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

        DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor

        ' This replaces the LightSteelBlue set a few lines earlier, so only the option colour
        ' takes effect.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
        DataGridView1.ForeColor = gOptionsMainGrid_ForeColor
        DataGridView1.Font = gOptionsResultsGrid_Font

        'Holds the value used for Grid Lines - 0 to 10 
        'possible Values as follows
        '   0  | DataGridViewCellBorderStyle.Raised
        '   1  | DataGridViewCellBorderStyle.Single
        '   2  | DataGridViewCellBorderStyle.Raised
        '   3  | DataGridViewCellBorderStyle.Sunken
        '   4  | DataGridViewCellBorderStyle.None
        '   5  | DataGridViewCellBorderStyle.SingleVertical
        '   6  | DataGridViewCellBorderStyle.RaisedVertical
        '   7  | DataGridViewCellBorderStyle.SunkenVertical
        '   8  | DataGridViewCellBorderStyle.SingleHorizontal
        '   9  | DataGridViewCellBorderStyle.RaisedHorizontal
        '   10 | DataGridViewCellBorderStyle.SunkenHorizontal

        'This can be changed to suit your Grid by going to the Grid Options in eCAAT
        Select Case gOptionsMainGrid_GridLines
            Case "0" 'Raised
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "1" ' Single
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Case "2" ' Raised
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case "3" '    DataGridViewCellBorderStyle.Sunken
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            Case "4" '    DataGridViewCellBorderStyle.None
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
            Case "5" '   DataGridViewCellBorderStyle.SingleVertical
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case "6" '    DataGridViewCellBorderStyle.RaisedVertical
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            Case "7" '    DataGridViewCellBorderStyle.SunkenVertical
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            Case "8" '    DataGridViewCellBorderStyle.SingleHorizontal
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case "9" '    DataGridViewCellBorderStyle.RaisedHorizontal
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            Case "10" '    DataGridViewCellBorderStyle.SunkenHorizontal
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            ' Any value outside "0" to "10", including an empty one, gives Single borders.
            Case Else
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        End Select

        ' Any column type is read through its DataGridViewColumn value type. Types not listed
        ' leave Tag unset, and the next loop then styles nothing for that column.
        For Each col As Object In DataGridView1.Columns
            'select the type and assign an alignment value to tag
            Select Case CType(col, DataGridViewColumn).ValueType.FullName
                'text values
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    'Numerical Values
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c" 'numeric fields are right-aligned
                    'dates
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
            End Select
        Next

        'Style each column according to values set in Grid Options
        'set alignment and formats
        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' Headers do not sort on click, so row positions stay as loaded.
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            'set alignment of each cell 
            If column.Tag = "N" Or column.Tag = "c" Then

                ' The option can hold the enum number or its name. MiddleLeft is 16, MiddleCenter
                ' 32 and MiddleRight 64. Option Compare Text makes "left" match too.
                If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                'the number of decimal places 
                DataGridView1.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                ' Right alignment is the default only when the option above left the alignment unset.
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight   '' added 2019
            ElseIf column.Tag = "S" Then

                If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                column.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Dim myColIndex As Integer
                myColIndex = column.Index
                Select Case gOptionsMainGrid_Case
                    Case "Upper Case"
                    Case "Lower Case"
                End Select
                ' Left alignment is the default only when the string alignment option left it unset.
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf column.Tag = "D" Then
                If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                ' An empty string also equals Nothing here. The quoted hyphens are literal, so 5
                ' June 2012 shows as 05-06-2012.
                If gOptionsMainGrid_Date = Nothing Then
                    DataGridView1.Columns(column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                End If
                ' Right alignment is the default only when the date alignment option left it unset.
                If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight   '' added 2019
            End If
        Next


    End Sub

    ''' <summary>
    ''' Each call attaches the handlers again, so call this only once per grid or every event will
    ''' run more than once.
    ''' </summary>
    Private Sub AddMyHandlers()
        Try
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.CellDoubleClick, AddressOf DataGridView1_CellDoubleClick
            AddHandler DataGridView1.ColumnHeaderMouseClick, AddressOf DataGridView1_ColumnHeaderMouseClick
            AddHandler DataGridView1.RowPostPaint, AddressOf DataGridView1_RowPostPaint
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub


    Private Sub AddGroupByClauseForDrillDown()
        Dim mySqlGroupBy As String = Nothing
        ' Cleared first so a clause from an earlier selection is never reused.
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' Removes trailing commas so Split does not yield an empty last name. If gReGroupBy is
            ' Nothing, TrimEnd throws and the Catch leaves it Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
        Catch
        End Try

        ' In VB an empty string equals Nothing, so both skip the clause and leave
        ' gDGVcurrentValueGroupBy as Nothing.
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim CharacterValue As Object
            'select * from animals_trans where farmno ='1' and field = '5' and gname = 'APPLE' and date = #6/5/2012#
            'select * from animals_trans where farmno ='17' ,field = '22' ,gname ='PEARS' and date = '27-may-2009' and gname = 'APPLES'

            'Remove brackets from column header
            Dim replaceString As String = gReGroupBy.ToString
            replaceString = replaceString.Replace("[", "")
            replaceString = replaceString.Replace("]", "")
            Dim autoColumnHeader() As String = replaceString.Split(","c)
            Dim autoSqlGroupBy() As String = gReGroupBy.Split(","c)
            For i = 0 To autoSqlGroupBy.Count - 1
                mySqlGroupBy = Nothing
                ' Brackets are removed so the name matches the grid column, while autoSqlGroupBy
                ' keeps them for the SQL. Both arrays come from the same comma split, so index i
                ' names the same column in each. selRowNum must be a valid row index.
                CharacterValue = DataGridView1.Rows(selRowNum).Cells(Trim(autoColumnHeader.GetValue(i).ToString)).Value
                If (IsCharacterField(autoSqlGroupBy.GetValue(i).ToString())) Then
                    If IsDBNull(CharacterValue) Then
                        mySqlGroupBy = mySqlGroupBy & "LCase(" & autoSqlGroupBy.GetValue(i).ToString & ") IS NULL"
                    Else
                        ' Single quotes are doubled so the value stays inside one SQL string
                        ' literal. LCase here is text in the generated SQL and is applied to the
                        ' column only, not to the value.
                        mySqlGroupBy = mySqlGroupBy & "LCase(" & autoSqlGroupBy.GetValue(i).ToString & ") ='" & Replace(CStr(CharacterValue), "'", "''") & "',"
                    End If
                ElseIf (isDateField(autoSqlGroupBy.GetValue(i).ToString)) Then
                    If IsDBNull(CharacterValue) Then
                        mySqlGroupBy = mySqlGroupBy & LCase(autoSqlGroupBy.GetValue(i).ToString) & " IS NULL"
                    Else
                        mySqlGroupBy = mySqlGroupBy & autoSqlGroupBy.GetValue(i).ToString & " = CDATE('" & Replace(CStr(CharacterValue), "'", "''") & "'),"
                    End If
                ElseIf (isNumericField(autoSqlGroupBy.GetValue(i).ToString())) Then
                    If IsDBNull(CharacterValue) Then
                        mySqlGroupBy = mySqlGroupBy & autoSqlGroupBy.GetValue(i).ToString & " IS NULL"
                    Else
                        mySqlGroupBy = mySqlGroupBy & autoSqlGroupBy.GetValue(i).ToString & "=" & Convert.ToString(CharacterValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                    End If
                End If

                ' A column that is not character, date or numeric leaves mySqlGroupBy as Nothing,
                ' so TrimEnd throws and the empty Catch skips that column from the clause.
                Try
                    ' Strips the comma the value branches add, so every part ends the same way
                    ' before " and " is appended.
                    mySqlGroupBy = mySqlGroupBy.TrimEnd(CChar(","))
                    mySqlGroupBy = mySqlGroupBy & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & mySqlGroupBy
                Catch
                End Try
            Next i
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CChar(" "))
            ' The loop always appends " and " last, so trimming the space and then "d", "n", "a"
            ' removes the final "and" but leaves one trailing space, e.g. "WHERE x=5 and " becomes
            ' "WHERE x=5 ".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CChar("d"))
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CChar("n"))
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CChar("a"))
        End If '     If gReGroupBy <> Nothing Then

    End Sub


End Class
