' Stands in for Microsoft.VisualBasic.Interaction.CreateObject (COM activation by ProgId): makes the class of the
' program (in a loaded or referenced assembly) whose ProgId attribute or full name is the ProgId asked for.
' Compiled as source into each project (no Namespace statement), so a bare CreateObject binds here first.
Imports System
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Friend Module ComCreateObject
    Private ReadOnly Found As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function CreateObject(ProgId As String, Optional ServerName As String = "") As Object
        Dim t As Type = Nothing
        SyncLock Found
            If Not Found.TryGetValue(If(ProgId, ""), t) Then
                Dim asms As New List(Of Assembly)(AppDomain.CurrentDomain.GetAssemblies())
                For Each root In {Assembly.GetEntryAssembly(), Assembly.GetCallingAssembly(), Assembly.GetExecutingAssembly()}
                    If root Is Nothing Then Continue For
                    For Each n In root.GetReferencedAssemblies()
                        Try
                            Dim a = Assembly.Load(n)
                            If Not asms.Contains(a) Then asms.Add(a)
                        Catch
                        End Try
                    Next
                Next
                For Each a In asms
                    If a.IsDynamic OrElse a.GlobalAssemblyCache Then Continue For
                    Dim types As Type()
                    Try
                        types = a.GetTypes()
                    Catch ex As ReflectionTypeLoadException
                        types = ex.Types
                    Catch
                        Continue For
                    End Try
                    For Each c In types
                        If c Is Nothing OrElse Not c.IsClass OrElse c.IsAbstract Then Continue For
                        Dim p = c.GetCustomAttribute(Of ProgIdAttribute)(False)
                        If (p IsNot Nothing AndAlso String.Equals(p.Value, ProgId, StringComparison.OrdinalIgnoreCase)) OrElse
                           String.Equals(c.FullName, ProgId, StringComparison.OrdinalIgnoreCase) Then t = c : Exit For
                    Next
                    If t IsNot Nothing Then Exit For
                Next
                If t IsNot Nothing Then Found(ProgId) = t
            End If
        End SyncLock
        If t Is Nothing Then Throw New Exception("Cannot create ActiveX component.")
        Return Activator.CreateInstance(t)
    End Function
End Module
