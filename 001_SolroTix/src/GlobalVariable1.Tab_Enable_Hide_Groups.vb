' Reads values from the local machine registry to decide which add-in ribbon tab and groups are
' visible, and writes an index of chosen workbooks into the active Excel sheet.
' Enable_Disable_eCAAT_TCAAT_eCTemplate_BI_TS_In_Addin reads the base key, matches its stored
' identifiers against the ones passed in, then calls Validate_For_Tabs_enable for a second check
' against a product-specific subkey. When checks fail, the ribbon groups are hidden or the whole
' tab is turned off. With Option Compare Text, every = and <> between strings in this file ignores
' case. Option Strict Off allows the late-bound sheet calls and the implicit Object-to-String and
' String-to-Integer conversions used below.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports TaskScheduler
Imports System.IO.Stream
Imports System.Xml.XPath
Imports System.Collections
Imports Microsoft.VisualBasic
Imports System.Security
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Dynamic
Imports System.Security.Cryptography
Imports System.Resources
Imports WINCER_PF


Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Lists every .xls-pattern file in filepath whose full path appears in SplitSheetbookList, one
    ''' row each in the active sheet. It then renames the sheet, colours its tab and fits the
    ''' columns. The ACBook argument is not read, and the result is always an empty string.
    ''' </summary>
    Private Shared Function IndexWorkbook_SplitSheet(ByVal filepath As String, ByVal SplitSheetbookList As ArrayList, ByVal ACBook As String)

        Dim FileSizeinKB As String = ""
        Dim dirinfofiles As New System.IO.DirectoryInfo(filepath)
        ' A search pattern with a three-character extension also matches longer extensions that
        ' start with it, so .xlsx and .xlsm files are returned too.
        Dim infofiles As System.IO.FileInfo() = dirinfofiles.GetFiles("*.xls")
        Dim infofile As System.IO.FileInfo
        Dim WorkBook_List As New ArrayList
        Dim Path_List As New ArrayList
        Dim FileSize_List As New ArrayList
        Dim LastAccessTime_List As New ArrayList
        Dim CreationTime_List As New ArrayList
        Dim LastWriteTime_List As New ArrayList
        Dim Readonly_List As New ArrayList
        Dim resultset = Nothing

        'to write the filedetails in excel sheet
        With Globals.ThisAddIn.Application.ActiveSheet
            ' Only column A is cleared before the header row is written; old values in columns B
            ' to H stay until they are overwritten row by row.
            .Columns(1).ClearContents
            .Cells(1, 1) = "WorkBook"
            .Cells(1, 2) = "Path"
            .cells(1, 3) = "Type"
            .cells(1, 4) = "FileSize"
            .cells(1, 5) = "DateCreated"
            .cells(1, 6) = "LastAccessTime"
            .cells(1, 7) = "LastWriteTime"
            .cells(1, 8) = "ReadOnlyFile"

            Dim i As Integer = 1
            ' Styles the eight header cells in row 1 with bold text, a font colour and a fill
            ' colour index.
            Do While (i <= 8)
                .cells(1, i).font.bold = True
                .Cells(1, i).font.Color = RGB(40, 30, 40)
                .cells(1, i).Interior.ColorIndex = 34
                i = i + 1
            Loop
        End With

        ' Each file is compared with every entry in the list, ignoring case. A path listed twice
        ' produces two identical rows, and entries with no matching file are skipped.
        For Each infofile In infofiles
            For j As Integer = 0 To SplitSheetbookList.Count - 1
                If LCase(SplitSheetbookList.Item(j).ToString) = LCase(infofile.FullName) Then
                    ' Math.Round uses banker's rounding on midpoints: 1536 bytes gives 1.5 and
                    ' rounds to 2, while 2560 bytes gives 2.5 and also rounds to 2.
                    FileSizeinKB = Math.Round((infofile.Length / 1024)).ToString
                    WorkBook_List.Add(infofile.Name)
                    Path_List.Add(infofile.FullName)
                    FileSize_List.Add(FileSizeinKB)
                    LastAccessTime_List.Add(infofile.LastAccessTime)
                    CreationTime_List.Add(infofile.CreationTime)
                    LastWriteTime_List.Add(infofile.LastWriteTime)
                    Readonly_List.Add(infofile.IsReadOnly)
                End If
            Next
        Next
        ' Data rows start at row 2 below the headers. Application.Cells resolves against the
        ' active sheet, the same sheet the With block above wrote to.
        For count As Integer = 0 To Path_List.Count - 1
            Globals.ThisAddIn.Application.Cells(count + 2, 1).value = WorkBook_List(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 1).columnwidth = 40
            ' The formula replaces the plain name written two lines up. The cell still shows the
            ' workbook name but now links to its full path.
            Globals.ThisAddIn.Application.Cells(count + 2, 1).Formula = "=HYPERLINK(" & Chr(34) & Path_List(count) & Chr(34) & "," & Chr(34) & WorkBook_List.Item(count) & Chr(34) & ")"
            Globals.ThisAddIn.Application.Cells(count + 2, 2).value = Path_List.Item(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 2).columnwidth = 100
            Globals.ThisAddIn.Application.Cells(count + 2, 3).value = "WorkBook"
            Globals.ThisAddIn.Application.Cells(count + 2, 3).columnwidth = 10
            Globals.ThisAddIn.Application.Cells(count + 2, 4).value = FileSize_List.Item(count) & "  KB"
            Globals.ThisAddIn.Application.Cells(count + 2, 4).columnwidth = 8
            Globals.ThisAddIn.Application.Cells(count + 2, 5).value = CreationTime_List.Item(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 5).columnwidth = 15
            Globals.ThisAddIn.Application.Cells(count + 2, 6).value = LastAccessTime_List.Item(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 6).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(count + 2, 7).value = LastWriteTime_List.Item(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 7).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(count + 2, 8).value = Readonly_List.Item(count)
            Globals.ThisAddIn.Application.Cells(count + 2, 8).columnwidth = 15

        Next
        Dim sheetnameparameter As String = "Temp_SplitSheetByGroup"
        ' The name comes from ListOfSheetNames and is recorded in temp_sheetnames before the
        ' rename is tried, so the list holds the first name even when the retry below picks
        ' another.
        Dim newsheetname As String = ListOfSheetNames(sheetnameparameter)
        temp_sheetnames.Add(newsheetname)
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = newsheetname
        Catch ex As Exception
            ' If Excel rejects the first name, ListOfSheetNames is asked again with that name. A
            ' second failure is not caught and goes to the caller.
            newsheetname = ListOfSheetNames(newsheetname)
            Globals.ThisAddIn.Application.ActiveSheet.Name = newsheetname
        End Try
        Try
            ' Deletes every row whose column A cell is empty. SpecialCells throws when there are
            ' no blank cells, and that case is deliberately ignored.
            Globals.ThisAddIn.Application.ActiveSheet.columns("A").specialcells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeBlanks).entirerow.delete
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        ' Runs after the fixed widths set in the row loop, so the final widths come from the cell
        ' contents.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        Return String.Empty


    End Function

    ''' <summary>
    ''' Decides the visibility of the eCAATEnt tab and its groups. It uses the registry WPPS value
    ''' plus the caller's motherboard id, FUID and MAC address. Any exception ends with the tab
    ''' hidden.
    ''' </summary>
    Public Shared Sub Enable_Disable_eCAAT_TCAAT_eCTemplate_BI_TS_In_Addin(ByVal strMotherboardID As String, ByVal FUID As String, ByVal Mac_Add As String)
        Try
            Dim RegWPPS As String = Nothing
            Dim RegCOMPID As String = Nothing
            Dim RegFUID As String = Nothing
            Dim hkm As RegistryKey
            ' If the key does not exist, hkm is Nothing. Each GetValue below then throws and falls
            ' back, but hkm.Close throws too, so the outer handler hides the tab.
            hkm = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\\Java", False)
            Try
                ' A missing value returns the default 0, which becomes "0", the same as the
                ' fallback. A machine without WPPS therefore takes the branch that disables menus
                ' and hides the groups.
                RegWPPS = hkm.GetValue("WPPS", 0)
            Catch ex As Exception
                RegWPPS = "0"
            End Try
            Try
                RegCOMPID = hkm.GetValue("CompID", 0)
                RegCOMPID = RegCOMPID.TrimEnd(" "c)
            Catch ex As Exception
                RegCOMPID = ""
            End Try
            Try
                RegFUID = hkm.GetValue("FUID", 0)
                RegFUID = RegFUID.TrimEnd(" "c)
            Catch ex As Exception
                RegFUID = ""
            End Try
            hkm.Close()
            If RegWPPS = "0" Then
                Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                Disable_eCAAT_Menus_on_No_License()
                Hide_eCAAT_Groups()
            Else
                Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                Enable_eCAAT_Menus_on_No_License()
                unHide_eCAAT_Groups()

                Dim DecRegWPPS As String = Nothing
                ' The returned text must contain "@". For example, "X@True,Y" gives Json_Data =
                ' {"X", "True,Y"}, DecRegWPPS = "True,Y" and Decrypted_Data(0) = "True". Without
                ' "@", Json_Data(1) throws and the outer handler hides the tab.
                DecRegWPPS = DecryprJustMeBoth_Global(gWinPwd, RegWPPS)
                Dim Json_Data() As String = DecRegWPPS.Split("@"c)
                DecRegWPPS = Json_Data(1).ToString
                Dim Decrypted_Data() As String = DecRegWPPS.Split(","c)

                ' One match among the MAC address, CompID or FUID is enough, and Or evaluates all
                ' three. The passed FUID is compared with the registry FUID, and Option Compare
                ' Text already makes these comparisons ignore case.
                If LCase(Json_Data(0).ToString) = LCase(Mac_Add.ToString) Or LCase(RegCOMPID) = LCase(strMotherboardID) Or LCase(FUID) = LCase(RegFUID) Then
                    ' Only an exact first field of "True" after the "@" keeps the tab; any other
                    ' value hides it entirely.
                    If Decrypted_Data(0) = "True" Then
                        ' Only application type 0 is checked here. On failure the tab stays
                        ' visible but its groups are hidden, leaving the activation group shown by
                        ' Hide_eCAAT_Groups.
                        If Validate_For_Tabs_enable(0, strMotherboardID, DecRegWPPS, FUID) = False Then
                            Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                            Hide_eCAAT_Groups()
                        Else
                            Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                        End If
                    Else
                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = False
                    End If
                Else
                    Globals.Ribbons.Ribbon1.eCAATEnt.Visible = False
                End If
            End If
        Catch ex As Exception
            Globals.Ribbons.Ribbon1.eCAATEnt.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the product subkey's CompID and FUID equal the given ids and its
    ''' marker value and KLID pass the checks for that type. Every failure, including a missing key
    ''' or value, returns False. The WPPS argument is not read.
    ''' </summary>
    Public Shared Function Validate_For_Tabs_enable(ByVal Application_Type As Integer, ByVal MotherBoard_ID As String, ByVal WPPS As String, ByVal ProcessorID As String) As Boolean
        Dim hkm As RegistryKey
        Dim strnode As String = Nothing
        Dim RegCOMPID As String = Nothing
        Dim RegFUID As String = Nothing
        Dim registerkey As Integer = 0

        ' Types 0 to 5 each map to their own subkey. Any other value leaves strnode Nothing, so
        ' OpenSubKey throws and the outer handler returns False.
        If Application_Type = 0 Then
            strnode = "Software\MicrosoftWave3XL\Java_e"
        ElseIf Application_Type = 1 Then
            strnode = "Software\MicrosoftWave3XL\Java_T"
        ElseIf Application_Type = 2 Then
            strnode = "Software\MicrosoftWave3XL\Java_CE"
        ElseIf Application_Type = 3 Then
            strnode = "Software\MicrosoftWave3XL\Java_IB"
        ElseIf Application_Type = 4 Then
            strnode = "Software\MicrosoftWave3XL\Java_ST"
        ElseIf Application_Type = 5 Then
            strnode = "Software\MicrosoftWave3XL\Java_CT"
        End If
        Try

            hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
            Try
                RegCOMPID = hkm.GetValue("CompID", 0)
                RegCOMPID = RegCOMPID.TrimEnd(" "c)
            Catch ex As Exception
                RegCOMPID = ""
            End Try
            Try
                RegFUID = hkm.GetValue("FUID", 0)
                RegFUID = RegFUID.TrimEnd(" "c)
            Catch ex As Exception
                RegFUID = ""
            End Try
            hkm.Close()
            ' Both ids must match here, unlike the caller, which accepts any one. Trailing spaces
            ' were trimmed from the registry values, but not from the arguments.
            If MotherBoard_ID = RegCOMPID And ProcessorID = RegFUID Then
                If Application_Type = 0 Then
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_e"
                        Dim DecECMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DecECMainSubID = hkm.GetValue("MAINSID", 0)
                        ' The returned text is converted implicitly to Integer. Non-numeric text
                        ' throws, and the catch returns False, so KLID must read as a number of
                        ' zero or more.
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DecECMainSubID = DecryprJustMeBoth_Global(gWinPwd, DecECMainSubID)
                        If DecECMainSubID = vbNullString Then
                            Return False
                        Else
                            ' The marker text and a non-negative KLID must both hold. An empty
                            ' result is rejected first by the vbNullString test.
                            If DecECMainSubID = "eCAAT_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                ElseIf Application_Type = 1 Then
                    ' The remaining branches repeat the type 0 pattern. Each reads its own marker
                    ' value name from its own subkey and expects its own marker text, with the
                    ' same KLID rule.
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_T"
                        Dim DecTCMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DecTCMainSubID = hkm.GetValue("TMAID", 0)
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DecTCMainSubID = DecryprJustMeBoth_Global(gWinPwd, DecTCMainSubID)
                        If DecTCMainSubID = vbNullString Then
                            Return False
                        Else
                            If DecTCMainSubID = "TCAAT_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                ElseIf Application_Type = 2 Then
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_CE"
                        Dim DeceCTMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DeceCTMainSubID = hkm.GetValue("eCTAID", 0)
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DeceCTMainSubID = DecryprJustMeBoth_Global(gWinPwd, DeceCTMainSubID)
                        If DeceCTMainSubID = vbNullString Then
                            Return False
                        Else
                            If DeceCTMainSubID = "eCTemplate_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                ElseIf Application_Type = 3 Then
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_IB"
                        Dim DecTBIMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DecTBIMainSubID = hkm.GetValue("TBISID", 0)
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DecTBIMainSubID = DecryprJustMeBoth_Global(gWinPwd, DecTBIMainSubID)
                        If DecTBIMainSubID = vbNullString Then
                            Return False
                        Else
                            If DecTBIMainSubID = "eCAATBI_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                ElseIf Application_Type = 4 Then
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_ST"
                        Dim DecTTSMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DecTTSMainSubID = hkm.GetValue("TTSID", 0)
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DecTTSMainSubID = DecryprJustMeBoth_Global(gWinPwd, DecTTSMainSubID)
                        If DecTTSMainSubID = vbNullString Then
                            Return False
                        Else
                            If DecTTSMainSubID = "eCAATTS_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                ElseIf Application_Type = 5 Then
                    Try
                        strnode = "Software\MicrosoftWave3XL\Java_CT"
                        Dim DecTCTMainSubID As String = Nothing
                        hkm = Registry.LocalMachine.OpenSubKey(strnode, False)
                        DecTCTMainSubID = hkm.GetValue("TCTAID", 0)
                        registerkey = DecryprJustMeBoth_Global(gWinPwd, hkm.GetValue("KLID", 0))
                        hkm.Close()
                        DecTCTMainSubID = DecryprJustMeBoth_Global(gWinPwd, DecTCTMainSubID)
                        If DecTCTMainSubID = vbNullString Then
                            Return False
                        Else
                            If DecTCTMainSubID = "TCTemplate_Active" And registerkey >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Hides the eight working groups of the ribbon and shows Group_Activate_Wincaat in their
    ''' place. The tab itself is not touched, so callers set eCAATEnt.Visible separately.
    ''' </summary>
    Public Shared Sub Hide_eCAAT_Groups()
        Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
        Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
        Globals.Ribbons.Ribbon1.Group_Sampling.Visible = False
        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
        Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
        Globals.Ribbons.Ribbon1.Grp_Help_Options.Visible = False
        Globals.Ribbons.Ribbon1.Group_Activate_Wincaat.Visible = True
    End Sub

    Public Shared Sub Hide_eCTemplate_Groups()

    End Sub
    Public Shared Sub Hide_eCAAT_BI_Groups()

    End Sub
    Public Shared Sub Hide_eCAAT_TS_Groups()

    End Sub
    Public Shared Sub Hide_sCAAT_Groups()

    End Sub
    Public Shared Sub Hide_sCAAT_Template_Groups()

    End Sub
    Public Shared Sub Hide_eCAAT_Pro_Groups()

    End Sub
    Public Shared Sub Hide_eCTemplatePro_Groups()

    End Sub

End Class
