Imports System.Runtime.InteropServices
Imports System.ComponentModel

Namespace TriStateTreeViewControls

''' <summary>
''' 3 状態のチェックボックスを持つツリー。ノードの StateImageIndex が CheckStates を表します。
''' チェックボックスをクリックすると、そのノードと子ノードをすべて同じ状態にし、親ノードを
''' 子ノードからチェック・未チェック・一部チェックに決めて、AfterCheck を 1 回発生させます。
''' 一部チェックのノードは Checked = True です。
''' </summary>
Public Class TriStateTreeView
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' ノードの StateImageIndex に設定する状態
    ''' </summary>
    Public Enum CheckStates
        ''' <summary>
        ''' Each value matches its image's index in _stateImages, so a StateImageIndex of 0 to 2
        ''' converts straight to a CheckStates value.
        ''' </summary>
        Unchecked = 0
        Checked = 1
        Indeterminate = 2
    End Enum

    Private Const WM_PAINT As Integer = &HF

    ' Unchecked, Checked, Indeterminate の順の状態イメージ
    Private _stateImages As ImageList
    ' クリックで状態を変えている間、子や親の Checked 変更によるイベントを抑えます
    Private _updating As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        ' Added to the container so it is disposed together with the form's other components.
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' components には入れません（Dispose で先に破棄されると、ハンドル破棄中の再描画で画像がなくなるため）
        _stateImages = New ImageList()
        ' The 16x16 bitmaps start transparent, and 32-bit depth keeps that alpha around the drawn
        ' box.
        _stateImages.ColorDepth = ColorDepth.Depth32Bit
        For Each state As VisualStyles.CheckBoxState In New VisualStyles.CheckBoxState() { _
                VisualStyles.CheckBoxState.UncheckedNormal, VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.MixedNormal}
            Dim image As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(image)
                CheckBoxRenderer.DrawCheckBox(g, New Point(1, 1), state)
            End Using
            _stateImages.Images.Add(image)
        Next
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if components.Dispose throws, so the base control is always disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    ''' <summary>
    ''' 標準のチェックボックスは 2 状態しか表せないので使わず、True のとき 3 状態の状態イメージを表示します。
    ''' </summary>
    Public Shadows Property CheckBoxes() As Boolean
        Get
            ' True whenever any StateImageList is set, not only _stateImages.
            Return StateImageList IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Because the property is Shadows, code holding a plain TreeView reference reaches
                ' the base CheckBoxes instead, which turns the two-state boxes back on.
                StateImageList = _stateImages
            Else
                StateImageList = Nothing
            End If
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim hit As TreeViewHitTestInfo = HitTest(e.X, e.Y)
        ' Clicks on the label, indent or plus/minus are ignored, so only the state image changes
        ' checks.
        If hit.Node Is Nothing OrElse hit.Location <> TreeViewHitTestLocations.StateImage Then Exit Sub

        ' チェックは未チェックに、未チェックと一部チェックはチェックにします
        Dim state As CheckStates = CheckStates.Checked
        If GetCheckState(hit.Node) = CheckStates.Checked Then state = CheckStates.Unchecked
        ' Setting Checked on each node would raise BeforeCheck and AfterCheck, so they are muted
        ' here. The Finally clears the flag even if an update throws.
        _updating = True
        Try
            SetCheckStateAll(hit.Node, state)
            Dim parent As TreeNode = hit.Node.Parent
            ' Each ancestor is rebuilt from its direct children only, walking up to the root. For
            ' example, children Checked and Unchecked make the parent Indeterminate, and the
            ' grandparent then counts that Indeterminate child.
            Do While parent IsNot Nothing
                ' 子ノードがすべて同じ状態ならその状態、混在していれば一部チェック
                Dim parentState As CheckStates = GetCheckState(parent.Nodes(0))
                ' parent.Nodes(0) always exists, because the node just changed is one of these
                ' children.
                For Each child As TreeNode In parent.Nodes
                    If GetCheckState(child) <> parentState Then
                        parentState = CheckStates.Indeterminate
                        Exit For
                    End If
                Next
                SetCheckState(parent, parentState)
                parent = parent.Parent
            Loop
        Finally
            _updating = False
        End Try
        ' Raised once for the clicked node and not for the descendants or ancestors it changed.
        ' BeforeCheck was muted, so handlers cannot cancel a click.
        OnAfterCheck(New TreeViewEventArgs(hit.Node, TreeViewAction.ByMouse))
    End Sub

    ''' <summary>
    ''' Checks changed by other code, outside a click, still raise both events normally.
    ''' </summary>
    Protected Overrides Sub OnBeforeCheck(ByVal e As TreeViewCancelEventArgs)
        If _updating Then Exit Sub
        MyBase.OnBeforeCheck(e)
    End Sub

    Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
        If _updating Then Exit Sub
        MyBase.OnAfterCheck(e)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' 追加したばかりで状態のないノードは、Checked から状態を決めて表示します
        If m.Msg = WM_PAINT AndAlso StateImageList IsNot Nothing Then
            ' Walks the whole tree on every paint, but only nodes with no state index yet are
            ' changed.
            SetUnsetCheckStates(Nodes)
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub SetUnsetCheckStates(ByVal nodes As TreeNodeCollection)
        For Each node As TreeNode In nodes
            If node.StateImageIndex < 0 Then node.StateImageIndex = GetCheckState(node)
            SetUnsetCheckStates(node.Nodes)
        Next
    End Sub

    Private Function GetCheckState(ByVal node As TreeNode) As CheckStates
        ' Once a node has a state index, that index decides its state and Checked is no longer
        ' read.
        If node.StateImageIndex >= 0 Then Return CType(node.StateImageIndex, CheckStates)
        If node.Checked Then Return CheckStates.Checked
        Return CheckStates.Unchecked
    End Function

    Private Sub SetCheckState(ByVal node As TreeNode, ByVal state As CheckStates)
        ' Windows では Checked が状態イメージも書き換えるので、Checked を先に設定します
        node.Checked = (state <> CheckStates.Unchecked)
        node.StateImageIndex = state
    End Sub

    Private Sub SetCheckStateAll(ByVal node As TreeNode, ByVal state As CheckStates)
        ' The node is set before its children, depth-first, so the whole subtree ends in one
        ' state.
        SetCheckState(node, state)
        For Each child As TreeNode In node.Nodes
            SetCheckStateAll(child, state)
        Next
    End Sub

End Class

End Namespace
