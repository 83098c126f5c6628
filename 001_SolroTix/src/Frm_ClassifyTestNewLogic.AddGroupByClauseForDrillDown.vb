' Builds a SQL WHERE filter from the selected grid row so the rows behind that group can be
' drilled into. Each column listed in gReGroupBy has its cell value read into CntValue and written
' as an equality or IS NULL test, shaped by whether the column is character, date or numeric.
' Svr_sCAAT_Active chooses between Lower with quoted dates and LCase with CDATE. The finished text
' is left in gDGVcurrentValueGroupBy.
Option Compare Text
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports WINCER_Tab.CustomTabControl
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports ZipFile = System.IO.Compression.ZipFile
Partial Public Class Frm_ClassifyTestNewLogic
    Inherits Form

    ''' <summary>
    ''' Returns the number in the invariant culture when it parses in the current culture, otherwise a
    ''' quoted string with quotes doubled, e.g. "12.5" gives 12.5 and "O'Brien" gives 'O''Brien'.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As Object) As String
        Dim text As String = CStr(value)
        Dim parsed As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, parsed) Then
            ' The "R" format keeps enough digits to parse back to the same Double, and the
            ' invariant culture writes a dot separator, so "1,5" parsed under a comma-decimal
            ' culture becomes 1.5.
            Return parsed.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    Private Sub AddGroupByClauseForDrillDown(ByVal selRowNum As Integer, DataGridView1 As DataGridView)


        Dim Str_TmpWhereClause As String = Nothing

        ' Cleared first so it stays Nothing when gReGroupBy is empty or Nothing.
        gDGVcurrentValueGroupBy = Nothing

        Try
            ' Dropping a trailing comma stops Split from producing an empty last name. The Try
            ' absorbs the exception when gReGroupBy is Nothing, which the next comparison treats
            ' as empty.
            gReGroupBy = gReGroupBy.TrimEnd(",")

        Catch

        End Try


        If gReGroupBy <> "" Then

            Dim arr() As String

            gDGVcurrentValueGroupBy = "WHERE "

            Dim SAA As String = gReGroupBy.ToString()

            ' Brackets are stripped only from the copy used to look up grid cells. arr1 keeps the
            ' bracketed names for the SQL text, and both arrays share indexes because the comma
            ' count is unchanged.
            SAA = SAA.Replace("[", "")
            SAA = SAA.Replace("]", "")

            arr = SAA.Split(",")

            Dim arr1() As String = gReGroupBy.Split(",")

            For JK As Integer = 0 To arr1.Count - 1


                Str_TmpWhereClause = Nothing
                Try
                    CntValue = DataGridView1.Rows(selRowNum).Cells(arr.GetValue(JK).ToString()).Value
                Catch ex As Exception
                End Try

                If IsCharacterField(arr1.GetValue(JK).ToString()) Then
                    If Svr_sCAAT_Active = True Then
                        If IsDBNull(CntValue) = True Then
                            Str_TmpWhereClause = Str_TmpWhereClause & "Lower(" & arr1.GetValue(JK).ToString() & ") IS NULL"
                        Else
                            ' Both sides are lowercased and embedded quotes doubled for a
                            ' case-insensitive match, so Ab'c becomes 'ab''c'.
                            Str_TmpWhereClause = Str_TmpWhereClause & "Lower(" & arr1.GetValue(JK).ToString() & ") ='" & Replace(CStr(LCase(CntValue)), "'", "''") & "',"
                        End If
                    ElseIf Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) = True Then
                            Str_TmpWhereClause = Str_TmpWhereClause & "LCase(" & arr1.GetValue(JK).ToString() & ") IS NULL"
                        Else
                            Str_TmpWhereClause = Str_TmpWhereClause & "LCase(" & arr1.GetValue(JK).ToString() & ") ='" & Replace(CStr(LCase(CntValue)), "'", "''") & "',"
                        End If
                    End If
                Else
                    If isDateField(arr1.GetValue(JK).ToString()) Then
                        If IsDBNull(CntValue) = True Then
                            Str_TmpWhereClause = Str_TmpWhereClause & LCase(arr1.GetValue(JK).ToString()) & " IS NULL"
                        Else
                            If Svr_sCAAT_Active = True Then

                                ' The invariant culture writes the day, a three-letter English
                                ' month and a four-digit year, independent of regional settings.
                                Dim dt As Date = CntValue
                                Str_TmpWhereClause = Str_TmpWhereClause & arr1.GetValue(JK).ToString() & " = '" & dt.ToString("dd MMM yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',"

                            ElseIf Svr_sCAAT_Active = False Then
                                ' Format uses the current culture here, and CDATE converts the
                                ' text back to a date inside the query.
                                Str_TmpWhereClause = Str_TmpWhereClause & arr1.GetValue(JK).ToString() & " = CDATE('" & Format(CntValue, "dd MMM yyyy") & "'),"
                            End If

                        End If


                    Else
                        If isNumericField(arr1.GetValue(JK).ToString()) Then
                            If IsDBNull(CntValue) = True Then
                                Str_TmpWhereClause = Str_TmpWhereClause & arr1.GetValue(JK).ToString() & " IS NULL"
                            Else
                                Str_TmpWhereClause = Str_TmpWhereClause & arr1.GetValue(JK).ToString() & "=" & NumericLiteral(CntValue) & ","
                            End If
                        End If
                    End If
                End If

                ' A column matching none of the three type checks leaves Str_TmpWhereClause as
                ' Nothing, so TrimEnd throws and the catch skips that column.
                Try
                    Str_TmpWhereClause = Str_TmpWhereClause.TrimEnd(",")
                    Str_TmpWhereClause = Str_TmpWhereClause & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & Str_TmpWhereClause
                Catch
                End Try

            Next

            ' These trims strip the final " and ": "WHERE a=1 and " loses its spaces, then d, n
            ' and a, leaving "WHERE a=1 ". With no terms added, only "WHERE" remains.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")

        End If

    End Sub

End Class
