' Stand-in for the third-party TriStateTreeView control (global namespace, as Frm_PanelSettingOptions names it bare).
' A TreeView whose nodes carry a three-state check box (drawn as state images): checking a node checks all its
' children, and each parent becomes checked, unchecked or indeterminate from its children. Checked nodes are
' shown in green (ForeColor = Color.Green), which is what the form reads back.
Imports System.Windows.Forms

Public Enum CheckBoxState
    Unchecked = 0
    Checked = 1
    Indeterminate = 2
End Enum

Public Class TriStateTreeView
    Inherits TreeView

    Public Sub New(imageList As ImageList)
        Me.ImageList = imageList
        Dim states As New ImageList With {.ImageSize = New Size(16, 16)}
        For Each s As ButtonState In {ButtonState.Normal, ButtonState.Checked, ButtonState.Checked}
            Dim bmp As New Bitmap(16, 16)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Transparent)
                If states.Images.Count = 2 Then
                    ControlPaint.DrawMixedCheckBox(g, New Rectangle(1, 1, 14, 14), s)
                Else
                    ControlPaint.DrawCheckBox(g, New Rectangle(1, 1, 14, 14), s Or ButtonState.Flat)
                End If
            End Using
            states.Images.Add(bmp)
        Next
        StateImageList = states
    End Sub

    Public Function AddTreeNode(nodes As TreeNodeCollection, text As String, imageIndex As Integer, state As CheckBoxState) As TreeNode
        Dim node As New TreeNode(text, imageIndex, imageIndex)
        nodes.Add(node)
        SetState(node, state)
        Return node
    End Function

    Public Function GetCheckState(node As TreeNode) As CheckBoxState
        Return CType(Math.Max(0, node.StateImageIndex), CheckBoxState)
    End Function

    ' Sets a node and all its children to the state, then updates its parents.
    Public Sub SetCheckState(node As TreeNode, state As CheckBoxState)
        SetDown(node, state)
        Dim p = node.Parent
        While p IsNot Nothing
            Dim kids = p.Nodes.Cast(Of TreeNode)().Select(Function(n) GetCheckState(n)).ToList()
            SetState(p, If(kids.All(Function(k) k = CheckBoxState.Checked), CheckBoxState.Checked,
                         If(kids.All(Function(k) k = CheckBoxState.Unchecked), CheckBoxState.Unchecked, CheckBoxState.Indeterminate)))
            p = p.Parent
        End While
    End Sub

    Private Sub SetDown(node As TreeNode, state As CheckBoxState)
        SetState(node, state)
        For Each child As TreeNode In node.Nodes
            SetDown(child, state)
        Next
    End Sub

    Private Shared Sub SetState(node As TreeNode, state As CheckBoxState)
        node.StateImageIndex = CInt(state)
        node.ForeColor = If(state = CheckBoxState.Checked, Color.Green, Color.Empty)
    End Sub

    Private Sub Toggle(node As TreeNode)
        SetCheckState(node, If(GetCheckState(node) = CheckBoxState.Checked, CheckBoxState.Unchecked, CheckBoxState.Checked))
    End Sub

    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)
        If e.Button = MouseButtons.Left AndAlso (HitTest(e.Location).Location = TreeViewHitTestLocations.StateImage OrElse
                                                 (e.X < e.Node.Bounds.Left AndAlso e.X >= e.Node.Bounds.Left - 40)) Then
            Toggle(e.Node)
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.KeyCode = Keys.Space AndAlso SelectedNode IsNot Nothing Then Toggle(SelectedNode)
    End Sub
End Class
