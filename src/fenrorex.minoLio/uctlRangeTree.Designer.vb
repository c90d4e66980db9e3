<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlRangeTree
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnSelectCancel = New System.Windows.Forms.Button()
        Me.trvIndex = New fenrorex.telmeRa.TriStateTreeViewControls.TriStateTreeView()
        Me.SuspendLayout()
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(2, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectAll.TabIndex = 0
        Me.btnSelectAll.Text = "全選択"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnSelectCancel
        '
        Me.btnSelectCancel.Location = New System.Drawing.Point(68, 3)
        Me.btnSelectCancel.Name = "btnSelectCancel"
        Me.btnSelectCancel.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectCancel.TabIndex = 1
        Me.btnSelectCancel.Text = "全解除"
        Me.btnSelectCancel.UseVisualStyleBackColor = True
        '
        'trvIndex
        '
        Me.trvIndex.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvIndex.CheckBoxes = True
        Me.trvIndex.Location = New System.Drawing.Point(3, 30)
        Me.trvIndex.Name = "trvIndex"
        Me.trvIndex.Size = New System.Drawing.Size(265, 316)
        Me.trvIndex.TabIndex = 3
        '
        'uctlRangeTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.trvIndex)
        Me.Controls.Add(Me.btnSelectCancel)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.Name = "uctlRangeTree"
        Me.Size = New System.Drawing.Size(273, 347)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectCancel As System.Windows.Forms.Button
    Friend WithEvents trvIndex As fenrorex.telmeRa.TriStateTreeViewControls.TriStateTreeView
End Class
