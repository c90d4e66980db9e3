<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditQuestion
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
        Me.components = New System.ComponentModel.Container
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtAnswerBefor = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.txtQuestionBefor = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.pnlSelectBefore = New System.Windows.Forms.Panel
        Me.lblIncorrectAnswerBefore9 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore9 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore8 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore8 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore7 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore7 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore6 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore6 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore5 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore5 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore4 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore4 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore3 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore3 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore2 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore2 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerBefore1 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerBefore1 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtCorrectAnswerBefore = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtAnswerAfter = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.txtQuestionAfter = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.pnlSelectAfter = New System.Windows.Forms.Panel
        Me.lblIncorrectAnswerAfter9 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter9 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter8 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter8 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter7 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter7 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter6 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter6 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter5 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter5 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter4 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter4 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter3 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter3 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter2 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter2 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.lblIncorrectAnswerAfter1 = New System.Windows.Forms.Label
        Me.txtIncorrectAnswerAfter1 = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCorrectAnswerAfter = New fenrorex.telmeRa.RichTextBoxWithMenu(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.pnlSelectBefore.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlSelectAfter.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(465, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(364, 2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK(&O)"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        Me.btnUndo.Location = New System.Drawing.Point(0, 2)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(96, 22)
        Me.btnUndo.TabIndex = 0
        Me.btnUndo.Text = "元に戻す"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "解答"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "問題"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "解答"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "問題"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtAnswerBefor)
        Me.GroupBox1.Controls.Add(Me.txtQuestionBefor)
        Me.GroupBox1.Controls.Add(Me.pnlSelectBefore)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(561, 158)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "編集前"
        '
        'txtAnswerBefor
        '
        Me.txtAnswerBefor.Location = New System.Drawing.Point(43, 77)
        Me.txtAnswerBefor.Name = "txtAnswerBefor"
        Me.txtAnswerBefor.ReadOnly = True
        Me.txtAnswerBefor.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtAnswerBefor.Size = New System.Drawing.Size(510, 58)
        Me.txtAnswerBefor.TabIndex = 19
        Me.txtAnswerBefor.Text = ""
        Me.txtAnswerBefor.TextWithTag = ""
        Me.txtAnswerBefor.Visible = False
        '
        'txtQuestionBefor
        '
        Me.txtQuestionBefor.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtQuestionBefor.Location = New System.Drawing.Point(43, 14)
        Me.txtQuestionBefor.Name = "txtQuestionBefor"
        Me.txtQuestionBefor.ReadOnly = True
        Me.txtQuestionBefor.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtQuestionBefor.Size = New System.Drawing.Size(510, 58)
        Me.txtQuestionBefor.TabIndex = 1
        Me.txtQuestionBefor.Text = "あ" & Global.Microsoft.VisualBasic.ChrW(10) & "い" & Global.Microsoft.VisualBasic.ChrW(10) & "うあ" & Global.Microsoft.VisualBasic.ChrW(10) & "い" & Global.Microsoft.VisualBasic.ChrW(10) & "う"
        Me.txtQuestionBefor.TextWithTag = "あ" & Global.Microsoft.VisualBasic.ChrW(10) & "い" & Global.Microsoft.VisualBasic.ChrW(10) & "うあ" & Global.Microsoft.VisualBasic.ChrW(10) & "い" & Global.Microsoft.VisualBasic.ChrW(10) & "う"
        '
        'pnlSelectBefore
        '
        Me.pnlSelectBefore.AutoScroll = True
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore9)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore9)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore8)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore8)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore7)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore7)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore6)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore6)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore5)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore5)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore4)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore4)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore3)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore3)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore2)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore2)
        Me.pnlSelectBefore.Controls.Add(Me.lblIncorrectAnswerBefore1)
        Me.pnlSelectBefore.Controls.Add(Me.txtIncorrectAnswerBefore1)
        Me.pnlSelectBefore.Controls.Add(Me.Label25)
        Me.pnlSelectBefore.Controls.Add(Me.txtCorrectAnswerBefore)
        Me.pnlSelectBefore.Location = New System.Drawing.Point(39, 77)
        Me.pnlSelectBefore.Name = "pnlSelectBefore"
        Me.pnlSelectBefore.Size = New System.Drawing.Size(514, 80)
        Me.pnlSelectBefore.TabIndex = 26
        '
        'lblIncorrectAnswerBefore9
        '
        Me.lblIncorrectAnswerBefore9.AutoSize = True
        Me.lblIncorrectAnswerBefore9.Location = New System.Drawing.Point(3, 132)
        Me.lblIncorrectAnswerBefore9.Name = "lblIncorrectAnswerBefore9"
        Me.lblIncorrectAnswerBefore9.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore9.TabIndex = 44
        Me.lblIncorrectAnswerBefore9.Text = "誤答9"
        '
        'txtIncorrectAnswerBefore9
        '
        Me.txtIncorrectAnswerBefore9.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore9.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore9.Location = New System.Drawing.Point(44, 128)
        Me.txtIncorrectAnswerBefore9.Name = "txtIncorrectAnswerBefore9"
        Me.txtIncorrectAnswerBefore9.ReadOnly = True
        Me.txtIncorrectAnswerBefore9.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore9.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore9.TabIndex = 9
        Me.txtIncorrectAnswerBefore9.Text = ""
        Me.txtIncorrectAnswerBefore9.TextWithTag = ""
        Me.txtIncorrectAnswerBefore9.Visible = False
        '
        'lblIncorrectAnswerBefore8
        '
        Me.lblIncorrectAnswerBefore8.AutoSize = True
        Me.lblIncorrectAnswerBefore8.Location = New System.Drawing.Point(246, 106)
        Me.lblIncorrectAnswerBefore8.Name = "lblIncorrectAnswerBefore8"
        Me.lblIncorrectAnswerBefore8.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore8.TabIndex = 42
        Me.lblIncorrectAnswerBefore8.Text = "誤答8"
        '
        'txtIncorrectAnswerBefore8
        '
        Me.txtIncorrectAnswerBefore8.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore8.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore8.Location = New System.Drawing.Point(290, 103)
        Me.txtIncorrectAnswerBefore8.Name = "txtIncorrectAnswerBefore8"
        Me.txtIncorrectAnswerBefore8.ReadOnly = True
        Me.txtIncorrectAnswerBefore8.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore8.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore8.TabIndex = 8
        Me.txtIncorrectAnswerBefore8.Text = ""
        Me.txtIncorrectAnswerBefore8.TextWithTag = ""
        Me.txtIncorrectAnswerBefore8.Visible = False
        '
        'lblIncorrectAnswerBefore7
        '
        Me.lblIncorrectAnswerBefore7.AutoSize = True
        Me.lblIncorrectAnswerBefore7.Location = New System.Drawing.Point(3, 106)
        Me.lblIncorrectAnswerBefore7.Name = "lblIncorrectAnswerBefore7"
        Me.lblIncorrectAnswerBefore7.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore7.TabIndex = 40
        Me.lblIncorrectAnswerBefore7.Text = "誤答7"
        '
        'txtIncorrectAnswerBefore7
        '
        Me.txtIncorrectAnswerBefore7.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore7.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore7.Location = New System.Drawing.Point(44, 103)
        Me.txtIncorrectAnswerBefore7.Name = "txtIncorrectAnswerBefore7"
        Me.txtIncorrectAnswerBefore7.ReadOnly = True
        Me.txtIncorrectAnswerBefore7.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore7.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore7.TabIndex = 7
        Me.txtIncorrectAnswerBefore7.Text = ""
        Me.txtIncorrectAnswerBefore7.TextWithTag = ""
        Me.txtIncorrectAnswerBefore7.Visible = False
        '
        'lblIncorrectAnswerBefore6
        '
        Me.lblIncorrectAnswerBefore6.AutoSize = True
        Me.lblIncorrectAnswerBefore6.Location = New System.Drawing.Point(246, 80)
        Me.lblIncorrectAnswerBefore6.Name = "lblIncorrectAnswerBefore6"
        Me.lblIncorrectAnswerBefore6.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore6.TabIndex = 38
        Me.lblIncorrectAnswerBefore6.Text = "誤答6"
        '
        'txtIncorrectAnswerBefore6
        '
        Me.txtIncorrectAnswerBefore6.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore6.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore6.Location = New System.Drawing.Point(290, 78)
        Me.txtIncorrectAnswerBefore6.Name = "txtIncorrectAnswerBefore6"
        Me.txtIncorrectAnswerBefore6.ReadOnly = True
        Me.txtIncorrectAnswerBefore6.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore6.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore6.TabIndex = 6
        Me.txtIncorrectAnswerBefore6.Text = ""
        Me.txtIncorrectAnswerBefore6.TextWithTag = ""
        Me.txtIncorrectAnswerBefore6.Visible = False
        '
        'lblIncorrectAnswerBefore5
        '
        Me.lblIncorrectAnswerBefore5.AutoSize = True
        Me.lblIncorrectAnswerBefore5.Location = New System.Drawing.Point(3, 80)
        Me.lblIncorrectAnswerBefore5.Name = "lblIncorrectAnswerBefore5"
        Me.lblIncorrectAnswerBefore5.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore5.TabIndex = 36
        Me.lblIncorrectAnswerBefore5.Text = "誤答5"
        '
        'txtIncorrectAnswerBefore5
        '
        Me.txtIncorrectAnswerBefore5.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore5.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore5.Location = New System.Drawing.Point(44, 78)
        Me.txtIncorrectAnswerBefore5.Name = "txtIncorrectAnswerBefore5"
        Me.txtIncorrectAnswerBefore5.ReadOnly = True
        Me.txtIncorrectAnswerBefore5.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore5.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore5.TabIndex = 5
        Me.txtIncorrectAnswerBefore5.Text = ""
        Me.txtIncorrectAnswerBefore5.TextWithTag = ""
        Me.txtIncorrectAnswerBefore5.Visible = False
        '
        'lblIncorrectAnswerBefore4
        '
        Me.lblIncorrectAnswerBefore4.AutoSize = True
        Me.lblIncorrectAnswerBefore4.Location = New System.Drawing.Point(246, 54)
        Me.lblIncorrectAnswerBefore4.Name = "lblIncorrectAnswerBefore4"
        Me.lblIncorrectAnswerBefore4.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore4.TabIndex = 34
        Me.lblIncorrectAnswerBefore4.Text = "誤答4"
        '
        'txtIncorrectAnswerBefore4
        '
        Me.txtIncorrectAnswerBefore4.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore4.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore4.Location = New System.Drawing.Point(290, 52)
        Me.txtIncorrectAnswerBefore4.Name = "txtIncorrectAnswerBefore4"
        Me.txtIncorrectAnswerBefore4.ReadOnly = True
        Me.txtIncorrectAnswerBefore4.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore4.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore4.TabIndex = 4
        Me.txtIncorrectAnswerBefore4.Text = ""
        Me.txtIncorrectAnswerBefore4.TextWithTag = ""
        Me.txtIncorrectAnswerBefore4.Visible = False
        '
        'lblIncorrectAnswerBefore3
        '
        Me.lblIncorrectAnswerBefore3.AutoSize = True
        Me.lblIncorrectAnswerBefore3.Location = New System.Drawing.Point(3, 54)
        Me.lblIncorrectAnswerBefore3.Name = "lblIncorrectAnswerBefore3"
        Me.lblIncorrectAnswerBefore3.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore3.TabIndex = 32
        Me.lblIncorrectAnswerBefore3.Text = "誤答3"
        '
        'txtIncorrectAnswerBefore3
        '
        Me.txtIncorrectAnswerBefore3.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore3.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore3.Location = New System.Drawing.Point(44, 52)
        Me.txtIncorrectAnswerBefore3.Name = "txtIncorrectAnswerBefore3"
        Me.txtIncorrectAnswerBefore3.ReadOnly = True
        Me.txtIncorrectAnswerBefore3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore3.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore3.TabIndex = 3
        Me.txtIncorrectAnswerBefore3.Text = ""
        Me.txtIncorrectAnswerBefore3.TextWithTag = ""
        Me.txtIncorrectAnswerBefore3.Visible = False
        '
        'lblIncorrectAnswerBefore2
        '
        Me.lblIncorrectAnswerBefore2.AutoSize = True
        Me.lblIncorrectAnswerBefore2.Location = New System.Drawing.Point(246, 29)
        Me.lblIncorrectAnswerBefore2.Name = "lblIncorrectAnswerBefore2"
        Me.lblIncorrectAnswerBefore2.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore2.TabIndex = 30
        Me.lblIncorrectAnswerBefore2.Text = "誤答2"
        '
        'txtIncorrectAnswerBefore2
        '
        Me.txtIncorrectAnswerBefore2.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore2.Location = New System.Drawing.Point(290, 26)
        Me.txtIncorrectAnswerBefore2.Name = "txtIncorrectAnswerBefore2"
        Me.txtIncorrectAnswerBefore2.ReadOnly = True
        Me.txtIncorrectAnswerBefore2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore2.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore2.TabIndex = 2
        Me.txtIncorrectAnswerBefore2.Text = ""
        Me.txtIncorrectAnswerBefore2.TextWithTag = ""
        Me.txtIncorrectAnswerBefore2.Visible = False
        '
        'lblIncorrectAnswerBefore1
        '
        Me.lblIncorrectAnswerBefore1.AutoSize = True
        Me.lblIncorrectAnswerBefore1.Location = New System.Drawing.Point(3, 29)
        Me.lblIncorrectAnswerBefore1.Name = "lblIncorrectAnswerBefore1"
        Me.lblIncorrectAnswerBefore1.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerBefore1.TabIndex = 28
        Me.lblIncorrectAnswerBefore1.Text = "誤答1"
        '
        'txtIncorrectAnswerBefore1
        '
        Me.txtIncorrectAnswerBefore1.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncorrectAnswerBefore1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerBefore1.Location = New System.Drawing.Point(44, 26)
        Me.txtIncorrectAnswerBefore1.Name = "txtIncorrectAnswerBefore1"
        Me.txtIncorrectAnswerBefore1.ReadOnly = True
        Me.txtIncorrectAnswerBefore1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerBefore1.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerBefore1.TabIndex = 1
        Me.txtIncorrectAnswerBefore1.Text = ""
        Me.txtIncorrectAnswerBefore1.TextWithTag = ""
        Me.txtIncorrectAnswerBefore1.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(33, 13)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "正答"
        '
        'txtCorrectAnswerBefore
        '
        Me.txtCorrectAnswerBefore.BackColor = System.Drawing.SystemColors.Control
        Me.txtCorrectAnswerBefore.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtCorrectAnswerBefore.Location = New System.Drawing.Point(44, 0)
        Me.txtCorrectAnswerBefore.Name = "txtCorrectAnswerBefore"
        Me.txtCorrectAnswerBefore.ReadOnly = True
        Me.txtCorrectAnswerBefore.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtCorrectAnswerBefore.Size = New System.Drawing.Size(204, 22)
        Me.txtCorrectAnswerBefore.TabIndex = 0
        Me.txtCorrectAnswerBefore.Text = ""
        Me.txtCorrectAnswerBefore.TextWithTag = ""
        Me.txtCorrectAnswerBefore.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtAnswerAfter)
        Me.GroupBox2.Controls.Add(Me.txtQuestionAfter)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.pnlSelectAfter)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 185)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(561, 157)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "編集後"
        '
        'txtAnswerAfter
        '
        Me.txtAnswerAfter.Location = New System.Drawing.Point(43, 79)
        Me.txtAnswerAfter.Name = "txtAnswerAfter"
        Me.txtAnswerAfter.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtAnswerAfter.Size = New System.Drawing.Size(510, 58)
        Me.txtAnswerAfter.TabIndex = 2
        Me.txtAnswerAfter.Text = ""
        Me.txtAnswerAfter.TextWithTag = ""
        Me.txtAnswerAfter.Visible = False
        '
        'txtQuestionAfter
        '
        Me.txtQuestionAfter.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtQuestionAfter.Location = New System.Drawing.Point(43, 14)
        Me.txtQuestionAfter.Name = "txtQuestionAfter"
        Me.txtQuestionAfter.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtQuestionAfter.Size = New System.Drawing.Size(510, 58)
        Me.txtQuestionAfter.TabIndex = 1
        Me.txtQuestionAfter.Text = ""
        Me.txtQuestionAfter.TextWithTag = ""
        '
        'pnlSelectAfter
        '
        Me.pnlSelectAfter.AutoScroll = True
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter9)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter9)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter8)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter8)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter7)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter7)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter6)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter6)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter5)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter5)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter4)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter4)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter3)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter3)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter2)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter2)
        Me.pnlSelectAfter.Controls.Add(Me.lblIncorrectAnswerAfter1)
        Me.pnlSelectAfter.Controls.Add(Me.txtIncorrectAnswerAfter1)
        Me.pnlSelectAfter.Controls.Add(Me.Label2)
        Me.pnlSelectAfter.Controls.Add(Me.txtCorrectAnswerAfter)
        Me.pnlSelectAfter.Location = New System.Drawing.Point(39, 79)
        Me.pnlSelectAfter.Name = "pnlSelectAfter"
        Me.pnlSelectAfter.Size = New System.Drawing.Size(514, 80)
        Me.pnlSelectAfter.TabIndex = 3
        '
        'lblIncorrectAnswerAfter9
        '
        Me.lblIncorrectAnswerAfter9.AutoSize = True
        Me.lblIncorrectAnswerAfter9.Location = New System.Drawing.Point(3, 132)
        Me.lblIncorrectAnswerAfter9.Name = "lblIncorrectAnswerAfter9"
        Me.lblIncorrectAnswerAfter9.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter9.TabIndex = 44
        Me.lblIncorrectAnswerAfter9.Text = "誤答9"
        '
        'txtIncorrectAnswerAfter9
        '
        Me.txtIncorrectAnswerAfter9.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter9.Location = New System.Drawing.Point(44, 129)
        Me.txtIncorrectAnswerAfter9.Name = "txtIncorrectAnswerAfter9"
        Me.txtIncorrectAnswerAfter9.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter9.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter9.TabIndex = 9
        Me.txtIncorrectAnswerAfter9.Text = ""
        Me.txtIncorrectAnswerAfter9.TextWithTag = ""
        Me.txtIncorrectAnswerAfter9.Visible = False
        '
        'lblIncorrectAnswerAfter8
        '
        Me.lblIncorrectAnswerAfter8.AutoSize = True
        Me.lblIncorrectAnswerAfter8.Location = New System.Drawing.Point(246, 106)
        Me.lblIncorrectAnswerAfter8.Name = "lblIncorrectAnswerAfter8"
        Me.lblIncorrectAnswerAfter8.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter8.TabIndex = 42
        Me.lblIncorrectAnswerAfter8.Text = "誤答8"
        '
        'txtIncorrectAnswerAfter8
        '
        Me.txtIncorrectAnswerAfter8.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter8.Location = New System.Drawing.Point(290, 103)
        Me.txtIncorrectAnswerAfter8.Name = "txtIncorrectAnswerAfter8"
        Me.txtIncorrectAnswerAfter8.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter8.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter8.TabIndex = 8
        Me.txtIncorrectAnswerAfter8.Text = ""
        Me.txtIncorrectAnswerAfter8.TextWithTag = ""
        Me.txtIncorrectAnswerAfter8.Visible = False
        '
        'lblIncorrectAnswerAfter7
        '
        Me.lblIncorrectAnswerAfter7.AutoSize = True
        Me.lblIncorrectAnswerAfter7.Location = New System.Drawing.Point(3, 106)
        Me.lblIncorrectAnswerAfter7.Name = "lblIncorrectAnswerAfter7"
        Me.lblIncorrectAnswerAfter7.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter7.TabIndex = 40
        Me.lblIncorrectAnswerAfter7.Text = "誤答7"
        '
        'txtIncorrectAnswerAfter7
        '
        Me.txtIncorrectAnswerAfter7.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter7.Location = New System.Drawing.Point(44, 103)
        Me.txtIncorrectAnswerAfter7.Name = "txtIncorrectAnswerAfter7"
        Me.txtIncorrectAnswerAfter7.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter7.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter7.TabIndex = 7
        Me.txtIncorrectAnswerAfter7.Text = ""
        Me.txtIncorrectAnswerAfter7.TextWithTag = ""
        Me.txtIncorrectAnswerAfter7.Visible = False
        '
        'lblIncorrectAnswerAfter6
        '
        Me.lblIncorrectAnswerAfter6.AutoSize = True
        Me.lblIncorrectAnswerAfter6.Location = New System.Drawing.Point(246, 80)
        Me.lblIncorrectAnswerAfter6.Name = "lblIncorrectAnswerAfter6"
        Me.lblIncorrectAnswerAfter6.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter6.TabIndex = 38
        Me.lblIncorrectAnswerAfter6.Text = "誤答6"
        '
        'txtIncorrectAnswerAfter6
        '
        Me.txtIncorrectAnswerAfter6.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter6.Location = New System.Drawing.Point(290, 78)
        Me.txtIncorrectAnswerAfter6.Name = "txtIncorrectAnswerAfter6"
        Me.txtIncorrectAnswerAfter6.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter6.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter6.TabIndex = 6
        Me.txtIncorrectAnswerAfter6.Text = ""
        Me.txtIncorrectAnswerAfter6.TextWithTag = ""
        Me.txtIncorrectAnswerAfter6.Visible = False
        '
        'lblIncorrectAnswerAfter5
        '
        Me.lblIncorrectAnswerAfter5.AutoSize = True
        Me.lblIncorrectAnswerAfter5.Location = New System.Drawing.Point(3, 80)
        Me.lblIncorrectAnswerAfter5.Name = "lblIncorrectAnswerAfter5"
        Me.lblIncorrectAnswerAfter5.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter5.TabIndex = 36
        Me.lblIncorrectAnswerAfter5.Text = "誤答5"
        '
        'txtIncorrectAnswerAfter5
        '
        Me.txtIncorrectAnswerAfter5.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter5.Location = New System.Drawing.Point(44, 78)
        Me.txtIncorrectAnswerAfter5.Name = "txtIncorrectAnswerAfter5"
        Me.txtIncorrectAnswerAfter5.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter5.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter5.TabIndex = 5
        Me.txtIncorrectAnswerAfter5.Text = ""
        Me.txtIncorrectAnswerAfter5.TextWithTag = ""
        Me.txtIncorrectAnswerAfter5.Visible = False
        '
        'lblIncorrectAnswerAfter4
        '
        Me.lblIncorrectAnswerAfter4.AutoSize = True
        Me.lblIncorrectAnswerAfter4.Location = New System.Drawing.Point(246, 54)
        Me.lblIncorrectAnswerAfter4.Name = "lblIncorrectAnswerAfter4"
        Me.lblIncorrectAnswerAfter4.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter4.TabIndex = 34
        Me.lblIncorrectAnswerAfter4.Text = "誤答4"
        '
        'txtIncorrectAnswerAfter4
        '
        Me.txtIncorrectAnswerAfter4.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter4.Location = New System.Drawing.Point(290, 52)
        Me.txtIncorrectAnswerAfter4.Name = "txtIncorrectAnswerAfter4"
        Me.txtIncorrectAnswerAfter4.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter4.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter4.TabIndex = 4
        Me.txtIncorrectAnswerAfter4.Text = ""
        Me.txtIncorrectAnswerAfter4.TextWithTag = ""
        Me.txtIncorrectAnswerAfter4.Visible = False
        '
        'lblIncorrectAnswerAfter3
        '
        Me.lblIncorrectAnswerAfter3.AutoSize = True
        Me.lblIncorrectAnswerAfter3.Location = New System.Drawing.Point(3, 54)
        Me.lblIncorrectAnswerAfter3.Name = "lblIncorrectAnswerAfter3"
        Me.lblIncorrectAnswerAfter3.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter3.TabIndex = 32
        Me.lblIncorrectAnswerAfter3.Text = "誤答3"
        '
        'txtIncorrectAnswerAfter3
        '
        Me.txtIncorrectAnswerAfter3.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter3.Location = New System.Drawing.Point(44, 52)
        Me.txtIncorrectAnswerAfter3.Name = "txtIncorrectAnswerAfter3"
        Me.txtIncorrectAnswerAfter3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter3.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter3.TabIndex = 3
        Me.txtIncorrectAnswerAfter3.Text = ""
        Me.txtIncorrectAnswerAfter3.TextWithTag = ""
        Me.txtIncorrectAnswerAfter3.Visible = False
        '
        'lblIncorrectAnswerAfter2
        '
        Me.lblIncorrectAnswerAfter2.AutoSize = True
        Me.lblIncorrectAnswerAfter2.Location = New System.Drawing.Point(246, 29)
        Me.lblIncorrectAnswerAfter2.Name = "lblIncorrectAnswerAfter2"
        Me.lblIncorrectAnswerAfter2.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter2.TabIndex = 30
        Me.lblIncorrectAnswerAfter2.Text = "誤答2"
        '
        'txtIncorrectAnswerAfter2
        '
        Me.txtIncorrectAnswerAfter2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter2.Location = New System.Drawing.Point(290, 26)
        Me.txtIncorrectAnswerAfter2.Name = "txtIncorrectAnswerAfter2"
        Me.txtIncorrectAnswerAfter2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter2.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter2.TabIndex = 2
        Me.txtIncorrectAnswerAfter2.Text = ""
        Me.txtIncorrectAnswerAfter2.TextWithTag = ""
        Me.txtIncorrectAnswerAfter2.Visible = False
        '
        'lblIncorrectAnswerAfter1
        '
        Me.lblIncorrectAnswerAfter1.AutoSize = True
        Me.lblIncorrectAnswerAfter1.Location = New System.Drawing.Point(3, 29)
        Me.lblIncorrectAnswerAfter1.Name = "lblIncorrectAnswerAfter1"
        Me.lblIncorrectAnswerAfter1.Size = New System.Drawing.Size(40, 13)
        Me.lblIncorrectAnswerAfter1.TabIndex = 28
        Me.lblIncorrectAnswerAfter1.Text = "誤答1"
        '
        'txtIncorrectAnswerAfter1
        '
        Me.txtIncorrectAnswerAfter1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtIncorrectAnswerAfter1.Location = New System.Drawing.Point(44, 26)
        Me.txtIncorrectAnswerAfter1.Name = "txtIncorrectAnswerAfter1"
        Me.txtIncorrectAnswerAfter1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtIncorrectAnswerAfter1.Size = New System.Drawing.Size(204, 22)
        Me.txtIncorrectAnswerAfter1.TabIndex = 1
        Me.txtIncorrectAnswerAfter1.Text = ""
        Me.txtIncorrectAnswerAfter1.TextWithTag = ""
        Me.txtIncorrectAnswerAfter1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "正答"
        '
        'txtCorrectAnswerAfter
        '
        Me.txtCorrectAnswerAfter.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!)
        Me.txtCorrectAnswerAfter.Location = New System.Drawing.Point(44, 0)
        Me.txtCorrectAnswerAfter.Name = "txtCorrectAnswerAfter"
        Me.txtCorrectAnswerAfter.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtCorrectAnswerAfter.Size = New System.Drawing.Size(204, 22)
        Me.txtCorrectAnswerAfter.TabIndex = 0
        Me.txtCorrectAnswerAfter.Text = ""
        Me.txtCorrectAnswerAfter.TextWithTag = ""
        Me.txtCorrectAnswerAfter.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(561, 18)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "↓"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(4, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(568, 387)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnUndo)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Location = New System.Drawing.Point(3, 348)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(561, 28)
        Me.Panel1.TabIndex = 1
        '
        'frmEditQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(577, 396)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditQuestion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "問題編集"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlSelectBefore.ResumeLayout(False)
        Me.pnlSelectBefore.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlSelectAfter.ResumeLayout(False)
        Me.pnlSelectAfter.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAnswerBefor As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents txtQuestionBefor As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents txtAnswerAfter As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtQuestionAfter As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlSelectBefore As System.Windows.Forms.Panel
    Friend WithEvents lblIncorrectAnswerBefore9 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore9 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore8 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore8 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore7 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore7 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore6 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore6 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore5 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore5 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore4 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore4 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore3 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore3 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore2 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore2 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerBefore1 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerBefore1 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCorrectAnswerBefore As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents pnlSelectAfter As System.Windows.Forms.Panel
    Friend WithEvents lblIncorrectAnswerAfter9 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter9 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter8 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter8 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter7 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter7 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter6 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter6 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter5 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter5 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter4 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter4 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter3 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter3 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter2 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter2 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents lblIncorrectAnswerAfter1 As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectAnswerAfter1 As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCorrectAnswerAfter As fenrorex.telmeRa.RichTextBoxWithMenu
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
