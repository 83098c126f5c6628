' Shows product and license details in a grid on this form and can copy them to a new Excel
' worksheet. On load it opens the product's registry key under the current-user or local-machine
' hive and decrypts the stored values with the shared key gWinPwd. It turns the stored expiry into
' a day-month-year label and counts the days left until it. The nine results are kept in the
' B1Text to B9Text fields, so the export button writes whatever loading produced, in the same row
' order as the grid. Each step has its own Try block, so a missing key or value blanks only its
' own rows. Option Compare Text makes the string comparisons here, such as the month lookup and
' the "0" check, case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Public Class Frm_LicenseInfo

    Dim B1Text As String = Nothing
    Dim B2Text As String = Nothing
    Dim B3Text As String = Nothing
    Dim B4Text As String = Nothing
    Dim B5Text As String = Nothing
    Dim B6Text As String = Nothing
    Dim B7Text As String = Nothing
    Dim B8Text As String = Nothing
    Dim B9Text As String = Nothing

    Private Structure CurrentDate
        'To store the CurrentSystem date
        Public Day As String
        Public Month As String
        Public Year As String

    End Structure

    Private Sub Frm_LicenseInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "License Info"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "License Info"
        Else
            QuickTip = "License Info"
        End If

        ' Started here and ended by EndProgressBar as the last step of Load; every step in between
        ' swallows its own exceptions, so the end call is always reached.
        STartProgressBar()

        Dim reg As RegistryKey = Nothing
        ' Clears any values left from a previous load, so a value that fails to read shows as
        ' blank rather than stale.
        B1Text = Nothing
        B2Text = Nothing
        B3Text = Nothing
        B4Text = Nothing
        B5Text = Nothing
        B6Text = Nothing
        B7Text = Nothing
        B8Text = Nothing
        B9Text = Nothing

        Dim EncryptDigit16 As String = Nothing
        Dim EncryptLicensedTO As String = Nothing
        Dim EncryptLANG As String = Nothing
        Dim ResultLANG As String = Nothing
        Dim REGPATH As String = Nothing
        Dim InstallValue As String = Nothing
        B1Text = "eCAAT" & " " & "7.0"
        B2Text = "25.08.01.01"
        Try
            'need the below to verify the eCAAT user validity (for BLOCK)
            REGPATH = "\WinCAAT\Java_e"
            Dim reg_path As String = REGPATH
            'To get the installation is done for Single or Multiple User check the app path key
            If InstallValue = 0 Then
                reg = Registry.CurrentUser.OpenSubKey("Software\" & reg_path, False)
                B3Text = "Single User"
            ElseIf InstallValue = 1 Then
                reg = Registry.LocalMachine.OpenSubKey("Software\" & reg_path, False)
                B3Text = "Multiple User"
            End If
        Catch ex As Exception

        End Try
        B4Text = "PRISAREX Infotech Ltd"
        B5Text = "PRISAREX Infotech Ltd"
        Try
            ' GetValue returns "0" when the value name is absent. The decryption helper returns
            ' Nothing on failure instead of throwing, so an undecryptable value gives a blank row.
            EncryptDigit16 = reg.GetValue("Digit16", "0")
            EncryptLicensedTO = reg.GetValue("USERID", "0")
            B6Text = DecryprJustMeBoth(gWinPwd, EncryptLicensedTO.ToString())
            B7Text = DecryprJustMeBoth(gWinPwd, EncryptDigit16.ToString())
        Catch ex As Exception

        End Try
        Try
            ResultLANG = reg.GetValue("LANG", "0")

            ' "0" is the default from the line above, so the expiry is decoded only when a LANG
            ' value exists.
            If Not ResultLANG = "0" Then
                ' If decryption fails, the helper returns Nothing and ToString throws, which skips
                ' to the Catch and leaves B8Text Nothing.
                ResultLANG = DecryprJustMeBoth(gWinPwd, reg.GetValue("LANG")).ToString()
                ' After trailing "~" padding is trimmed, characters 0-1 are the day, 2-3 the month
                ' and 4-7 the year. For example, day digits 05 and month digits 03 give "05-MAR-"
                ' followed by the four year digits. A result shorter than eight characters makes
                ' Substring throw, and B8Text stays blank.
                ResultLANG = ResultLANG.TrimEnd("~"c)
                Dim Day As String = ResultLANG.Substring(0, 2)
                Dim Month As String = ResultLANG.Substring(2, 2)
                Dim Year As String = ResultLANG.Substring(4, 4)
                Month = Get_Month_from_Number(Month) 'It will convert 03 to MAR
                Dim v_date As String = Day & "-" & Month & "-" & Year
                B8Text = v_date
            End If
        Catch ex As Exception

        End Try

        Dim Expirydate As Date
        Dim SystemDate As Date
        Try
            ' The same LANG value is decrypted again here for date arithmetic. On any failure
            ' Expirydate keeps Date's default value in year 1, which later yields a negative day
            ' count.
            Dim ExpiryDate_str As String = DecryprJustMeBoth(gWinPwd, reg.GetValue("LANG")).ToString()
            Expirydate = Offline_Check_For_Date_format_License_Expiry(ExpiryDate_str)
        Catch ex As Exception

        End Try
        Try
            SystemDate = Offline_Check_For_Date_format_License_CurrentDate()
        Catch ex As Exception
            ' Used only when the helper above throws; the formatted string is converted back to a
            ' Date implicitly.
            SystemDate = Now.Date.ToString("dd/MM/yyyy")
        End Try

        Dim diffdate As Integer = 0
        Try
            ' Whole days from today to expiry; for example, a license expiring ten days after the
            ' system date gives 10. A negative count means the license has expired or the date was
            ' unreadable, and it leaves B9Text Nothing.
            diffdate = DateDiff(DateInterval.Day, SystemDate.Date, Expirydate.Date)
            If diffdate < 0 Then
                Exit Try
            End If
            B9Text = diffdate
        Catch ex As Exception

        End Try


        ' Each block appends one row and fills the last row: the label goes in column 0 and the
        ' value in column 1. The rows follow the same order as cells A2:B10 in the export.
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Version"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B1Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Build"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B2Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Installation Type:"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B3Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Copyright"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B4Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Company Name"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B5Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Licensed To"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B6Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Serial No"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B7Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Expiry Date"
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B8Text
        Catch ex As Exception

        End Try
        DGV_ErrorCells.Rows.Add()
        Try
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = "Number Of Days Remaining"
            ' " Days" is appended even when B9Text is Nothing, so an expired or unreadable expiry
            ' shows only " Days".
            DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = B9Text & " " & "Days"
        Catch ex As Exception

        End Try

        EndProgressBar()

    End Sub

    Private Sub Btn_ExcelView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ExcelView.Click
        STartProgressBar()

        With Globals.ThisAddIn.Application
            ' Excel alerts and screen redraws are suppressed while the sheet is built and turned
            ' back on at the end of this handler.
            .DisplayAlerts = False
            .ScreenUpdating = False
        End With
        Dim shtobj As Object
        Try
            ' Passing only the After argument inserts the new sheet right after the active sheet,
            ' and the new sheet becomes the active one that the following lines write to.
            shtobj = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add _
                   (, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Try
                ' Renaming fails when a sheet named LicenseInfo already exists. The current second
                ' is then appended, for example "LicenseInfo37"; if that name is also taken, the
                ' outer Catch ends the writing.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "LicenseInfo"
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "LicenseInfo" & Now.Second
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Description"
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Version"
            Globals.ThisAddIn.Application.Range("A3").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Build"
            Globals.ThisAddIn.Application.Range("A4").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Installation Type"
            Globals.ThisAddIn.Application.Range("A5").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Copyright"
            Globals.ThisAddIn.Application.Range("A6").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Company Name"
            Globals.ThisAddIn.Application.Range("A7").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Licensed To"
            Globals.ThisAddIn.Application.Range("A8").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Serial Number"
            Globals.ThisAddIn.Application.Range("A9").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Expiry Date"
            Globals.ThisAddIn.Application.Range("A10").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Number Of Days Remaining"
            Globals.ThisAddIn.Application.Columns("A:A").EntireColumn.AutoFit()
            Globals.ThisAddIn.Application.Range("A1:A10").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            Globals.ThisAddIn.Application.Range("B1").Select()
            Globals.ThisAddIn.Application.Columns("B:B").Select()
            ' Column B is set to text format before any values are written, so values such as the
            ' build string stay exactly as stored and are not reinterpreted as numbers or dates.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
            Globals.ThisAddIn.Application.Range("B1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Info"
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            Globals.ThisAddIn.Application.Range("B2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B1Text
            Globals.ThisAddIn.Application.Range("B3").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B2Text
            Globals.ThisAddIn.Application.Range("B4").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B3Text
            Globals.ThisAddIn.Application.Range("B5").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B4Text
            Globals.ThisAddIn.Application.Range("B6").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B5Text
            Globals.ThisAddIn.Application.Range("B7").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B6Text
            Globals.ThisAddIn.Application.Range("B8").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B7Text
            Globals.ThisAddIn.Application.Range("B9").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B8Text
            Globals.ThisAddIn.Application.Range("B10").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = B9Text & " " & "Days"
            Globals.ThisAddIn.Application.Columns("B:B").EntireColumn.AutoFit()
        Catch ex As Exception

        End Try
        ' Header cells A1:B1 are centred and filled with a solid colour; this runs even if the
        ' writing above stopped early.
        Globals.ThisAddIn.Application.Range("A1:B1").Select()
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The form closes before the progress bar ends and Excel's alerts and screen updating are
        ' restored.
        Me.Close()
        EndProgressBar()
        With Globals.ThisAddIn.Application

            .DisplayAlerts = True
            .ScreenUpdating = True
        End With
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objFrmTOTD As New Frm_TipOftheDay
            objFrmTOTD.ShowDialog()
        End Using
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The BI state is checked first, then TS, and otherwise the default help file is used; all
        ' three open the same topic page.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "LicenseInfo.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "LicenseInfo.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "LicenseInfo.html")
        End If
    End Sub

    ''' <summary>
    ''' Maps a two-digit month string to a three-letter upper-case name, for example "03" to "MAR".
    ''' Any other input, such as "3" or "13", is returned unchanged, so the label still shows the
    ''' raw digits.
    ''' </summary>
    Private Function Get_Month_from_Number(Month_Num As String) As String

        Select Case Month_Num
            Case "01"
                Return ("JAN")
            Case "02"
                Return ("FEB")
            Case "03"
                Return ("MAR")
            Case "04"
                Return ("APR")
            Case "05"
                Return ("MAY")
            Case "06"
                Return ("JUN")
            Case "07"
                Return ("JUL")
            Case "08"
                Return ("AUG")
            Case "09"
                Return ("SEP")
            Case "10"
                Return ("OCT")
            Case "11"
                Return ("NOV")
            Case "12"
                Return ("DEC")
            Case Else
                Return Month_Num
        End Select


    End Function

    ''' <summary>
    ''' The key is passed ByRef but is not changed here.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim objSymmetric As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim objData As New Encryption.Data
            ' The stored text is treated as hex-encoded ciphertext, decrypted with a Rijndael
            ' provider using the key built from gwinpwd, and returned as text.
            objData.Hex = pTextToEncrypt
            Dim objRetData As Encryption.Data = objSymmetric.Decrypt(objData, New Encryption.Data(gwinpwd))
            Return objRetData.Text
        Catch
            Return Nothing
        End Try
    End Function
End Class
