<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlEditMenu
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
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSwich = New System.Windows.Forms.Button()
        Me.btnEditQuestion = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnEditComment = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Image = My.Resources.Resources.btn_edit_add
        Me.btnAdd.Location = New System.Drawing.Point(48, 0)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(48, 48)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnSwich
        '
        Me.btnSwich.Image = My.Resources.Resources.btn_edit_switch
        Me.btnSwich.Location = New System.Drawing.Point(96, 0)
        Me.btnSwich.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSwich.Name = "btnSwich"
        Me.btnSwich.Size = New System.Drawing.Size(48, 48)
        Me.btnSwich.TabIndex = 5
        Me.btnSwich.UseVisualStyleBackColor = True
        '
        'btnEditQuestion
        '
        Me.btnEditQuestion.Image = My.Resources.Resources.btn_edit_edit
        Me.btnEditQuestion.Location = New System.Drawing.Point(144, 0)
        Me.btnEditQuestion.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEditQuestion.Name = "btnEditQuestion"
        Me.btnEditQuestion.Size = New System.Drawing.Size(48, 48)
        Me.btnEditQuestion.TabIndex = 6
        Me.btnEditQuestion.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.btn_edit_delete
        Me.btnDelete.Location = New System.Drawing.Point(192, 0)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(48, 48)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEditComment)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAdd)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSwich)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEditQuestion)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDelete)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(240, 48)
        Me.FlowLayoutPanel1.TabIndex = 8
        '
        'btnEditComment
        '
        Me.btnEditComment.Image = My.Resources.Resources.btn_edit_edit
        Me.btnEditComment.Location = New System.Drawing.Point(0, 0)
        Me.btnEditComment.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEditComment.Name = "btnEditComment"
        Me.btnEditComment.Size = New System.Drawing.Size(48, 48)
        Me.btnEditComment.TabIndex = 8
        Me.btnEditComment.UseVisualStyleBackColor = True
        '
        'uctlEditMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctlEditMenu"
        Me.Size = New System.Drawing.Size(240, 48)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnSwich As System.Windows.Forms.Button
    Friend WithEvents btnEditQuestion As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnEditComment As System.Windows.Forms.Button

End Class
