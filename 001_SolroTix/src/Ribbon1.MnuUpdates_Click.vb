Option Compare Text
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Newtonsoft.Json

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "***---REGION Updates---***"

    Private Async Sub MnuUpdates_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Updates.Click
        If DalleVex_Activation.Global_DalleVex_Activation.IsInternetAvailable() = True Then
            Dim apiResponse As String = Await DalleVex_Activation.Global_DalleVex_Activation.Check_for_Desk_Audit_Updates()
            If Not String.IsNullOrWhiteSpace(apiResponse) Then
                Dim apiResults As ApiResponse = Nothing
                Try
                    apiResults = JsonConvert.DeserializeObject(Of ApiResponse)(apiResponse)
                Catch ex As JsonException
                End Try
                If apiResults Is Nothing Then
                    WINCER_PF.processThread.Close()
                    MessageBox.Show("Issue in connectivity with server,Please check updates again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If (apiResults.success And apiResults.message = "Force updates available") Then
                    WINCER_PF.processThread.Close()
                    Dim DR As DialogResult = MessageBox.Show("Important Update: A newer version of eCAAT is available and must be installed to continue using the application." & Environment.NewLine & Environment.NewLine &
"Click Yes to download and install the update now." & Environment.NewLine &
"Click No to exit — eCAAT will no longer function until the update is installed.",
"eCAAT - Mandatory Update",
MessageBoxButtons.YesNo,
MessageBoxIcon.Warning)
                    If DR = DialogResult.Yes Then

                        Dim startupPath As String = DalleVex_Activation.Global_DalleVex_Activation.DownloadAndInstallUpdate(apiResults.data.ServerUrlLink, apiResults.data.ServerVersion).GetAwaiter().GetResult()

                        Dim DR1 As DialogResult = MessageBox.Show("The file has been downloaded successfully to the following location and is ready to install:" & Environment.NewLine & startupPath & Environment.NewLine & Environment.NewLine &
        "Note: Microsoft Excel will now close automatically to proceed with the installation.", "eCAAT - Installation Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        If DR1 = Windows.Forms.DialogResult.OK Then
                            Dim objAffinity As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Reg_Key, True)
                            If Not objAffinity Is Nothing Then
                                Dim newval As New Object
                                newval = objAffinity.GetValue("Upds", 0)
                                If Not newval Is Nothing Then
                                    Try
                                        objAffinity.DeleteValue("LKVID")
                                        objAffinity.DeleteValue("Upds")
                                    Catch Er As Exception
                                    End Try
                                End If
                                objAffinity.Close()
                            End If

                            Try
                                Process.Start(startupPath)
                                Globals.ThisAddIn.Application.Quit()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        End If
                    Else
                        Dim objAffinity As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Reg_Key, True)

                        If Not objAffinity Is Nothing Then
                            objAffinity.SetValue("Upds", EncryptJustMeBoth_Global(gWinPwd, "1"))
                            objAffinity.Close()
                            Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                            Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
                            Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
                            Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
                            Globals.Ribbons.Ribbon1.Group_Sampling.Visible = False
                            Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
                            Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                            Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
                        End If
                    End If
                ElseIf (apiResults.success And apiResults.message = "Regular updates available") Then
                    WINCER_PF.processThread.Close()
                    Dim DR As DialogResult = MessageBox.Show("Latest version of eCAAT : " & apiResults.data.ServerVersion & " available click yes to download and No to cancel", "DalleVex", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If DR = DialogResult.Yes Then
                        Dim startupPath As String = DalleVex_Activation.Global_DalleVex_Activation.DownloadAndInstallUpdate(apiResults.data.ServerUrlLink, apiResults.data.ServerVersion).GetAwaiter().GetResult()
                        Dim DR1 As DialogResult = MessageBox.Show("The file has been downloaded successfully to the following location and is ready to install:" & Environment.NewLine & startupPath & Environment.NewLine & Environment.NewLine &
        "Note: Microsoft Excel will now close automatically to proceed with the installation.", "eCAAT - Installation Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        If DR1 = Windows.Forms.DialogResult.OK Then
                            Dim objAffinity As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Reg_Key, True)
                            If Not objAffinity Is Nothing Then
                                Dim newval As New Object
                                newval = objAffinity.GetValue("Upds", 0)
                                If Not newval Is Nothing Then
                                    Try
                                        objAffinity.DeleteValue("LKVID")
                                        objAffinity.DeleteValue("Upds")
                                    Catch Er As Exception
                                    End Try
                                End If
                                objAffinity.Close()
                            End If
                            Try
                                Process.Start(startupPath)
                                Globals.ThisAddIn.Application.Quit()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        End If
                    End If
                ElseIf (apiResults.success And apiResults.message = "Using Latest version") Then
                    WINCER_PF.processThread.Close()
                    MessageBox.Show(apiResults.message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    WINCER_PF.processThread.Close()
                    MessageBox.Show("Issue in connectivity with server,Please check updates again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                WINCER_PF.processThread.Close()
                MessageBox.Show("Issue in connectivity with server,Please check updates again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Else
            WINCER_PF.processThread.Close()
            MessageBox.Show("Issue in connectivity with server,Please check your internet connection", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub


    Public Class ApiResponse
        Public Property success As Boolean
        Public Property message As String
        Public Property data As ResponseData
    End Class

    Public Class ResponseData
        Public Property ServerVersion As String
        Public Property ServerUrlLink As String
        Public Property ServerChm_Name As String
    End Class

    ''' <summary>
    ''' Represents a date with string components for day, month, and year.
    ''' </summary>
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

#End Region

#Region "***--REGION Add Texts to Groups---***"
    Private Async Function Mnu_AddText_Click() As Task
        Await Add_MixPanel(Mnu_AddText.Label, Group_Curate.Label, Mnu_ConvertCells.Label)

    End Function

    Private Async Function Mnu_RemovePhantomLinks_Click() As Task
        Await Add_MixPanel(Mnu_RemovePhantomLinks.Label, Group_Curate.Label, Mnu_Cells.Label)

    End Function

    Private Async Function Mnu_Compare_N_Column_Click() As Task
        Await Add_MixPanel("Comparative -" & Mnu_Compare_N_Column.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label)

    End Function

    Private Async Function Mnu_IdentifySpecificChar_Click() As Task
        Await Add_MixPanel(Mnu_IdentifySpecificChar.Label, Group_Analyse.Label, Mnu_Identify.Label)

    End Function

    Private Async Function Mnu_TrimAndClean_Click() As Task
        Await Add_MixPanel(Mnu_TrimAndClean.Label, Group_Curate.Label, Mnu_Transform.Label)

    End Function

    Private Async Function Mnu_Compute4Conditions_Click() As Task
        Await Add_MixPanel(Mnu_Compute4Conditions.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label)

    End Function

    Private Async Function Mnu_ValidateMobileNumber_Click() As Task
        Await Add_MixPanel("Validate - " & Mnu_ValidateMobileNumber.Label, Group_Investigate.Label, Mnu_Templates.Label)

    End Function

    Private Async Function Mnu_ECE_ListToFilter_Click() As Task
        Await Add_MixPanel(Mnu_ECE_ListToFilter.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label)

    End Function

    Private Async Function Mnu_ECE_FilterAndExtract_Click() As Task
        Await Add_MixPanel(Mnu_ECE_FilterAndExtract.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label)
    End Function

    Private Async Function Mnu_Range_Click() As Task
        Await Add_MixPanel(Mnu_Range.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label)

    End Function

    Private Async Function Mnu_forPivotColumns_Click() As Task
        Await Add_MixPanel(Mnu_forPivotColumns.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label)

    End Function

    Private Async Function Mnu_for_Sparklines_Click() As Task
        Await Add_MixPanel(Mnu_for_Sparklines.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label)

    End Function

    Private Async Function Mnu_OneClick_Click() As Task
        Await Add_MixPanel(Mnu_OneClick.Label, Grp_Analysis.Label, "")

    End Function


#End Region

End Class

Partial Class ThisRibbonCollection

    <System.Diagnostics.DebuggerNonUserCode()>
    Friend ReadOnly Property Ribbon1() As Ribbon1
        Get
            Return Me.GetRibbon(Of Ribbon1)()
        End Get
    End Property
End Class
