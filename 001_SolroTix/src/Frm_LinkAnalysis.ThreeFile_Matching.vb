' Runs a three-sheet link analysis from this dialog and sends each chosen outcome to a modal
' results grid or into Excel sheets. The outcomes are Fully Matched, Not Matched, Partially
' Matched and Consolidated. It trims trailing text from shared strings, turns off Excel alerts and
' screen updating, and validates the outcome and workbook choices. One of two branches then builds
' aliased column lists for the three sheets, taken either from checked items or from every listed
' item. Each outcome fills sheet and field globals, copies them to the audit variables and calls
' FrmResultsEarlyBinding, whose dataset cDs decides what is shown.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports System.IO
Imports PRISAREX_GRD
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_LinkAnalysis

    ''' <summary>
    ''' Both column modes follow the same shape: validate, build the three column lists, then
    ''' dispatch on the four outcome checkboxes. With exactly one outcome checked, that outcome runs
    ''' once and its rows appear in a modal grid. With two or more checked, the four single-outcome
    ''' tests are skipped and every checked outcome is written to Excel sheets, in the order Fully
    ''' Matched, Not Matched, Partially Matched, Consolidated. Results move through shared globals,
    ''' not parameters, so the assignments before each FrmResultsEarlyBinding call are that call's
    ''' inputs.
    ''' </summary>
    Private Sub ThreeFile_Matching()
        ' Each of these nine strings goes through the same five trims: spaces, then every trailing
        ' D, then every trailing N, then every trailing A, then spaces again. 'Sales AND' becomes
        ' 'Sales AN', then 'Sales A', then 'Sales ', and finally 'Sales'. TrimEnd compares
        ' characters exactly, so Option Compare Text has no effect here and a lowercase 'and'
        ' stays. A value that is Nothing makes the first TrimEnd throw; the empty Catch leaves it
        ' Nothing and moves on.
        Try
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd(" ")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("D")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("N")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd("A")
            LA_ThreeFiles = LA_ThreeFiles.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' Each variable has its own Try, so a Nothing in one of them does not stop the trims of
        ' the ones after it. Nothing later in this method reads LA_ThreeFiles, LA_ThreeFiles1 or
        ' the AItem strings; the trimmed values are left in place for other code that shares them.
        Try
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd(" ")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("D")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("N")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd("A")
            LA_ThreeFiles1 = LA_ThreeFiles1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' Only the trailing end is touched, so a value such as 'A AND B' is left exactly as it is,
        ' because its last character is B and none of the five trims matches.
        Try

            AItem = AItem.TrimEnd(" ")
            AItem = AItem.TrimEnd("D")
            AItem = AItem.TrimEnd("N")
            AItem = AItem.TrimEnd("A")
            AItem = AItem.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try

            AItem1 = AItem1.TrimEnd(" ")
            AItem1 = AItem1.TrimEnd("D")
            AItem1 = AItem1.TrimEnd("N")
            AItem1 = AItem1.TrimEnd("A")
            AItem1 = AItem1.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try

            AItem2 = AItem2.TrimEnd(" ")
            AItem2 = AItem2.TrimEnd("D")
            AItem2 = AItem2.TrimEnd("N")
            AItem2 = AItem2.TrimEnd("A")
            AItem2 = AItem2.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try

            AItem3 = AItem3.TrimEnd(" ")
            AItem3 = AItem3.TrimEnd("D")
            AItem3 = AItem3.TrimEnd("N")
            AItem3 = AItem3.TrimEnd("A")
            AItem3 = AItem3.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try

            AItem4 = AItem4.TrimEnd(" ")
            AItem4 = AItem4.TrimEnd("D")
            AItem4 = AItem4.TrimEnd("N")
            AItem4 = AItem4.TrimEnd("A")
            AItem4 = AItem4.TrimEnd(" ")
        Catch ex As Exception

        End Try
        Try

            AItem5 = AItem5.TrimEnd(" ")
            AItem5 = AItem5.TrimEnd("D")
            AItem5 = AItem5.TrimEnd("N")
            AItem5 = AItem5.TrimEnd("A")
            AItem5 = AItem5.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' AItem6 is the last of the seven AItem strings. None of the trimmed values is checked for
        ' being empty afterwards, so a value made only of D, N, A and spaces ends up empty: ' AND
        ' ' becomes ' AND', ' AN', ' A', ' ' and finally ''.
        Try

            AItem6 = AItem6.TrimEnd(" ")
            AItem6 = AItem6.TrimEnd("D")
            AItem6 = AItem6.TrimEnd("N")
            AItem6 = AItem6.TrimEnd("A")
            AItem6 = AItem6.TrimEnd(" ")
        Catch ex As Exception

        End Try
        ' Alerts and screen updating are turned off before validation. As a result, the later
        ' SaveAs and sheet deletes run without Excel prompts, and sheet writes are not redrawn one
        ' by one. The lines at the end of the method turn both back on. Each Catch that leaves the
        ' method early also sets both back to True before it does.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' GFName is the label copied into ALgRechkFunc and ALgRetypofFunc for every outcome. It is
        ' assigned again just before dispatch, with the same value.
        GFName = "Link Analysis Three"
        ' When Summary is chosen without Columnar, Columnar is switched on and ColumnNarStatus is
        ' set to True. In every other combination neither is changed, so ColumnNarStatus keeps
        ' whatever value it already had.
        If Rb_Summary.Checked = True And Rb_Columnar.Checked = False Then
            Rb_Columnar.Checked = True
            ColumnNarStatus = True
        End If
        ' Rb_3_User takes columns from the checked items of three checked lists. Rb_3_Auto, at the
        ' ElseIf further down, takes every item of its three lists. When neither is checked, no
        ' query runs and only the two restores at the very end of the method execute.
        If Rb_3_User.Checked = True Then
            ' This outer Try catches anything the inner handlers let through, and only restores
            ' alerts and screen updating, with no message. The inner Try on the next line covers
            ' validation alone; its empty Catch lets the run continue even if a check throws.
            Try
                Try
                    ' With all four outcome boxes clear, the run stops with a message before the
                    ' progress bar starts or any global is touched. And evaluates every operand
                    ' here, so the test simply asks whether none of the four is checked.
                    If Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then
                        MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' A new workbook needs a name: with the box empty, an error icon is attached
                    ' to Txt_TempName and the run stops. The check applies even when only one
                    ' outcome is checked, although in that case the rows go to the grid rather
                    ' than a workbook.
                    If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
                        ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
                        Exit Sub
                    End If
                    ' Comparing a String with Nothing treats Nothing as an empty string, so this
                    ' is the non-empty case of the check above. With Txt_Selectedpath 'C:\Out' and
                    ' Txt_TempName 'Recon', F_Path is 'C:\Out\Recon.xlsx'. The same two pieces are
                    ' joined again later when the workbook is created.
                    If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
                        Dim FilePath1 As String = Txt_Selectedpath.Text & "\"
                        Dim FullFilePath As String = Txt_TempName.Text & ".xlsx"
                        Dim F_Path As String = FilePath1 + FullFilePath
                        ' Rejecting an existing file matters because alerts are already off, and
                        ' with alerts off Excel's SaveAs replaces an existing file without asking.
                        ' The error icon stays on the text box until SetError is called for it
                        ' again.
                        If File.Exists(F_Path) Then
                            ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' The progress bar starts only after validation passes. EmptyGlobalVariables runs
                ' before the list loops because those loops append to gReMinVal, gReMaxVal and
                ' SecFldToDisplay rather than assigning them. Any text they still held would
                ' otherwise end up in front of the new column lists.
                STartProgressBar()
                EmptyGlobalVariables()
                ' gReActualcond is cleared here and nothing else in this method sets it, so the
                ' ALgReActualcond copy made for each outcome is Nothing.
                gReActualcond = Nothing
                Try
                    'FirstFld is a Primary Key field
                    gReFirstFld = "[" & Lst_PriFld.SelectedItem & "]"
                    ' The selected item is wrapped in brackets so a name with spaces still works
                    ' as one field; 'Invoice No' gives '[Invoice No]'. With no selection,
                    ' SelectedItem is Nothing, which concatenates as an empty string and leaves
                    ' '[]'.
                    gReSecFld = "[" & Lst_SecFld.SelectedItem & "]"
                    ' gReintFld stays Nothing until one of the outcome blocks stores its label in
                    ' it.
                    gReintFld = Nothing
                    ' Builds the first sheet's column list from the checked items only. Each entry
                    ' reads from alias pf and is renamed with a p_ prefix, so columns with the
                    ' same name in the three sheets stay apart in one result. Checking Amount and
                    ' Date gives 'pf.[Amount] As [p_Amount],pf.[Date] As [p_Date]'.
                    For i = 0 To Lst_SF_3_PriFld.Items.Count - 1
                        If Lst_SF_3_PriFld.GetItemChecked(i) = True Then
                            gReMinVal = gReMinVal & "pf.[" & Lst_SF_3_PriFld.Items(i).ToString & "] As [p_" & Lst_SF_3_PriFld.Items(i).ToString & "]" & ","
                        End If
                    Next
                    ' Every entry ends in ']', so TrimEnd removes only the final separator. If
                    ' nothing is checked and gReMinVal is still Nothing, TrimEnd throws, and the
                    ' outer Catch ends the run and shows the exception text.
                    gReMinVal = gReMinVal.TrimEnd(",")

                    ' The second sheet follows the same pattern: checked items only, read from
                    ' alias sf and renamed with an s_ prefix. Checking Code and Qty gives
                    ' 'sf.[Code] As [s_Code],sf.[Qty] As [s_Qty]'.
                    For i = 0 To Lst_SF_3_SecFld.Items.Count - 1

                        If Lst_SF_3_SecFld.GetItemChecked(i) = True Then
                            gReMaxVal = gReMaxVal & "sf.[" & Lst_SF_3_SecFld.Items(i).ToString & "] As [s_" & Lst_SF_3_SecFld.Items(i).ToString & "]" & ","
                        End If
                    Next

                    ' This uses the same end trim as the first list. If nothing in the second list
                    ' is checked and gReMaxVal is still Nothing here, TrimEnd throws into the
                    ' outer Catch, just as for the first list.
                    gReMaxVal = gReMaxVal.TrimEnd(",")

                    ' The third sheet's checked columns go into SecFldToDisplay, using alias tf
                    ' and a t_ prefix. Checking Ref gives 'tf.[Ref] As [t_Ref]'. This string is
                    ' the last of the three parts later joined into gReIncrVal.
                    For i = 0 To Lst_SF_3_ThdFld.Items.Count - 1
                        If Lst_SF_3_ThdFld.GetItemChecked(i) = True Then
                            SecFldToDisplay = SecFldToDisplay & "tf.[" & Lst_SF_3_ThdFld.Items(i).ToString & "] As [t_" & Lst_SF_3_ThdFld.Items(i).ToString & "]" & ","
                        End If
                    Next
                    SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
                    ' gReTblNo takes the current file number before the dialog closes, and is not
                    ' changed again in this method.
                    gReTblNo = gCurrentFileNo
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    ' The dialog closes before any query runs, but this method keeps executing to
                    ' the end. The outcome checkboxes and workbook radio buttons are still read
                    ' below, after Close.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GFName = "Link Analysis Three"
                    ' Each of the four tests requires exactly one box checked and the other three
                    ' clear, so at most one of them can match. These single-outcome paths show
                    ' rows in a modal grid, and stop the run when there are no rows or binding
                    ' fails. With two or more boxes checked, control falls to the Else branch,
                    ' which writes sheets.
                    If Chk_FullyMatched.Checked = True And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then

                        ' StableFlds is cleared at the start of every outcome. Only the Not
                        ' Matched blocks refill it, so the other outcomes run with StableFlds set
                        ' to Nothing.
                        StableFlds = Nothing
                        Try
                            ' A '$' is appended to each sheet name unless it already contains one,
                            ' matching the [Name$] form the OLE DB Excel providers use for a
                            ' worksheet. 'Sales' becomes 'Sales$', while 'Sales$' is kept. SecFld
                            ' and ThdFld are shared, so a name suffixed on one outcome stays
                            ' suffixed for the next. If either is Nothing, Contains throws, the
                            ' empty Catch swallows it and setabname keeps its previous value.
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            ' setabname names the second and third sheets with the aliases sf and
                            ' tf, the same aliases used in the column lists. With 'Sales$' and
                            ' 'Purch$' it reads '[Sales$] sf, [Purch$] tf'. The first sheet, whose
                            ' columns use pf, is not part of this string.
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            ' The outcome label goes into gReintFld and from there into
                            ' ALgReintFld, so the audit copies of this run carry the outcome's
                            ' name.
                            gReintFld = "Fully Matched"

                            ' PrimaryVal copies the first sheet's list after its trim, so it
                            ' carries no trailing comma.
                            PrimaryVal = gReMinVal
                            ' All three column lists joined into one, for example 'pf.[A] As
                            ' [p_A],sf.[B] As [s_B],tf.[C] As [t_C]'. An empty list leaves an empty
                            ' entry between commas, as in 'pf.[A] As [p_A],,tf.[C] As [t_C]'.
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            ' EmptyAuditLogVariables runs first so the copies below start from a
                            ' cleared set. Each AL variable then mirrors the global with the same
                            ' suffix, as that global stands at this point.
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ' gRePeriodType, gReCondtoDisp, gReRngFrom and gReRngTo are not
                            ' assigned anywhere in this method. Their audit copies therefore hold
                            ' whatever those globals had after EmptyGlobalVariables.
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            ' Under Option Compare Text, this test matches 'Yes' in any letter
                            ' case. In that mode no query runs and no grid opens. Instead,
                            ' gReReRunStatus is set to False and the settings are handed to
                            ' AddTo_TemplateLog(1) under the name 'Link Analysis', which differs
                            ' from GFName.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                ' Frm is created before the results are bound, but
                                ' FrmResultsEarlyBinding is called on this dialog, not on Frm.
                                ' Inside the With block, only DataGridView1, ShowDialog and
                                ' Dispose belong to Frm.
                                Dim Frm As New FrmNavigate
                                ' The progress bar is started again for the binding step. The
                                ' no-rows and success paths end it before any window appears,
                                ' while the failure path ends it after its message.
                                STartProgressBar()

                                With Frm
                                    ' FrmResultsEarlyBinding returns True on success, and only
                                    ' then is cDs.Tables(0) read. A zero-row table stops the run
                                    ' with a message, so Frm is not shown for an empty result.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        ' When binding fails, the message puts a fixed text and
                                        ' PRISAREX_Err_Msg on two lines. Excel settings are
                                        ' restored before leaving.
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    ' On success the bar is ended first. AddToAuditLog then
                                    ' receives the row count of cDs.Tables(0), for example 42 for
                                    ' a 42-row result, before the grid opens.
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    ' Double buffering on the grid comes from the imported
                                    ' extension method. ShowDialog blocks until the grid is
                                    ' closed, and Dispose releases the form right after.
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                ' This cursor reset happens only after the grid has been closed;
                                ' the Excel cursor was set back before dispatch.
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            ' A failure anywhere in this outcome closes the dialog, restores Excel
                            ' and shows two messages: first the exception text, then
                            ' PRISAREX_Err_Msg.
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = True And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then

                        ' Not Matched fills SecTable, ThdTable and StableFlds instead of
                        ' setabname. setabname therefore keeps whatever an earlier outcome or run
                        ' left in it.
                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            ' SecTable and ThdTable take the names after the '$' step, so 'Purch'
                            ' is stored as 'Purch$'.
                            SecTable = SecFld
                            ThdTable = ThdFld
                            ' StableFlds takes every item of Lst_PriFld, whether checked or not,
                            ' and reads each one from alias tf with a t_ prefix. Items ID and Amt
                            ' give 'tf.[ID] as [t_ID],tf.[Amt] as [t_Amt]' after the comma trim.
                            For i = 0 To Lst_PriFld.Items.Count - 1
                                StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                            Next
                            ' With an empty Lst_PriFld, StableFlds is still Nothing, so TrimEnd
                            ' throws and the empty Catch below leaves it Nothing. The outcome
                            ' still runs.
                            StableFlds = StableFlds.TrimEnd(",")
                        Catch ex As Exception

                        End Try
                        Try
                            ' Apart from this label, the audit copies for this outcome are built
                            ' exactly as for Fully Matched.
                            gReintFld = "Not Matched"

                            PrimaryVal = gReMinVal
                            ' The joined list has one entry per column across the three lists.
                            ' With two columns in the first list, three in the second and one in
                            ' the third, gReIncrVal holds six entries separated by five commas.
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            ' Template mode skips binding here too. StableFlds, SecTable and
                            ' ThdTable are already set when AddTo_TemplateLog(1) is called.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    ' The same three endings as Fully Matched follow. No rows
                                    ' stops the run with a message, a False result stops it with
                                    ' the error text, and success opens the grid.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    ' AddToAuditLog is reached only after a successful bind with
                                    ' at least one row. An empty or failed Not Matched run
                                    ' therefore never calls it from this path.
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = True And Chk_Consolidated.Checked = False Then

                        ' Partially Matched prepares exactly what Fully Matched does: setabname
                        ' from the two '$'-suffixed names, with StableFlds left Nothing.
                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            ' This label is the only value assigned differently from the Fully
                            ' Matched outcome before binding.
                            gReintFld = "Partially Matched"

                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            ' As in the other single outcomes, template mode ends this block
                            ' without touching cDs, so nothing is checked for rows.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    ' If binding throws rather than returning False, the Catch at
                                    ' the end of this block takes over. It shows ex.Message, then
                                    ' PRISAREX_Err_Msg, and leaves the method.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = True Then

                        ' Consolidated is the only outcome that sets SecTable, ThdTable and
                        ' setabname together; StableFlds stays Nothing.
                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            SecTable = SecFld
                            ThdTable = ThdFld
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            ' PrimaryVal and gReIncrVal are rebuilt from the same three lists as
                            ' in every other outcome, so only the label here tells Consolidated
                            ' apart.
                            gReintFld = "Consolidated"

                            PrimaryVal = gReMinVal

                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            ' On this last single-outcome path, a successful grid ends the block.
                            ' Control then drops to the cursor and restore lines after the outcome
                            ' tests.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Else
                        ' This Else is reached when two or more outcome boxes are checked. With
                        ' Rb_ExistingWorkbook on, each checked outcome in turn is bound and loaded
                        ' through Load_to_Excel_Sheet1. This If and the Rb_NewWorkbook If below
                        ' are tested separately, and if neither radio button is checked, no
                        ' outcome runs.
                        If Rb_ExistingWorkbook.Checked = True Then


                            'fully Matched

                            If Chk_FullyMatched.Checked Then
                                ' Each outcome on this path has two Try blocks with empty Catches.
                                ' A failure while preparing names or fields is ignored. A failure
                                ' while binding or loading skips only that outcome, so the next
                                ' checked outcome still runs.
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Fully Matched"

                                    PrimaryVal = gReMinVal

                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            ' Here binding feeds a sheet instead of the grid. A
                                            ' zero-row result only ends the bar, with no message,
                                            ' and a False result is silent. Load_to_Excel_Sheet1
                                            ' runs only when cDs.Tables(0) has rows. AddToAuditLog
                                            ' is not called on this path, and Frm is not shown.
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            ' The bar ends here whether or not binding succeeded;
                                            ' the next checked outcome starts it again.
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' When both are checked, Not Matched runs after Fully Matched.
                            ' StableFlds is rebuilt from Lst_PriFld, while setabname keeps the
                            ' value the Fully Matched block just set.
                            If Chk_NotMatched.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    ' A Lst_PriFld holding only ID gives 'tf.[ID] as [t_ID]', with
                                    ' no comma left after the trim.
                                    For i = 0 To Lst_PriFld.Items.Count - 1
                                        StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                                    Next
                                    StableFlds = StableFlds.TrimEnd(",")

                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Not Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    ' Load_to_Excel_Sheet1 takes no arguments. It works
                                                    ' from the shared state set above and from the
                                                    ' binding call just made.
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            ' Partially Matched rebuilds setabname from SecFld and ThdFld. Both
                            ' already carry the '$' from an earlier outcome, so Contains finds it
                            ' and no second '$' is added.
                            If Chk_PartiallyMatched.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Partially Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Consolidated is the last checked outcome to run on the
                            ' existing-workbook path; after it, the method goes on to the
                            ' Rb_NewWorkbook test.
                            If Chk_Consolidated.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld


                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Consolidated"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If


                        End If
                        ' This path creates a new workbook. Its name was checked earlier for being
                        ' non-empty and for not already existing on disk. The file is created
                        ' before any outcome is loaded.
                        If Rb_NewWorkbook.Checked = True Then
                            Dim FilePath1 As String = Txt_Selectedpath.Text & "\"
                            Dim FullFilePath As String = Txt_TempName.Text & ".xlsx"
                            ' Workbooks.Add makes the new workbook the active one, so SaveAs on
                            ' ActiveWorkbook names this workbook. It is still active when the
                            ' outcomes below run.
                            Globals.ThisAddIn.Application.Workbooks.Add()
                            ' xlOpenXMLWorkbook is the .xlsx format, matching the extension added
                            ' to the name. If Txt_Selectedpath is empty, the path starts with '\',
                            ' which means the root of the current drive. If SaveAs throws, the
                            ' outer Catch ends the run and shows the exception text.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath1 & FullFilePath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                            ' The four outcome blocks for a new workbook match the
                            ' existing-workbook ones step for step, in the same order.
                            If Chk_FullyMatched.Checked = True Then
                                'fully Matched
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If

                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Fully Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                            ' When Not Matched follows Fully Matched here, setabname still holds a
                            ' value such as '[Sales$] sf, [Purch$] tf' from the block above.
                            ' Meanwhile SecTable and ThdTable are set to the same two names.
                            If Chk_NotMatched.Checked = True Then

                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    ' Every Lst_PriFld item is added again here; checked state
                                    ' plays no part in StableFlds.
                                    For i = 0 To Lst_PriFld.Items.Count - 1
                                        StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                                    Next
                                    StableFlds = StableFlds.TrimEnd(",")

                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Not Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            ' Partially Matched in the new workbook. As with every outcome on this
                            ' path, a binding failure or an empty result produces no message.
                            If Chk_PartiallyMatched.Checked = True Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Partially Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Consolidated in the new workbook. Its Catch is empty like the
                            ' others, so the sheet cleanup below runs even if this outcome failed.
                            If Chk_Consolidated.Checked = True Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Consolidated"
                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' The sheets named Sheet1 to Sheet3 are removed from the active
                            ' workbook after the outcomes are loaded. Alerts are off, so Excel
                            ' does not ask to confirm each delete. All three calls share one Try.
                            ' If Sheet1 is missing, or Excel refuses a delete because it would
                            ' leave no visible sheet, the remaining deletes are skipped and the
                            ' error is ignored.
                            Try
                                Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                                Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                                Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
                            Catch ex As Exception

                            End Try
                            ' Include_Index_Sheets runs after the cleanup, and only on the
                            ' new-workbook path.
                            Include_Index_Sheets()
                        End If


                    End If
                    ' This is the normal end of the user branch: the cursor, progress bar, alerts
                    ' and screen updating are reset, and the cursor is set both before and after
                    ' the restores.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception
                    ' An exception not handled inside an outcome block ends here: the dialog
                    ' closes, Excel settings are restored and the exception text is shown.
                    Me.Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' These lines run after the inner Try, whether it ended normally or through its
                ' Catch, so both settings are restored a second time on those paths.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' Anything that escapes the inner handlers is dropped here without a message; only
                ' alerts and screen updating are restored.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try

        ElseIf Rb_3_Auto.Checked = True Then
            ' The automatic branch repeats the user branch's validation: at least one outcome box,
            ' a workbook name, and no file already at that path.
            Try
                Try
                    If Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then
                        MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
                        ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
                        Exit Sub
                    End If
                    If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
                        Dim FilePath1 As String = Txt_Selectedpath.Text & "\"
                        Dim FullFilePath As String = Txt_TempName.Text & ".xlsx"
                        Dim F_Path As String = FilePath1 + FullFilePath
                        If File.Exists(F_Path) Then
                            ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' As in the user branch, the bar starts and the globals are emptied only after
                ' validation.
                STartProgressBar()
                EmptyGlobalVariables()
                gReActualcond = Nothing
                Try
                    'FirstFld is a Primary Key field
                    gReFirstFld = "[" & Lst_PriFld_Auto.SelectedItem & "]"
                    gReSecFld = "[" & Lst_SecFld_Auto.SelectedItem & "]"
                    gReintFld = Nothing

                    ' Every item of Lst_PriFld_Auto is used, with no check state involved. The
                    ' alias keyword is the lowercase 'as', which SQL reads the same as 'As'. Items
                    ' ID and Date give 'pf.[ID] as [p_ID],pf.[Date] as [p_Date]' after the trim
                    ' below.
                    For i = 0 To Lst_PriFld_Auto.Items.Count - 1

                        gReMinVal = gReMinVal & "pf.[" & Lst_PriFld_Auto.Items(i) & "] as [p_" & Lst_PriFld_Auto.Items(i) & "]" & ","

                    Next
                    ' An empty Lst_PriFld_Auto leaves gReMinVal as EmptyGlobalVariables left it.
                    ' If that is Nothing, TrimEnd throws into the Catch near the end of this
                    ' branch, which closes the dialog and shows the error.
                    gReMinVal = gReMinVal.TrimEnd(",")

                    ' Every item of Lst_SecFld_Auto becomes an sf column with an s_ prefix; there
                    ' is no selection filter here either.
                    For i = 0 To Lst_SecFld_Auto.Items.Count - 1

                        gReMaxVal = gReMaxVal & "sf.[" & Lst_SecFld_Auto.Items(i) & "] as [s_" & Lst_SecFld_Auto.Items(i) & "]" & ","
                    Next

                    gReMaxVal = gReMaxVal.TrimEnd(",")

                    ' Lst_3WayFld_Auto supplies all of the third sheet's columns, added to
                    ' SecFldToDisplay with alias tf and prefix t_. Three items give three entries
                    ' joined by two commas.
                    For i = 0 To Lst_3WayFld_Auto.Items.Count - 1

                        SecFldToDisplay = SecFldToDisplay & "tf.[" & Lst_3WayFld_Auto.Items(i) & "] as [t_" & Lst_3WayFld_Auto.Items(i) & "]" & ","
                    Next
                    SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
                    ' From here to the dispatch, the steps match the user branch exactly. The
                    ' table number is stored, the Excel cursor and formula bar are reset, and the
                    ' dialog closes while the method continues.
                    gReTblNo = gCurrentFileNo
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GFName = "Link Analysis Three"
                    ' The same exactly-one test sends a single outcome to the grid; any larger set
                    ' of checked boxes goes to the sheet-writing Else.
                    If Chk_FullyMatched.Checked = True And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then

                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            ' setabname is built the same way as in the user branch, from the
                            ' '$'-suffixed SecFld and ThdFld; these names are not taken from the
                            ' automatic lists.
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            gReintFld = "Fully Matched"

                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            ' Under Option Compare Text, 'yes' and 'YES' also select template mode
                            ' here.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    ' Binding sees the automatic column lists only through the
                                    ' globals set above; nothing here passes them to it directly.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = True And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False Then

                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            SecTable = SecFld
                            ThdTable = ThdFld
                            ' StableFlds again comes from every item of Lst_PriFld, with alias tf
                            ' and prefix t_. A single item Code gives 'tf.[Code] as [t_Code]'.
                            For i = 0 To Lst_PriFld.Items.Count - 1
                                StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                            Next
                            StableFlds = StableFlds.TrimEnd(",")
                        Catch ex As Exception

                        End Try
                        Try
                            gReintFld = "Not Matched"

                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = True And Chk_Consolidated.Checked = False Then

                        ' Partially Matched in the automatic branch sets only setabname, leaving
                        ' SecTable and ThdTable as earlier code left them.
                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            gReintFld = "Partially Matched"

                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    ElseIf Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = True Then

                        ' Consolidated in the automatic branch refreshes SecTable, ThdTable and
                        ' setabname before the label is set.
                        StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld & "$"
                            End If
                            If ThdFld.Contains("$") Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld & "$"
                            End If
                            SecTable = SecFld
                            ThdTable = ThdFld
                            setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                        Catch ex As Exception

                        End Try
                        Try
                            gReintFld = "Consolidated"

                            PrimaryVal = gReMinVal

                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                            EmptyAuditLogVariables()
                            ALgRechkFunc = GFName
                            ALgRetypofFunc = GFName
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal
                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReintFld = gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Link Analysis"
                                AddTo_TemplateLog(1)
                            Else
                                Dim Frm As New FrmNavigate
                                STartProgressBar()

                                With Frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    .DataGridView1.DoubleBuffered(True)
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                Me.Cursor = Cursors.Default
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Else
                        ' This handles two or more outcomes in the automatic branch. The
                        ' existing-workbook and new-workbook paths below are tested one after the
                        ' other, exactly as in the user branch.
                        If Rb_ExistingWorkbook.Checked = True Then


                            'fully Matched

                            If Chk_FullyMatched.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Fully Matched"

                                    PrimaryVal = gReMinVal

                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    ' Rows are written only when the table is non-empty.
                                                    ' Empty and failed bindings pass silently to the
                                                    ' next outcome.
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If Chk_NotMatched.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    ' As elsewhere, each Not Matched run rebuilds StableFlds from
                                    ' scratch, because it was reset to Nothing just above.
                                    For i = 0 To Lst_PriFld.Items.Count - 1
                                        StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                                    Next
                                    StableFlds = StableFlds.TrimEnd(",")

                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Not Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            If Chk_PartiallyMatched.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Partially Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If Chk_Consolidated.Checked Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld


                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Consolidated"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If


                        End If
                        ' The new-workbook path rebuilds the file name from the same two text
                        ' boxes validated at the top of this branch. SaveAs therefore targets the
                        ' path that was already checked for an existing file.
                        If Rb_NewWorkbook.Checked = True Then
                            Dim FilePath1 As String = Txt_Selectedpath.Text & "\"
                            Dim FullFilePath As String = Txt_TempName.Text & ".xlsx"
                            Globals.ThisAddIn.Application.Workbooks.Add()
                            ' SaveAs runs before any outcome. If it throws, the Catch near the end
                            ' of this branch closes the dialog and shows the error, and no outcome
                            ' is loaded.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath1 & FullFilePath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                            If Chk_FullyMatched.Checked = True Then
                                'fully Matched
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If

                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Fully Matched"

                                    PrimaryVal = gReMinVal

                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                            If Chk_NotMatched.Checked = True Then

                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    For i = 0 To Lst_PriFld.Items.Count - 1
                                        StableFlds = StableFlds & "tf.[" & Lst_PriFld.Items(i) & "] as [t_" & Lst_PriFld.Items(i) & "]" & ","
                                    Next
                                    StableFlds = StableFlds.TrimEnd(",")

                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Not Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            If Chk_PartiallyMatched.Checked = True Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Partially Matched"

                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If Chk_Consolidated.Checked = True Then
                                StableFlds = Nothing
                                Try
                                    If SecFld.Contains("$") Then
                                        SecFld = SecFld
                                    Else
                                        SecFld = SecFld & "$"
                                    End If
                                    If ThdFld.Contains("$") Then
                                        ThdFld = ThdFld
                                    Else
                                        ThdFld = ThdFld & "$"
                                    End If
                                    SecTable = SecFld
                                    ThdTable = ThdFld
                                    setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf"
                                Catch ex As Exception

                                End Try
                                Try
                                    gReintFld = "Consolidated"
                                    PrimaryVal = gReMinVal
                                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay
                                    EmptyAuditLogVariables()
                                    ALgRechkFunc = GFName
                                    ALgRetypofFunc = GFName
                                    ALgReFirstFld = gReFirstFld
                                    ALgReSecFld = gReSecFld
                                    ALgReMinVal = gReMinVal
                                    ALgReMaxVal = gReMaxVal
                                    ALgReIncrVal = gReIncrVal
                                    ALgRePeriodType = gRePeriodType
                                    ALgReCondtoDisp = gReCondtoDisp
                                    ALgReActualcond = gReActualcond
                                    ALgReRngFrom = gReRngFrom
                                    ALgReRngTo = gReRngTo
                                    ALgReintFld = gReintFld
                                    If eCTemp = "Yes" Then
                                        gReReRunStatus = False
                                        temp_GFunName = "Link Analysis"
                                        AddTo_TemplateLog(1)
                                    Else
                                        Dim Frm As New FrmNavigate
                                        STartProgressBar()

                                        With Frm
                                            If FrmResultsEarlyBinding() = True Then
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                Else
                                                    ' In the last outcome of the automatic new-workbook
                                                    ' path, Load_to_Excel_Sheet1 is again the only call
                                                    ' that receives the rows.
                                                    Load_to_Excel_Sheet1()
                                                End If
                                            End If
                                            EndProgressBar()
                                        End With
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' This is the same cleanup of the default sheets as in the user
                            ' branch; an error on the first delete skips the other two.
                            Try
                                Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                                Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                                Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
                            Catch ex As Exception

                            End Try
                            ' Include_Index_Sheets runs whether or not any outcome loaded rows,
                            ' because every outcome above catches its own failures.
                            Include_Index_Sheets()
                        End If


                    End If
                    ' This is the normal end of the automatic branch, matching the user branch's
                    ' reset.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception
                    ' This handler closes the dialog, restores Excel and shows only ex.Message.
                    ' PRISAREX_Err_Msg is not shown here, unlike in the single-outcome handlers.
                    Me.Close()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' This is the second restore after the inner Try, as in the user branch.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
        End If
        ' These two lines run on every path that reaches the end of the method, including the case
        ' where neither column-mode radio button is checked, and leave alerts and screen updating
        ' on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
