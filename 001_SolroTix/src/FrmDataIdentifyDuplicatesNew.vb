' Partial of a Windows Forms form holding a radio-button control, empty sheet-name and file-name
' string fields, and two ArrayLists that start empty, with a constructor and a Dispose override.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports WINCER_PF
Imports Microsoft.VisualBasic.FileIO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Rb_WithBlank As RadioButton

    Private ActiveSheetName As String = Nothing
    Private CreatedSheetName As String = Nothing
    ''' <summary>
    ''' Both ArrayLists are created with the form, so code reading them never finds Nothing.
    ''' </summary>
    Private SelectedUniqueColName As New ArrayList
    Private SelectedColName As New ArrayList
    Dim SheetFileName As String = Nothing
    Private ASheetName As String = Nothing
    Private PSheetName As String = Nothing
    Private ResultShtName As String = Nothing
    Private NewFileName As String = Nothing
    Private Cp As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on explicit disposal, not from a finalizer, and only
            ' if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
