' Tab order of a form set from the position of its controls (Stylize uses it on every form).
Public Class TabOrderManager
    Public Enum TabScheme
        None
        AcrossFirst
        DownFirst
    End Enum

    Private ReadOnly container As Control

    Public Sub New(ByVal container As Control)
        Me.container = container
    End Sub

    ''' <summary>
    ''' Numbers the controls of the container, and of every container inside it, by position:
    ''' AcrossFirst goes row by row (top, then left), DownFirst column by column (left, then top).
    ''' </summary>
    Public Sub SetTabOrder(ByVal scheme As TabScheme)
        If scheme = TabScheme.None OrElse container Is Nothing Then Return
        Order(container, scheme)
    End Sub

    Private Shared Sub Order(ByVal parent As Control, ByVal scheme As TabScheme)
        Dim children As New List(Of Control)(parent.Controls.Cast(Of Control)())
        If scheme = TabScheme.AcrossFirst Then
            children.Sort(Function(a, b) If(a.Top <> b.Top, a.Top.CompareTo(b.Top), a.Left.CompareTo(b.Left)))
        Else
            children.Sort(Function(a, b) If(a.Left <> b.Left, a.Left.CompareTo(b.Left), a.Top.CompareTo(b.Top)))
        End If
        For i As Integer = 0 To children.Count - 1
            children(i).TabIndex = i
            If children(i).HasChildren Then Order(children(i), scheme)
        Next
    End Sub
End Class

''' <summary>The designer component of FrmSplitSheetByGroup that stands for the tab-order scheme; it holds no state.</summary>
Public Class TabSchemeProvider
    Inherits System.ComponentModel.Component
End Class
