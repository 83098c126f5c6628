' Designer-generated partial form whose constructor builds its controls and whose Dispose releases
' the designer's component container before running the base form's own cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Status_Msg As String = Nothing
    Dim Ary_ColRng As New ArrayList
    Dim AryBenfordFld As New ArrayList
    Dim AryBenfordFldDel As New ArrayList
    Dim SheetFileName As String = Nothing
    Dim NewFileName As String = Nothing
    Dim ActiveSheet As String = Nothing
    Public Checklistcount As Integer = 0
    Dim CName As String = Nothing
    Dim CNameRng As String = Nothing
    Dim ColName As String = Nothing
    Dim Grp_ColName As New ArrayList
    Dim Cp As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, not finalization, and only when
            ' the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
