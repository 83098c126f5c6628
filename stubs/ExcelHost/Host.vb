' Part of the host program that stands in for Excel loading a VSTO add-in: what Office's add-in loader does
' (hands the add-in the Application, loads it, raises its ribbons' Load, unloads it). Works on any add-in.
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon

Public Class Host
    Implements IServiceProvider

    Private ReadOnly _application As Object

    Public Sub New(application As Object)
        _application = application
    End Sub

    ''' <summary>The add-in asks for its host items by type: the Application is the only one.</summary>
    Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
        Return If(serviceType.IsInstanceOfType(_application), _application, Nothing)
    End Function

    ''' <summary>Loads the add-in (initialise, make the ribbons, Startup), then raises each ribbon's Load.</summary>
    Public Shared Function LoadAddIn(addIn As AddInBase) As List(Of RibbonBase)
        Dim ribbons = addIn.Load().OfType(Of RibbonBase)().ToList()
        For Each rbn In ribbons
            Run(AddressOf rbn.PerformLoad)
        Next
        Return ribbons
    End Function

    ''' <summary>Closes the ribbons, then shuts the add-in down.</summary>
    Public Shared Sub UnloadAddIn(addIn As AddInBase, ribbons As IEnumerable(Of RibbonBase))
        For Each rbn In ribbons
            Run(AddressOf rbn.PerformClose)
        Next
        Run(AddressOf addIn.Unload)
    End Sub

    ''' <summary>Runs an add-in callback; as Office does, an exception it lets out does not stop the host (it is logged).</summary>
    Public Shared Sub Run(callback As Action)
        Try
            callback()
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
        End Try
    End Sub
End Class
