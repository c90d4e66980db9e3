Imports Xunit
Imports fenrorex.telmeRa.TriStateTreeViewControls

''' <summary>fenrorex.telmeRa: the tri-state tree of the range page (a chapter and its sections).</summary>
Public Class TriStateTreeViewTests

    ''' <summary>Clicks a node's check box as the mouse does.</summary>
    Private Class ClickedTree
        Inherits TriStateTreeView

        ''' <summary>
        ''' ClickCheckBox walks x rightward from 0 along the vertical middle of the node's row until
        ''' HitTest reports the state image, then sends a left button-down there. The control's own
        ''' mouse handling therefore toggles the check, instead of Checked being set directly. If no
        ''' state image is met, the loop stops at Bounds.Left + 1 and the click lands on the node's
        ''' text.
        ''' </summary>
        Public Sub ClickCheckBox(ByVal node As TreeNode)
            Dim y As Integer = node.Bounds.Top + node.Bounds.Height \ 2
            Dim x As Integer = 0
            Do Until HitTest(x, y).Location = TreeViewHitTestLocations.StateImage OrElse x > node.Bounds.Left
                x += 1
            Loop
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub CheckingAChapterChecksItsSectionsAndUncheckingOneLeavesItPartlyChecked()
        Using f As New Form(), tree As New ClickedTree()
            tree.CheckBoxes = True
            tree.Dock = DockStyle.Fill
            f.Controls.Add(tree)
            Dim chapter As TreeNode = tree.Nodes.Add("1.0.0", "1.章")
            chapter.Nodes.Add("1.1.0", "1.1.節")
            chapter.Nodes.Add("1.2.0", "1.2.節")
            chapter.ExpandAll()
            Dim checks As Integer = 0
            AddHandler tree.AfterCheck, Sub(s, e) checks += 1
            ' The form is shown and messages are pumped before any click, because node bounds, and
            ' so hit testing, depend on the laid-out control.
            f.Show()
            Application.DoEvents()

            tree.ClickCheckBox(chapter)
            ' A single AfterCheck is expected even though three nodes become checked, so cascading
            ' to the sections must not raise further AfterCheck events.
            Assert.Equal(1, checks)
            For Each n As TreeNode In New TreeNode() {chapter, chapter.Nodes(0), chapter.Nodes(1)}
                Assert.True(n.Checked)
                Assert.Equal(TriStateTreeView.CheckStates.Checked, CType(n.StateImageIndex, TriStateTreeView.CheckStates))
            Next

            tree.ClickCheckBox(chapter.Nodes(0))
            Assert.False(chapter.Nodes(0).Checked)
            ' The chapter's Checked stays True while its state image shows Indeterminate. The
            ' image index and the Checked flag are tracked separately.
            Assert.Equal(TriStateTreeView.CheckStates.Indeterminate, CType(chapter.StateImageIndex, TriStateTreeView.CheckStates))
            Assert.True(chapter.Checked)
        End Using
    End Sub

End Class
