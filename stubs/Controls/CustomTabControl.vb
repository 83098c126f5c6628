' Stand-in for the third-party tab control library (WINCER_Tab.CustomTabControl.dll): CustomTabControl, TabStyle and
' its DisplayStyleProvider. It is a plain TabControl that keeps the style values the designers set.
Imports System.ComponentModel

Namespace System.Windows.Forms

    Public Enum TabStyle
        None = 0
        [Default] = 1
        VisualStudio = 2
        Rounded = 3
        Angled = 4
        Chrome = 5
        IE8 = 6
        VS2010 = 7
        VS2005 = 8
        Dotnet = 9
        Office2010 = 10
        Wincer = 11
        VisualStudio2013 = 12
        VisualStudio2005 = 13
        Visio = 14
        Roundededge1 = 15
        RoundedProfessional = 16
        Rectangle = 17
        OneNote = 18
        Flat2 = 19
        Fire = 20
        Dresden = 21
        Dot = 22
        ColorPanel = 23
    End Enum

    ' The drawing settings of a CustomTabControl.
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class TabStyleProvider
        Public Property BorderColor As Color = SystemColors.ControlDark
        Public Property BorderColorHot As Color = SystemColors.ControlDark
        Public Property BorderColorSelected As Color = SystemColors.ControlDark
        Public Property CloserColor As Color = Color.DarkGray
        Public Property CloserColorActive As Color = Color.White
        Public Property FocusColor As Color = Color.Orange
        Public Property FocusTrack As Boolean
        Public Property HotTrack As Boolean = True
        Public Property ImageAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Opacity As Single = 1.0F
        Public Property Overlap As Integer
        Public Property Padding As Point = New Point(6, 3)
        Public Property Radius As Integer = 1
        Public Property ShowTabCloser As Boolean
        Public Property TextColor As Color = SystemColors.ControlText
        Public Property TextColorDisabled As Color = SystemColors.ControlDark
        Public Property TextColorSelected As Color = SystemColors.ControlText
    End Class

    Public Class CustomTabControl
        Inherits TabControl

        Private ReadOnly _provider As New TabStyleProvider()

        Public Property DisplayStyle As TabStyle = TabStyle.Default

        ' Mono's TabControl leaves the page that becomes selected when a page is removed hidden
        ' (WinCAAT's troubleshooter removes pages in its Load): show it, as Windows does.
        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            If SelectedTab IsNot Nothing Then SelectedTab.Show()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DisplayStyleProvider As TabStyleProvider
            Get
                Return _provider
            End Get
        End Property
    End Class

End Namespace
