' Designer-side part of the Ribbon1 ribbon: it declares group and separator controls, builds the
' ribbon from the factory that Globals supplies, and frees designer-created components on dispose.
' The container constructor routes through the parameterless one, so both paths build the ribbon
' the same way.
Imports System.IO.Compression
Imports System.Threading
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel

Imports System.Deployment.Application
Imports Microsoft.Win32.TaskScheduler

Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net
Imports System.Data.SqlClient
Imports SolroTix.ReportsEnum

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group_Sampling As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Grp_Analysis As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group_Activate_Wincaat As Microsoft.Office.Tools.Ribbon.RibbonGroup

    Private CloseForm As String = Nothing
    Private m_clsBalloonEvents As Balloon.NotifyIconBalloon
    ''' <summary>
    ''' Created as part of constructing each Ribbon1 instance.
    ''' </summary>
    Private Client As New System.Net.WebClient()
    Private tm As New System.Windows.Forms.Timer()

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chaining first means the ribbon is fully built before it joins the container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and only when any exist.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
