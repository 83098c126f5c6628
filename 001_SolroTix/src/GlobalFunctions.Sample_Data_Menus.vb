Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_TrendAnalysis_Click()
        Try

            ''------Added for EBV Migration on 09-Dec-2017
            LoadGlobalVariables()


            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim FT As New FrmTrendAnalysis
                FT.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Trend Analysis")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_TimeSeries_Click()
        Try

            ''------Added for EBV Migration on 09-Dec-2017
            LoadGlobalVariables()


            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim FT As New FrmTimeSeries
                FT.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Time Series")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_ABoutUs_Click()
        Try

            Dim strKAR As String
            strKAR = "MicrosoftWave3XL" & ChrW(92) & ChrW(92) & "Java"
            Dim rkKAR As Microsoft.Win32.RegistryKey
            rkKAR = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & strKAR, True)

            Dim getValKA As String
            getValKA = rkKAR.GetValue("KAID").ToString

            If getValKA = "A647SD46FSGD53ER45785SEWD" Then
                Dim Actv66 As New frmactivation
                Actv66.Hide()
                Actv66.ShowDialog()
                Actv66.Hide()
                Dim objus As New FrmUs
                objus.ShowDialog()
            ElseIf getValKA = "L23I56E467CV" Then
                MessageBox.Show("License Expired. Please contact Vendor", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf getValKA = "CSD23I56E467CV" Then
                MessageBox.Show("Please check the System date Settings.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf getValKA = "EC0001P131C3A37" Then
                Dim rv As DialogResult
                rv = MessageBox.Show("Please Activate eCAAT!" & vbCrLf & " Do you want to activate eCAAT Now?", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If rv = Windows.Forms.DialogResult.OK Then
                    Dim ActvGrp As New frmactivation
                    ActvGrp.Hide()
                    ActvGrp.ShowDialog()
                    ActvGrp.Hide()
                    If ActvGrp.DialogResult = DialogResult.Cancel Then

                        'If was cancel , code block not runned
                        Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Sampling.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                        Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
                        Globals.Ribbons.Ribbon1.Mnu_Help.Enabled = True
                        rkKAR = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & strKAR, True)
                        rkKAR.SetValue("KAID", "EC0001P131C3A37")
                        rkKAR.Close()
                        ActvGrp.niMain.Visible = False
                    ElseIf ActvGrp.DialogResult = DialogResult.OK Then
                        rkKAR = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & strKAR, True)
                        rkKAR.SetValue("KAID", "A647SD46FSGD53ER45785SEWD")
                        rkKAR.Close()
                        IseCAATLicensed = True
                        Globals.Ribbons.Ribbon1.Mnu_Help.Enabled = True
                        ActvGrp.niMain.Visible = False
                        ActvGrp.Dispose()
                    ElseIf ActvGrp.DialogResult = DialogResult.None Then
                        ActvGrp.niMain.Visible = False
                    End If
                Else
                    Exit Sub
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub MnuGet_Click()
        Dim Frm1 As New FrmGetActivation
        With Frm1
            .StartPosition = FormStartPosition.CenterScreen
            .txtGetActSerialNo.MaxLength = 8
            .ShowDialog()
        End With
    End Sub

    Public Shared Sub Mnu_OpenSampleData_Click()
        Try

            Dim msgrv As Object
            msgrv = MessageBox.Show("Do you want to open fresh sample data or already used one. " _
                                    & vbCrLf & " Click ""Yes"" to load fresh Sample Data." & vbCrLf & _
                                    " Click ""No"" to load saved sample data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            If System.IO.Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName) = True Then
            Else
                Try
                    System.IO.Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName, Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception

                End Try
            End If

            If msgrv = Windows.Forms.DialogResult.Yes Then
                If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") = True Then
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx")
                End If
            ElseIf msgrv = Windows.Forms.DialogResult.No Then

            ElseIf msgrv = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx", My.Resources.eCAAT_Test_Data1)
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") = False Then
            Else

                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx", _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value)


            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_BI_OpenSampleData_Click()
        Try

            Dim msgrv As Object
            msgrv = MessageBox.Show("Do you want to open fresh sample data or already used one. " _
                                    & vbCrLf & " Click ""Yes"" to load fresh Sample Data." & vbCrLf & _
                                    " Click ""No"" to load saved sample data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            If msgrv = Windows.Forms.DialogResult.Yes Then
                If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx") = True Then
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx")
                End If
            ElseIf msgrv = Windows.Forms.DialogResult.No Then

            ElseIf msgrv = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx", My.Resources.eCAAT_BI_Test_Data1)
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx") = False Then
            Else

                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_BI_Test_Data1.xlsx", _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value)


            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_TS_OpenSampleData_Click()
        Try

            Dim msgrv As Object
            msgrv = MessageBox.Show("Do you want to open fresh sample data or already used one. " _
                                    & vbCrLf & " Click ""Yes"" to load fresh Sample Data." & vbCrLf & _
                                    " Click ""No"" to load saved sample data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            If msgrv = Windows.Forms.DialogResult.Yes Then
                If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx") = True Then
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx")
                End If
            ElseIf msgrv = Windows.Forms.DialogResult.No Then

            ElseIf msgrv = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx", My.Resources.eCAAT_TS_Test_Data)
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx") = False Then
            Else

                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_TS_Test_Data.xlsx", _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                    System.Reflection.Missing.Value, System.Reflection.Missing.Value)


            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub SavefromResources(ByVal filepath As String, ByVal file As Object)
        Dim b As Byte()
        b = CType(file, Byte())
        My.Computer.FileSystem.WriteAllBytes(filepath, b, True)
    End Sub

    Public Shared Sub Mnu_SplitSheetByDate_Click()
        Try

            ''------Added for EBV Migration on 09-Dec-2017
            LoadGlobalVariables()
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim FT As New FrmSplitSheetByDate
                FT.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Split By Date")

        Catch ex As Exception

        End Try
    End Sub

    Public Sub RemoveBlankRows()
        Dim WS As Excel.Worksheet = DirectCast(Globals.ThisAddIn.Application.ActiveSheet, Excel.Worksheet)

        Dim intUsedRows As Long
        With WS
            intUsedRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            If intUsedRows > 1 And Globals.ThisAddIn.Application.WorksheetFunction.CountBlank(.Range("A1:A" & intUsedRows)) > 0 Then
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & intUsedRows).AutoFilter
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & intUsedRows).AutoFilter(Field:=1, Criteria1:="=")
                Globals.ThisAddIn.Application.ActiveSheet.Rows("2:" & intUsedRows).Delete
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A" & intUsedRows).AutoFilter
            End If
        End With

    End Sub

    Public Shared Sub Mnu_Rows_DuplicateRows_Click()
        Try
            Globals.ThisAddIn.Application.ActiveCell.EntireRow.Copy()
            Globals.ThisAddIn.Application.ActiveCell.Offset(1).EntireRow.Insert()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_Duplicate_Column_Click()
        Try


            Globals.ThisAddIn.Application.ActiveCell.EntireColumn.Copy()
            Globals.ThisAddIn.Application.ActiveCell.EntireColumn.Offset(0, 1).Insert()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_InsertRowNum_Column_Click()
        Try

            Dim NoOfRows As Object
            Dim NoOfCols As Object
            Dim i As Object

            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            NoOfCols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.Count

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, NoOfCols + 1) = "Row_Num"

            For i = 2 To NoOfRows Step 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(i, NoOfCols + 1) = i - 1
            Next i

        Catch ex As Exception

        End Try


    End Sub

End Class
