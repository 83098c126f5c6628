' Pulls every ledger name from a Tally company over ODBC into a new, formatted Excel worksheet. It
' also holds two helpers that switch Excel's alerts and screen updating together, and a routine
' that reads a registration key and expiry date from the registry. ListOfLedgers picks the ODBC
' DSN by process bitness, opens an ADODB recordset, binds it to a QueryTable on a freshly added
' sheet, refreshes it, and closes the connection before formatting. If the connection or query
' fails, it shows a message, ends the progress bar and returns early, while most formatting steps
' swallow their own errors. Get_SerialKey picks the current-user or local-machine hive from a
' decrypted UType value and stores what it reads in MixPanel_serialkey and
' MixPanel_SerialExpiryDate.
Option Compare Text
Imports Microsoft.VisualBasic.ControlChars
Imports System.Drawing
Imports System.Net.Mail
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel
Imports ex = Microsoft.Office.Interop.Excel
Imports System.ComponentModel
Imports System.Linq
Imports System.Math
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Threading
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.Win32.TaskScheduler
Imports WINCER_GRD
Partial Public Class GlobalFunctions
    ''' <summary>
    ''' The outer Try makes any unhandled failure end the progress bar and then fall through to
    ''' processThread.Close at the end.
    ''' </summary>
    Public Shared Sub ListOfLedgers()
        Try
            '== To show Process Thread Form
            processThread.Show("Loading List of LedgerNames Results...Please Wait")
            Dim myQueryTable As ex.QueryTable, TallyConn As Object = Nothing, MyRecordset As Object = Nothing
            Dim rowIndex As Integer
            'Open Tally ODBC
            If IntPtr.Size = 4 Then
                'this is 32bit process
                '32 bit code here
                Try
                    ' IntPtr.Size is 4 in a 32-bit process, so this branch opens the 32-bit DSN;
                    ' the 64-bit branch below opens a different DSN because the registered ODBC
                    ' driver must match the process bitness.
                    TallyConn = CreateObject("ADODB.Connection") : TallyConn.Open("DSN=TallyODBC_9000;")

                Catch ex As Exception
                    ' The progress bar is ended and ScreenUpdating restored before exiting, so
                    ' Excel is left usable when the connection cannot be opened.
                    GlobalVariable1.EndProgressBar() : MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End Try


                '==Http 
                Try
                    ' HttpReplace is called between stages with its errors ignored, so a failure
                    ' there never stops the export.
                    HttpReplace()
                Catch ex As Exception

                End Try
            ElseIf IntPtr.Size = 8 Then
                'this is 64bit process
                '64 bit code here
                Try
                    ' If IntPtr.Size were neither 4 nor 8, TallyConn would stay Nothing and the
                    ' recordset Open below would fail into the same Tally message.
                    TallyConn = CreateObject("ADODB.Connection") : TallyConn.Open("DSN=TallyODBC64_9000;")
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar() : MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End Try

                '==Http 
                Try
                    HttpReplace()
                Catch ex As Exception

                End Try

            End If
            '=== Starting
            rowIndex = 1
            Try
                ' In ADO, CursorLocation 3 is adUseClient, and the Open arguments 1 and 3 are
                ' adOpenKeyset and adLockOptimistic.
                MyRecordset = CreateObject("ADODB.Recordset") : MyRecordset.CursorLocation = 3
                ' The $-prefixed field is aliased to Name, and any $ left in the header cells is
                ' removed after the refresh.
                MyRecordset.Open("Select $Name as [Name] From ListofAllLedgers", TallyConn, 1, 3)

                '== Http 
                Try
                    HttpReplace()
                Catch ex As Exception

                End Try

            Catch ex As Exception
                ' A failed query gets the same message as a failed connection, because the two
                ' cases are not told apart here.
                GlobalVariable1.EndProgressBar() : MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End Try

            '== Http 
            Try
                HttpReplace()
            Catch ex As Exception

            End Try
            ' Sheets.Add makes the new sheet active, and every following ActiveSheet reference
            ' depends on that.
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Mismatched_LedgerNames"
            Catch ex As Exception
                ' If the name is already taken, the current millisecond (0 to 999) is appended,
                ' e.g. Mismatched_LedgerNames_417; a clash on that name too escapes to the outer
                ' handler.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Mismatched_LedgerNames_" & DateTime.Now.Millisecond
            End Try
            '== Delimiters
            Try
                Call Delimiters()
            Catch ex As Exception

            End Try

            '== ReChange Data
            myQueryTable = Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.index).QueryTables.Add(MyRecordset, Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.index).Range("A1"))
            ' cDs is reset to a new, empty DataSet before the refresh, and nothing in this method
            ' fills it.
            GlobalVariable1.cDs = New System.Data.DataSet
            ' Refresh writes the recordset starting at A1, with the header in row 1; the
            ' connection is closed only after this because the rows are pulled during the refresh.
            myQueryTable.Refresh()
            TallyConn.Close() : TallyConn = Nothing
            Try
                ' Alerts are switched off for the formatting steps and set back to 1 at the end of
                ' this block.
                Globals.ThisAddIn.Application.DisplayAlerts = 0
                Globals.ThisAddIn.Application.Cells(1, 1).select()
                Dim rng
                ' The range runs from A1 rightwards along row 1, so the $ removal touches only
                ' header cells.
                rng = Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(ex.XlDirection.xlToRight))
                rng.Select()
                Globals.ThisAddIn.Application.Selection.Replace("$", "")
                ' The header is then overwritten with LedgerNames, whatever name the query
                ' returned.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "LedgerNames"
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes freezes row 1, so the header stays
                ' visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' Row 1 is centred and bolded after the whole used range was left-aligned, so the
                ' header is set apart from the data.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Try
                    ' Selecting A2's entire column also covers A1, so this left-aligns the header
                    ' cell again after row 1 was centred.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Try
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Calling AutoFilter with no arguments on A1 toggles the filter on the header
                    ' region.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                Catch ex As Exception

                End Try
                Try
                    ' Both calls share one Try, so a failure in the first skips the second.
                    HarmoniseColumnName()
                    HormoniseWorksheetName()
                Catch ex As Exception

                End Try
                Try
                    ' Empty cells in row 2, columns A to E, mean the query returned no ledgers;
                    ' the sheet is then cleared and A1 reads No Records Found.
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).Value = Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 2).Value = Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 3).Value = Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 4).Value = Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 5).Value = Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1:XFD1048576").Select()
                        Globals.ThisAddIn.Application.Selection.ClearContents()
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Value = "No Records Found"
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                    End If
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.DisplayAlerts = 1
            Catch ex As Exception
                ' Formatting errors end the progress bar and still fall through to closing the
                ' process form.
                GlobalVariable1.EndProgressBar()
            End Try

        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
        End Try
        processThread.Close()
    End Sub
    ''' <summary>
    ''' Turns alert display and screen updating off in one call;
    ''' ExcelDisplayAndScreenupdationTrueStatus below turns both back on.
    ''' </summary>
    Public Shared Sub ExcelDisplayAndScreenupdationFalseStatus()
        Globals.ThisAddIn.Application.DisplayAlerts = False : Globals.ThisAddIn.Application.ScreenUpdating = False
    End Sub
    Public Shared Sub ExcelDisplayAndScreenupdationTrueStatus()
        Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Every failure, such as a missing subkey or a LANG value too short to slice, is swallowed by
    ''' the outer Try, leaving both MixPanel values as they were before the failure.
    ''' </summary>
    Private Shared Sub Get_SerialKey()
        Dim EncryptionKey As String = "WinCAAT\\Java_e"
        Dim key As Microsoft.Win32.RegistryKey : Dim license As String = Nothing : Dim exp_date As Date
        Try
            '== Java Checking
            Dim uTypeForKey As String = "WinCAAT\\Java", regKeyForUTypeCheck As RegistryKey : Dim uTypeValue As String = Nothing
            ' A Nothing result means no UType is registered, and the method then reads nothing
            ' more.
            regKeyForUTypeCheck = Registry.CurrentUser.OpenSubKey("Software\" & uTypeForKey, True)
            '===== Not Found "Current User" Registry Key 
            If regKeyForUTypeCheck Is Nothing Then
            Else
                ' UType is stored encrypted; after decryption it is compared with 0 and 1, and any
                ' other value reads neither hive, so license stays Nothing and license.ToString
                ' below throws into the outer handler.
                uTypeValue = regKeyForUTypeCheck.GetValue("UType") : uTypeValue = DecryprJustMeBoth_Global(gWinPwd, uTypeValue)
                '===== The Registration Type is "for just me"
                If uTypeValue = 0 Then
                    '== The (HKey_Current_user) Registration is stored  Type - Open Registry Sub Key
                    key = Registry.CurrentUser.OpenSubKey("Software\" & EncryptionKey, False) : '= Registry for Just Me
                    ' LANG is decrypted and its trailing ~ characters trimmed; characters 1 to 2
                    ' are taken as day, 3 to 4 as month and 5 to 8 as year, while Digit16 is kept
                    ' encrypted until after the branch.
                    license = key.GetValue("Digit16", "0") : Dim exp_dat As String = key.GetValue("LANG", "0") : exp_dat = DecryprJustMeBoth_Global(gWinPwd, key.GetValue("LANG")).ToString : exp_dat = exp_dat.TrimEnd("~")
                    Dim Day As String = exp_dat.Substring(0, 2), Month As String = exp_dat.Substring(2, 2), Year As String = exp_dat.Substring(4, 4)
                    Month = Get_Month_from_Number(Month)
                    Dim date_string = Day + "-" + Month + "-" + Year
                    Try
                        ' The day-month-year string is converted to exp_date implicitly; if
                        ' parsing fails, exp_date keeps its default value.
                        exp_date = Day + "-" + Month + "-" + Year
                    Catch ex As Exception

                    End Try
                ElseIf uTypeValue = 1 Then
                    '== The (HKey_Local_Machine) Registration is stored  Type - Open Registry Sub Key
                    key = Registry.LocalMachine.OpenSubKey("Software\" & EncryptionKey, False) : '= Registry for all users
                    ' Same parsing as the current-user branch, but read from HKEY_LOCAL_MACHINE,
                    ' the registration shared by all users.
                    license = key.GetValue("Digit16", "0") : Dim exp_dat As String = key.GetValue("LANG", "0") : exp_dat = DecryprJustMeBoth_Global(gWinPwd, key.GetValue("LANG")).ToString : exp_dat = exp_dat.TrimEnd("~")
                    Dim Day As String = exp_dat.Substring(0, 2), Month As String = exp_dat.Substring(2, 2), Year As String = exp_dat.Substring(4, 4)
                    Month = Get_Month_from_Number(Month)
                    Dim date_string = Day + "-" + Month + "-" + Year
                    Try
                        exp_date = Day + "-" + Month + "-" + Year
                    Catch ex As Exception
                    End Try
                End If
                ' The license is decrypted only here, after the branch, so both hive paths share
                ' this step.
                MixPanel_serialkey = DecryprJustMeBoth_Global(gWinPwd, license.ToString)
                MixPanel_SerialExpiryDate = exp_date
            End If
            '== End Java Checking
        Catch ex As Exception
        End Try
    End Sub

End Class
