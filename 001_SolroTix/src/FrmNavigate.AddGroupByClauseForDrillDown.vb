' Handles two jobs for the navigation grid. Cell painting draws gradient fills in columns whose
' names start with "PercentageOf", and the first paint after IsPaintingDone is cleared shows
' statistics. AddGroupByClauseForDrillDown reads the selected row (selRowNum) and builds a WHERE
' clause from the grouping columns in gReGroupBy, storing it in gDGVcurrentValueGroupBy. Option
' Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports GridViewExtensions
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel
Imports Microsoft
Imports System.Windows

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        DataGridFilterExtender1.FilterTextVisible = False

        Try
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                ' A column name shorter than 12 characters makes Substring throw, and the empty
                ' Catch swallows it, so such cells keep default painting.
                If Me.DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    Me.DataGridView1.Columns(e.ColumnIndex).HeaderText = Me.DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    PintaDegradado(RandomRGBColor(), e, e.Value)
                    e.Handled = True
                    Me.DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                End If
            End If
        Catch
        End Try

        UpDateMyStatus()

        ' IsPaintingDone is shared state that limits ShowStatistics to one call per reset; every
        ' later paint event skips it.
        If IsPaintingDone = False Then
            If Me.NavigateTag <> Nothing Then
                ShowStatistics()
            End If
            IsPaintingDone = True
        End If

    End Sub

    Public Function RandomQBColor() As Color
        Dim colorValue As Integer = m_Rnd.Next(0, 15)
        ' QBColor returns an RGB value with zero alpha, so adding &HFF000000 makes the colour
        ' fully opaque. Next(0, 15) picks palette index 0 to 14.
        Return Color.FromArgb(QBColor(colorValue) + &HFF000000I)
    End Function

    Public Function RandomRGBColor() As Color
        ' Each channel comes from Next(0, 255), so it ranges from 0 to 254, and alpha is fixed at
        ' 255.
        Return Color.FromArgb(255, CInt(m_Rnd.Next(0, 255)), CInt(m_Rnd.Next(0, 255)), CInt(m_Rnd.Next(0, 255)))
    End Function

    ''' <summary>
    ''' Example: gReGroupBy "[Region],[Qty]," with cells "North" and 5 gives "WHERE LCase([Region])
    ''' ='north' and [Qty]=5". Character fields compare lower-cased, and DBNull cells become IS NULL
    ''' terms.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown()

        Dim gstrTempWhereClauseWithThousandSep As String = Nothing

        gDGVcurrentValueGroupBy = Nothing
        Dim keyXX As Object = Nothing

        Try
            ' TrimEnd on a Nothing gReGroupBy throws, and the Catch ignores that, leaving it
            ' Nothing for the check below.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try

        ' Under Option Compare Text, Nothing equals an empty string, so an empty group list also
        ' builds no clause.
        If gReGroupBy <> Nothing Then

            gDGVcurrentValueGroupBy = "WHERE "

            Dim strKey As String()
            Dim strxxKey As String
            strxxKey = gReGroupBy.ToString
            strxxKey = strxxKey.Replace("[", "")
            strxxKey = strxxKey.Replace("]", "")
            ' strKey drops the brackets so it can index grid cells, while test2 keeps them for the
            ' SQL text.
            strKey = strxxKey.Split(",")

            Dim test2 As String() = gReGroupBy.Split(",")

            For x As Integer = 0 To test2.Count - 1

                gstrTempWhereClauseWithThousandSep = Nothing

                Try
                    keyXX = Me.DataGridView1.Rows(selRowNum).Cells(strKey.GetValue(x).ToString).Value
                Catch ex As Exception
                End Try

                If IsCharacterField(test2.GetValue(x).ToString) = True Then

                    ' The server connection uses lower(). The other dialect uses LCase and CDATE.
                    If Server_Connection.Svr_sCAAT_Active = True Then
                        If IsDBNull(keyXX) Then
                            gstrTempWhereClauseWithThousandSep &= "lower(" & test2.GetValue(x).ToString & ") IS NULL"
                        Else
                            gstrTempWhereClauseWithThousandSep &= "lower(" & test2.GetValue(x).ToString & ") ='" & LCase(CStr(keyXX)).Replace("'", "''") & "',"
                        End If
                    ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                        If IsDBNull(keyXX) Then
                            gstrTempWhereClauseWithThousandSep &= "LCase(" & test2.GetValue(x).ToString & ") IS NULL"
                        Else
                            gstrTempWhereClauseWithThousandSep &= "LCase(" & test2.GetValue(x).ToString & ") ='" & LCase(CStr(keyXX)).Replace("'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(test2.GetValue(x).ToString) = True Then
                    If IsDBNull(keyXX) Then
                        gstrTempWhereClauseWithThousandSep &= LCase(test2.GetValue(x).ToString) & " IS NULL"
                    Else
                        If Server_Connection.Svr_sCAAT_Active = True Then
                            gstrTempWhereClauseWithThousandSep &= test2.GetValue(x).ToString & " = '" & Format(keyXX, "dd MMM yyyy") & "',"
                        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                            gstrTempWhereClauseWithThousandSep &= test2.GetValue(x).ToString & " = CDATE('" & Format(keyXX, "dd MMM yyyy") & "'),"
                        End If
                    End If
                ElseIf isNumericField(test2.GetValue(x).ToString) = True Then
                    If IsDBNull(keyXX) Then
                        gstrTempWhereClauseWithThousandSep &= test2.GetValue(x).ToString & " IS NULL"
                    Else
                        ' Option Strict Off lets the numeric cell value be concatenated through
                        ' implicit string conversion.
                        gstrTempWhereClauseWithThousandSep &= test2.GetValue(x).ToString & "=" & keyXX & ","
                    End If
                End If

                Try
                    ' If no field type matched, the string is still Nothing, TrimEnd throws, and
                    ' that column adds no term.
                    gstrTempWhereClauseWithThousandSep = gstrTempWhereClauseWithThousandSep.TrimEnd(",")
                    gstrTempWhereClauseWithThousandSep &= " and "
                    gDGVcurrentValueGroupBy &= gstrTempWhereClauseWithThousandSep
                Catch
                End Try
            Next

            ' These trims strip the final " and ". If no term was added, the result is just
            ' "WHERE".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If

    End Sub

End Class
