<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutputDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAllInOne = New System.Windows.Forms.CheckBox
        Me.rbnAll = New System.Windows.Forms.RadioButton
        Me.rbnOne = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblWorn1 = New System.Windows.Forms.Label
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAllInOne)
        Me.GroupBox1.Controls.Add(Me.rbnAll)
        Me.GroupBox1.Controls.Add(Me.rbnOne)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(357, 98)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "対象選択"
        '
        'chkAllInOne
        '
        Me.chkAllInOne.AutoSize = True
        Me.chkAllInOne.Location = New System.Drawing.Point(33, 67)
        Me.chkAllInOne.Name = "chkAllInOne"
        Me.chkAllInOne.Size = New System.Drawing.Size(150, 17)
        Me.chkAllInOne.TabIndex = 2
        Me.chkAllInOne.Text = "１つのファイルに出力する"
        Me.chkAllInOne.UseVisualStyleBackColor = True
        '
        'rbnAll
        '
        Me.rbnAll.AutoSize = True
        Me.rbnAll.Location = New System.Drawing.Point(7, 43)
        Me.rbnAll.Name = "rbnAll"
        Me.rbnAll.Size = New System.Drawing.Size(136, 17)
        Me.rbnAll.TabIndex = 1
        Me.rbnAll.Text = "全てのパターンを印刷"
        Me.rbnAll.UseVisualStyleBackColor = True
        '
        'rbnOne
        '
        Me.rbnOne.AutoSize = True
        Me.rbnOne.Location = New System.Drawing.Point(7, 20)
        Me.rbnOne.Name = "rbnOne"
        Me.rbnOne.Size = New System.Drawing.Size(165, 17)
        Me.rbnOne.TabIndex = 0
        Me.rbnOne.Text = "表示中のパターンのみ印刷"
        Me.rbnOne.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(281, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(185, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK(&O)"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblWorn1
        '
        Me.lblWorn1.AutoSize = True
        Me.lblWorn1.Location = New System.Drawing.Point(15, 114)
        Me.lblWorn1.Name = "lblWorn1"
        Me.lblWorn1.Size = New System.Drawing.Size(330, 13)
        Me.lblWorn1.TabIndex = 3
        Me.lblWorn1.Text = "※全てのパターンを出力すると、複数のファイルが全て開きます。"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'frmOutputDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 174)
        Me.Controls.Add(Me.lblWorn1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutputDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "対象の選択"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbnOne As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkAllInOne As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorn1 As System.Windows.Forms.Label
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
End Class
