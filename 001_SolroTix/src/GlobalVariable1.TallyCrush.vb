' Shared helpers on GlobalVariable1 that launch the about dialog, compare a stored day, month and
' year against today, and probe an ODBC data source before other work runs. TallyCrush is the main
' path. It scans running processes and stops early on a 32-bit host. It then opens an ADO
' connection and runs one query, recording the result as "Yes" or "No" in the shared CrushTally
' field. On success it builds a temporary worksheet from the query and deletes it again. Progress
' display and clean-up go through EndProgressBar and HttpReplace, which are called at several
' points.
Option Compare Text
Imports Microsoft.Win32
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class GlobalVariable1

    Public Shared Sub Enable_eCTemplate_Menus_on_No_License()
    End Sub
    Public Shared Sub Enable_eCAAT_BI_Menus_on_No_License()
    End Sub
    Public Shared Sub Enable_eCAAT_TS_Menus_on_No_License()

    End Sub
    Public Shared Sub Enable_sCAAT_Menus_on_No_License()

    End Sub
    Public Shared Sub Enable_sCTemplatePro_Menus_on_no_License()

    End Sub
    Public Shared Sub Enable_eCAAT_Pro_menus_on_No_License()

    End Sub
    Public Shared Sub Enable_eCTemplatePro_Menus_on_no_License()

    End Sub
    ''' <summary>
    ''' Passes the selected ribbon tab index to the form before showing it modally, so the form can
    ''' read it while open. Any exception from the form is swallowed, so the caller gets no signal
    ''' when the dialog fails.
    ''' </summary>
    Public Shared Sub About_Us_click(ByVal Ribbon_Tab_Selected As Integer)
        Try
            Dim fus As New FrmUs
            fus.AboutUs_From_Which_Tab = Ribbon_Tab_Selected
            fus.ShowDialog()
            fus.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the registered date is later than today. For registered 2024-05-10
    ''' and today 2024-05-09, the years and months are equal and 9 &lt; 10, so the result is True.
    ''' For today 2024-06-01, month 6 is neither below nor equal to 5, so the result stays False.
    ''' Non-numeric parts make CInt throw, and the exception reaches the caller.
    ''' </summary>
    Public Shared Function Local_Check_For_Back_Dated_Validations(ByVal reg_day As String, ByVal reg_month As String, ByVal reg_Year As String) As Boolean
        Local_Check_For_Back_Dated_Validations = False
        Dim regestered_date As CurrentDate
        regestered_date.Day = reg_day
        regestered_date.Month = reg_month
        regestered_date.Year = reg_Year
        Dim current_date As CurrentDate
        current_date.Day = Date.Today.Day
        current_date.Month = Date.Today.Month
        current_date.Year = Date.Today.Year
        Dim savedDateFormat As String
        savedDateFormat = System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
        ' Switches the current thread's culture to en-US; nothing in this function switches it
        ' back.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        If Not CInt(current_date.Year) < CInt(regestered_date.Year) Then
            If CInt(current_date.Year) = CInt(regestered_date.Year) Then
                If Not CInt(current_date.Month) < CInt(regestered_date.Month) Then
                    If CInt(current_date.Month) = CInt(regestered_date.Month) Then
                        If Not CInt(current_date.Day) < CInt(regestered_date.Day) Then
                        Else : Local_Check_For_Back_Dated_Validations = True
                        End If
                    Else
                    End If
                Else : Local_Check_For_Back_Dated_Validations = True
                End If
            Else
            End If
        Else : Local_Check_For_Back_Dated_Validations = True
        End If
    End Function
    ''' <summary>
    ''' Sets CrushTally to "Yes" when the data source cannot be used or the host is 32-bit, and to
    ''' "No" once the query succeeds. It stays "" if the run fails before the query.
    ''' </summary>
    Public Shared Sub TallyCrush()
        CrushTally = ""
        Try
            Dim prcs() As Process = Process.GetProcesses
            For Each proc As Process In prcs

                ' Reading MainModule can throw for processes this host may not inspect, so each
                ' process gets its own Try and the scan carries on.
                Try

                    If proc.MainModule.FileVersionInfo.ProductName() = "TallyPrime" Then
                        ' IntPtr.Size is 4 in a 32-bit process, so this branch tests the bitness
                        ' of the hosting Excel, not of the matched process.
                        If IntPtr.Size = 4 Then
                            MessageBox.Show("T-CAAT requires 64 bit MS Excel to run in Tally Prime. Please upgrade your Ms Excel version to 64 bit or use Tally.ERP9", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            CrushTally = "Yes"
                            Exit Sub
                        ElseIf IntPtr.Size = 8 Then
                        End If
                        Dim _CurVer As String = Nothing
                        ' Reads the default value of Excel.Application\CurVer in
                        ' HKEY_CLASSES_ROOT; a missing key raises NullReferenceException, which
                        ' the per-process Catch absorbs.
                        Dim _RKey0 As RegistryKey = _
                          My.Computer.Registry.ClassesRoot.OpenSubKey _
                          ("Excel.Application", False)
                        Dim _RKey1 As RegistryKey = _
                          _RKey0.OpenSubKey _
                          ("CurVer", False)
                        _RKey0.Close()
                        _CurVer = _RKey1.GetValue("").ToString
                        _RKey1.Close()
                        Select Case _CurVer
                            Case "Excel.Application.14"
                            Case Else

                        End Select
                    End If

                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Dim bits As Integer = 0
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Call processThread.Show("Verifying whether Tally is Open...Please Wait")


            Dim objQT As Excel.QueryTable
            Dim objConnection As Object = Nothing, objRecordset As Object = Nothing
            Try
                ' 32-bit and 64-bit ODBC DSNs are registered separately, so the DSN name must
                ' match the host's bitness.
                If IntPtr.Size = 4 Then
                    bits = 32
                    objConnection = CreateObject("ADODB.Connection")
                    objConnection.Open("DSN=TallyODBC_9000;")
                ElseIf IntPtr.Size = 8 Then
                    bits = 64
                    objConnection = CreateObject("ADODB.Connection")
                    objConnection.Open("DSN=TallyODBC64_9000;")
                End If
            Catch ex As Exception
                Call HttpReplace()
                EndProgressBar()
            End Try
            Try
                Call HttpReplace()
            Catch ex As Exception
            End Try
            Dim rowNo As Integer = 1
            Try
                objRecordset = CreateObject("ADODB.Recordset")
                objRecordset.CursorLocation = 3     'adUseClient
                ' Cursor type 1 (adOpenKeyset) and lock type 3 (adLockOptimistic) on a client
                ' cursor. This query is the actual test that the source is reachable.
                objRecordset.Open("Select $StartingFrom as [Starting From] From StatCompanyOperations", objConnection, 1, 3)
                Try
                    Call HttpReplace()
                Catch ex As Exception
                End Try
                ' Reached only when the query returned without error.
                CrushTally = "No"
            Catch ex As Exception
                Call HttpReplace()
                CrushTally = "Yes"
                EndProgressBar()
                MessageBox.Show("Tally/Company is not opened. Please Open Tally and Select Company.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Try
                    If objConnection IsNot Nothing Then objConnection.close()
                Catch
                End Try
                Exit Sub
            End Try
            Try
                Call HttpReplace()
            Catch ex As Exception
            End Try

            ' Sheets.Add makes the new sheet active, so every ActiveSheet reference below targets
            ' tmpSheet.
            Dim tmpSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "StartYear"
            Catch ex As Exception
                ' Renaming fails when a "StartYear" sheet already exists; the fallback appends the
                ' current millisecond (0 to 999), for example "StartYear_437".
                Globals.ThisAddIn.Application.ActiveSheet.Name = "StartYear" & "_" & (CType(Date.Now.Millisecond, String))
            End Try
            Try
                Call Delimiters()
            Catch ex As Exception

            End Try
            ' Binds a QueryTable to the open recordset at A1; Refresh writes the rows into the
            ' sheet, after which the connection is no longer needed.
            objQT = Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.index).QueryTables.Add(Connection:=objRecordset, Destination:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.index).Range("A1"))
            cDs = New DataSet
            objQT.Refresh()

            objConnection.close()
            objConnection = Nothing

            Try

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                ' Removes "$" from every cell from A1 to the right edge of the first row, which
                ' holds the field headers.
                Globals.ThisAddIn.Application.Selection.Replace(What:="$", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                Globals.ThisAddIn.Application.Cells(1, 1).value = "Starting From"
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Dim intrw As Integer
                ' intrw is the first empty row below the data. With a header row and one value
                ' row, intrw is 3.
                intrw = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A" & intrw & "").Select()
                ' Pastes the copied block transposed starting at column A of row intrw, so the
                ' headers run down column A.
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)

                ' Deletes rows from intrw-1 up to 1. In the example, rows 2 then 1 go, which moves
                ' the transposed block to row 1. Going bottom-up keeps the numbers of rows not yet
                ' deleted unchanged.
                For rowNo = intrw - 1 To 1 Step -1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(rowNo, 1).Entirerow.delete()
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                With Globals.ThisAddIn.Application.ActiveWindow
                    ' SplitColumn 1 with SplitRow 0 freezes only column A, the header column after
                    ' transposition.
                    .SplitColumn = 1
                    .SplitRow = 0
                End With
                Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    Call HarmoniseColumnName()
                    Call HormoniseWorksheetName()
                Catch ex As Exception

                End Try
                Try
                    ' After transposition, B1 holds the first value beside the header in A1.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                Catch ex As Exception

                End Try
                Try

                    ' Reads the clipboard text placed there by the B1 copy; a clipboard error is
                    ' swallowed.
                    Dim CompanyName As String = System.Windows.Forms.Clipboard.GetText

                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Try
                    ' DisplayAlerts is False so Excel deletes the sheet without a confirmation
                    ' prompt. The sheet added at the start is removed, so CrushTally and the
                    ' clipboard contents are what remain from the run.
                    tmpSheet.delete()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True

            Catch Ex As Exception
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True

            End Try
            Call EndProgressBar()
        Catch Ex As Exception
        End Try
        ' Runs on every path that reaches the end, including after the outer Catch has swallowed
        ' an exception, so the progress display is closed even when the block above failed.
        Call EndProgressBar()
    End Sub

End Class
