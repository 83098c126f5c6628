' Adds a relative-size analysis to a query result. For each row it looks up the next value of a
' measure field within the same group, then derives a difference and a ratio from that neighbour.
' RSF_Result loads the base rows with FillDataset and opens a separate OLE DB connection, either
' to a fixed Access database or to the workbook at path s. It then runs one small query per row,
' built through SecondValueCommand. The mode in gReMinVal decides whether the neighbour is the
' largest value below the row's value or the smallest above it, and how the two derived columns
' are computed. Results land in the shared dataset cDs; failure is signalled by ValidateQry being
' 0, with cDs replaced by an empty DataSet.
Option Compare Text
Imports System.Data.OleDb
Imports System.Deployment.Application
Imports DevComponents.DotNetBar.Controls
Imports System.Linq
Imports System.Management
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32.TaskScheduler
Imports SolroTix.modUtil
Imports ScreenRecorderLib
Imports System.Security.Principal
Imports SolroTix.GlobalClass1
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Text.RegularExpressions
Imports System.Linq.Dynamic
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Data.Common
Imports SolroTix.gLOcationLatLong
Imports System.Drawing.Imaging
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.ComTypes
Imports SolroTix.GridExcelExport
Imports DevComponents.DotNetBar
Imports System.Data.Odbc
Imports Microsoft.Office.Interop.Excel.XlFileFormat
Imports Microsoft.Office.Interop.Excel.XlSaveConflictResolution

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Works only through shared state. It reads QryString, gReMinVal, gReGroupBy, gReFirstFld,
    ''' gReSecFld, tabname, s, gREeCAATDemo and the field-type lists gCFStr, gCFNum and gCFDate, and
    ''' it writes cDs and ValidateQry. Callers read the outcome from cDs.Tables(0) afterwards. Each
    ''' base row must carry the grouping value at ordinal 0 and the measure value at ordinal 2. The
    ''' three added columns take ordinals 3, 4 and 5, which is where every later read and write
    ''' points.
    ''' </summary>
    Public Shared Sub RSF_Result()
        ' Option Compare Text makes this match case-insensitive, so "high" or "HIGH" also select
        ' this branch. A value that is neither High nor Low leaves cDs and ValidateQry untouched,
        ' and the method does nothing.
        If gReMinVal = "High" Then

                Try
                    cDs = FillDataset(QryString, CommandType.Text, Nothing)
                    ' ValidateQry is checked straight after the load. A value of 0 ends the
                    ' progress bar and returns with cDs as FillDataset left it, before any column
                    ' is added or any connection is opened.
                    If ValidateQry = 0 Then
                        EndProgressBar()
                        Exit Sub
                    End If
                    ' Without a grouping column the three new columns are simply appended. The
                    ' ordinals 3 to 5 used below therefore only line up when the base query
                    ' returns exactly three columns; the grouped branch pins them with SetOrdinal
                    ' instead.
                    If gReGroupBy = Nothing Then

                        Dim cmd2 As OleDbCommand = Nothing
                        Dim dr2 As OleDbDataReader
                        Dim cn As System.Data.OleDb.OleDbConnection
                        ' The demo flag switches the lookup source to a fixed Access database
                        ' path. Otherwise the ACE provider opens the workbook at s as a data
                        ' source, with HDR=YES so the first sheet row supplies the column names
                        ' that the bracketed field names refer to.
                        If gREeCAATDemo = True Then
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        ' The connection is opened outside the inner Try, so an open failure skips
                        ' the Finally and lands in the outer Catch, which clears cDs. Once the
                        ' connection is open, the Finally below closes it on every path.
                        cn.Open()
                        Try
                            ' New Decimal columns start as DBNull in every row. Ordinal 3 keeps
                            ' that value whenever no neighbour exists in the group or the lookup
                            ' throws.
                            cDs.Tables(0).Columns.Add("2ndMax_" & gReSecFld & "", GetType(Decimal))
                            cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal))
                            cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal))
                            Dim i As Integer

                            ' The field-type lists decide how the group key is bound: text and
                            ' date keys go in as strings, numeric keys keep their own type. A key
                            ' field found in none of the three lists skips the lookup entirely, so
                            ' ordinal 3 stays empty for every row.
                            If gCFStr.Contains(gReFirstFld) = True Then

                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    ' A null group key cannot be matched with =, so the query
                                    ' tests IS NULL instead and carries only one placeholder.
                                    ' SecondValueCommand adds the key parameter only for non-null
                                    ' keys, which keeps the placeholder count and the parameter
                                    ' count equal.
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        ' OLE DB placeholders are positional, so the first ? is
                                        ' the row's own measure value and the second, when
                                        ' present, is the group key. Taking MAX below the row's
                                        ' value gives the nearest lower value in the same group.
                                        ' With values 500, 300 and 100, the row holding 500 gets
                                        ' 300 and the row holding 100 gets nothing.
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If

                                    ' Any error in one row's lookup is swallowed and the loop
                                    ' moves on. That row keeps DBNull at ordinal 3 and is treated
                                    ' below as having no neighbour.
                                    Try
                                        ' Ordinal 2 supplies the comparison bound and ordinal 0
                                        ' the key; True sends the key through CStr to match a text
                                        ' column.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        ' Column 0 of the reader is the group field and column 1
                                        ' the MAX result. Grouping by the single filtered field
                                        ' yields at most one row, so at most one write happens
                                        ' here. When no value qualifies the query returns no
                                        ' group, and the cell stays DBNull.
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next

                            ElseIf gCFNum.Contains(gReFirstFld) = True Then
                                ' Numeric keys are bound with their original type (False below),
                                ' so the match on the key field compares numbers rather than text.
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If

                                    Try
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), False)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        ' For dates, both sides of the key test pass through the
                                        ' Format function with a month/day/year pattern, so rows
                                        ' on the same calendar day match even when their time
                                        ' parts differ. The key arrives as a string because True
                                        ' is passed below.
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and format([" & gReFirstFld & "],'mm/dd/yyyy') =format(?,'mm/dd/yyyy') group by [" & gReFirstFld & "]"
                                    End If

                                    Try
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            End If




                            ' Derives the result columns from each row's value v at ordinal 2 and
                            ' neighbour n at ordinal 3: variance is v - n and size factor is v /
                            ' n. With v = 500 and n = 100, the variance is 400 and the factor is
                            ' 5.
                            For i = 0 To cDs.Tables(0).Rows.Count - 1
                                Try
                                    If cDs.Tables(0).Rows(i)(3) Is DBNull.Value Then
                                        ' With no neighbour the variance is just the row's own
                                        ' value and the factor stays DBNull. The late-bound
                                        ' subtraction raises for a value that cannot be
                                        ' subtracted, and the Catch then leaves that row's derived
                                        ' cells empty.
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - 0
                                    Else
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - cDs.Tables(0).Rows(i)(3)
                                        ' The variance is stored before the ratio is tried. A
                                        ' neighbour of 0 makes either the division or the CDec
                                        ' conversion throw; the Catch then leaves the factor empty
                                        ' while the variance stays set.
                                        cDs.Tables(0).Rows(i)(5) = CDec(cDs.Tables(0).Rows(i)(2) / cDs.Tables(0).Rows(i)(3))
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Finally
                            ' Closing here covers both normal completion and any exception
                            ' escaping the inner work; the outer Catch still receives that
                            ' exception afterwards.
                            cn.Close()
                        End Try
                    Else

                        Dim cmd2 As OleDbCommand = Nothing
                        Dim dr2 As OleDbDataReader
                        Dim cn As System.Data.OleDb.OleDbConnection
                        If gREeCAATDemo = True Then
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        cn.Open()
                        Try
                            ' With a grouping column the base query may return extra columns. Each
                            ' added column is therefore moved with SetOrdinal to position 3, 4 or
                            ' 5, shifting any columns already there to the right, while ordinals 0
                            ' and 2 are still read as key and measure.
                            cDs.Tables(0).Columns.Add("2ndMax_" & gReSecFld & "", GetType(Decimal)).SetOrdinal(3)
                            cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal)).SetOrdinal(4)
                            cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal)).SetOrdinal(5)
                            Dim i As Integer

                            ' Uses the same key-type dispatch as the ungrouped branch; only the
                            ' column layout differs. The lookup query still filters and groups on
                            ' gReFirstFld, not on gReGroupBy.
                            If gCFStr.Contains(gReFirstFld) = True Then

                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If

                                    Try
                                        ' The key's type decides the asText flag: text and date
                                        ' keys pass True here, numeric keys pass False in the next
                                        ' branch.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next

                            ElseIf gCFNum.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        ' False keeps the key's runtime type, so AddWithValue
                                        ' infers a numeric OLE DB type for the comparison with the
                                        ' key field.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), False)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        ' The same calendar-day match as in the ungrouped date
                                        ' branch: Format reduces both the stored date and the
                                        ' bound key string to month/day/year before comparing.
                                        Sqr = "SELECT [" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [2ndMax_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]<? and format([" & gReFirstFld & "],'mm/dd/yyyy') =format(?,'mm/dd/yyyy') group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            End If




                            ' The derivation is identical to the ungrouped branch, so the same
                            ' numbers apply: a value of 500 against a neighbour of 100 gives a
                            ' variance of 400 and a factor of 5.
                            For i = 0 To cDs.Tables(0).Rows.Count - 1
                                Try
                                    If cDs.Tables(0).Rows(i)(3) Is DBNull.Value Then
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - 0
                                    Else
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - cDs.Tables(0).Rows(i)(3)
                                        cDs.Tables(0).Rows(i)(5) = CDec(cDs.Tables(0).Rows(i)(2) / cDs.Tables(0).Rows(i)(3))
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Finally
                            ' Closes the lookup connection on every path out of the grouped work,
                            ' whether it completed or threw.
                            cn.Close()
                        End Try

                    End If

                Catch ex As Exception
                    ' Any failure outside the per-row Try blocks resets cDs to an empty DataSet
                    ' and sets ValidateQry to 0. Examples are a connection that will not open, or
                    ' an added column name that already exists in the table. Unlike the early exit
                    ' above, this path does not call EndProgressBar.
                    ValidateQry = 0
                    cDs = New DataSet
                End Try

        ElseIf gReMinVal = "Low" Then


                ' Mirrors the High branch with the search direction reversed: the neighbour is the
                ' smallest value above the row's own value, and the derived columns put that
                ' neighbour first.
                Try
                    cDs = FillDataset(QryString, CommandType.Text, Nothing)
                    If ValidateQry = 0 Then
                        EndProgressBar()
                        Exit Sub
                    End If
                    If gReGroupBy = Nothing Then

                        Dim cmd2 As OleDbCommand = Nothing
                        Dim dr2 As OleDbDataReader
                        Dim cn As System.Data.OleDb.OleDbConnection
                        If gREeCAATDemo = True Then
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        cn.Open()
                        Try
                            ' The value is always stored by ordinal, so this header only labels
                            ' the result. The query alias is never read by name, because the
                            ' reader takes column 1 by position.
                            cDs.Tables(0).Columns.Add("2ndMin_" & gReSecFld & "", GetType(Decimal))
                            cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal))
                            cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal))
                            Dim i As Integer

                            If gCFStr.Contains(gReFirstFld) = True Then

                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        ' MIN over values greater than the row's value gives the
                                        ' nearest higher value in the group. With values 20, 50
                                        ' and 80, the row holding 20 gets 50 and the row holding
                                        ' 80 gets nothing.
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If

                                    Try

                                        ' The bound is the row's own value at ordinal 2, now used
                                        ' as a lower limit. The text key is bound through CStr as
                                        ' in the High branch.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next

                            ElseIf gCFNum.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        ' Numeric keys keep their own type; a null key again falls
                                        ' back to the one-placeholder IS NULL form built just
                                        ' above.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), False)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        ' Date keys are matched by calendar day through Format,
                                        ' exactly as in the High branch; only the comparison on
                                        ' the measure field is reversed.
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and format([" & gReFirstFld & "],'mm/dd/yyyy') =format(?,'mm/dd/yyyy') group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            End If


                            ' The Low formulas put the neighbour first: variance is n - v and
                            ' factor is n / v, both positive whenever a neighbour exists. With v =
                            ' 20 and n = 80, the variance is 60 and the factor is 4.
                            For i = 0 To cDs.Tables(0).Rows.Count - 1
                                Try
                                    If cDs.Tables(0).Rows(i)(3) Is DBNull.Value Then
                                        ' With no neighbour, the variance falls back to the row's
                                        ' own value, as in the High branch, and the factor stays
                                        ' DBNull.
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - 0
                                    Else
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(3) - cDs.Tables(0).Rows(i)(2)
                                        ' Here the row's own value is the divisor, so a value of 0
                                        ' makes the ratio throw. The Catch keeps the variance
                                        ' already written and leaves the factor empty.
                                        cDs.Tables(0).Rows(i)(5) = CDec(cDs.Tables(0).Rows(i)(3) / cDs.Tables(0).Rows(i)(2))
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Finally
                            ' The Finally releases the connection before control reaches the outer
                            ' Catch or the end of the method.
                            cn.Close()
                        End Try
                    Else

                        Dim cmd2 As OleDbCommand = Nothing
                        Dim dr2 As OleDbDataReader
                        Dim cn As System.Data.OleDb.OleDbConnection
                        If gREeCAATDemo = True Then
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If

                        cn.Open()
                        Try
                            ' SetOrdinal places the neighbour, variance and factor at 3, 4 and 5
                            ' regardless of how many columns the grouped base query returned.
                            cDs.Tables(0).Columns.Add("2ndMIN_" & gReSecFld & "", GetType(Decimal)).SetOrdinal(3)
                            cDs.Tables(0).Columns.Add("Relative Variance", GetType(Decimal)).SetOrdinal(4)
                            cDs.Tables(0).Columns.Add("Relative Size Factor", GetType(Decimal)).SetOrdinal(5)
                            Dim i As Integer

                            ' Same dispatch on the key field's type as every other branch; a key
                            ' field in no list leaves the neighbour empty for all rows.
                            If gCFStr.Contains(gReFirstFld) = True Then

                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If

                                    Try

                                        ' Text keys use True, so CStr turns the key into the
                                        ' string compared against the key field.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next

                            ElseIf gCFNum.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] =? group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        ' Numeric keys pass False and keep their runtime type for
                                        ' the comparison.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), False)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                For i = 0 To cDs.Tables(0).Rows.Count - 1
                                    Dim Sqr As String = Nothing
                                    If cDs.Tables(0).Rows(i)(0) Is DBNull.Value Then
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and [" & gReFirstFld & "] is null group by [" & gReFirstFld & "]"
                                    Else
                                        Sqr = "SELECT [" & gReFirstFld & "],MIN ([" & gReSecFld & "]) as [2ndMIN_" & gReSecFld & "] FROM [" & tabname & "] where [" & gReSecFld & "]>? and format([" & gReFirstFld & "],'mm/dd/yyyy') =format(?,'mm/dd/yyyy') group by [" & gReFirstFld & "]"
                                    End If
                                    Try
                                        ' Date keys pass True, and the string form of the key is
                                        ' what Format on the database side receives.
                                        cmd2 = SecondValueCommand(Sqr, cn, cDs.Tables(0).Rows(i)(2), cDs.Tables(0).Rows(i)(0), True)
                                        dr2 = cmd2.ExecuteReader
                                        While dr2.Read
                                            cDs.Tables(0).Rows(i)(3) = dr2(1)
                                        End While
                                        dr2.Close()
                                        cmd2.Cancel()
                                    Catch ex As Exception

                                    End Try
                                Next
                            End If


                            ' Uses the same reversed formulas as the ungrouped Low branch: 80
                            ' against 20 gives a variance of 60 and a factor of 4.
                            For i = 0 To cDs.Tables(0).Rows.Count - 1
                                Try
                                    If cDs.Tables(0).Rows(i)(3) Is DBNull.Value Then
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) - 0
                                    Else
                                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(3) - cDs.Tables(0).Rows(i)(2)
                                        cDs.Tables(0).Rows(i)(5) = CDec(cDs.Tables(0).Rows(i)(3) / cDs.Tables(0).Rows(i)(2))
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Finally
                            ' Closes the connection for the grouped Low path on every way out of
                            ' the inner Try.
                            cn.Close()
                        End Try

                    End If

                Catch ex As Exception
                ' Signals failure the same way as the High branch: an empty DataSet in cDs and 0
                ' in ValidateQry, with no call to EndProgressBar.
                ValidateQry = 0
                cDs = New DataSet
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Builds an OleDbCommand on the caller's open connection, with positional parameters matching
    ''' the ? placeholders in sql. The bound always goes first; the key goes second only when it is
    ''' not DBNull, so callers must use the one-placeholder IS NULL form for null keys. With asText,
    ''' the key is converted by CStr; otherwise it keeps its runtime type and AddWithValue infers
    ''' the OLE DB type. The OLE DB provider matches parameters by order, so the name "?" carries no
    ''' meaning.
    ''' </summary>
    Private Shared Function SecondValueCommand(sql As String, cn As OleDbConnection, bound As Object, key As Object, asText As Boolean) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("?", bound)
        ' A DBNull key adds no parameter at all, matching the null-key queries, which contain a
        ' single placeholder.
        If key IsNot DBNull.Value Then
            If asText Then
                cmd.Parameters.AddWithValue("?", CStr(key))
            Else
                cmd.Parameters.AddWithValue("?", key)
            End If
        End If
        ' The caller executes the returned command and reads its result; nothing here opens or
        ' closes the connection.
        Return cmd
    End Function

End Class
