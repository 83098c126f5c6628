' Extension methods the forms call on their grids and controls (Imports SolroTix.ExtensionMethods,
' or ExtensionMethods.ExtensionMethods.DoubleBuffered(grid, True)).
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
    Public Module ExtensionMethods
        ''' <summary>Turns double buffering of a grid on or off (the property is protected, so it is set by reflection).</summary>
        <Extension()>
        Public Sub DoubleBuffered(ByVal dgv As DataGridView, ByVal setting As Boolean)
            SetDoubleBuffered(dgv, setting)
        End Sub

        ''' <summary>Turns double buffering of any control on (or off with False).</summary>
        <Extension()>
        Public Sub SetDoubleBuffered(ByVal ctl As Control, Optional ByVal setting As Boolean = True)
            If ctl Is Nothing Then Return
            Dim p As PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
            p.SetValue(ctl, setting, Nothing)
        End Sub
    End Module
End Namespace
