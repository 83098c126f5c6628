' Partial form class that builds its controls in the constructor, holds public ArrayLists, a chart
' Title and private flags as per-instance state, and on disposal releases the components container
' before letting the base Form finish.
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private title1 As New System.Windows.Forms.DataVisualization.Charting.Title

    ''' <summary>
    ''' Each list is created with the form, so other code can add to it without a Nothing check.
    ''' </summary>
    Public x As New ArrayList
    Public y As New ArrayList
    Public Ref As New ArrayList
    Public xylist As New ArrayList
    Public xxList As New ArrayList
    Public TrendList As New ArrayList
    Public GrpList As New ArrayList
    Public ForeCastXaxsis As New ArrayList()
    Public ForeCastYaxsis As New ArrayList()
    Public Serieslist As New ArrayList()
    Public SaveFieldState As Single = 0
    Private IsPaintingDone As Boolean = False
    Dim m_Rnd As New Random
    Dim ValidateQry As Boolean = True
    Dim pIncrementMe As Boolean = False
    Dim angle As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing components throws.
        Try
            ' Components are released only on an explicit Dispose, not when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
