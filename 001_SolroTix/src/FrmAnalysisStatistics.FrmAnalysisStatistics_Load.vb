' Loads the field statistics form by sorting the selected statistic fields into numeric, character
' and date lists, then running FillStatistics to fill the three grids unless Svr_sCAAT_Active is
' set. The three lists are cleared and rebuilt before the statistics are filled, and blank rows
' are stripped from the grids afterwards. Later, the sampling column combo box and the active tab
' are chosen from ColStatistics_Status and EC_ColumnStatisticsTab. Option Compare Text makes the
' string comparisons done with = case-insensitive.
Option Compare Text
Imports System.Web
Imports WINCER_PF
Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    Private Sub FrmAnalysisStatistics_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This blocks the UI thread for five seconds before any setup work starts.
        System.Threading.Thread.Sleep(5000)
        Try
            Me.Cursor = Cursors.AppStarting

            ' The lists are emptied first so that repeated loads do not add the same fields twice.
            gCFStatsFldsNum.Clear()
            gCFStatsFldsChar.Clear()
            gCFStatsFldsDate.Clear()
            ' Any error from grid setup is ignored, so the field sorting below still runs.
            Try


                NumericDataGridViewSettings()


                DateDataGridViewSettings()


                CharDataGridViewSettings()
            Catch ex As Exception
            End Try

            For i As Integer = 0 To gCFNum.Count - 1
                If gCFSelStatsFlds.Contains(gCFNum.Item(i)) Then
                    gCFStatsFldsNum.Add(gCFNum.Item(i))
                End If
            Next

            For i As Integer = 0 To gCFStr.Count - 1
                For j As Integer = 0 To gCFSelStatsFlds.Count - 1
                    ' String.Contains does a substring match, so a name that only contains a
                    ' selected name also counts; Exit For stops the same field from being added
                    ' once per match.
                    If gCFStr(i).Contains(gCFSelStatsFlds(j)) Then
                        gCFStatsFldsChar.Add(gCFStr(i))
                        Exit For
                    End If
                Next
            Next

            For i As Integer = 0 To gCFDate.Count - 1
                For j As Integer = 0 To gCFSelStatsFlds.Count - 1
                    If gCFDate(i).Contains(gCFSelStatsFlds(j)) Then
                        gCFStatsFldsDate.Add(gCFDate(i))
                        Exit For
                    End If
                Next
            Next
            If Sampling_Status = True Then
                Me.grp_Sampling.Visible = True
            End If
            ' The Finally block ends the progress bar even if FillStatistics throws.
            STartProgressBar()
            Try
                If Svr_sCAAT_Active = False Then
                    FillStatistics()

                End If
            Finally
                EndProgressBar()
            End Try
            Me.Cursor = Cursors.Default
            Try
                'Remove null data
                For i = 0 To DataGridViewNumStat.Rows.Count - 1
                    If DataGridViewNumStat.Rows(i).Cells(0).Value = "" Or DataGridViewNumStat.Rows(i).Cells(0).Value Is Nothing Then
                        DataGridViewNumStat.Rows.RemoveAt(i)
                        i -= 1
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                For i = 0 To DataGridViewDateStat.Rows.Count - 1
                    If DataGridViewDateStat.Rows(i).Cells(0).Value = "" Or DataGridViewDateStat.Rows(i).Cells(0).Value Is Nothing Then
                        DataGridViewDateStat.Rows.RemoveAt(i)
                        i -= 1
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                For i = 0 To DataGridViewCharStat.Rows.Count - 1
                    If DataGridViewCharStat.Rows(i).Cells(0).Value = "" Or DataGridViewCharStat.Rows(i).Cells(0).Value Is Nothing Then
                        DataGridViewCharStat.Rows.RemoveAt(i)
                        i -= 1
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This is set after the outer Try, so it runs whether or not loading failed.
        GFName = "FieldStatistics"
        Try
            ' Because of the ElseIf chain, only the first type found fills the combo, in the order
            ' Numeric, Date, Character.
            If ColStatistics_Status.Contains("Numeric") Then
                For i As Integer = 0 To gCFNum.Count - 1
                    If gCFSelStatsFlds.Contains(gCFNum.Item(i)) Then
                        cb_SelectSamplingCol.Items.Add(gCFNum.Item(i))
                    End If
                Next
            ElseIf ColStatistics_Status.Contains("Date") Then
                For i As Integer = 0 To gCFDate.Count - 1
                    For j As Integer = 0 To gCFSelStatsFlds.Count - 1
                        If gCFDate(i).Contains(gCFSelStatsFlds(j)) Then
                            cb_SelectSamplingCol.Items.Add(gCFDate.Item(i))
                            Exit For
                        End If
                    Next
                Next
            ElseIf ColStatistics_Status.Contains("Character") Then
                For i As Integer = 0 To gCFStr.Count - 1
                    For j As Integer = 0 To gCFSelStatsFlds.Count - 1
                        If gCFStr(i).Contains(gCFSelStatsFlds(j)) Then
                            cb_SelectSamplingCol.Items.Add(gCFStr.Item(i))
                            Exit For
                        End If
                    Next
                Next
            End If

            ' When no item was added, setting index 0 throws, and the empty Catch leaves the combo
            ' with nothing selected.
            cb_SelectSamplingCol.SelectedIndex = 0

        Catch ex As Exception
        End Try
        Try

            ' Tabs 0, 1 and 2 hold numeric, date and character statistics; any other value leaves
            ' the current tab in place.
            If EC_ColumnStatisticsTab = "Numeric" Then
                TabStatistics.SelectedIndex = 0
            ElseIf EC_ColumnStatisticsTab = "Date" Then
                TabStatistics.SelectedIndex = 1
            ElseIf EC_ColumnStatisticsTab = "Character" Then
                TabStatistics.SelectedIndex = 2
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
