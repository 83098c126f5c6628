' Handlers for the pattern-result form's chart and export controls. Both axis combos rebind
' Series1's X and Y data members, index the X values and sort the points by Y. Only the Y combo
' rejects equal axes and, on success, starts the two rotation timers, which spin 3D area charts or
' the pie/doughnut start angle while ChkRotate is checked. lstChartType.Text picks the behaviour
' in both the axis handlers and the timers, and under Option Compare Text its Select Case matches
' ignore case, so "pie" matches "Pie". The other buttons save or copy the chart image, turn on
' cursor zoom, open the Excel chart form, or export result grids through
' ResultFormShared.ExportTabGrids.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Unlike the Y handler, this handler neither checks for X equal to Y nor starts the rotation
    ''' timers. Any failure shows its error, and the chart keeps its previous binding.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboXAxis.SelectedIndexChanged
        Try

            ' For Microsoft Charts
            Select Case lstChartType.Text
                ' Every listed chart type binds the same two members. Text matching none of these
                ' cases, empty text included, leaves the old members in place, yet the legend,
                ' indexing and sort below still run.
                Case "Bar"
                    ' SelectedItem is an Object that is assigned straight to the String member,
                    ' relying on implicit conversion.
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Cylinder"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Point"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Bubble"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Line"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Spline"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Area"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineArea"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Doughnut"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pie"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Polar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Funnel"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pyramid"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Range"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineRange"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "StepLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "FastLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Column"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            End Select

            ' The string "true" is converted implicitly to the Boolean True.
            Chart1.Series("Series1").IsVisibleInLegend = "true"
            ' Indexed X places points one slot apart in point order rather than at their X values,
            ' so text or uneven X values sit side by side.
            Chart1.Series("Series1").IsXValueIndexed = True
            ' Sorts Series1's points by ascending Y. With indexed X, the axis order then follows
            ' Y, for example (A,5),(B,2),(C,9) is drawn as B, A, C.
            Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same rebinding as the X handler, but first refuses identical X and Y members and
    ''' afterwards starts both rotation timers.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboYAxis.SelectedIndexChanged
        Try

            ' If either combo has no selection, ToString throws. The catch below then shows the
            ' error and skips the rebinding and the timers.
            If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                ' The equality test follows Option Compare Text, so "Sales" and "SALES" count as
                ' the same axis. This Exit Sub leaves before the timers start.
                MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' For Microsoft Charts
            Select Case lstChartType.Text
                ' These cases mirror the X handler, and unlisted types skip only the member
                ' binding.
                Case "Bar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Cylinder"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Point"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Bubble"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Line"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Spline"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Area"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineArea"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Doughnut"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pie"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Polar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Funnel"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pyramid"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Range"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineRange"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "StepLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "FastLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Column"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            End Select


            Chart1.Series("Series1").IsVisibleInLegend = "true"
            Chart1.Series("Series1").IsXValueIndexed = True
            Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving here keeps the timers below from starting after a failed rebinding.
            Exit Sub
        End Try

        ' Starting an already running timer leaves it running. Both tick whatever the chart type,
        ' and each tick does nothing unless ChkRotate is checked and the type matches.
        Timer1.Start()
        Timer2.Start()
    End Sub


    ''' <summary>
    ''' This and the three handlers below all re-apply the options through the same ChartTypeCases
    ''' call.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub lstDrawingStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub Funnel1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rotation.ValueChanged

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Area"  ' For 3D Chart
                    Try
                        ' The rotation steps by 3 per tick, for example 174 becomes 177 and then
                        ' 180. On the next tick 180 is above 177, so it wraps to -180 and stays
                        ' within the -180 to 180 range. Any error, such as a missing chart area,
                        ' is swallowed, so the timer keeps ticking.
                        If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                            Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                        Else
                            Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                        End If
                    Catch
                    End Try
                ' Same step-and-wrap as the Area case.
                Case "SplineArea"
                    Try
                        If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                            Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                        Else
                            Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                        End If
                    Catch
                    End Try

            End Select
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Doughnut" ' For PIE & Doughnut
                    ' The angle field holds its value between ticks and is shared with the Pie
                    ' case, so switching between Pie and Doughnut continues from the same angle.
                    ' It counts 0 to 359, with 359 + 1 = 360 reset to 0.
                    angle += 1
                    If angle >= 360 Then angle = 0
                    ' PieStartAngle is a custom series property set as a string.
                    Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                Case "Pie"
                    angle += 1
                    If angle >= 360 Then angle = 0
                    Chart1.Series("Series1")("PieStartAngle") = angle.ToString
            End Select
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Create save file dialog box to save the chart image.
        Dim saveFileDialog1 As New SaveFileDialog()

        ' The filter lists seven description|pattern pairs, and FilterIndex is one-based, so 2
        ' preselects JPEG.
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|" + "PNG (*.png)|*.png|EMF (*.emf)|*.emf|" + "GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|" + "All files (*.*)|*.*"
        saveFileDialog1.FilterIndex = 2
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Make sure the user did not press cancel.
            Dim format As ChartImageFormat = ChartImageFormat.Bmp

            ' The first matching ending wins, in any casing (OrdinalIgnoreCase). A name with none
            ' of these endings keeps the Bmp default set above.
            Select Case True
                ' Only the ending is tested, not a dotted extension, so a name such as "chartbmp"
                ' also matches Bmp.
                Case saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Bmp
                Case saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Jpeg
                Case saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Emf
                Case saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Gif
                Case saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Png
                Case saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Tiff
                Case saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase)
                    format = ChartImageFormat.Jpeg
            End Select

            ' The file is written in the chosen format whatever name it has.
            Chart1.SaveImage(saveFileDialog1.FileName, format)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The chart is rendered to memory as BMP, and a Bitmap is built from that stream to put on
        ' the clipboard.
        Dim imageStream As New MemoryStream()

        ' No Try surrounds these steps, so a failure in rendering or copying propagates out of the
        ' handler.
        Chart1.SaveImage(imageStream, System.Drawing.Imaging.ImageFormat.Bmp)
        Dim bm As New Bitmap(imageStream)
        ' Put the bitmap onto the clipboard.
        Clipboard.SetDataObject(bm, True)
        ' The bitmap is disposed before the stream it was read from. True in SetDataObject asks
        ' the clipboard to keep the data after the application exits.
        bm.Dispose()
        imageStream.Dispose()
    End Sub


    Private Sub CmdMagnify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMagnify.Click
        ' This looks up a chart area named "Default", whereas the timers use index 0. If no area
        ' has that name, the lookup throws with no Try here. 3D is turned off first, so the area
        ' is flat for the selection and zoom set below.
        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False

        ' Set Cursor and ScrollBar properties
        Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
        Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
        ' Both cursors start at 4, in axis units.
        Chart1.ChartAreas("Default").CursorX.Position = 4
        Chart1.ChartAreas("Default").CursorY.Position = 4

        Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
        Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
        Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
        Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

        ' Each scrollbar gets a button that resets the zoom to the full view.
        Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
        Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

        ' Dragging a selection past the plot edge then scrolls the view along.
        Chart1.ChartAreas("Default").CursorX.AutoScroll = True
        Chart1.ChartAreas("Default").CursorY.AutoScroll = True
    End Sub

    ''' <summary>
    ''' The steps run in order: Load_to_Excel_Sheet, LoadGlobalVariables, the modal Charts form,
    ''' then the workbook save. Any exception from the first three stops the rest and shows its
    ''' message.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Excel_Chart.Click
        Try
            Load_to_Excel_Sheet()
            GlobalVariable1.LoadGlobalVariables()
            ' ShowDialog blocks until the Charts form closes. A form shown modally is not disposed
            ' on close, hence the explicit Dispose.
            Dim fm As New Charts
            fm.ShowDialog()
            fm.Dispose()

            Try
                ' A failed save is ignored. Any earlier failure skips the dialog and the save,
                ' and its message is shown to the user.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
            End Try


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every result grid that has rows to a sheet of its own, named after its tab, and
    ''' lists the sheets in AryClassifyFld and AryClassifyDel, which the calling analysis copies to
    ''' a new workbook and then deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        ' Each returned sheet name goes to both lists, in the same order. False here, against True
        ' in Btn_Export_Click, is what separates the all-grids export from the single-tab one
        ' described in the summaries.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are discarded, so this export adds nothing to AryClassifyFld or
        ' AryClassifyDel.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
