' Stands in for the VSTO ribbon runtime (namespace Microsoft.Office.Tools.Ribbon of Microsoft.Office.Tools.dll):
' the ribbon designer's object model that an add-in's Ribbon1 is built from. The controls hold what the add-in sets
' on them; the host program (stubs/ExcelHost) draws them and asks them to raise Load, Close, Click and ItemsLoading.
Imports System.ComponentModel
Imports System.Drawing
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Tools.Ribbon

    ''' <summary>What an add-in's CreateRibbonObjects returns: a ribbon.</summary>
    Public Interface IRibbonExtension
    End Interface

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs

        Public Sub New(control As RibbonControl)
            Me.Control = control
        End Sub

        Public ReadOnly Property Control As RibbonControl
    End Class

    ''' <summary>Makes the ribbon's controls and keeps the ribbons made with it (RibbonCollectionBase finds them here).</summary>
    Public Class RibbonFactory
        Friend ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function

        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator()
        End Function
    End Class

    ''' <summary>Base of a designed ribbon (Ribbon1).</summary>
    Public Class RibbonBase
        Inherits Component
        Implements IRibbonExtension

        Public Event Load As EventHandler(Of RibbonUIEventArgs)
        Public Event Close As EventHandler

        Public Sub New(factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub

        Public ReadOnly Property Factory As RibbonFactory
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Public Property Name As String
        Public Property RibbonType As String

        ' Layout suspension matters to a drawn surface only; the host draws the ribbon from its current state.
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub

        ''' <summary>Raised by the host when it has loaded the ribbon (Office's onLoad).</summary>
        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub

        ''' <summary>Raised by the host when it closes the ribbon.</summary>
        Public Sub PerformClose()
            RaiseEvent Close(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>What every ribbon control (tab, group, menu, button, separator) holds.</summary>
    Public MustInherit Class RibbonControl
        Public Property Name As String
        Public Property Tag As Object
        Public Property Label As String
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property SuperTip As String
        Public Property Image As Image
        Public Property ShowImage As Boolean
        Public Property ControlSize As RibbonControlSize

        ''' <summary>The control's id: its name.</summary>
        Public ReadOnly Property Id As String
            Get
                Return Name
            End Get
        End Property

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class

    Public Class RibbonMenu
        Inherits RibbonControl

        Public Event ItemsLoading As EventHandler(Of RibbonControlEventArgs)
        Public ReadOnly Property Items As New List(Of RibbonControl)
        ''' <summary>A dynamic menu raises ItemsLoading each time it opens, so the add-in can refill it.</summary>
        Public Property Dynamic As Boolean

        ''' <summary>Raised by the host when it opens the menu.</summary>
        Public Sub PerformItemsLoading()
            If Dynamic Then RaiseEvent ItemsLoading(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonControl

        Public Event Click As EventHandler(Of RibbonControlEventArgs)

        ''' <summary>Raised by the host when the button is pressed.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    ''' <summary>Base of the add-in's ThisRibbonCollection (Globals.Ribbons): finds the ribbons made with its factory.</summary>
    Public MustInherit Class RibbonCollectionBase
        Private ReadOnly _factory As RibbonFactory

        Protected Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            Return _factory.Ribbons.OfType(Of T)().FirstOrDefault()
        End Function
    End Class

End Namespace
