<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlExplanation
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 次のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblExplanation = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblExplanation
        '
        Me.lblExplanation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExplanation.Location = New System.Drawing.Point(0, 18)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.Padding = New System.Windows.Forms.Padding(16, 0, 4, 0)
        Me.lblExplanation.Size = New System.Drawing.Size(790, 30)
        Me.lblExplanation.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(4, 2, 4, 0)
        Me.lblTitle.Size = New System.Drawing.Size(790, 18)
        Me.lblTitle.TabIndex = 0
        '
        'uctlExplanation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblExplanation)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "uctlExplanation"
        Me.Size = New System.Drawing.Size(790, 48)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblExplanation As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label

End Class
