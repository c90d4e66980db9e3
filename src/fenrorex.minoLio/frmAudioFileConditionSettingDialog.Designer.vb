<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioFileConditionSettingDialog
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.lblWorn1 = New System.Windows.Forms.Label()
        Me.lblPlayTimes = New System.Windows.Forms.Label()
        Me.lblPause = New System.Windows.Forms.Label()
        Me.txtSec = New System.Windows.Forms.TextBox()
        Me.rbnRepeat = New System.Windows.Forms.RadioButton()
        Me.rbnSingle = New System.Windows.Forms.RadioButton()
        Me.btnNoOutput = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(281, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(185, 140)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(90, 23)
        Me.btnOutput.TabIndex = 6
        Me.btnOutput.Text = "出力(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'lblWorn1
        '
        Me.lblWorn1.AutoSize = True
        Me.lblWorn1.Location = New System.Drawing.Point(227, 78)
        Me.lblWorn1.Name = "lblWorn1"
        Me.lblWorn1.Size = New System.Drawing.Size(60, 13)
        Me.lblWorn1.TabIndex = 5
        Me.lblWorn1.Text = "秒（半角）"
        '
        'lblPlayTimes
        '
        Me.lblPlayTimes.AutoSize = True
        Me.lblPlayTimes.Location = New System.Drawing.Point(71, 42)
        Me.lblPlayTimes.Name = "lblPlayTimes"
        Me.lblPlayTimes.Size = New System.Drawing.Size(90, 13)
        Me.lblPlayTimes.TabIndex = 0
        Me.lblPlayTimes.Text = "1文の再生回数"
        '
        'lblPause
        '
        Me.lblPause.AutoSize = True
        Me.lblPause.Location = New System.Drawing.Point(71, 78)
        Me.lblPause.Name = "lblPause"
        Me.lblPause.Size = New System.Drawing.Size(99, 13)
        Me.lblPause.TabIndex = 3
        Me.lblPause.Text = "1文と1文のポーズ"
        '
        'txtSec
        '
        Me.txtSec.Location = New System.Drawing.Point(176, 75)
        Me.txtSec.Name = "txtSec"
        Me.txtSec.Size = New System.Drawing.Size(45, 20)
        Me.txtSec.TabIndex = 4
        Me.txtSec.WordWrap = False
        '
        'rbnRepeat
        '
        Me.rbnRepeat.AutoSize = True
        Me.rbnRepeat.Location = New System.Drawing.Point(227, 40)
        Me.rbnRepeat.Name = "rbnRepeat"
        Me.rbnRepeat.Size = New System.Drawing.Size(88, 17)
        Me.rbnRepeat.TabIndex = 2
        Me.rbnRepeat.Text = "2回繰り返し"
        Me.rbnRepeat.UseVisualStyleBackColor = True
        '
        'rbnSingle
        '
        Me.rbnSingle.AutoSize = True
        Me.rbnSingle.Location = New System.Drawing.Point(176, 40)
        Me.rbnSingle.Name = "rbnSingle"
        Me.rbnSingle.Size = New System.Drawing.Size(45, 17)
        Me.rbnSingle.TabIndex = 1
        Me.rbnSingle.Text = "1回"
        Me.rbnSingle.UseVisualStyleBackColor = True
        '
        'btnNoOutput
        '
        Me.btnNoOutput.Location = New System.Drawing.Point(12, 140)
        Me.btnNoOutput.Name = "btnNoOutput"
        Me.btnNoOutput.Size = New System.Drawing.Size(90, 23)
        Me.btnNoOutput.TabIndex = 8
        Me.btnNoOutput.Text = "出力しない(&N)"
        Me.btnNoOutput.UseVisualStyleBackColor = True
        '
        'frmAudioFileConditionSettingDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 174)
        Me.Controls.Add(Me.btnNoOutput)
        Me.Controls.Add(Me.lblPlayTimes)
        Me.Controls.Add(Me.lblPause)
        Me.Controls.Add(Me.txtSec)
        Me.Controls.Add(Me.rbnRepeat)
        Me.Controls.Add(Me.rbnSingle)
        Me.Controls.Add(Me.lblWorn1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOutput)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioFileConditionSettingDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "音声ファイル条件設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents lblWorn1 As System.Windows.Forms.Label
    Friend WithEvents lblPlayTimes As System.Windows.Forms.Label
    Friend WithEvents lblPause As System.Windows.Forms.Label
    Friend WithEvents txtSec As System.Windows.Forms.TextBox
    Friend WithEvents rbnRepeat As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSingle As System.Windows.Forms.RadioButton
    Friend WithEvents btnNoOutput As System.Windows.Forms.Button

End Class
