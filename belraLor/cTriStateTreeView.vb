''' <summary>
''' A TreeView whose nodes carry a three-state check box: checking or unchecking a node does the
''' same to every node below it, and a parent's box shows whether all, some or none of the boxes
''' below it are checked. The boxes are state images (StateImageIndex 0 unchecked, 1 checked,
''' 2 mixed, the values of CheckState) with CheckBoxes left False, and a click on a box is handled
''' here.
''' </summary>
Public Class cTriStateTreeView
    Inherits TreeView

    Public Enum TriStateStyles
        Standard
    End Enum

    Public Property TriStateStyleProperty As TriStateStyles = TriStateStyles.Standard

    ''' <summary>
    ''' Set while this class changes boxes itself. Those changes raise no AfterCheck, so a handler
    ''' hears only of the node that was clicked or set.
    ''' </summary>
    Private _busy As Boolean = False

    Private Const WM_PAINT As Integer = &HF

    Public Sub New()
        StateImageList = New ImageList
        For Each state As ButtonState In {ButtonState.Normal, ButtonState.Checked}
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                ControlPaint.DrawCheckBox(g, 1, 1, 14, 14, state Or ButtonState.Flat)
            End Using
            StateImageList.Images.Add(bmp)
        Next
        Dim mixed As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(mixed)
            ControlPaint.DrawCheckBox(g, 1, 1, 14, 14, ButtonState.Normal Or ButtonState.Flat)
            g.FillRectangle(Brushes.Black, 5, 5, 6, 6)
        End Using
        StateImageList.Images.Add(mixed)
    End Sub

    Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
        If _busy Then Exit Sub
        _busy = True
        checkAll(e.Node.Nodes, e.Node.Checked)
        Dim root As TreeNode = e.Node
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        refreshState(root)
        _busy = False
        MyBase.OnAfterCheck(e)
    End Sub

    Private Sub checkAll(nodes As TreeNodeCollection, value As Boolean)
        For Each node As TreeNode In nodes
            node.Checked = value
            checkAll(node.Nodes, value)
        Next
    End Sub

    ''' <summary>
    ''' Works out a node's state from the leaves below it and shows it. A parent is Checked while
    ''' any box below it is, so that setting it False always clears them all.
    ''' </summary>
    Private Function refreshState(node As TreeNode) As CheckState
        Dim state As CheckState
        If node.Nodes.Count = 0 Then
            state = If(node.Checked, CheckState.Checked, CheckState.Unchecked)
        Else
            Dim seen(2) As Boolean
            For Each child As TreeNode In node.Nodes
                seen(refreshState(child)) = True
            Next
            If seen(CheckState.Indeterminate) Or (seen(CheckState.Checked) And seen(CheckState.Unchecked)) Then
                state = CheckState.Indeterminate
            ElseIf seen(CheckState.Checked) Then
                state = CheckState.Checked
            Else
                state = CheckState.Unchecked
            End If
            If node.Checked <> (state <> CheckState.Unchecked) Then
                node.Checked = (state <> CheckState.Unchecked)
            End If
        End If
        If node.StateImageIndex <> state Then
            node.StateImageIndex = state
        End If
        Return state
    End Function

    ''' <summary>
    ''' A click on a box checks the node and all below it, unless all are checked already, then it
    ''' unchecks them. A mixed node is already Checked, so its AfterCheck is raised here.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim hit As TreeViewHitTestInfo = HitTest(e.Location)
        If hit.Location = TreeViewHitTestLocations.StateImage Then
            Dim value As Boolean = hit.Node.StateImageIndex <> CheckState.Checked
            If hit.Node.Checked = value Then
                OnAfterCheck(New TreeViewEventArgs(hit.Node, TreeViewAction.ByMouse))
            Else
                hit.Node.Checked = value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nodes added since the last paint get their boxes before they are drawn.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_PAINT And Not _busy Then
            _busy = True
            For Each node As TreeNode In Nodes
                refreshState(node)
            Next
            _busy = False
        End If
        MyBase.WndProc(m)
    End Sub
End Class
