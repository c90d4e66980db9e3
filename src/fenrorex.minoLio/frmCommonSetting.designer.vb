<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommonSetting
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdo_WordPro_Ititaroh = New System.Windows.Forms.RadioButton
        Me.rdo_WordPro_Word = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdo_AnswerColor_Black = New System.Windows.Forms.RadioButton
        Me.rdo_AnswerColor_Red = New System.Windows.Forms.RadioButton
        Me.rdo_ProblemAnswer = New System.Windows.Forms.RadioButton
        Me.rdo_Answer = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chk_DisplayAnswer = New System.Windows.Forms.CheckBox
        Me.chk_DisplayName = New System.Windows.Forms.CheckBox
        Me.btn_Initialization = New System.Windows.Forms.Button
        Me.chk_bookName = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_NameAndClass = New System.Windows.Forms.TextBox
        Me.btn_Save = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdo_WordPro_Ititaroh)
        Me.GroupBox1.Controls.Add(Me.rdo_WordPro_Word)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 165)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(667, 47)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ワープロソフトの設定"
        '
        'rdo_WordPro_Ititaroh
        '
        Me.rdo_WordPro_Ititaroh.AutoSize = True
        Me.rdo_WordPro_Ititaroh.Location = New System.Drawing.Point(155, 20)
        Me.rdo_WordPro_Ititaroh.Name = "rdo_WordPro_Ititaroh"
        Me.rdo_WordPro_Ititaroh.Size = New System.Drawing.Size(67, 16)
        Me.rdo_WordPro_Ititaroh.TabIndex = 1
        Me.rdo_WordPro_Ititaroh.TabStop = True
        Me.rdo_WordPro_Ititaroh.Text = "一太郎　"
        Me.rdo_WordPro_Ititaroh.UseVisualStyleBackColor = True
        '
        'rdo_WordPro_Word
        '
        Me.rdo_WordPro_Word.AutoSize = True
        Me.rdo_WordPro_Word.Location = New System.Drawing.Point(26, 20)
        Me.rdo_WordPro_Word.Name = "rdo_WordPro_Word"
        Me.rdo_WordPro_Word.Size = New System.Drawing.Size(56, 16)
        Me.rdo_WordPro_Word.TabIndex = 0
        Me.rdo_WordPro_Word.TabStop = True
        Me.rdo_WordPro_Word.Text = "Word　"
        Me.rdo_WordPro_Word.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdo_AnswerColor_Black)
        Me.GroupBox2.Controls.Add(Me.rdo_AnswerColor_Red)
        Me.GroupBox2.Location = New System.Drawing.Point(316, 98)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(113, 44)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "解答の色"
        '
        'rdo_AnswerColor_Black
        '
        Me.rdo_AnswerColor_Black.AutoSize = True
        Me.rdo_AnswerColor_Black.Location = New System.Drawing.Point(59, 16)
        Me.rdo_AnswerColor_Black.Name = "rdo_AnswerColor_Black"
        Me.rdo_AnswerColor_Black.Size = New System.Drawing.Size(35, 16)
        Me.rdo_AnswerColor_Black.TabIndex = 1
        Me.rdo_AnswerColor_Black.TabStop = True
        Me.rdo_AnswerColor_Black.Text = "黒"
        Me.rdo_AnswerColor_Black.UseVisualStyleBackColor = True
        '
        'rdo_AnswerColor_Red
        '
        Me.rdo_AnswerColor_Red.AutoSize = True
        Me.rdo_AnswerColor_Red.Location = New System.Drawing.Point(15, 16)
        Me.rdo_AnswerColor_Red.Name = "rdo_AnswerColor_Red"
        Me.rdo_AnswerColor_Red.Size = New System.Drawing.Size(35, 16)
        Me.rdo_AnswerColor_Red.TabIndex = 0
        Me.rdo_AnswerColor_Red.TabStop = True
        Me.rdo_AnswerColor_Red.Text = "赤"
        Me.rdo_AnswerColor_Red.UseVisualStyleBackColor = True
        '
        'rdo_ProblemAnswer
        '
        Me.rdo_ProblemAnswer.AutoSize = True
        Me.rdo_ProblemAnswer.Location = New System.Drawing.Point(155, 113)
        Me.rdo_ProblemAnswer.Name = "rdo_ProblemAnswer"
        Me.rdo_ProblemAnswer.Size = New System.Drawing.Size(155, 17)
        Me.rdo_ProblemAnswer.TabIndex = 7
        Me.rdo_ProblemAnswer.TabStop = True
        Me.rdo_ProblemAnswer.Text = "問題文と解答を表示する"
        Me.rdo_ProblemAnswer.UseVisualStyleBackColor = True
        '
        'rdo_Answer
        '
        Me.rdo_Answer.AutoSize = True
        Me.rdo_Answer.Location = New System.Drawing.Point(28, 113)
        Me.rdo_Answer.Name = "rdo_Answer"
        Me.rdo_Answer.Size = New System.Drawing.Size(121, 17)
        Me.rdo_Answer.TabIndex = 6
        Me.rdo_Answer.TabStop = True
        Me.rdo_Answer.Text = "解答のみ表示する"
        Me.rdo_Answer.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdo_ProblemAnswer)
        Me.GroupBox3.Controls.Add(Me.chk_DisplayAnswer)
        Me.GroupBox3.Controls.Add(Me.rdo_Answer)
        Me.GroupBox3.Controls.Add(Me.chk_DisplayName)
        Me.GroupBox3.Controls.Add(Me.btn_Initialization)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.chk_bookName)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txt_NameAndClass)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(667, 147)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "テストの表示設定"
        '
        'chk_DisplayAnswer
        '
        Me.chk_DisplayAnswer.AutoSize = True
        Me.chk_DisplayAnswer.Location = New System.Drawing.Point(6, 90)
        Me.chk_DisplayAnswer.Name = "chk_DisplayAnswer"
        Me.chk_DisplayAnswer.Size = New System.Drawing.Size(109, 17)
        Me.chk_DisplayAnswer.TabIndex = 5
        Me.chk_DisplayAnswer.Text = "解答を表示する"
        Me.chk_DisplayAnswer.UseVisualStyleBackColor = True
        '
        'chk_DisplayName
        '
        Me.chk_DisplayName.AutoSize = True
        Me.chk_DisplayName.Location = New System.Drawing.Point(6, 42)
        Me.chk_DisplayName.Name = "chk_DisplayName"
        Me.chk_DisplayName.Size = New System.Drawing.Size(196, 17)
        Me.chk_DisplayName.TabIndex = 1
        Me.chk_DisplayName.Text = "テストに氏名・クラス欄を表示する"
        Me.chk_DisplayName.UseVisualStyleBackColor = True
        '
        'btn_Initialization
        '
        Me.btn_Initialization.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn_Initialization.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Initialization.Location = New System.Drawing.Point(569, 63)
        Me.btn_Initialization.Name = "btn_Initialization"
        Me.btn_Initialization.Size = New System.Drawing.Size(90, 23)
        Me.btn_Initialization.TabIndex = 4
        Me.btn_Initialization.Text = "初期値に戻す"
        Me.btn_Initialization.UseVisualStyleBackColor = True
        '
        'chk_bookName
        '
        Me.chk_bookName.AutoSize = True
        Me.chk_bookName.Location = New System.Drawing.Point(6, 20)
        Me.chk_bookName.Name = "chk_bookName"
        Me.chk_bookName.Size = New System.Drawing.Size(122, 17)
        Me.chk_bookName.TabIndex = 0
        Me.chk_bookName.Text = "書籍名を表示する"
        Me.chk_bookName.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "氏名・クラス欄"
        '
        'txt_NameAndClass
        '
        Me.txt_NameAndClass.Location = New System.Drawing.Point(112, 64)
        Me.txt_NameAndClass.Name = "txt_NameAndClass"
        Me.txt_NameAndClass.Size = New System.Drawing.Size(451, 20)
        Me.txt_NameAndClass.TabIndex = 3
        Me.txt_NameAndClass.Text = "－－－－＋－－－－１－－－－＋－－－－２－－－－＋－－－－３－－－－＋－－－－４"
        '
        'btn_Save
        '
        Me.btn_Save.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Save.Location = New System.Drawing.Point(493, 218)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(90, 23)
        Me.btn_Save.TabIndex = 0
        Me.btn_Save.Text = "OK(&O)"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Cancel.Location = New System.Drawing.Point(589, 218)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "キャンセル(&C)"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frmCommonSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(694, 250)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Save)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCommonSetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "各種設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_WordPro_Word As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_WordPro_Ititaroh As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents rdo_ProblemAnswer As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_Answer As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_AnswerColor_Black As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_AnswerColor_Red As System.Windows.Forms.RadioButton
    Friend WithEvents chk_DisplayAnswer As System.Windows.Forms.CheckBox
    Friend WithEvents chk_DisplayName As System.Windows.Forms.CheckBox
    Friend WithEvents chk_bookName As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_NameAndClass As System.Windows.Forms.TextBox
    Friend WithEvents btn_Initialization As System.Windows.Forms.Button
End Class
