<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlOption
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAllowDuplicate = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNum = New System.Windows.Forms.NumericUpDown()
        Me.chkPutIn = New System.Windows.Forms.CheckBox()
        Me.chkDispNo = New System.Windows.Forms.CheckBox()
        Me.chkSort = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkDispRange = New System.Windows.Forms.CheckBox()
        Me.chkAnsUn = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.txtNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "この条件で"
        '
        'chkAllowDuplicate
        '
        Me.chkAllowDuplicate.AutoSize = True
        Me.chkAllowDuplicate.Location = New System.Drawing.Point(22, 62)
        Me.chkAllowDuplicate.Name = "chkAllowDuplicate"
        Me.chkAllowDuplicate.Size = New System.Drawing.Size(169, 16)
        Me.chkAllowDuplicate.TabIndex = 3
        Me.chkAllowDuplicate.Text = "パターン間での重複を許可する"
        Me.chkAllowDuplicate.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(93, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "パターン作成"
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(22, 36)
        Me.txtNum.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(65, 20)
        Me.txtNum.TabIndex = 1
        Me.txtNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkPutIn
        '
        Me.chkPutIn.AutoSize = True
        Me.chkPutIn.Location = New System.Drawing.Point(3, 3)
        Me.chkPutIn.Name = "chkPutIn"
        Me.chkPutIn.Size = New System.Drawing.Size(151, 17)
        Me.chkPutIn.TabIndex = 0
        Me.chkPutIn.Text = "テストを１ページに収める"
        Me.chkPutIn.UseVisualStyleBackColor = True
        '
        'chkDispNo
        '
        Me.chkDispNo.AutoSize = True
        Me.chkDispNo.Location = New System.Drawing.Point(3, 26)
        Me.chkDispNo.Name = "chkDispNo"
        Me.chkDispNo.Size = New System.Drawing.Size(144, 17)
        Me.chkDispNo.TabIndex = 1
        Me.chkDispNo.Text = "見出し番号を表示する"
        Me.chkDispNo.UseVisualStyleBackColor = True
        '
        'chkSort
        '
        Me.chkSort.AutoSize = True
        Me.chkSort.Location = New System.Drawing.Point(3, 49)
        Me.chkSort.Name = "chkSort"
        Me.chkSort.Size = New System.Drawing.Size(182, 17)
        Me.chkSort.TabIndex = 2
        Me.chkSort.Text = "問題を書籍の掲載順に並べる"
        Me.chkSort.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.lblNum)
        Me.GroupBox2.Controls.Add(Me.lblRange)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 69)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "作成条件"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.Location = New System.Drawing.Point(79, 40)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(139, 13)
        Me.lblNum.TabIndex = 3
        Me.lblNum.Text = "総出題数で指定　100問"
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.Location = New System.Drawing.Point(79, 20)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(114, 13)
        Me.lblRange.TabIndex = 1
        Me.lblRange.Text = "目次で指定　３項目"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "出題数："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "出題範囲："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.chkAllowDuplicate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 89)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "作成パターン数"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 173)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(218, 139)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "表示設定"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.chkPutIn)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkDispNo)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkSort)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkDispRange)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkAnsUn)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 19)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(200, 113)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'chkDispRange
        '
        Me.chkDispRange.AutoSize = True
        Me.chkDispRange.Location = New System.Drawing.Point(3, 72)
        Me.chkDispRange.Name = "chkDispRange"
        Me.chkDispRange.Size = New System.Drawing.Size(135, 17)
        Me.chkDispRange.TabIndex = 3
        Me.chkDispRange.Text = "出題範囲を表示する"
        Me.chkDispRange.UseVisualStyleBackColor = True
        '
        'chkAnsUn
        '
        Me.chkAnsUn.AutoSize = True
        Me.chkAnsUn.Location = New System.Drawing.Point(3, 95)
        Me.chkAnsUn.Name = "chkAnsUn"
        Me.chkAnsUn.Size = New System.Drawing.Size(132, 17)
        Me.chkAnsUn.TabIndex = 4
        Me.chkAnsUn.Text = "解答欄を表示しない"
        Me.chkAnsUn.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.GroupBox2)
        Me.FlowLayoutPanel2.Controls.Add(Me.GroupBox1)
        Me.FlowLayoutPanel2.Controls.Add(Me.GroupBox3)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(610, 420)
        Me.FlowLayoutPanel2.TabIndex = 0
        '
        'uctlOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctlOption"
        Me.Size = New System.Drawing.Size(610, 420)
        CType(Me.txtNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAllowDuplicate As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPutIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSort As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAnsUn As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispRange As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel

End Class
