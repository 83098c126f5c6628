' Builds a SQL filter from the key values listed in DataGridView1 or DataGridView2, queries the
' chosen display columns of table tabname with that filter plus the analysis condition in
' gReActualcond, and rebinds the same grid to the result. Each grid's key condition is built once
' from its current rows and cached in Org_Cond1 or Org_Cond2. While a cache is set, the rows are
' not read again and only the query is rerun. With one key field (gReMinVal1 is Nothing) each row
' adds a test on gReFirstFld; with two, each row joins a gReFirstFld test to a gReMinVal1 test,
' and the lists gCFDate, gCFNum and gCFStr choose how each side is written. SqlNumber_32 writes
' number or quoted-text literals, and both grid methods share the form-wide fields CelValue,
' CelValue1, QryStr and cDs.
Option Compare Text
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.Strings
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TaskBar
Imports Wincer_PF.GPF
Imports SolroTix.GlobalVariable1
Imports SolroTix.ExtensionMethods
Imports System.Drawing.Printing
Imports System.Configuration.ConfigurationManager
Imports System.Linq

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quotes a text value (a text analysis field's key). Otherwise checks that the value is a finite
    ''' number in invariant culture, then returns the trimmed text unchanged so it can go straight
    ''' into the SQL. Nothing, blanks, NaN or infinity raise
    ''' FormatException, which ends the current condition build in the caller's Catch.
    ''' </summary>
    Private Shared Function SqlNumber_32(ByVal value As Object) As String
        ' String values get no number check, so a cell holding the text 12 is written as '12'
        ' rather than 12, and a quote inside is doubled, so ab'c becomes 'ab''c'.
        If TypeOf value Is String Then Return "'" & Replace(CStr(value), "'", "''") & "'"
        ' The invariant culture keeps "." as the decimal point, so the Double 2.5 becomes "2.5",
        ' which passes the parse below and is returned as is.
        Dim text As String = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture).Trim()
        Dim number As Double
        ' The NaN and infinity tests are needed because TryParse with NumberStyles.Float accepts
        ' the invariant symbols "NaN" and "Infinity", which are not SQL numbers.
        If Not Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, number) OrElse Double.IsNaN(number) OrElse Double.IsInfinity(number) Then
            Throw New FormatException()
        End If
        Return text
    End Function

    ''' <summary>
    ''' Fills DataGridView1 with detail rows for the keys it currently lists. The condition is
    ''' cached in Org_Cond1 before the grid is rebound, because after rebinding the rows hold detail
    ''' data rather than keys. Later calls jump to Aft and reuse the cache, and an empty grid with
    ''' no cache exits before any query.
    ''' </summary>
    Private Sub DataGridView1_Details()
        Dim Fld_cond, Ty_cond As String
        Fld_cond = Nothing
        Try
            ' The test sits in its own Try with an empty Catch, so an error while comparing
            ' Org_Cond1 falls through to a fresh build instead of leaving the method.
            If Org_Cond1 <> Nothing Then
                Fld_cond = Org_Cond1
                GoTo Aft
            End If
        Catch ex As Exception
        End Try
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        Try
            ' gReMinVal1 being Nothing selects the single-key form, which reads only column 0;
            ' otherwise column 0 holds the gReMinVal1 value and column 1 the gReFirstFld value.
            If gReMinVal1 = Nothing Then
                For r As Integer = 0 To DataGridView1.Rows.Count - 1
                    CelValue = DataGridView1.Rows(r).Cells(0).Value
                    ' Comparing a string to Nothing with = is true for an empty string, so a
                    ' DBNull cell, whose ToString is empty, or a blank cell gives an is Null test
                    ' instead of an equality.
                    If CelValue.ToString = Nothing Then
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        ' Both sides go through format with the same 'dd/MM/yyyy' pattern, so the
                        ' match is made on the formatted text; the value is made a string with &
                        ' "" before its quotes are doubled.
                        Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') " & "OR "

                    Else
                        ' Any field not in gCFDate goes through SqlNumber_32, so with gReFirstFld
                        ' = Qty and a cell of 5 this adds "[Qty] = 5 OR ". A cell that fails the
                        ' number check throws, and Org_Cond1 is then not assigned.
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "] = " & SqlNumber_32(CelValue) & " OR "
                    End If
                Next r
                ' These trims strip the trailing " OR " in this order. For example, "[A] = 5 OR "
                ' becomes "[A] = 5 OR", then "[A] = 5 O", then "[A] = 5 ", then "[A] = 5".
                Fld_cond = Fld_cond.TrimEnd(" ")
                Fld_cond = Fld_cond.TrimEnd("R")
                Fld_cond = Fld_cond.TrimEnd("O")
                Fld_cond = Fld_cond.TrimEnd(" ")
            Else
                For r As Integer = 0 To DataGridView1.RowCount - 1
                    CelValue = DataGridView1.Rows(r).Cells(0).Value
                    CelValue1 = DataGridView1.Rows(r).Cells(1).Value
                    If CelValue.ToString = Nothing Then
                        ' Only column 0 is tested for null; the gReFirstFld side is still written
                        ' as a date or through SqlNumber_32. For example, row (blank, 7) with
                        ' gReMinVal1 = Code and gReFirstFld = Qty gives "[Code] is Null and
                        ' [Qty]=7 OR ".
                        Fld_cond = Fld_cond & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                        ' In every branch CelValue1 (column 1) goes with gReFirstFld and CelValue
                        ' (column 0) with gReMinVal1; row (3, 10) with fields Qty and Code gives
                        ' "[Qty]=10 and [Code]=3 OR ".
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and " & "[" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                        Fld_cond = Fld_cond & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                                Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and [" & gReMinVal1 & "]=" & "'" & Replace(CelValue & "", "'", "''") & "'" & " OR "
                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "'" & " and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "


                        ElseIf gCFDate.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & "'" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        Else
                            ' Pairs not matched above end here: gReFirstFld is quoted as text
                            ' while CelValue goes through SqlNumber_32, so row ("A1", "North")
                            ' gives "[Region]='North' and [Code]='A1' OR ".
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "

                        End If
                    End If
                Next
                Fld_cond = Fld_cond.TrimEnd(" ")
                Fld_cond = Fld_cond.TrimEnd("R")
                Fld_cond = Fld_cond.TrimEnd("O")
                Fld_cond = Fld_cond.TrimEnd(" ")
            End If
            ' Assigned only after every row was written, so a throw in either loop leaves
            ' Org_Cond1 as it was and the next call builds again from the grid.
            Org_Cond1 = Fld_cond

        Catch ex As Exception
        End Try
' Both paths meet here, with Fld_cond holding either the cached condition or the one just built.
Aft:
        Try
            Dim Fld, FldStr As String
            Fld = Nothing
            For r As Integer = 0 To gRESelFld_ToDis.Count - 1
                ' Each selected display column is bracketed and followed by a comma, and the last
                ' comma is trimmed below. If the list is empty, Fld stays Nothing, TrimEnd throws,
                ' and the Catch reports it and leaves the grid as it was.
                Fld = Fld & "[" & gRESelFld_ToDis.Item(r).ToString & "],"

            Next
            Fld = Fld.TrimEnd(",")
            ' Both branches build the same query; the single-key and two-key forms differ only in
            ' Fld_cond.
            If gReMinVal1 = Nothing Then
                ' The first "WHERE" in gReActualcond, matched without regard to case, becomes " and ",
                ' so the analysis filter is added after the bracketed key condition and applies to
                ' every key. For example, "WHERE [Amt] > 100" becomes " and  [Amt] > 100".
                QryStr = "Select " & Fld & " from [" & tabname & "] WHERE (" & Fld_cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & Fld & " from [" & tabname & "] WHERE (" & Fld_cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            End If
            ' The first table of the returned set replaces the grid's source, so the grid now
            ' lists the selected columns of the matching rows instead of the keys. QryStr and cDs
            ' are form-wide and are overwritten by each call of either grid method.
            cDs = FillDataset(QryStr, Data.CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)
            DataGridView1.DataSource = cDs.Tables(0)
        Catch ex As Exception
            ' Query and binding errors are reported by message only; Org_Cond1 stays set, so a
            ' retry reuses the same condition.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1_Details, applied to DataGridView2 with Org_Cond2 as its own
    ''' cache. The key fields, the type lists and gRESelFld_ToDis are shared, so both grids are
    ''' filtered on the same fields and show the same columns.
    ''' </summary>
    Private Sub DataGridView2_Details()
        Dim Fld_cond, Ty_cond As String
        Fld_cond = Nothing
        Try
            ' A set Org_Cond2 skips reading the rows, since they may already hold detail data from
            ' an earlier call.
            If Org_Cond2 <> Nothing Then
                Fld_cond = Org_Cond2
                GoTo Aft
            End If
        Catch ex As Exception
        End Try
        If DataGridView2.Rows.Count = 0 Then Exit Sub
        Try
            If gReMinVal1 = Nothing Then
                For r As Integer = 0 To DataGridView2.Rows.Count - 1
                    CelValue = DataGridView2.Rows(r).Cells(0).Value
                    ' Blank or DBNull cells become an is Null test, as in the DataGridView1 build.
                    If CelValue.ToString = Nothing Then
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') " & "OR "

                    Else
                        ' Non-date fields rely on SqlNumber_32, whose FormatException stops the
                        ' build before Org_Cond2 is assigned.
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "] = " & SqlNumber_32(CelValue) & " OR "
                    End If
                Next r
                ' Strips the trailing " OR " in the same order as the DataGridView1 build.
                Fld_cond = Fld_cond.TrimEnd(" ")
                Fld_cond = Fld_cond.TrimEnd("R")
                Fld_cond = Fld_cond.TrimEnd("O")
                Fld_cond = Fld_cond.TrimEnd(" ")
            Else
                For r As Integer = 0 To DataGridView2.RowCount - 1
                    CelValue = DataGridView2.Rows(r).Cells(0).Value
                    ' Column 1 again feeds gReFirstFld and column 0 feeds gReMinVal1.
                    CelValue1 = DataGridView2.Rows(r).Cells(1).Value
                    If CelValue.ToString = Nothing Then
                        Fld_cond = Fld_cond & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                        Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and " & "[" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                        Fld_cond = Fld_cond & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                                Fld_cond = Fld_cond & "[" & gReFirstFld & "]=" & SqlNumber_32(CelValue1) & " and [" & gReMinVal1 & "]=" & "'" & Replace(CelValue & "", "'", "''") & "'" & " OR "
                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "'" & " and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "


                        ElseIf gCFDate.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & "'" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                        Else
                            ' Fallback pair, as in the DataGridView1 build: gReFirstFld quoted as
                            ' text, CelValue through SqlNumber_32.
                            Fld_cond = Fld_cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_32(CelValue) & " OR "

                        End If


                    End If
                Next
                Fld_cond = Fld_cond.TrimEnd(" ")
                Fld_cond = Fld_cond.TrimEnd("R")
                Fld_cond = Fld_cond.TrimEnd("O")
                Fld_cond = Fld_cond.TrimEnd(" ")
            End If
            ' Cached only after a complete build; Org_Cond1 is not touched, so each grid keeps its
            ' own condition.
            Org_Cond2 = Fld_cond

        Catch ex As Exception
        End Try
Aft:

        Try
            Dim Fld As String
            Fld = Nothing
            For r As Integer = 0 To gRESelFld_ToDis.Count - 1
                Fld = Fld & "[" & gRESelFld_ToDis.Item(r).ToString & "],"

            Next
            ' An empty gRESelFld_ToDis leaves Fld as Nothing, so TrimEnd throws into the Catch
            ' below and no query runs.
            Fld = Fld.TrimEnd(",")
            If gReMinVal1 = Nothing Then
                ' The first WHERE of gReActualcond becomes " and ", adding the analysis filter to
                ' the key condition exactly as in the DataGridView1 query.
                QryStr = "Select " & Fld & " from [" & tabname & "] WHERE (" & Fld_cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            Else
                QryStr = "Select " & Fld & " from [" & tabname & "] WHERE (" & Fld_cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            End If
            ' cDs is shared, so after this line it holds DataGridView2's result rather than
            ' DataGridView1's.
            cDs = FillDataset(QryStr, Data.CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView2.DoubleBuffered(True)
            DataGridView2.DataSource = cDs.Tables(0)
        Catch ex As Exception
            ' Message-only error report; Org_Cond2 is kept, so a retry runs the same condition.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Sub
End Class
