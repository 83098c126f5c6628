' Defines a Windows Forms window class whose per-instance fields hold status flags and whose four
' Shared ArrayLists are common to every instance; the constructor builds the controls and Dispose
' releases designer components before base cleanup.
Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables"

    ''' <summary>
    ''' Each flag starts False on every new instance until code elsewhere sets it.
    ''' </summary>
    Private License_exists_in_Registry As Boolean = False
    Private DotNet_Framework_status As Boolean = False
    Private Visual_Studio_tools_office As Boolean = False
    Private eCAAT_Installed_in_user_account_or_Not As Boolean = False
    Private eCAAT_Load_Behavior As String = Nothing
    Private DotNet_In_Sys_Location As Boolean = False
    Private VSTO_In_Sys_Location As Boolean = False
    Private All_Cases_Passed_Open_Normal_Window As Boolean = False
    Private Only_Activation_Process_Is_Pending As Boolean = False
    Private Resiliency_Status As Boolean = False
    Private One_License_with_Multiple_User As Boolean = False

    ''' <summary>
    ''' Shared, so these lists are created once per process and keep their contents across every
    ''' instance of the form.
    ''' </summary>
    Private Shared Digit16_ArrayList As ArrayList = New ArrayList()
    Private Shared Surrender_from_which_Tab_EXE As ArrayList = New ArrayList()
    Private Shared Digit16_Demo_Arraylist As ArrayList = New ArrayList()
    Private Shared Digit16_PAID_Arraylist As ArrayList = New ArrayList()

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False only base cleanup runs; the Nothing check covers a form with
            ' no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
