' Counts, for each selected text field of a table, how many values start with each letter a to z,
' and shows the counts in a grid with one row per letter and one column per field.
' CharacterStatistics first labels and tags rows 5 to 30. For each field it then builds one UNION
' ALL query with 26 letter branches plus a Blanks branch and runs it through FillDataset. It
' zeroes that field's column and copies each returned count into the row whose strata label
' matches. FillDataset opens a fresh OLE DB connection on every call, and AssignParameters
' attaches any parameters before the fill. The code reads shared state set elsewhere: the field
' list, the selected letter options, tabname, gReActualcond, the demo flag and the path s.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports SolroTix.MyDataGridViewResults
Imports SolroTix.MyWinCER
Imports WINCER_GRD.MyGrid

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the A-to-Z rows (rows 5 to 30) of the character grid, then fills one column per field
    ''' in gCFStatsFldsChar with the count of values starting with each letter. Any exception ends
    ''' the whole run with a message and leaves the columns filled so far in place.
    ''' </summary>
    Public Sub CharacterStatistics()
        ' Row setup sits inside the same Try as the queries, so a failure while adding or
        ' labelling rows also stops the field loop before any query runs.
        Try
            ' Holds the SQL for the current field; it is rebuilt in full on every pass of the
            ' field loop, so nothing carries over from one field to the next.
            Dim query As String = Nothing

            '-----------Adding Character row----------------
            For i = DataGridViewCharStat.Rows.Count - 1 To 4
                ' When the grid holds c rows with c at most 5, this runs 6 - c times and leaves
                ' six rows, indexes 0 to 5; for example c = 0 gives i = -1 to 4, six adds. With c
                ' above 5 the loop body does not run.
                DataGridViewCharStat.Rows.Add()
            Next
            ' Each Add comes before the writes for the next letter, so the index written (5 for a,
            ' up to 30 for z) already exists: after the padding loop the grid holds at least six
            ' rows, and each Add keeps the count ahead of the index.
            DataGridViewCharStat.Rows.Add()
            ' The visible label is written only for letters the user selected, but the Tag, the
            ' zero-fill and the count below are written for every letter. An unselected letter
            ' therefore keeps a row with an empty first cell that still holds its count.
            If gCFSelStatsOptionCharacter.Contains("Starting With a or A") Then
                ' The label text is for display only; the count loops below find rows by index, so
                ' rows 5 to 30 must stay in a to z order.
                DataGridViewCharStat.Rows(5).Cells(0).Value = "Starting With a or A ==>>"
            End If
            DataGridViewCharStat.Rows(5).Cells(0).Tag = "Strata 1 a OR A"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With b or B") Then
                DataGridViewCharStat.Rows(6).Cells(0).Value = "Starting With b or B ==>>"
            End If
            DataGridViewCharStat.Rows(6).Cells(0).Tag = "Strata 2 b OR B"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With c or C") Then
                DataGridViewCharStat.Rows(7).Cells(0).Value = "Starting With c or C ==>>"
            End If
            DataGridViewCharStat.Rows(7).Cells(0).Tag = "Strata 3 c OR C"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With d or D") Then
                DataGridViewCharStat.Rows(8).Cells(0).Value = "Starting With d or D ==>>"
            End If
            DataGridViewCharStat.Rows(8).Cells(0).Tag = "Strata 4 d or D"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With e or E") Then
                DataGridViewCharStat.Rows(9).Cells(0).Value = "Starting With e or E ==>>"
            End If
            DataGridViewCharStat.Rows(9).Cells(0).Tag = "Strata 5 e or E"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With f or F") Then
                DataGridViewCharStat.Rows(10).Cells(0).Value = "Starting With f or F ==>>"
            End If
            DataGridViewCharStat.Rows(10).Cells(0).Tag = "Strata 6 f or F"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With g or G") Then
                DataGridViewCharStat.Rows(11).Cells(0).Value = "Starting With g or G ==>>"
            End If
            DataGridViewCharStat.Rows(11).Cells(0).Tag = "Strata 7 g or G"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With h or H") Then
                DataGridViewCharStat.Rows(12).Cells(0).Value = "Starting With h or H ==>>"
            End If
            DataGridViewCharStat.Rows(12).Cells(0).Tag = "Strata 8 h or H"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With i or I") Then
                DataGridViewCharStat.Rows(13).Cells(0).Value = "Starting With i or I ==>>"
            End If
            DataGridViewCharStat.Rows(13).Cells(0).Tag = "Strata 9 i or I"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With j or J") Then
                DataGridViewCharStat.Rows(14).Cells(0).Value = "Starting With j or J ==>>"
            End If
            DataGridViewCharStat.Rows(14).Cells(0).Tag = "Strata 10 j or J"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With k or K") Then
                DataGridViewCharStat.Rows(15).Cells(0).Value = "Starting With k or K ==>>"
            End If
            DataGridViewCharStat.Rows(15).Cells(0).Tag = "Strata 11 k or K"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With l or L") Then
                DataGridViewCharStat.Rows(16).Cells(0).Value = "Starting With l or L ==>>"
            End If
            DataGridViewCharStat.Rows(16).Cells(0).Tag = "Strata 12 l or L"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With m or M") Then
                DataGridViewCharStat.Rows(17).Cells(0).Value = "Starting With m or M ==>>"
            End If
            DataGridViewCharStat.Rows(17).Cells(0).Tag = "Strata 13 m or M"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With n or N") Then
                DataGridViewCharStat.Rows(18).Cells(0).Value = "Starting With n or N ==>>"
            End If
            DataGridViewCharStat.Rows(18).Cells(0).Tag = "Strata 14 n or N"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With o or O") Then
                DataGridViewCharStat.Rows(19).Cells(0).Value = "Starting With o or O ==>>"
            End If
            DataGridViewCharStat.Rows(19).Cells(0).Tag = "Strata 15 o or O"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With p or P") Then
                DataGridViewCharStat.Rows(20).Cells(0).Value = "Starting With p or P ==>>"
            End If
            DataGridViewCharStat.Rows(20).Cells(0).Tag = "Strata 16 p or P"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With q or Q") Then
                DataGridViewCharStat.Rows(21).Cells(0).Value = "Starting With q or Q ==>>"
            End If
            DataGridViewCharStat.Rows(21).Cells(0).Tag = "Strata 17 q or Q"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With r or R") Then
                DataGridViewCharStat.Rows(22).Cells(0).Value = "Starting With r or R ==>>"
            End If
            DataGridViewCharStat.Rows(22).Cells(0).Tag = "Strata 18 r or R"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With s or S") Then
                DataGridViewCharStat.Rows(23).Cells(0).Value = "Starting With s or S ==>>"
            End If
            DataGridViewCharStat.Rows(23).Cells(0).Tag = "Strata 19 s or S"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With t or T") Then
                DataGridViewCharStat.Rows(24).Cells(0).Value = "Starting With t or T ==>>"
            End If
            DataGridViewCharStat.Rows(24).Cells(0).Tag = "Strata 20 t or T"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With u or U") Then
                DataGridViewCharStat.Rows(25).Cells(0).Value = "Starting With u or U ==>>"
            End If
            DataGridViewCharStat.Rows(25).Cells(0).Tag = "Strata 21 u or U"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With v or V") Then
                DataGridViewCharStat.Rows(26).Cells(0).Value = "Starting With v or V ==>>"
            End If
            DataGridViewCharStat.Rows(26).Cells(0).Tag = "Strata 22 v or V"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With w or W") Then
                DataGridViewCharStat.Rows(27).Cells(0).Value = "Starting With w or W ==>>"
            End If
            DataGridViewCharStat.Rows(27).Cells(0).Tag = "Strata 23 w or W"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With x or X") Then
                DataGridViewCharStat.Rows(28).Cells(0).Value = "Starting With x or X ==>>"
            End If
            DataGridViewCharStat.Rows(28).Cells(0).Tag = "Strata 24 x or X"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With y or Y") Then
                DataGridViewCharStat.Rows(29).Cells(0).Value = "Starting With y or Y ==>>"
            End If
            DataGridViewCharStat.Rows(29).Cells(0).Tag = "Strata 25 y or Y"
            DataGridViewCharStat.Rows.Add()
            If gCFSelStatsOptionCharacter.Contains("Starting With z or Z") Then
                DataGridViewCharStat.Rows(30).Cells(0).Value = "Starting With z or Z ==>>"
            End If
            DataGridViewCharStat.Rows(30).Cells(0).Tag = "Strata 26 z or Z"

            '--------------Now we will fill data character wise----------------------
            For i = 0 To gCFStatsFldsChar.Count - 1
                ' gReFirstFld is shared state rather than a local, so after the loop it still
                ' holds the last field processed. The brackets let the SQL use field names with
                ' spaces; for example, Customer Name becomes [Customer Name].
                gReFirstFld = "[" & gCFStatsFldsChar(i).ToString & "]"
                Dim gReFld As String = gReFirstFld
                ' The brackets are stripped only to build the count alias: [Customer Name] becomes
                ' Customer Name, and the column is named [COUNT_Customer Name]. TrimStart and
                ' TrimEnd remove only a leading [ and a trailing ].
                gReFld = gReFld.TrimStart("[")
                gReFld = gReFld.TrimEnd("]")

                ' Each branch tags its matching rows with a fixed strata label, and GROUP BY
                ' counts them. A letter with no matching values returns no row at all. The sort
                ' key is two characters from position 8. "Strata 1 a OR A" gives "1 ", Val 1.
                ' "Strata 26 z OR Z" gives "26", Val 26. "Blanks" gives "", Val 0, so Blanks sorts
                ' first. The order does not affect the grid, which matches rows by label.
                ' gReActualcond is lowercased, its "where" becomes " and ", the whole text is
                ' uppercased, and it is appended after the IS NULL test of the Blanks branch and,
                ' by the Replace below, after the letter test of every other branch.
                ' For example, "where [Amt] > 0" becomes " AND  [AMT] > 0".
                query = "SELECT t.Range1, COUNT(*) AS [COUNT_" & gReFld & "] from ( " &
                        "select " & gReFirstFld & ", 'Strata 1 a OR A' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='a' OR LEFT(" & gReFirstFld & ",1)='A') " &
                        " union all select " & gReFirstFld & ", 'Strata 2 b OR B' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='b' OR LEFT(" & gReFirstFld & ",1)='B') " &
                        " union all select " & gReFirstFld & ", 'Strata 3 c OR C' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='c' OR LEFT(" & gReFirstFld & ",1)='C') " &
                        " union all select " & gReFirstFld & ", 'Strata 4 d OR D' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='d' OR LEFT(" & gReFirstFld & ",1)='D') " &
                        " union all select " & gReFirstFld & ", 'Strata 5 e OR E' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='e' OR LEFT(" & gReFirstFld & ",1)='E') " &
                        " union all select " & gReFirstFld & ", 'Strata 6 f OR F' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='f' OR LEFT(" & gReFirstFld & ",1)='F') " &
                        " union all select " & gReFirstFld & ", 'Strata 7 g OR G' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='g' OR LEFT(" & gReFirstFld & ",1)='G') " &
                        " union all select " & gReFirstFld & ", 'Strata 8 h OR H' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='h' OR LEFT(" & gReFirstFld & ",1)='H') " &
                        " union all select " & gReFirstFld & ", 'Strata 9 i OR I' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='i' OR LEFT(" & gReFirstFld & ",1)='I') " &
                        " union all select " & gReFirstFld & ", 'Strata 10 j OR J' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='j' OR LEFT(" & gReFirstFld & ",1)='J') " &
                        " union all select " & gReFirstFld & ", 'Strata 11 k OR K' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='k' OR LEFT(" & gReFirstFld & ",1)='K') " &
                        " union all select " & gReFirstFld & ", 'Strata 12 l OR L' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='l' OR LEFT(" & gReFirstFld & ",1)='L') " &
                        " union all select " & gReFirstFld & ", 'Strata 13 m OR M' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='m' OR LEFT(" & gReFirstFld & ",1)='M') " &
                        " union all select " & gReFirstFld & ", 'Strata 14 n OR N' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='n' OR LEFT(" & gReFirstFld & ",1)='N') " &
                        " union all select " & gReFirstFld & ", 'Strata 15 o OR O' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='o' OR LEFT(" & gReFirstFld & ",1)='O') " &
                        " union all select " & gReFirstFld & ", 'Strata 16 p OR P' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='p' OR LEFT(" & gReFirstFld & ",1)='P') " &
                        " union all select " & gReFirstFld & ", 'Strata 17 q OR Q' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='q' OR LEFT(" & gReFirstFld & ",1)='Q') " &
                        " union all select " & gReFirstFld & ", 'Strata 18 r OR R' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='r' OR LEFT(" & gReFirstFld & ",1)='R') " &
                        " union all select " & gReFirstFld & ", 'Strata 19 s OR S' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='s' OR LEFT(" & gReFirstFld & ",1)='S') " &
                        " union all select " & gReFirstFld & ", 'Strata 20 t OR T' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='t' OR LEFT(" & gReFirstFld & ",1)='T') " &
                        " union all select " & gReFirstFld & ", 'Strata 21 u OR U' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='u' OR LEFT(" & gReFirstFld & ",1)='U') " &
                        " union all select " & gReFirstFld & ", 'Strata 22 v OR V' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='v' OR LEFT(" & gReFirstFld & ",1)='V') " &
                        " union all select " & gReFirstFld & ", 'Strata 23 w OR W' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='w' OR LEFT(" & gReFirstFld & ",1)='W') " &
                        " union all select " & gReFirstFld & ", 'Strata 24 x OR X' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='x' OR LEFT(" & gReFirstFld & ",1)='X') " &
                        " union all select " & gReFirstFld & ", 'Strata 25 y OR Y' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='y' OR LEFT(" & gReFirstFld & ",1)='Y') " &
                        " union all select " & gReFirstFld & ", 'Strata 26 z OR Z' AS Range1 from [" & tabname & "] where (LEFT(" & gReFirstFld & ",1)='z' OR LEFT(" & gReFirstFld & ",1)='Z') " &
                        " Union all select " & gReFirstFld & ", 'Blanks' AS Range1 from [" & tabname & "] where " & gReFirstFld & " is null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, vbTextCompare)) & ") t GROUP BY t.Range1 order by val(mid(t.range1,8,2))"

                ' The search text needs two spaces, because each letter branch ends with ') ' and
                ' the next begins with ' union all'. With vbTextCompare it also matches the '
                ' Union all' before the Blanks branch, so the z branch gets the condition as well.
                ' The Blanks branch has no union after it and already carries the condition
                ' inline.
                query = Replace(query, ")  union all ", ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, vbTextCompare)) & "  union all ", , , vbTextCompare)

                ' FillDataset passes on an OleDbException raised by the query. The outer Catch
                ' reports it, and the remaining fields are not processed.
                Dim ds As New DataSet
                ' No parameters are passed, so the whole query runs as plain text; the result is
                ' read from ds.Tables(0), with Range1 in column 0 and the count in column 1.
                ds = FillDataset(query, CommandType.Text, Nothing)

                ' Zero-filling first is what gives a letter absent from the result a 0; without it
                ' the cell would keep whatever an earlier run left there. Field i goes in column i
                ' + 1 because column 0 holds the labels, so the grid needs at least
                ' gCFStatsFldsChar.Count + 1 columns.
                For f = 5 To 30
                    DataGridViewCharStat.Rows(f).Cells(i + 1).Value = "0"
                Next

                ' The Blanks row is part of the result, but it matches none of the branches below,
                ' so its count is read and never shown. Under Option Compare Text these = tests
                ' ignore case, so a label still matches if its letters differ in case from the
                ' text in the query.
                For k = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(k).Item(0).ToString = "Strata 1 a OR A" Then
                        ' The raw count replaces the string "0" written above; for example, 12
                        ' values starting with a or A put 12 in row 5 of this field's column.
                        DataGridViewCharStat.Rows(5).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 2 b OR B" Then
                        DataGridViewCharStat.Rows(6).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 3 c OR C" Then
                        DataGridViewCharStat.Rows(7).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 4 d OR D" Then
                        DataGridViewCharStat.Rows(8).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 5 e OR E" Then
                        DataGridViewCharStat.Rows(9).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 6 f OR F" Then
                        DataGridViewCharStat.Rows(10).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 7 g OR G" Then
                        DataGridViewCharStat.Rows(11).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 8 h OR H" Then
                        DataGridViewCharStat.Rows(12).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 9 i OR I" Then
                        DataGridViewCharStat.Rows(13).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 10 j OR J" Then
                        DataGridViewCharStat.Rows(14).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 11 k OR K" Then
                        DataGridViewCharStat.Rows(15).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 12 l OR L" Then
                        DataGridViewCharStat.Rows(16).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 13 m OR M" Then
                        DataGridViewCharStat.Rows(17).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 14 n OR N" Then
                        DataGridViewCharStat.Rows(18).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 15 o OR O" Then
                        DataGridViewCharStat.Rows(19).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 16 p OR P" Then
                        DataGridViewCharStat.Rows(20).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 17 q OR Q" Then
                        DataGridViewCharStat.Rows(21).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 18 r OR R" Then
                        DataGridViewCharStat.Rows(22).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 19 s OR S" Then
                        DataGridViewCharStat.Rows(23).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 20 t OR T" Then
                        DataGridViewCharStat.Rows(24).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 21 u OR U" Then
                        DataGridViewCharStat.Rows(25).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 22 v OR V" Then
                        DataGridViewCharStat.Rows(26).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 23 w OR W" Then
                        DataGridViewCharStat.Rows(27).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 24 x OR X" Then
                        DataGridViewCharStat.Rows(28).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 25 y OR Y" Then
                        DataGridViewCharStat.Rows(29).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    ElseIf ds.Tables(0).Rows(k).Item(0).ToString = "Strata 26 z OR Z" Then
                        DataGridViewCharStat.Rows(30).Cells(i + 1).Value = ds.Tables(0).Rows(k).Item(1)
                    End If
                Next
            Next
        Catch ex As Exception
            ' Only the message text is shown and ex is not rethrown, so the caller gets a normal
            ' return whether or not every column was filled.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs cmd against the demo Access database when gREeCAATDemo is True, and otherwise against
    ''' the workbook at path s. An OleDbException, like other exceptions from the Try, propagates
    ''' after Finally has disposed the objects.
    ''' </summary>
    Public Function FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, ByVal Optional parameters As OleDb.OleDbParameter() = Nothing) As DataSet
        ' Declared without New; one of the two branches below always assigns it, so it is set
        ' before Open is called.
        Dim connection As OleDbConnection
        ' command and adapter start as Nothing so the Finally block can tell which of them were
        ' created before a failure.
        Dim command As OleDbCommand = Nothing
        Dim adapter As OleDbDataAdapter = Nothing
        ' Created before the connection opens; a successful Fill adds its result table here, and
        ' the caller reads the first table.
        Dim ds As New DataSet
        ' When the demo flag is False, the workbook connection uses HDR=YES, so the first row of
        ' each sheet supplies the column names that the bracketed field names in the SQL refer to.
        If gREeCAATDemo = True Then
            connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ' The path comes from the shared variable s and goes into the connection string as is,
            ' so it must be set before any statistics run outside demo mode.
            connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        ' Open sits outside the main Try, so a failure to open propagates to the caller; the
        ' connection is disposed first.
        Try
            connection.Open()
        Catch
            connection.Dispose()
            Throw
        End Try

        Try
            command = New OleDbCommand(cmd, connection)
            command.CommandType = cmdType
            ' CommandTimeout is in seconds, so this gives the query five minutes instead of the
            ' 30-second default.
            command.CommandTimeout = 300
            ' Parameters must be attached before the adapter executes the command; with Nothing,
            ' as CharacterStatistics passes, nothing is added.
            AssignParameters(command, parameters)
            adapter = New OleDbDataAdapter(command)
            ' Fill finds the connection already open, so it neither opens nor closes it. It adds
            ' one table per result set, so a single SELECT gives ds.Tables(0).
            adapter.Fill(ds)
            ' Cancel runs only after Fill has already read every row, so it does not cut the
            ' result short.
            command.Cancel()
            ' Close here is followed by Dispose in Finally; closing a connection that is already
            ' closed is allowed and does nothing.
            connection.Close()
        Catch ex As Data.OleDb.OleDbException
            ' Only OleDbException gets this explicit Close; any other exception goes straight to
            ' Finally, where Dispose closes the connection. A bare Throw keeps the original stack
            ' trace.
            connection.Close()
            Throw
        Finally
            ' Runs on success and failure alike, and each object is disposed only if it was
            ' created. If the OleDbCommand constructor fails, command and adapter are still
            ' Nothing and are skipped.
            If Not connection Is Nothing Then connection.Dispose()
            If Not command Is Nothing Then command.Dispose()
            If Not adapter Is Nothing Then adapter.Dispose()
        End Try
        ' Reached only when Fill succeeded, since every failure path above rethrows.
        Return ds
    End Function

    ''' <summary>
    ''' Parameters are appended in array order. OLE DB matches them to ? placeholders by position,
    ''' not by name, so the array order must follow the placeholder order in the command text.
    ''' </summary>
    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDb.OleDbParameter())
        ' A Nothing array means no parameters; an empty array also adds none, because the loop
        ' body never runs.
        If cmdParameters Is Nothing Then Return
        For Each p As OleDb.OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub
End Class
