' Splits the text of a chosen column into segments by a separator and writes one segment per row
' into a new "Split Segment" column, placed to the right of the used range of the active Excel
' sheet. The load handler fills the field list from gCFOrderFields. The OK handler then checks the
' field and segment and takes one of several paths: it records the settings for a template
' (LoadTo_eC_Template), repeats the split over every listed workbook and sheet
' (eLambda_SplitSheetBySegment_Function), or splits the active sheet. Segments count from 1 at the
' left, or from the end when the number is negative. Typed field text that matches no field is
' split itself, and its segment is shown in lb_Result as a preview. State is shared through
' globals such as gCFOrderFields, eCTemp and the gRe and ALgRe variables.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_SplitSegment
    ''' <summary>
    ''' Set at load to the name of the workbook that was active when the dialog opened.
    ''' </summary>
    Dim Cp As String = Nothing

    Private Sub Frm_SplitSegment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        Else
        End If 'eLambda_Status
        ' QuickTip gets the same text in every branch, whichever mode is selected.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Segment"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Segment"
        Else
            QuickTip = "Split By Segment"
        End If
        ' When Svr_sCAAT_Active is True the field list stays empty, and the non-lambda OK path and
        ' Help do nothing.
        If Svr_sCAAT_Active = False Then
            For z As Integer = 0 To gCFOrderFields.Count - 1
                ' A field's position in gCFOrderFields is later used as its sheet column (index +
                ' 1), so the list order must match the sheet's column order.
                Me.cbo_InputValue.Items.Add(gCFOrderFields(z).ToString)
            Next

        End If
        Me.lb_Result.Visible = False
        Me.tb_SplitValue.Enabled = False
        ' Setting index 0 raises SelectedIndexChanged, which enables tb_SplitValue only if the
        ' first item is "Others".
        Me.cbo_SplitValue.SelectedIndex = 0
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The multi-workbook path runs in place of everything below. It also closes the dialog and
        ' restores alerts, screen updating and the cursor itself. A rejected input keeps the dialog
        ' open with its error shown.
        If eLambda_Status = "True" Then
            eLambda_SplitSheetBySegment_Function()
            If ErrorProvider1.GetError(Me.cbo_InputValue) <> "" Or ErrorProvider1.GetError(Me.NumericUpDown1) <> "" Then Exit Sub
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        If Svr_sCAAT_Active = False Then

            ErrorProvider1.Clear()

            EmptyGlobalVariables()

            'Check for the input value
            If (cbo_InputValue.Text = Nothing) And (cbo_InputValue.SelectedItem = Nothing) Then
                ' The error appears only when both the typed text and the selection are empty.
                ' Typed text that matches no field passes here and later takes the preview path.
                ErrorProvider1.SetError(Me.cbo_InputValue, "Please enter the input value")
                Exit Sub
            End If
            'check for the segment value

            If (tb_SegmentValue.Text = Nothing) Then
                ' The error is attached to the spinner because tb_SegmentValue is filled from
                ' NumericUpDown1.
                ErrorProvider1.SetError(Me.NumericUpDown1, "Please select the segment value")
                Exit Sub
            Else
            End If 'tb_SegmentValue.Text = Nothing
            Try
                ' When a saved template is being updated, its selected row is deleted here. This
                ' happens after the input checks above have passed.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            Try
                If eCTemp = "Yes" Then
                    ' In template mode only the settings are stored in globals; the sheet is not
                    ' touched, and the dialog closes before any split runs.
                    Call LoadTo_eC_Template()
                    Me.Close()

                    Exit Sub ' End the Sub 
                End If

            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Dim SplitValue As String = Nothing
            StartPrB()
            ' Maps the chosen list text to the separator string. An item that matches none of
            ' these leaves SplitValue as Nothing. For example, "Comma(,)" gives ",".
            If Me.cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                SplitValue = ";"
            ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                SplitValue = ","
            ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Space" Then
                SplitValue = " "
            ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                SplitValue = "\"
            ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "@" Then
                SplitValue = "@"
            ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Others" Then
                SplitValue = Me.tb_SplitValue.Text.ToString()
            End If
            Dim lL As Integer = 0
            Dim Seg_Val As String = Nothing
            Dim Result_Val As String = Nothing
            Seg_Val = Me.tb_SegmentValue.Text.ToString()
            Dim A As Integer = 0
            Dim B As Integer = 0

            Dim rowcount As Long
            Dim totrows As Integer
            Dim newcol As Integer = 0
            '''''''****To add New column to the Result sheet''''''''''''

            Try
                ' Despite its name, rowcount holds the used column count, so newcol is the first
                ' column past the used range. totrows includes header row 1. If no field matches,
                ' A, newcol and totrows stay 0 and no header is written.
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    If LCase(Me.cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                        A = i + 1
                        rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        totrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        newcol = rowcount + 1
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newcol).Value = "Split Segment"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newcol).font.bold = True
                    End If
                Next
            Catch ex As Exception
            End Try
            '''''*****************Max Restriction for the Result worksheet.

            If gREeCAATDemo = True Then
                ' In demo mode rows 2 to 5000 are processed, so at most 4999 data rows get a
                ' segment.
                If totrows > 5000 Then
                    totrows = 5000
                End If
            End If

            ''''''************End of Column Addition*************'

            Try
                Dim SelColumn As String = Nothing
                SelColumn = Me.cbo_InputValue.Text.ToString

                For i As Integer = 0 To gCFOrderFields.Count - 1
                    ' Because of Option Compare Text this = ignores case, like the LCase match
                    ' above, so both loops pick the same field.
                    If SelColumn = gCFOrderFields(i).ToString Then

                        Try
                            If (Seg_Val.Contains("-")) Then
                                ' Rows run from 2 to skip the header. The negative branch counts
                                ' segments back from the end of each cell.
                                For S As Integer = 2 To totrows
                                    ' Each row has its own Try, so a failure (such as a segment
                                    ' out of range) skips only that row and leaves its cell in the
                                    ' new column untouched.
                                    Try
                                        ' .Text is the cell's displayed, formatted text, not its
                                        ' underlying value. The whole of SplitValue acts as the
                                        ' separator.
                                        Dim SplitArraybyCriteria() As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(S, A).text.Split(New String() {SplitValue}, StringSplitOptions.None)
                                        Dim V_index As Integer = SplitArraybyCriteria.Count
                                        Dim Act_index As String = Nothing
                                        Dim ActualIndex As Integer = 0
                                        ' Act_index holds the segment's distance from the end as
                                        ' text, and the next line converts it back to a number.
                                        ' For "a;b;c;d" with -1: 4 - 1 = 3 gives "d"; -4 gives
                                        ' index 0, "a"; -5 gives index -1, which throws, and the
                                        ' row is skipped.
                                        Act_index = CInt(Me.tb_SegmentValue.Text.ToString) * -1
                                        ActualIndex = V_index - Act_index
                                        Result_Val = SplitArraybyCriteria(ActualIndex)

                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(S, newcol).value = Result_Val
                                    Catch ex As Exception
                                    End Try

                                Next 'totrows
                            Else

                                For S As Integer = 2 To totrows
                                    Try
                                        Dim SplitArraybyCriteria() As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(S, A).text.Split(New String() {SplitValue}, StringSplitOptions.None)
                                        ' Segment n reads index n - 1. For "a;b;c;d" with segment
                                        ' 2 the row gets "b". Segment 0 gives index -1, which
                                        ' throws, and the row is skipped. An empty cell splits to
                                        ' one empty string, so segment 1 writes "" and higher
                                        ' segments skip the row.
                                        Result_Val = SplitArraybyCriteria(CInt(Me.tb_SegmentValue.Text) - 1)
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(S, newcol).value = Result_Val
                                    Catch ex As Exception
                                    End Try

                                Next 'totrows

                            End If 'tb_SegmentValue.Text.Contains("-")

                            ' Autofit runs once after all rows, and only when a field matched.
                            Globals.ThisAddIn.Application.Columns(newcol).EntireColumn.AutoFit()
                        Catch ex As Exception
                        End Try

                        ' lL = 1 marks that a real column was split, which selects closing the
                        ' dialog over the preview below.
                        lL = 1
                        Exit For
                    Else
                    End If
                Next 'i

                If lL = 0 Then
                    ' Preview path: the typed text itself is split. Unlike the per-row split,
                    ' SplitValue is passed directly rather than in a string array.
                    Dim SplitArraybyOthers() As String = SelColumn.Split(SplitValue)
                    If (Seg_Val.Contains("-")) Then
                        Dim V_index As Integer = 0
                        Dim ActualIndex As Integer = 0
                        V_index = SplitArraybyOthers.Count
                        Dim Act_index As String = Nothing
                        Act_index = CInt(Me.tb_SegmentValue.Text.ToString) * -1
                        ActualIndex = V_index - Act_index
                        ' Uses the same count-from-end rule as the rows. For "x@y@z" with "@" and
                        ' -1, the index is 3 - 1 = 2, giving "z".
                        Result_Val = SplitArraybyOthers(ActualIndex)
                    Else
                        Result_Val = SplitArraybyOthers(CInt(Me.tb_SegmentValue.Text) - 1)
                    End If
                    ' The dialog stays open so another input can be tried. An index error jumps to
                    ' the Catch and no result is shown.
                    Me.lb_Result.Visible = True
                    Me.lb_Result.Text = "Result: " & Result_Val
                Else
                    ' The dialog closes only after a sheet column was written.
                    Me.Close()
                End If
                EndPrb()

            Catch ex As Exception
                EndPrb()
            End Try
            EndPrb()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault


        End If  '--Svr_sCAAT_Active=False

    End Sub


    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Clears the flag that btn_OK sets to "True" when it deletes a saved template row.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        ' Cancel restores alerts and screen updating but not the cursor, unlike the OK paths.
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub cbo_SplitValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue.SelectedIndexChanged
        If Me.cbo_SplitValue.SelectedItem.ToString = "Others" Then
            Me.tb_SplitValue.Enabled = True
            Me.tb_SplitValue.Text = ""
            Label4.Visible = True
        Else
            tb_SplitValue.Enabled = False
            Me.tb_SplitValue.Text = ""
            Label4.Visible = False

        End If
    End Sub


    ''' <summary>
    ''' Each mode opens its own help file and topic. In server mode nothing opens.
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitSegment.html")

            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitSheetSegment.html")


            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitSegment.html")
            End If
        End If

    End Sub
    Private Sub tb_SegmentValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_SegmentValue.KeyPress
        ' Only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) get through. A minus sign
        ' cannot be typed, so negative segments come only from the spinner.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        Me.tb_SegmentValue.Text = Nothing
        ' The spinner is the source of the segment text. Its Decimal value is converted to a
        ' string, so -2 becomes "-2" and takes the count-from-end branches.
        Me.tb_SegmentValue.Text = NumericUpDown1.Value

    End Sub

    ''' <summary>
    ''' Stores the dialog's choices in the global template variables and copies them into the ALgRe
    ''' audit variables. When eCTemp is "Yes" it also logs the function under "SplitBy-Segment".
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try 'Empty the eCTemplate's Global Variables
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                ' SelectedItem must be set. A typed-only field leaves it Nothing, and the
                ' resulting exception skips this whole block, so nothing is recorded.
                gReFirstFld = Me.cbo_InputValue.SelectedItem.ToString
                ' gReMaxVal holds the separator, using the same mapping as the split paths.
                If Me.cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                    gReMaxVal = ";"
                ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                    gReMaxVal = ","
                ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Space" Then
                    gReMaxVal = " "
                ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                    gReMaxVal = "\"
                ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "@" Then
                    gReMaxVal = "@"
                ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Others" Then
                    gReMaxVal = Me.tb_SplitValue.Text.ToString()
                End If
                Try
                    ' gReMinVal holds the segment number. If the conversion fails, it keeps
                    ' whatever value the reset above left.
                    gReMinVal = CInt(Me.tb_SegmentValue.Text.ToString())
                Catch ex As Exception
                End Try
                Try
                    ' A fresh list with every field in gCFAllFields, not just the chosen one.
                    gRESelFld_ToDis = New ArrayList
                    For I As Integer = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields(I))
                    Next
                Catch ex As Exception

                End Try
                GFName = "SplitBy-Segment"
                ' The audit copies run after the assignments above. Values this method does not
                ' set (such as gReIncrVal or gReSecFld) are copied as they stand after the reset.
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                If eCTemp = "Yes" Then
                    temp_GFunName = "SplitBy-Segment"

                    AddTo_TemplateLog(1)

                End If 'eCTempValue

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try 'eCTemplate's Global Variable
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Showtip As New Frm_TipOftheDay()
            Showtip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the same split as btn_OK over each workbook in eLambda_WorkbookNames and each sheet in
    ''' eLambda_WorksheetNames, saving as it goes, then closes the dialog. Failed checks return
    ''' early with the error set, which btn_OK reads to keep the dialog open.
    ''' </summary>
    Private Sub eLambda_SplitSheetBySegment_Function()
        ErrorProvider1.Clear()

        EmptyGlobalVariables()

        'Check for the input value
        If (cbo_InputValue.Text = Nothing) And (cbo_InputValue.SelectedItem = Nothing) Then
            ErrorProvider1.SetError(Me.cbo_InputValue, "Please enter the input value")
            Exit Sub
        End If
        'check for the segment value

        If (tb_SegmentValue.Text = Nothing) Then
            ErrorProvider1.SetError(Me.NumericUpDown1, "Please select the segment value")
            Exit Sub
        Else
        End If 'tb_SegmentValue.Text = Nothing

        ' Workbooks are handled in list order. Each one becomes the active workbook, so every
        ' later ActiveWorkbook call refers to it.
        For EachWorkbook = 0 To eLambda_WorkbookNames.Count - 1
            Dim asWorkbook As String
            asWorkbook = eLambda_WorkbookNames(EachWorkbook).ToString
            Try
                ' Workbooks are activated by their window caption. If that fails, the workbook is
                ' skipped.
                Globals.ThisAddIn.Application.Windows(asWorkbook & "").Activate()
            Catch ex As Exception
                Continue For
            End Try


            ' The shared variable s receives the full path of the workbook being processed.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


            'Creating an ArrayList of the sheet names

            Dim myArraySheets As New ArrayList

            Try
                Dim Ws As Object
                ' If listing the sheets fails partway, the names gathered so far still decide
                ' which sheets are processed.
                For Each Ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    myArraySheets.Add(Ws.Name)
                Next Ws
            Catch ex1 As Exception

            End Try


            ' ArrayList.Contains compares with Equals, so a listed sheet name must match in case;
            ' Option Compare Text does not apply to it.
            For EachSheet = 0 To eLambda_WorksheetNames.Count - 1
                Dim asWorksheet As String
                asWorksheet = eLambda_WorksheetNames(EachSheet).ToString
                ' Sheet names not found in the current workbook are skipped. Every read and write
                ' below goes through ActiveSheet, so the listed sheet is activated first.
                If myArraySheets.Contains(asWorksheet) = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(asWorksheet).Activate()


                    WINCER_PF.processThread.Show("Loading """ & asWorksheet & """ Results...Please Wait")

                    ' The shared tabname is set to the sheet name followed by "$".
                    tabname = (asWorksheet & "$")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Dim SplitValue As String = Nothing
                    StartPrB()
                    If Me.cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                        SplitValue = ";"
                    ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                        SplitValue = ","
                    ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Space" Then
                        SplitValue = " "
                    ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                        SplitValue = "\"
                    ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "@" Then
                        SplitValue = "@"
                    ElseIf Me.cbo_SplitValue.SelectedItem.ToString = "Others" Then
                        SplitValue = Me.tb_SplitValue.Text.ToString()
                    End If
                    Dim lL As Integer = 0
                    Dim Seg_Val As String = Nothing
                    Dim Result_Val As String = Nothing
                    Seg_Val = Me.tb_SegmentValue.Text.ToString()
                    Dim A As Integer = 0
                    Dim B As Integer = 0

                    Dim rowcount As Long
                    Dim totrows As Integer
                    Dim newcol As Integer = 0
                    '''''''****To add New column to the Result sheet''''''''''''

                    Try
                        ' Column positions come from gCFOrderFields for every sheet, so each
                        ' listed sheet must have the same column order.
                        For i As Integer = 0 To gCFOrderFields.Count - 1
                            If LCase(Me.cbo_InputValue.SelectedItem.ToString) = LCase(gCFOrderFields(i).ToString) Then
                                A = i + 1
                                rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                totrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                newcol = rowcount + 1
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newcol).Value = "Split Segment"
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newcol).font.bold = True
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    '''''*****************Max Restriction for the Result worksheet.

                    If gREeCAATDemo = True Then
                        If totrows > 5000 Then
                            totrows = 5000
                        End If
                    End If

                    ''''''************End of Column Addition*************'

                    Try
                        Dim SelColumn As String = Nothing
                        SelColumn = Me.cbo_InputValue.Text.ToString

                        For i As Integer = 0 To gCFOrderFields.Count - 1
                            If SelColumn = gCFOrderFields(i).ToString Then

                                Try
                                    If (Seg_Val.Contains("-")) Then
                                        For S As Integer = 2 To totrows
                                            Try
                                                Dim SplitArraybyCriteria() As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(S, A).text.Split(New String() {SplitValue}, StringSplitOptions.None)
                                                Dim V_index As Integer = SplitArraybyCriteria.Count
                                                Dim Act_index As String = Nothing
                                                Dim ActualIndex As Integer = 0
                                                Act_index = CInt(Me.tb_SegmentValue.Text.ToString) * -1
                                                ActualIndex = V_index - Act_index
                                                Result_Val = SplitArraybyCriteria(ActualIndex)

                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(S, newcol).value = Result_Val
                                            Catch ex As Exception
                                            End Try

                                        Next 'totrows
                                    Else

                                        For S As Integer = 2 To totrows
                                            Try
                                                Dim SplitArraybyCriteria() As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(S, A).text.Split(New String() {SplitValue}, StringSplitOptions.None)
                                                Result_Val = SplitArraybyCriteria(CInt(Me.tb_SegmentValue.Text) - 1)
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(S, newcol).value = Result_Val
                                            Catch ex As Exception
                                            End Try

                                        Next 'totrows

                                    End If 'tb_SegmentValue.Text.Contains("-")

                                    Globals.ThisAddIn.Application.Columns(newcol).EntireColumn.AutoFit()
                                Catch ex As Exception
                                End Try

                                ' A match writes the column but does not close the dialog here.
                                ' Closing waits until every workbook is done.
                                lL = 1
                                Exit For
                            Else
                            End If
                        Next 'i

                        If lL = 0 Then
                            Dim SplitArraybyOthers() As String = SelColumn.Split(SplitValue)
                            If (Seg_Val.Contains("-")) Then
                                Dim V_index As Integer = 0
                                Dim ActualIndex As Integer = 0
                                V_index = SplitArraybyOthers.Count
                                Dim Act_index As String = Nothing
                                Act_index = CInt(Me.tb_SegmentValue.Text.ToString) * -1
                                ActualIndex = V_index - Act_index
                                Result_Val = SplitArraybyOthers(ActualIndex)
                            Else
                                Result_Val = SplitArraybyOthers(CInt(Me.tb_SegmentValue.Text) - 1)
                            End If
                            Me.lb_Result.Visible = True
                            ' The preview label is updated for each sheet, but the dialog still
                            ' closes at the end of this method.
                            Me.lb_Result.Text = "Result: " & Result_Val
                        Else
                        End If
                        EndPrb()

                    Catch ex As Exception
                        EndPrb()
                    End Try
                Else
                End If 'myArraySheets.Contains(asWorksheet)
                ' EndProgressBar and Save run for every listed sheet name, including names not
                ' found in this workbook.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' The workbook is saved once more after all its listed sheets.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        ' Cleanup runs once, after every workbook has been processed.
        EndPrb()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

End Class
