'------------------------------------------------------------------------------
' The add-in's generated start (what Visual Studio's Office tools generate for an Excel add-in): ThisAddIn, Globals
' and the base half of ThisRibbonCollection. Loaded by the host (stubs/ExcelHost) through AddInBase.Load.
'------------------------------------------------------------------------------

Option Strict Off
Option Explicit On

Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    ' Shared: three forms (FrmASKeyField, Frm_ImportTextFilesWithFormatting, Frm_SeggregateRowsFontStyle) reach it
    ' through the class name (ThisAddIn.Application), the rest through Globals.ThisAddIn.Application.
    Friend Shared Property Application As Microsoft.Office.Interop.Excel.Application

    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory, ByVal serviceProvider As Global.System.IServiceProvider)
        MyBase.New(factory, serviceProvider)
        Globals.Factory = factory
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Application = Me.GetHostItem(Of Microsoft.Office.Interop.Excel.Application)()
        Globals.ThisAddIn = Me
    End Sub

    Protected Overrides Sub FinishInitialization()
        Me.OnStartup()
    End Sub

    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.IRibbonExtension()
        Return New Microsoft.Office.Tools.Ribbon.IRibbonExtension() {New Ribbon1()}
    End Function
End Class

Partial Friend NotInheritable Class Globals

    Private Sub New()
    End Sub

    Friend Shared Property ThisAddIn As ThisAddIn

    Private Shared _factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory
    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    ' Setting the factory (each new ThisAddIn does) gives Ribbons the ribbons made with it.
    Friend Shared Property Factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory
        Get
            Return _factory
        End Get
        Set(value As Global.Microsoft.Office.Tools.Excel.ApplicationFactory)
            _factory = value
            _ThisRibbonCollection = New ThisRibbonCollection(value.GetRibbonFactory())
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            Return _ThisRibbonCollection
        End Get
    End Property
End Class

Partial Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Global.Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub
End Class
