' Stands in for the VSTO add-in runtime (namespaces Microsoft.Office.Tools and Microsoft.Office.Tools.Excel of
' Microsoft.Office.Tools.dll / Microsoft.Office.Tools.Excel.dll): the base class of an add-in's ThisAddIn, the factory
' behind Globals.Factory, and the Excel host-item types the add-in declares. The host program (stubs/ExcelHost)
' loads and unloads the add-in through AddInBase.Load / Unload, as Office does.
Imports System.ComponentModel

Namespace Microsoft.Office.Tools

    Public MustInherit Class AddInBase
        Inherits Component

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Private ReadOnly _serviceProvider As IServiceProvider

        ''' <param name="serviceProvider">The host: it hands out its objects (the Application) by type.</param>
        Protected Sub New(factory As Excel.ApplicationFactory, serviceProvider As IServiceProvider)
            _serviceProvider = serviceProvider
        End Sub

        ''' <summary>The host's object of type T (e.g. the Excel Application).</summary>
        Protected Function GetHostItem(Of T)() As T
            Return CType(_serviceProvider.GetService(GetType(T)), T)
        End Function

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub FinishInitialization()
        End Sub

        Protected Overridable Function CreateRibbonObjects() As Ribbon.IRibbonExtension()
            Return New Ribbon.IRibbonExtension() {}
        End Function

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        ''' <summary>What Office does when it loads the add-in: initialise it, make its ribbons, start it.
        ''' Returns the ribbons; the host then raises their Load.</summary>
        Public Function Load() As Ribbon.IRibbonExtension()
            Initialize()
            Dim ribbons = CreateRibbonObjects()
            FinishInitialization()
            Return ribbons
        End Function

        ''' <summary>What Office does when it unloads the add-in.</summary>
        Public Sub Unload()
            OnShutdown()
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Excel

    ''' <summary>Globals.Factory: hands out the add-in's one ribbon factory.</summary>
    Public Class ApplicationFactory
        Private ReadOnly _ribbonFactory As New Ribbon.RibbonFactory()

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return _ribbonFactory
        End Function
    End Class

    ''' <summary>A chart host item (declared by the add-in, no member used).</summary>
    Public Interface Chart
    End Interface

    ''' <summary>A workbook host item (declared by the add-in, no member used).</summary>
    Public Interface Workbook
    End Interface

End Namespace
