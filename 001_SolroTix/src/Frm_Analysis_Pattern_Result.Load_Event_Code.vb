' Fills the result form's grids with interval summaries over two numeric fields of table tabname,
' taking one of three paths chosen by gCFClusterOptions. "Summary_FreeInterval" builds one Union
' All query with bound, out-of-range and per-interval rows and binds it to DataGridView1.
' "Details" runs one query per primary interval, each split by nine secondary ranges, into
' DataGridView1 to DataGridView9. "Summary" calls AllSummary. All queries read shared form state
' (the P_Re and S_Re bounds, the Perc_Ary arrays, gReFirstFld, gReSecFld, gReActualcond) and run
' only while Svr_sCAAT_Active is False. Afterwards pages of empty grids are removed, columns are
' styled by value type, and the grid cursor follows DisplayType.
Option Compare Text

Partial Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every query here reads the interval arrays, the field names and tabname, so these must be
    ''' set before this method runs. Option Compare Text is on, so each string = test in this method
    ''' ignores letter case, for example gCFClusterOptions = "Details" or GFName = "NumGaps".
    ''' String.Contains further down is not covered by that option and stays case-sensitive.
    ''' </summary>
    Public Sub Load_Event_Code()
        ' On each load the button's visibility follows Sampling_Status, and nothing else in this
        ' method reads that flag.
        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        'Updated on 03-Aug-2020
        Try
            ' Drops the page at index 10 before anything else, so every later RemoveAt works on
            ' the shortened list, and the page that was at index 11, if any, is now at 10. With
            ' ten or fewer pages the call throws and the empty Catch swallows the error.
            TabControl1.TabPages.RemoveAt(10)
        Catch ex As Exception

        End Try
        'Updated on 11-Aug-2020
        If gCFClusterOptions = "Details" Then
            ' Details mode also removes the last page. With no pages left the index is -1, the
            ' call throws, and the error is swallowed.
            Try
                TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
            Catch ex As Exception

            End Try
        End If
        ' Produces a single combined result: an Upperbound row, a Lowerbound row, an OutOfRange
        ' row and one row per primary interval, all shown in DataGridView1. Any other option value
        ' goes to the Else branch, where only "Details" and "Summary" do query work.
        If gCFClusterOptions = "Summary_FreeInterval" Then 'Updated on 16-Oct-2020
            Dim strSelFields, StrSelFlds, strQuery, STRSRC1, STRSRC2, strSrc, strRe, StrCrosstabCmd As String
            Dim Params() As System.Data.OleDb.OleDbParameter
            StrSelFlds = Nothing
            ' The merge set and all ten DT tables are replaced with fresh empty ones, so no rows
            ' from an earlier load stay in them. This path fills only DT1 again, so DT2 to DT10
            ' stay empty.
            MergeDataSet = New DataSet
            MergeDataTable = New DataTable
            DT1 = New DataTable
            DT2 = New DataTable
            DT3 = New DataTable
            DT4 = New DataTable
            DT5 = New DataTable
            DT6 = New DataTable
            DT7 = New DataTable
            DT8 = New DataTable
            DT9 = New DataTable
            DT10 = New DataTable

            Try
                ' Builds a bracketed, comma-joined field list. For example, Amt and Qty give
                ' "[Amt],[Qty]," and then "[Amt],[Qty]" after the trim. Any failure is swallowed,
                ' including an empty list that leaves StrSelFlds as Nothing for TrimEnd.
                For n2 As Integer = 0 To gRESelFld_ToDis.Count - 1
                    StrSelFlds &= "[" & gRESelFld_ToDis(n2).ToString & "],"
                Next
                StrSelFlds = StrSelFlds.TrimEnd(","c)
            Catch ex As Exception

            End Try

            ' LoadIntervals is called before the minimum scans below read Perc_Ary_MinVal and
            ' Perc_Ary_MinVal1, and before the loop reads Perc_Ary_StartVal and Perc_Ary_EndVal.
            LoadIntervals()

            ' Clears every query piece. When the server flag stops a piece from being built, it
            ' stays Nothing, and & then adds it as an empty string.
            strQuery = Nothing : Params = Nothing : STRSRC1 = Nothing : STRSRC2 = Nothing
            strSrc = Nothing : strRe = Nothing : StrCrosstabCmd = Nothing
            ' Both minima are reset before the scans so that no value from a previous load reaches
            ' the Upperbound and Lowerbound tests.
            Ary_Min = 0 : Ary_Min1 = 0


            ' Scans Perc_Ary_MinVal for its smallest entry, which becomes the primary cut point
            ' for the Upperbound and Lowerbound rows. For example, {40, 15, 70} gives Ary_Min =
            ' 15. An empty collection leaves min5 at Integer.MaxValue, so no primary value up to
            ' that number passes the Upperbound test. max5 is tracked alongside, but only the
            ' minimum is stored.
            Dim max5 As Integer = Integer.MinValue,
            min5 As Integer = Integer.MaxValue
            For Each arynum5 As Integer In Perc_Ary_MinVal
                max5 = Math.Max(max5, arynum5)
                min5 = Math.Min(min5, arynum5)
            Next
            Ary_Min = min5

            ' The same scan over the secondary minima gives Ary_Min1. For example, {9, 3} gives 3,
            ' and an empty collection gives Integer.MaxValue.
            Dim max51 As Integer = Integer.MinValue,
           min51 As Integer = Integer.MaxValue
            For Each arynum51 As Integer In Perc_Ary_MinVal1
                max51 = Math.Max(max51, arynum51)
                min51 = Math.Min(min51, arynum51)
            Next
            Ary_Min1 = min51

            ' All query parts are built only when Svr_sCAAT_Active is False. Otherwise every part
            ' stays Nothing, no query runs, and DataGridView1 keeps its earlier contents. The user
            ' condition is spliced into each WHERE by turning its first WHERE, in any letter
            ' case, into " and ". For example, "WHERE Amt > 0" is appended as " and  Amt > 0".
            If Server_Connection.Svr_sCAAT_Active = False Then
                'Updated on 02-Apr-2022
                STRSRC1 = "select 'Upperbound' as C_Identifier, " &
                       "Count (" & gReFirstFld & ") As Count_PS, " &
                       "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                       "Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] " &
                       "Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Union All "

                ' Both bound rows use strict comparisons on both fields, so a row must be above
                ' both minima, or below both, to be counted. With Ary_Min = 15 and Ary_Min1 = 3,
                ' the row (20, 5) is Upperbound and (10, 2) is Lowerbound. The rows (15, 5) and
                ' (20, 2) fall in neither, because 15 is not greater than 15 and 2 is not greater
                ' than 3.
                STRSRC2 = "Select 'Lowerbound' as C_Identifier, " &
                       "Count (" & gReFirstFld & ") As Count_PS, " &
                       "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                       "Sum (" & gReSecFld & ") As Sum_Sec_Fld " &
                       "from [" & tabname & "] " &
                       "Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Union All "

                ' OutOfRange counts rows whose primary value is outside all nine P_Re pairs and
                ' whose secondary value is outside all nine S_Re pairs. BETWEEN is inclusive, so a
                ' value equal to a bound counts as inside. The bounds used are the values held on
                ' entry, because the loop below overwrites P_Re1 and P_Re2 only after this string
                ' has been built.
                strSrc = "Select 'OutOfRange' as C_Identifier, " &
                        "Count (" & gReFirstFld & ") As Count_PS, " &
                       "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                        "Sum (" & gReSecFld & ") As Sum_Sec_Fld " &
                       "from [" & tabname & "] " &
                       "WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") " &
                       "And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") " &
                       "And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") " &
                       "And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") " &
                       "And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " &
                       "And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") " &
                       "And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") " &
                       "And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") " &
                       "And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") " &
                       "And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Union All "
            End If

            ' Adds one Select per entry of Perc_Ary_StartVal, pairing entry n of the start array
            ' with entry n of the end array as one primary interval.
            Dim numi51 As Integer = 0
            For numi51 = 0 To Perc_Ary_StartVal.Count - 1
                ' These assignments write the form-level P_Re1 and P_Re2, so after the loop they
                ' hold the last interval's bounds for any later reader.
                P_Re1 = 0 : P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(numi51)
                ' Perc_Ary_EndVal needs at least as many entries as Perc_Ary_StartVal. An index
                ' past its end throws here, with no Catch, and ends the method.
                P_Re2 = Perc_Ary_EndVal(numi51)
                ' Each piece counts rows whose primary value is inside the current interval, both
                ' ends inclusive, and whose secondary value is inside any of the nine S_Re pairs.
                ' The label comes straight from the bounds: start 10 and end 20 give C_Identifier
                ' "C 10 - 20". When the server flag is set, strRe stays Nothing and the append
                ' below adds nothing.
                If Server_Connection.Svr_sCAAT_Active = False Then

                    'Updated on 02-Apr-2022
                    strRe = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, " &
                            "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld " &
                            "from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") " &
                            "Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") " &
                            "or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") " &
                            "or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") " &
                            "or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Union All "
                End If
                ' Every piece ends with " Union All ", so after the loop the text ends with one
                ' extra connector, which the trims below remove.
                StrCrosstabCmd &= strRe
            Next numi51
            ' TrimEnd removes every trailing copy of its character, so this chain strips " Union
            ' All " a letter at a time. It removes the space, then both l's in one call (the
            ' second 'l' trim finds none), then "A", the space, "n", "o", "i", "n", "U" and the
            ' space before it. The closing ")" or the user condition is left in place. If
            ' Perc_Ary_StartVal is empty the loop never runs, StrCrosstabCmd is still Nothing, and
            ' this call throws out of the method.
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd(" "c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("l"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("l"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("A"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd(" "c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("n"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("o"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("i"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("n"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd("U"c)
            StrCrosstabCmd = StrCrosstabCmd.TrimEnd(" "c)

            ' The statement runs Upperbound, Lowerbound, OutOfRange, then the interval rows. Only
            ' the last piece lost its trailing connector, so the three fixed pieces need at least
            ' one interval piece after them to form valid SQL.
            strSelFields = STRSRC1 & STRSRC2 & strSrc & StrCrosstabCmd
            ' Because Ds and DT1 are fresh, DT1 is empty whenever the server flag skips the query,
            ' while DataGridView1 keeps the data source it had before.
            Ds = New DataSet
            DT1 = New DataTable
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim adp As System.Data.OleDb.OleDbCommand = Nothing
                Dim adp1 As System.Data.OleDb.OleDbDataAdapter = Nothing

                Dim cn1 As System.Data.OleDb.OleDbConnection
                ' Chooses the data source by GFName. The four names listed here read the Excel
                ' workbook at path s, with its first row taken as column names (HDR=YES).
                ' Otherwise demo mode, or any of the seven names in the inner list, reads the .mdb
                ' database file. Every remaining GFName falls back to the workbook at s. The table
                ' named in the query must exist in whichever source is picked.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or
                                GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                        Else
                            cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                ' Open sits outside the Try, so a failed open leaves nothing to close and the
                ' error goes straight to the caller.
                cn1.Open()
                Try
                    Dim cmd As New System.Data.OleDb.OleDbCommand
                    cmd.Connection = cn1
                    cmd.CommandText = strSelFields
                    Dim r1 As System.Data.OleDb.OleDbDataReader
                    r1 = cmd.ExecuteReader
                    ' The adapter builds its own command from the same text. Because cn1 is
                    ' already open, Fill leaves it open afterwards, and the Finally below closes
                    ' it whether Fill succeeds or throws.
                    Dim da1 As New System.Data.OleDb.OleDbDataAdapter(strSelFields, cn1)
                    da1.Fill(Ds)
                    ' Fill puts the union's rows in the first table of Ds. The grid and DT1 now
                    ' share that same table object, so a change made through one shows in the
                    ' other.
                    DataGridView1.DataSource = Ds.Tables(0)
                    DT1 = Ds.Tables(0)
                    cmd.Cancel()
                Finally
                    ' Closing in Finally frees the workbook or database file even when the query
                    ' fails.
                    cn1.Close()
                End Try
            End If
            ' Pages of empty grids are removed from the highest index down, so each removal leaves
            ' the lower indexes unchanged. The pairs run from DataGridView10 with index 9 down to
            ' DataGridView1 with index 0. Starting at index 1 would shift every later page down by
            ' one before its own test. In this path only DataGridView1 was bound, so another grid
            ' keeps its page only if it already held rows.
            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex As Exception

            End Try

            ' An index past the end of the list, which becomes possible once earlier removals have
            ' shortened it, throws and is swallowed like the others.
            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex As Exception

            End Try
            ' Each test reads the grid's current rows, so a grid still bound from a previous load
            ' keeps its page even though this path did not refill it.
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)

                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try
            ' DataGridView1 is checked last, at index 0. An empty free-interval result therefore
            ' removes the first page only after every higher-numbered page has been handled.
            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)
                End If
            Catch ex As Exception

            End Try
            ' Styles each column by the .NET type of its values. Text-like types get tag "S" and
            ' left alignment, numeric types get tag "c" and right alignment, and date and time
            ' types get tag "D" and right alignment. Columns of other types are left as they are.
            ' A column whose ValueType is Nothing would make FullName throw, and no Catch guards
            ' this loop.
            For Each col As Object In DataGridView1.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                       "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ' On a grid column, ToString gives text that contains the column's Name,
                        ' so this test looks for "Count" in the name. Contains is case-sensitive,
                        ' so Count_PS keeps plain whole-number display while Sum_Pri_Fld and
                        ' Sum_Sec_Fld get N2.
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            ' N2 shows two decimals with group separators; under an English
                            ' culture, 1234.5 appears as 1,234.50.
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    ' Date and time columns are right-aligned like numbers but get no format
                    ' string, so they show the grid's default text for their type.
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            'Fixed the double click event while no data found related - Updated on 03-Jan-2021
            If DisplayType Is Nothing Then
                ' The hand cursor appears only when DisplayType is set. With DisplayType Nothing
                ' the grid keeps the default cursor.
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If
            ' Raises the form above its sibling windows once the grid has been filled and styled.
            Me.BringToFront()
        Else
            'Updated on 11-Aug-2020
            Dim StrSelFlds, strSrc, strRe As String
            ' This branch serves "Details" and "Summary". Any other option value only reaches the
            ' tab pruning, styling and cursor steps below.
            StrSelFlds = Nothing
            ' In Details mode the loop hands each used grid's DT its table again. Tables for grids
            ' beyond the last interval stay empty.
            MergeDataSet = New DataSet
            MergeDataTable = New DataTable
            DT1 = New DataTable
            DT2 = New DataTable
            DT3 = New DataTable
            DT4 = New DataTable
            DT5 = New DataTable
            DT6 = New DataTable
            DT7 = New DataTable
            DT8 = New DataTable
            DT9 = New DataTable
            DT10 = New DataTable
            Try
                ' Builds the same bracketed field list as the free-interval path, with the same
                ' swallowed failure on an empty list.
                For n2 As Integer = 0 To gRESelFld_ToDis.Count - 1
                    StrSelFlds &= "[" & gRESelFld_ToDis(n2).ToString & "],"
                Next
                StrSelFlds = StrSelFlds.TrimEnd(","c)
            Catch ex As Exception

            End Try
            ' Runs one query per primary interval, with numi counting from 0. Labels use numi + 1,
            ' so the first interval's rows are C 1.1 to C 1.9.
            If gCFClusterOptions = "Details" Then
                For numi As Integer = 0 To Perc_Ary_StartVal.Count - 1
                    ' All bounds are zeroed before reading, so a missing secondary pair falls back
                    ' to 0 rather than the previous interval's value. With only four entries in
                    ' the secondary arrays, reads at indexes 4 to 8 throw and are swallowed, and C
                    ' n.5 to C n.9 then select secondary values from 0 to 0.
                    P_Re1 = 0 : P_Re2 = 0
                    S_Re1 = 0 : S_Re2 = 0 : S_Re3 = 0 : S_Re4 = 0 : S_Re5 = 0 : S_Re6 = 0 : S_Re7 = 0 : S_Re8 = 0 : S_Re9 = 0 : S_Re10 = 0
                    S_Re11 = 0 : S_Re12 = 0 : S_Re13 = 0 : S_Re14 = 0 : S_Re15 = 0 : S_Re16 = 0 : S_Re17 = 0 : S_Re18 = 0
                    Try
                        P_Re1 = Perc_Ary_StartVal(numi)
                    Catch ex As Exception

                    End Try
                    Try
                        ' A missing end entry is swallowed too, which leaves that primary bound at
                        ' 0. For example, a start of 10 with no end gives the range 10 to 0, which
                        ' no value can satisfy with >= and <=.
                        P_Re2 = Perc_Ary_EndVal(numi)
                    Catch ex As Exception

                    End Try
                    Try
                        ' The nine secondary pairs do not depend on numi, so every primary
                        ' interval is split by the same ranges. Entry k of the start and end
                        ' arrays, counted from 0, becomes S_Re(2k+1) and S_Re(2k+2).
                        S_Re1 = Perc_Ary_StartVal1(0)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re2 = Perc_Ary_EndVal1(0)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re3 = Perc_Ary_StartVal1(1)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re4 = Perc_Ary_EndVal1(1)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re5 = Perc_Ary_StartVal1(2)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re6 = Perc_Ary_EndVal1(2)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re7 = Perc_Ary_StartVal1(3)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re8 = Perc_Ary_EndVal1(3)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re9 = Perc_Ary_StartVal1(4)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re10 = Perc_Ary_EndVal1(4)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re11 = Perc_Ary_StartVal1(5)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re12 = Perc_Ary_EndVal1(5)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re13 = Perc_Ary_StartVal1(6)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re14 = Perc_Ary_EndVal1(6)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re15 = Perc_Ary_StartVal1(7)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re16 = Perc_Ary_EndVal1(7)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re17 = Perc_Ary_StartVal1(8)
                    Catch ex As Exception

                    End Try
                    Try
                        S_Re18 = Perc_Ary_EndVal1(8)
                    Catch ex As Exception

                    End Try
                    Try
                        ' Single quotes are removed from tabname and the result is stored back
                        ' into the shared field, so the change lasts beyond this call. For
                        ' example, Q1'Sales becomes Q1Sales before it is bracketed into the query.
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception

                    End Try
                    ' Clears the previous interval's query text, so a skipped build cannot reuse
                    ' it.
                    strSrc = Nothing : strRe = Nothing

                    ' A new DataSet per interval gives each grid its own table. Reusing one would
                    ' let Fill add this interval's rows to the same "Table" the previous grid
                    ' shows.
                    Ds = New DataSet
                    ' Each query is nine Select blocks joined by Union All. Block k is labelled 'C
                    ' {numi+1}.{k}' and keeps primary values from P_Re1 to P_Re2 and secondary
                    ' values in the k-th S_Re pair, both ends inclusive. Each block returns the
                    ' gReMinVal column, the row count, both field sums and the sum of their
                    ' row-by-row product, grouped by [gReMinVal]. For example, numi = 1 and k = 3
                    ' give label 'C 2.3' and the pair S_Re5 to S_Re6. The last block has no
                    ' trailing Union All, so nothing needs trimming here.
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        Dim Params() As System.Data.OleDb.OleDbParameter = Nothing

                        ' gReGroupBy = Nothing is also True for an empty string, so both cases
                        ' take the plain form. Otherwise gReGroupBy, with trailing commas trimmed,
                        ' is added to both the select list and the Group By. For example,
                        ' "Region,Branch," becomes "Region,Branch", which gives one row per
                        ' combination of gReMinVal, Region and Branch inside each cluster.
                        If gReGroupBy = Nothing Then
                            'Updated on 02-Apr-2022
                            strSrc = "Select 'C " & numi + 1 & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                            "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                         "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld " &
                                         "From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " &
                                         gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " " &
                                         "Group By [" & gReMinVal & "] Union All " &
                                         "Select 'C " & numi + 1 & ".2' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                           "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                         "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld " &
                                             "From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " &
                                             gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "] Union All " &
                                             "Select 'C " & numi + 1 & ".3' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "] Union All Select " &
                                             "'C " & numi + 1 & ".4' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]" & " Union All " &
                                             "Select 'C " & numi + 1 & ".5' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                              gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]" & " Union All " &
                                             "Select 'C " & numi + 1 & ".6' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]" & " Union All " &
                                             "Select 'C " & numi + 1 & ".7' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]" & " Union All " &
                                             "Select 'C " & numi + 1 & ".8' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]" & " Union All " &
                                             "Select 'C " & numi + 1 & ".9' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]"
                        Else

                            'Updated on 02-Apr-2022
                            strSrc = "Select 'C " & numi + 1 & ".1' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                            "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                         "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld " &
                                         "From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " &
                                         gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " " &
                                         "Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                         "Select 'C " & numi + 1 & ".2' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                           "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                         "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld " &
                                             "From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " &
                                             gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".3' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select " &
                                             "'C " & numi + 1 & ".4' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".5' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                              gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".6' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".7' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".8' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All " &
                                             "Select 'C " & numi + 1 & ".9' As C_Identifier," & gReMinVal & ", " & gReGroupBy.TrimEnd(","c) & ",Count (" & gReFirstFld & ") As Count_PS, " &
                                             "Sum (" & gReFirstFld & ") As Sum_Pri_Fld," &
                                            "Sum (" & gReSecFld & ") As Sum_Sec_Fld, " &
                                             "Sum (" & gReFirstFld & " * " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " &
                                             gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " "
                        End If

                        ' The command and adapter variables declared here stay Nothing, because
                        ' the query below creates its own cmd and da1.
                        Dim adp As System.Data.OleDb.OleDbCommand = Nothing
                        Dim adp1 As System.Data.OleDb.OleDbDataAdapter = Nothing
                        Dim cn1 As System.Data.OleDb.OleDbConnection
                        ' Uses the same GFName and demo-mode choice between the Excel workbook and
                        ' the .mdb file as the free-interval path. The choice is repeated for
                        ' every interval, so each interval opens and closes its own connection.
                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            If gREeCAATDemo = True Then
                                cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                            Else
                                If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or
                                        GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                                    cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                                Else
                                    cn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                            End If
                        End If
                        ' As before, Open is outside the Try, so a failed open skips the Finally
                        ' and ends the method with the error.
                        cn1.Open()
                        Try
                            Dim cmd As New System.Data.OleDb.OleDbCommand
                            cmd.Connection = cn1
                            cmd.CommandText = strSrc
                            Dim r1 As System.Data.OleDb.OleDbDataReader
                            r1 = cmd.ExecuteReader
                            ' Fill opens no connection of its own here, because cn1 is already
                            ' open, and it leaves cn1 open for the Finally to close.
                            Dim da1 As New System.Data.OleDb.OleDbDataAdapter(strSrc, cn1)
                            da1.Fill(Ds)
                            cmd.Cancel()
                        Finally
                            ' Closing after each interval means no connection stays open across
                            ' loop iterations.
                            cn1.Close()
                        End Try
                    End If
                    'Updated on 11-Apr-2022
                    'To get the sort order format

                    Try
                        ' The sort is set on the table's DefaultView, which is the view a grid
                        ' bound to a DataTable displays, so rows appear sorted without reordering
                        ' the table itself. Pattern_Result picks the direction and
                        ' Pattern_Result_Sort picks the column. Any other value of either leaves
                        ' the union's own order. A missing table or column throws, the error is
                        ' caught, and the result stays unsorted.
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                ' For example, "Ascending" with "Count" lists the cluster with the
                                ' fewest matching rows first.
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Product" Then
                                Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Asc"
                            End If
                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Desc"
                            ElseIf Pattern_Result_Sort = "Product" Then
                                Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Desc"
                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    ' numi 0 to 8 binds DataGridView1 to DataGridView9 and keeps the same table in
                    ' DT1 to DT9. A tenth interval (numi = 9) or any later one still runs its
                    ' query, but its result is bound nowhere, and this loop never fills
                    ' DataGridView10.
                    If numi = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf numi = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                    ElseIf numi = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf numi = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf numi = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf numi = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf numi = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf numi = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                    ElseIf numi = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf numi = 9 Then
                    End If
                Next
            ElseIf gCFClusterOptions = "Summary" Then


                'Updated on 02-Apr-2022
                AllSummary()

            End If
            ' Removes the page at index 10 when both statistics flags equal "False" in any letter
            ' case. The first step of this method already removed the page that was at index 10,
            ' so this targets whatever page has since moved to that index.
            Try
                If PatternStatistics = "False" And D_PatternStatistics = "False" Then
                    TabControl1.TabPages.RemoveAt(10)
                End If
            Catch ex As Exception

            End Try
            ' Uses the same highest-first removal as in the free-interval path. In Details mode
            ' the last page was also removed earlier, so high indexes may be past the end, and
            ' those errors are swallowed.
            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex As Exception

            End Try

            ' If fewer than nine intervals were run, the grids beyond the last one were not
            ' rebound, so their pages go only if those grids hold no rows.
            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception

            End Try
            ' The test uses the grid's rows, not DT4, so a grid that still shows rows from earlier
            ' keeps its page even though DT4 was reset at the top.
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)

                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex As Exception

            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try
            ' Removing index 0 last keeps the first interval's page available until every other
            ' page has been handled.
            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)
                End If
            Catch ex As Exception

            End Try
            ' UpDateMyStatus is called once the pages are pruned and before any column is styled.
            UpDateMyStatus()
            ' The same type-based styling is applied to each of the ten grids in turn. This
            ' includes grids whose pages were removed, because the grid objects still exist after
            ' their pages leave the tab control.
            For Each col As Object In DataGridView1.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                ' This assignment converts late-bound to DataGridViewColumn, which every grid
                ' column type derives from, so text box and checkbox columns both convert.
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                       "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ' Only numeric columns whose name contains "Count" skip N2. In Details
                        ' results, Count_PS therefore stays whole while the two sums and
                        ' Product_Pri_Sec_Fld show two decimals.
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' In Details mode this grid holds the second interval's clusters, C 2.1 to C 2.9. Its
            ' styling follows the same type rules as DataGridView1.
            For Each col As Object In DataGridView2.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the third interval's rows. As with every grid, a column whose
            ' ValueType is Nothing would throw at FullName.
            For Each col As Object In DataGridView3.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the fourth interval's rows. Numeric columns get tag "c", which
            ' follows the same convention as the other grids.
            For Each col As Object In DataGridView4.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the fifth interval's rows. Grouping columns taken from gReGroupBy
            ' are styled by their own value type, like any other column.
            For Each col As Object In DataGridView5.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the sixth interval's rows. Text columns such as C_Identifier are
            ' tagged "S" and left-aligned.
            For Each col As Object In DataGridView6.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the seventh interval's rows. Date-typed grouping columns, if any,
            ' get tag "D" and right alignment with no format string.
            For Each col As Object In DataGridView7.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the eighth interval's rows, styled the same way.
            For Each col As Object In DataGridView8.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' This grid holds the ninth and last interval that the Details loop binds.
            For Each col As Object In DataGridView9.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' DataGridView10 is never bound in this method, so any columns it has come from
            ' earlier use of the form.
            For Each col As Object In DataGridView10.Columns
                Dim s11 As String
                Dim colDGTxt1 As DataGridViewColumn
                colDGTxt1 = col
                s11 = colDGTxt1.ValueType.FullName
                Select Case s11
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte",
                               "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim ss11 As String = Nothing
                        ss11 = col.ToString
                        If ss11.Contains("Count") Then
                        Else
                            col.DefaultCellStyle.Format = "N2"
                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            ' All ten grids get the same cursor choice, whether or not their pages survived the
            ' pruning.
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
                DataGridView6.Cursor = Cursors.Default
                DataGridView7.Cursor = Cursors.Default
                DataGridView8.Cursor = Cursors.Default
                DataGridView9.Cursor = Cursors.Default
                DataGridView10.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
                DataGridView2.Cursor = Cursors.Hand
                DataGridView3.Cursor = Cursors.Hand
                DataGridView4.Cursor = Cursors.Hand
                DataGridView5.Cursor = Cursors.Hand
                DataGridView6.Cursor = Cursors.Hand
                DataGridView7.Cursor = Cursors.Hand
                DataGridView8.Cursor = Cursors.Hand
                DataGridView9.Cursor = Cursors.Hand
                DataGridView10.Cursor = Cursors.Hand
            End If
            ' Raises the form once all grids are filled, pruned and styled, just as the
            ' free-interval path does.
            Me.BringToFront()
        End If

    End Sub

End Class
