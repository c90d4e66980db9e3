Partial Class RichTextBoxWithMenu
    Inherits System.Windows.Forms.RichTextBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RightClickMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnderLineMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightClickMenu.SuspendLayout()
        Me.ContextMenuStrip = Me.RightClickMenu
        Me.SuspendLayout()
        '
        'RightClickMenu
        '
        Me.RightClickMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator1, Me.UnderLineMenu})
        Me.RightClickMenu.Name = "RightClickMenu"
        Me.RightClickMenu.Size = New System.Drawing.Size(166, 98)
        '
        'CopyMenu
        '
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.ShortcutKeyDisplayString = "Ctrl+&C"
        Me.CopyMenu.Size = New System.Drawing.Size(165, 22)
        Me.CopyMenu.Text = "コピー(&C)"
        '
        'PasteMenu
        '
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.ShortcutKeyDisplayString = "Ctrl+&V"
        Me.PasteMenu.Size = New System.Drawing.Size(165, 22)
        Me.PasteMenu.Text = "貼り付け(&P)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(162, 6)
        '
        'UnderLineMenu
        '
        Me.UnderLineMenu.Name = "UnderLineMenu"
        Me.UnderLineMenu.ShortcutKeyDisplayString = "Ctrl+&U"
        Me.UnderLineMenu.Size = New System.Drawing.Size(165, 22)
        Me.UnderLineMenu.Text = "下線(&U)"
        Me.RightClickMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RightClickMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnderLineMenu As System.Windows.Forms.ToolStripMenuItem

End Class
