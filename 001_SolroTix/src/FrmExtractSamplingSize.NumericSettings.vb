' Makes every column of DataGridView1 unsortable and gives each the same numeric display format,
' picked by the number of decimal places (0, 1 or 2) and whether thousands are grouped. The
' routine changes only cell display formats, never the stored values.
Partial Class FrmExtractSamplingSize
    Inherits System.Windows.Forms.Form


    '========================== Any Decimal or Thousand separator setting==========================|
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)
        Dim col As DataGridViewColumn

        For Each col In DataGridView1.Columns

            ' Sorting is switched off on each column as it is visited, whatever DecimalPlaces
            ' holds.
            col.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Sets DecimalPlaces to any places you want
            Try
                ' DecimalPlaces is a Single, so only exactly 0, 1 or 2 pick a format; 2.5 falls to
                ' Case Else.
                Select Case DecimalPlaces
                    Case 0
                        If ThouSep = False Then
                            ' With only # placeholders, a value of 0 shows as an empty cell.
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########"

                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########"

                        Else
                            ' .NET groups digits by the current culture's group sizes rather than
                            ' the comma positions, so 1234567 shows as 1,234,567 under en-US.
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If ThouSep = False Then
                            ' One # after the point rounds the shown value, so 3.46 displays as
                            ' 3.5.
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case 2
                        If ThouSep = False Then
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########.##"
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If

                    ' Any other value leaves the column's existing format as it was.
                    Case Else
                End Select

            Catch ex As Exception

            End Try

        Next
    End Sub


End Class
