<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlRange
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
        Me.rbnList3 = New System.Windows.Forms.RadioButton
        Me.rbnList2 = New System.Windows.Forms.RadioButton
        Me.rbnList1 = New System.Windows.Forms.RadioButton
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.rbnList5 = New System.Windows.Forms.RadioButton
        Me.rbnList4 = New System.Windows.Forms.RadioButton
        Me.rbnTree = New System.Windows.Forms.RadioButton
        Me.rbnIndex = New System.Windows.Forms.RadioButton
        Me.rbnPage = New System.Windows.Forms.RadioButton
        Me.rbnWordNo = New System.Windows.Forms.RadioButton
        Me.rbnWordNo2 = New System.Windows.Forms.RadioButton
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbnList3
        '
        Me.rbnList3.AutoSize = True
        Me.rbnList3.Location = New System.Drawing.Point(8, 78)
        Me.rbnList3.Name = "rbnList3"
        Me.rbnList3.Size = New System.Drawing.Size(58, 17)
        Me.rbnList3.TabIndex = 3
        Me.rbnList3.TabStop = True
        Me.rbnList3.Text = "範囲3"
        Me.rbnList3.UseVisualStyleBackColor = True
        '
        'rbnList2
        '
        Me.rbnList2.AutoSize = True
        Me.rbnList2.Location = New System.Drawing.Point(8, 55)
        Me.rbnList2.Name = "rbnList2"
        Me.rbnList2.Size = New System.Drawing.Size(58, 17)
        Me.rbnList2.TabIndex = 2
        Me.rbnList2.TabStop = True
        Me.rbnList2.Text = "範囲2"
        Me.rbnList2.UseVisualStyleBackColor = True
        '
        'rbnList1
        '
        Me.rbnList1.AutoSize = True
        Me.rbnList1.Location = New System.Drawing.Point(8, 32)
        Me.rbnList1.Name = "rbnList1"
        Me.rbnList1.Size = New System.Drawing.Size(58, 17)
        Me.rbnList1.TabIndex = 1
        Me.rbnList1.TabStop = True
        Me.rbnList1.Text = "範囲1"
        Me.rbnList1.UseVisualStyleBackColor = True
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 172
        Me.LineShape1.X2 = 172
        Me.LineShape1.Y1 = 4
        Me.LineShape1.Y2 = 410
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(790, 420)
        Me.ShapeContainer1.TabIndex = 14
        Me.ShapeContainer1.TabStop = False
        '
        'rbnList5
        '
        Me.rbnList5.AutoSize = True
        Me.rbnList5.Location = New System.Drawing.Point(8, 124)
        Me.rbnList5.Name = "rbnList5"
        Me.rbnList5.Size = New System.Drawing.Size(58, 17)
        Me.rbnList5.TabIndex = 5
        Me.rbnList5.TabStop = True
        Me.rbnList5.Text = "範囲5"
        Me.rbnList5.UseVisualStyleBackColor = True
        '
        'rbnList4
        '
        Me.rbnList4.AutoSize = True
        Me.rbnList4.Location = New System.Drawing.Point(8, 101)
        Me.rbnList4.Name = "rbnList4"
        Me.rbnList4.Size = New System.Drawing.Size(58, 17)
        Me.rbnList4.TabIndex = 4
        Me.rbnList4.TabStop = True
        Me.rbnList4.Text = "範囲4"
        Me.rbnList4.UseVisualStyleBackColor = True
        '
        'rbnTree
        '
        Me.rbnTree.AutoSize = True
        Me.rbnTree.Location = New System.Drawing.Point(8, 216)
        Me.rbnTree.Name = "rbnTree"
        Me.rbnTree.Size = New System.Drawing.Size(54, 17)
        Me.rbnTree.TabIndex = 9
        Me.rbnTree.TabStop = True
        Me.rbnTree.Text = "ツリー"
        Me.rbnTree.UseVisualStyleBackColor = True
        '
        'rbnIndex
        '
        Me.rbnIndex.AutoSize = True
        Me.rbnIndex.Location = New System.Drawing.Point(8, 9)
        Me.rbnIndex.Name = "rbnIndex"
        Me.rbnIndex.Size = New System.Drawing.Size(118, 17)
        Me.rbnIndex.TabIndex = 0
        Me.rbnIndex.TabStop = True
        Me.rbnIndex.Text = "目次から選択する"
        Me.rbnIndex.UseVisualStyleBackColor = True
        '
        'rbnPage
        '
        Me.rbnPage.AutoSize = True
        Me.rbnPage.Location = New System.Drawing.Point(8, 147)
        Me.rbnPage.Name = "rbnPage"
        Me.rbnPage.Size = New System.Drawing.Size(84, 17)
        Me.rbnPage.TabIndex = 6
        Me.rbnPage.TabStop = True
        Me.rbnPage.Text = "ページ範囲"
        Me.rbnPage.UseVisualStyleBackColor = True
        '
        'rbnWordNo
        '
        Me.rbnWordNo.AutoSize = True
        Me.rbnWordNo.Location = New System.Drawing.Point(8, 170)
        Me.rbnWordNo.Name = "rbnWordNo"
        Me.rbnWordNo.Size = New System.Drawing.Size(77, 17)
        Me.rbnWordNo.TabIndex = 7
        Me.rbnWordNo.TabStop = True
        Me.rbnWordNo.Text = "単語番号"
        Me.rbnWordNo.UseVisualStyleBackColor = True
        '
        'rbnWordNo2
        '
        Me.rbnWordNo2.AutoSize = True
        Me.rbnWordNo2.Location = New System.Drawing.Point(8, 193)
        Me.rbnWordNo2.Name = "rbnWordNo2"
        Me.rbnWordNo2.Size = New System.Drawing.Size(86, 17)
        Me.rbnWordNo2.TabIndex = 8
        Me.rbnWordNo2.TabStop = True
        Me.rbnWordNo2.Text = "見出し番号"
        Me.rbnWordNo2.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnIndex)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnList1)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnList2)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnList3)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnList4)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnList5)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnPage)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnWordNo)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnWordNo2)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnTree)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(183, 420)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.White
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(605, 420)
        Me.pnlDetail.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDetail)
        Me.SplitContainer1.Size = New System.Drawing.Size(790, 420)
        Me.SplitContainer1.SplitterDistance = 183
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 30
        '
        'uctlRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.Name = "uctlRange"
        Me.Size = New System.Drawing.Size(790, 420)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbnList3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnList2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnList1 As System.Windows.Forms.RadioButton
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents rbnList5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnList4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnTree As System.Windows.Forms.RadioButton
    Friend WithEvents rbnIndex As System.Windows.Forms.RadioButton
    Friend WithEvents rbnPage As System.Windows.Forms.RadioButton
    Friend WithEvents rbnWordNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbnWordNo2 As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
