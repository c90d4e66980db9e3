<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlRangeFromTo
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
        Me.txtStart1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEnd1 = New System.Windows.Forms.NumericUpDown()
        Me.lblUnit1 = New System.Windows.Forms.Label()
        Me.lblUnit2 = New System.Windows.Forms.Label()
        Me.txtEnd2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtStart2 = New System.Windows.Forms.NumericUpDown()
        Me.lblUnit3 = New System.Windows.Forms.Label()
        Me.txtEnd3 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStart3 = New System.Windows.Forms.NumericUpDown()
        Me.lblUnit4 = New System.Windows.Forms.Label()
        Me.txtEnd4 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtStart4 = New System.Windows.Forms.NumericUpDown()
        Me.lblUnit5 = New System.Windows.Forms.Label()
        Me.txtEnd5 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStart5 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMinMax = New System.Windows.Forms.Label()
        CType(Me.txtStart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtStart1
        '
        Me.txtStart1.Location = New System.Drawing.Point(7, 24)
        Me.txtStart1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStart1.Name = "txtStart1"
        Me.txtStart1.Size = New System.Drawing.Size(60, 20)
        Me.txtStart1.TabIndex = 0
        Me.txtStart1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "～"
        '
        'txtEnd1
        '
        Me.txtEnd1.Location = New System.Drawing.Point(96, 24)
        Me.txtEnd1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtEnd1.Name = "txtEnd1"
        Me.txtEnd1.Size = New System.Drawing.Size(60, 20)
        Me.txtEnd1.TabIndex = 1
        Me.txtEnd1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnit1
        '
        Me.lblUnit1.AutoSize = True
        Me.lblUnit1.Location = New System.Drawing.Point(162, 26)
        Me.lblUnit1.Name = "lblUnit1"
        Me.lblUnit1.Size = New System.Drawing.Size(40, 13)
        Me.lblUnit1.TabIndex = 13
        Me.lblUnit1.Text = "ページ"
        '
        'lblUnit2
        '
        Me.lblUnit2.AutoSize = True
        Me.lblUnit2.Location = New System.Drawing.Point(162, 51)
        Me.lblUnit2.Name = "lblUnit2"
        Me.lblUnit2.Size = New System.Drawing.Size(40, 13)
        Me.lblUnit2.TabIndex = 15
        Me.lblUnit2.Text = "ページ"
        '
        'txtEnd2
        '
        Me.txtEnd2.Location = New System.Drawing.Point(96, 49)
        Me.txtEnd2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtEnd2.Name = "txtEnd2"
        Me.txtEnd2.Size = New System.Drawing.Size(60, 20)
        Me.txtEnd2.TabIndex = 3
        Me.txtEnd2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(73, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "～"
        '
        'txtStart2
        '
        Me.txtStart2.Location = New System.Drawing.Point(7, 49)
        Me.txtStart2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStart2.Name = "txtStart2"
        Me.txtStart2.Size = New System.Drawing.Size(60, 20)
        Me.txtStart2.TabIndex = 2
        Me.txtStart2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnit3
        '
        Me.lblUnit3.AutoSize = True
        Me.lblUnit3.Location = New System.Drawing.Point(162, 76)
        Me.lblUnit3.Name = "lblUnit3"
        Me.lblUnit3.Size = New System.Drawing.Size(40, 13)
        Me.lblUnit3.TabIndex = 17
        Me.lblUnit3.Text = "ページ"
        '
        'txtEnd3
        '
        Me.txtEnd3.Location = New System.Drawing.Point(96, 74)
        Me.txtEnd3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtEnd3.Name = "txtEnd3"
        Me.txtEnd3.Size = New System.Drawing.Size(60, 20)
        Me.txtEnd3.TabIndex = 5
        Me.txtEnd3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(73, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "～"
        '
        'txtStart3
        '
        Me.txtStart3.Location = New System.Drawing.Point(7, 74)
        Me.txtStart3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStart3.Name = "txtStart3"
        Me.txtStart3.Size = New System.Drawing.Size(60, 20)
        Me.txtStart3.TabIndex = 4
        Me.txtStart3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnit4
        '
        Me.lblUnit4.AutoSize = True
        Me.lblUnit4.Location = New System.Drawing.Point(162, 101)
        Me.lblUnit4.Name = "lblUnit4"
        Me.lblUnit4.Size = New System.Drawing.Size(40, 13)
        Me.lblUnit4.TabIndex = 19
        Me.lblUnit4.Text = "ページ"
        '
        'txtEnd4
        '
        Me.txtEnd4.Location = New System.Drawing.Point(96, 99)
        Me.txtEnd4.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtEnd4.Name = "txtEnd4"
        Me.txtEnd4.Size = New System.Drawing.Size(60, 20)
        Me.txtEnd4.TabIndex = 7
        Me.txtEnd4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(73, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "～"
        '
        'txtStart4
        '
        Me.txtStart4.Location = New System.Drawing.Point(7, 99)
        Me.txtStart4.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStart4.Name = "txtStart4"
        Me.txtStart4.Size = New System.Drawing.Size(60, 20)
        Me.txtStart4.TabIndex = 6
        Me.txtStart4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnit5
        '
        Me.lblUnit5.AutoSize = True
        Me.lblUnit5.Location = New System.Drawing.Point(162, 126)
        Me.lblUnit5.Name = "lblUnit5"
        Me.lblUnit5.Size = New System.Drawing.Size(40, 13)
        Me.lblUnit5.TabIndex = 21
        Me.lblUnit5.Text = "ページ"
        '
        'txtEnd5
        '
        Me.txtEnd5.Location = New System.Drawing.Point(96, 124)
        Me.txtEnd5.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtEnd5.Name = "txtEnd5"
        Me.txtEnd5.Size = New System.Drawing.Size(60, 20)
        Me.txtEnd5.TabIndex = 9
        Me.txtEnd5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(73, 126)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "～"
        '
        'txtStart5
        '
        Me.txtStart5.Location = New System.Drawing.Point(7, 124)
        Me.txtStart5.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStart5.Name = "txtStart5"
        Me.txtStart5.Size = New System.Drawing.Size(60, 20)
        Me.txtStart5.TabIndex = 8
        Me.txtStart5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "設定可能範囲："
        '
        'lblMinMax
        '
        Me.lblMinMax.AutoSize = True
        Me.lblMinMax.Location = New System.Drawing.Point(94, 5)
        Me.lblMinMax.Name = "lblMinMax"
        Me.lblMinMax.Size = New System.Drawing.Size(98, 13)
        Me.lblMinMax.TabIndex = 11
        Me.lblMinMax.Text = "00000 ～ 99999"
        '
        'uctlRangeFromTo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.lblMinMax)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUnit5)
        Me.Controls.Add(Me.txtEnd5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtStart5)
        Me.Controls.Add(Me.lblUnit4)
        Me.Controls.Add(Me.txtEnd4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtStart4)
        Me.Controls.Add(Me.lblUnit3)
        Me.Controls.Add(Me.txtEnd3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtStart3)
        Me.Controls.Add(Me.lblUnit2)
        Me.Controls.Add(Me.txtEnd2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtStart2)
        Me.Controls.Add(Me.lblUnit1)
        Me.Controls.Add(Me.txtEnd1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStart1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctlRangeFromTo"
        Me.Size = New System.Drawing.Size(230, 161)
        CType(Me.txtStart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtStart1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEnd1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnit1 As System.Windows.Forms.Label
    Friend WithEvents lblUnit2 As System.Windows.Forms.Label
    Friend WithEvents txtEnd2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtStart2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnit3 As System.Windows.Forms.Label
    Friend WithEvents txtEnd3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStart3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnit4 As System.Windows.Forms.Label
    Friend WithEvents txtEnd4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtStart4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnit5 As System.Windows.Forms.Label
    Friend WithEvents txtEnd5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtStart5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMinMax As System.Windows.Forms.Label

End Class
