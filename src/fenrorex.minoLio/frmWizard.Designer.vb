Imports fenrorex.telmeRa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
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
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.btnEasy = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnMake = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnBook = New System.Windows.Forms.Button()
        Me.lblArrow1 = New System.Windows.Forms.Label()
        Me.btnRange = New System.Windows.Forms.Button()
        Me.lblArrow2 = New System.Windows.Forms.Label()
        Me.btnVolume = New System.Windows.Forms.Button()
        Me.lblArrow3 = New System.Windows.Forms.Label()
        Me.btnOption = New System.Windows.Forms.Button()
        Me.lblArrow4 = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.lblArrow5 = New System.Windows.Forms.Label()
        Me.btnRange2 = New System.Windows.Forms.Button()
        Me.lblArrow6 = New System.Windows.Forms.Label()
        Me.btnRange3 = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDetail = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlWizard = New System.Windows.Forms.Panel()
        Me._uctlOption = New fenrorex.minoLio.uctlOption()
        Me._uctlRange = New fenrorex.minoLio.uctlRange()
        Me._uctlRange3 = New fenrorex.minoLio.uctlRange2()
        Me._uctlRange2 = New fenrorex.minoLio.uctlRange2()
        Me._uctlBook = New fenrorex.minoLio.uctlBook()
        Me._uctlEasy = New fenrorex.minoLio.uctlEasy()
        Me._uctlVolume = New fenrorex.minoLio.uctlVolume()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.UctlExplanation1 = New fenrorex.minoLio.uctlExplanation()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlWizard.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Image = My.Resources.Resources.btn_next_on
        Me.btnNext.Location = New System.Drawing.Point(409, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(93, 39)
        Me.btnNext.TabIndex = 4
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnReturn
        '
        Me.btnReturn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReturn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnReturn.FlatAppearance.BorderSize = 0
        Me.btnReturn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnReturn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnReturn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReturn.Image = My.Resources.Resources.btn_back_over
        Me.btnReturn.Location = New System.Drawing.Point(13, 3)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(93, 39)
        Me.btnReturn.TabIndex = 0
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'btnEasy
        '
        Me.btnEasy.AutoSize = True
        Me.btnEasy.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnEasy.FlatAppearance.BorderSize = 0
        Me.btnEasy.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnEasy.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnEasy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEasy.Image = My.Resources.Resources.btn_sakusei_rakuraku
        Me.btnEasy.Location = New System.Drawing.Point(3, 3)
        Me.btnEasy.Name = "btnEasy"
        Me.btnEasy.Size = New System.Drawing.Size(134, 38)
        Me.btnEasy.TabIndex = 0
        Me.btnEasy.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(790, 564)
        Me.ShapeContainer1.TabIndex = 12
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.LineShape2.Enabled = False
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.SelectionColor = System.Drawing.SystemColors.ActiveBorder
        Me.LineShape2.X1 = 2
        Me.LineShape2.X2 = 789
        Me.LineShape2.Y1 = 87
        Me.LineShape2.Y2 = 87
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.LineShape1.Enabled = False
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.SelectionColor = System.Drawing.SystemColors.ActiveBorder
        Me.LineShape1.X1 = 2
        Me.LineShape1.X2 = 794
        Me.LineShape1.Y1 = 514
        Me.LineShape1.Y2 = 514
        '
        'btnOpen
        '
        Me.btnOpen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOpen.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnOpen.FlatAppearance.BorderSize = 0
        Me.btnOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Image = My.Resources.Resources.btn_next_hyouji_n_on
        Me.btnOpen.Location = New System.Drawing.Point(112, 3)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(93, 39)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnMake
        '
        Me.btnMake.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMake.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnMake.FlatAppearance.BorderSize = 0
        Me.btnMake.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnMake.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnMake.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMake.Image = My.Resources.Resources.btn_next_sakusei_on
        Me.btnMake.Location = New System.Drawing.Point(310, 3)
        Me.btnMake.Name = "btnMake"
        Me.btnMake.Size = New System.Drawing.Size(93, 39)
        Me.btnMake.TabIndex = 3
        Me.btnMake.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.LightGray
        Me.FlowLayoutPanel1.Controls.Add(Me.btnBook)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow1)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnRange)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnVolume)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow3)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOption)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow4)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPreview)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow5)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnRange2)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblArrow6)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnRange3)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(790, 40)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'btnBook
        '
        Me.btnBook.BackColor = System.Drawing.Color.LightGray
        Me.btnBook.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnBook.FlatAppearance.BorderSize = 0
        Me.btnBook.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnBook.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnBook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBook.Image = My.Resources.Resources.btn_navi_sentaku_selected
        Me.btnBook.Location = New System.Drawing.Point(0, 5)
        Me.btnBook.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnBook.Name = "btnBook"
        Me.btnBook.Size = New System.Drawing.Size(95, 31)
        Me.btnBook.TabIndex = 0
        Me.btnBook.UseVisualStyleBackColor = False
        '
        'lblArrow1
        '
        Me.lblArrow1.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow1.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow1.Location = New System.Drawing.Point(98, 0)
        Me.lblArrow1.Name = "lblArrow1"
        Me.lblArrow1.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow1.TabIndex = 1
        '
        'btnRange
        '
        Me.btnRange.BackColor = System.Drawing.Color.LightGray
        Me.btnRange.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRange.FlatAppearance.BorderSize = 0
        Me.btnRange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnRange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRange.Image = My.Resources.Resources.btn_navi_hanni_on_b
        Me.btnRange.Location = New System.Drawing.Point(121, 5)
        Me.btnRange.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnRange.Name = "btnRange"
        Me.btnRange.Size = New System.Drawing.Size(95, 31)
        Me.btnRange.TabIndex = 2
        Me.btnRange.UseVisualStyleBackColor = False
        '
        'lblArrow2
        '
        Me.lblArrow2.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow2.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow2.Location = New System.Drawing.Point(219, 0)
        Me.lblArrow2.Name = "lblArrow2"
        Me.lblArrow2.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow2.TabIndex = 3
        '
        'btnVolume
        '
        Me.btnVolume.BackColor = System.Drawing.Color.Transparent
        Me.btnVolume.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnVolume.FlatAppearance.BorderSize = 0
        Me.btnVolume.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnVolume.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVolume.Image = My.Resources.Resources.btn_navi_suu_on_b
        Me.btnVolume.Location = New System.Drawing.Point(242, 5)
        Me.btnVolume.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnVolume.Name = "btnVolume"
        Me.btnVolume.Size = New System.Drawing.Size(95, 31)
        Me.btnVolume.TabIndex = 4
        Me.btnVolume.UseVisualStyleBackColor = False
        '
        'lblArrow3
        '
        Me.lblArrow3.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow3.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow3.Location = New System.Drawing.Point(340, 0)
        Me.lblArrow3.Name = "lblArrow3"
        Me.lblArrow3.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow3.TabIndex = 5
        '
        'btnOption
        '
        Me.btnOption.BackColor = System.Drawing.Color.Transparent
        Me.btnOption.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnOption.FlatAppearance.BorderSize = 0
        Me.btnOption.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnOption.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnOption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOption.Image = My.Resources.Resources.btn_navi_option_over_b
        Me.btnOption.Location = New System.Drawing.Point(363, 5)
        Me.btnOption.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(95, 31)
        Me.btnOption.TabIndex = 6
        Me.btnOption.UseVisualStyleBackColor = False
        '
        'lblArrow4
        '
        Me.lblArrow4.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow4.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow4.Location = New System.Drawing.Point(461, 0)
        Me.lblArrow4.Name = "lblArrow4"
        Me.lblArrow4.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow4.TabIndex = 7
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPreview.FlatAppearance.BorderSize = 0
        Me.btnPreview.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnPreview.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Image = My.Resources.Resources.btn_navi_preview_off
        Me.btnPreview.Location = New System.Drawing.Point(484, 5)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(95, 31)
        Me.btnPreview.TabIndex = 8
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'lblArrow5
        '
        Me.lblArrow5.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow5.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow5.Location = New System.Drawing.Point(582, 0)
        Me.lblArrow5.Name = "lblArrow5"
        Me.lblArrow5.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow5.TabIndex = 9
        '
        'btnRange2
        '
        Me.btnRange2.BackColor = System.Drawing.Color.Transparent
        Me.btnRange2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRange2.FlatAppearance.BorderSize = 0
        Me.btnRange2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnRange2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnRange2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRange2.Image = My.Resources.Resources.btn_navi_hanni_on_b
        Me.btnRange2.Location = New System.Drawing.Point(605, 5)
        Me.btnRange2.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnRange2.Name = "btnRange2"
        Me.btnRange2.Size = New System.Drawing.Size(95, 31)
        Me.btnRange2.TabIndex = 10
        Me.btnRange2.UseVisualStyleBackColor = False
        '
        'lblArrow6
        '
        Me.lblArrow6.BackColor = System.Drawing.Color.Transparent
        Me.lblArrow6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArrow6.Image = My.Resources.Resources.navi_arrow
        Me.lblArrow6.Location = New System.Drawing.Point(703, 0)
        Me.lblArrow6.Name = "lblArrow6"
        Me.lblArrow6.Size = New System.Drawing.Size(20, 38)
        Me.lblArrow6.TabIndex = 11
        '
        'btnRange3
        '
        Me.btnRange3.BackColor = System.Drawing.Color.Transparent
        Me.btnRange3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRange3.FlatAppearance.BorderSize = 0
        Me.btnRange3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnRange3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnRange3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRange3.Image = My.Resources.Resources.btn_navi_hanni_on_b
        Me.btnRange3.Location = New System.Drawing.Point(0, 43)
        Me.btnRange3.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnRange3.Name = "btnRange3"
        Me.btnRange3.Size = New System.Drawing.Size(95, 31)
        Me.btnRange3.TabIndex = 12
        Me.btnRange3.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.btnEasy)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnDetail)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(2, 518)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(282, 43)
        Me.FlowLayoutPanel2.TabIndex = 4
        '
        'btnDetail
        '
        Me.btnDetail.AutoSize = True
        Me.btnDetail.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnDetail.FlatAppearance.BorderSize = 0
        Me.btnDetail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnDetail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDetail.Image = My.Resources.Resources.btn_sakusei_kodawari
        Me.btnDetail.Location = New System.Drawing.Point(143, 3)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(134, 38)
        Me.btnDetail.TabIndex = 1
        Me.btnDetail.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.LightGray
        Me.btnHelp.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Image = My.Resources.Resources.btn_navi_help_on
        Me.btnHelp.Location = New System.Drawing.Point(694, 4)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(95, 31)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'pnlWizard
        '
        Me.pnlWizard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWizard.BackColor = System.Drawing.Color.Transparent
        Me.pnlWizard.Controls.Add(Me._uctlOption)
        Me.pnlWizard.Controls.Add(Me._uctlRange)
        Me.pnlWizard.Controls.Add(Me._uctlRange3)
        Me.pnlWizard.Controls.Add(Me._uctlRange2)
        Me.pnlWizard.Controls.Add(Me._uctlBook)
        Me.pnlWizard.Controls.Add(Me._uctlEasy)
        Me.pnlWizard.Controls.Add(Me._uctlVolume)
        Me.pnlWizard.Location = New System.Drawing.Point(0, 89)
        Me.pnlWizard.Name = "pnlWizard"
        Me.pnlWizard.Size = New System.Drawing.Size(790, 420)
        Me.pnlWizard.TabIndex = 3
        '
        '_uctlOption
        '
        Me._uctlOption.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlOption.BackColor = System.Drawing.Color.Transparent
        Me._uctlOption.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._uctlOption.IsInitializeing = False
        Me._uctlOption.IsValid = False
        Me._uctlOption.Location = New System.Drawing.Point(463, 44)
        Me._uctlOption.Name = "_uctlOption"
        Me._uctlOption.Size = New System.Drawing.Size(174, 144)
        Me._uctlOption.TabIndex = 3
        '
        '_uctlRange
        '
        Me._uctlRange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlRange.BackColor = System.Drawing.Color.Transparent
        Me._uctlRange.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me._uctlRange.IsInitializeing = False
        Me._uctlRange.IsRangeTypeChanged = False
        Me._uctlRange.IsValid = False
        Me._uctlRange.Location = New System.Drawing.Point(161, 25)
        Me._uctlRange.Name = "_uctlRange"
        Me._uctlRange.RangeType = fenrorex.telmeRa.TSConstants.conditionWay_range.Range
        Me._uctlRange.Size = New System.Drawing.Size(297, 178)
        Me._uctlRange.TabIndex = 1
        '
        '_uctlRange3
        '
        Me._uctlRange3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlRange3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._uctlRange3.Location = New System.Drawing.Point(242, 226)
        Me._uctlRange3.Name = "_uctlRange3"
        Me._uctlRange3.Size = New System.Drawing.Size(135, 96)
        Me._uctlRange3.TabIndex = 6
        '
        '_uctlRange2
        '
        Me._uctlRange2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlRange2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._uctlRange2.Location = New System.Drawing.Point(66, 226)
        Me._uctlRange2.Name = "_uctlRange2"
        Me._uctlRange2.Size = New System.Drawing.Size(150, 96)
        Me._uctlRange2.TabIndex = 5
        '
        '_uctlBook
        '
        Me._uctlBook.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlBook.BackColor = System.Drawing.Color.Transparent
        Me._uctlBook.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me._uctlBook.IsInitializeing = False
        Me._uctlBook.Location = New System.Drawing.Point(7, 4)
        Me._uctlBook.Name = "_uctlBook"
        Me._uctlBook.Size = New System.Drawing.Size(232, 186)
        Me._uctlBook.TabIndex = 0
        '
        '_uctlEasy
        '
        Me._uctlEasy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlEasy.BackColor = System.Drawing.Color.Transparent
        Me._uctlEasy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me._uctlEasy.IsInitializeing = False
        Me._uctlEasy.IsValid = False
        Me._uctlEasy.Location = New System.Drawing.Point(417, 243)
        Me._uctlEasy.MaxQNum = 0
        Me._uctlEasy.Name = "_uctlEasy"
        Me._uctlEasy.Size = New System.Drawing.Size(210, 113)
        Me._uctlEasy.TabIndex = 4
        Me._uctlEasy.volumetype = fenrorex.telmeRa.TSConstants.conditionWay_volume.Total
        '
        '_uctlVolume
        '
        Me._uctlVolume.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._uctlVolume.BackColor = System.Drawing.Color.Transparent
        Me._uctlVolume.DataSource = Nothing
        Me._uctlVolume.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._uctlVolume.IsInitializeing = False
        Me._uctlVolume.IsValid = False
        Me._uctlVolume.Location = New System.Drawing.Point(282, 44)
        Me._uctlVolume.Name = "_uctlVolume"
        Me._uctlVolume.Size = New System.Drawing.Size(309, 159)
        Me._uctlVolume.TabIndex = 2
        Me._uctlVolume.volumetype = fenrorex.telmeRa.TSConstants.conditionWay_volume.page
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.btnNext)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnMake)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnCopy)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnOpen)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnReturn)
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(285, 518)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(505, 43)
        Me.FlowLayoutPanel3.TabIndex = 5
        '
        'btnCopy
        '
        Me.btnCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopy.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCopy.FlatAppearance.BorderSize = 0
        Me.btnCopy.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCopy.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopy.Image = My.Resources.Resources.btn_next_hozon_n_on
        Me.btnCopy.Location = New System.Drawing.Point(211, 3)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(93, 39)
        Me.btnCopy.TabIndex = 2
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'UctlExplanation1
        '
        Me.UctlExplanation1.BackColor = System.Drawing.Color.White
        Me.UctlExplanation1.Explanation = "ここに画面の説明を表示します。－－－－２－－－－－－－－－３－－－－－－－－－４－－－－－－－－－５－－－－－－－－－６－－－－－－－－－７－－－－－－－－－８－－－－－－－－－９－－－－－－－－１０－－－－－－－－１１－－－－－－－－１２－－－－－－－－１３－－－－－－－－１４－－－－－－－－１５－－－－－－－－１６－－－－－－－－１７－－－－－－－－１８－－－－－－－－１９－－－－－－－－２０"
        Me.UctlExplanation1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UctlExplanation1.Location = New System.Drawing.Point(0, 36)
        Me.UctlExplanation1.Name = "UctlExplanation1"
        Me.UctlExplanation1.Size = New System.Drawing.Size(790, 48)
        Me.UctlExplanation1.TabIndex = 2
        Me.UctlExplanation1.Title = "ここにタイトルを表示します"
        '
        'frmWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(790, 564)
        Me.Controls.Add(Me.UctlExplanation1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.FlowLayoutPanel3)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.pnlWizard)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ここにStepを表示する"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnlWizard.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnEasy As System.Windows.Forms.Button
    Friend WithEvents UctlExplanation1 As fenrorex.minoLio.uctlExplanation
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnMake As System.Windows.Forms.Button
    Friend WithEvents _uctlRange2 As fenrorex.minoLio.uctlRange2
    Friend WithEvents _uctlRange3 As fenrorex.minoLio.uctlRange2
    Friend WithEvents _uctlRange As uctlRange
    Friend WithEvents _uctlVolume As uctlVolume
    Friend WithEvents _uctlOption As uctlOption
    Friend WithEvents _uctlBook As uctlBook
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnBook As System.Windows.Forms.Button
    Friend WithEvents lblArrow1 As System.Windows.Forms.Label
    Friend WithEvents btnRange As System.Windows.Forms.Button
    Friend WithEvents lblArrow2 As System.Windows.Forms.Label
    Friend WithEvents btnVolume As System.Windows.Forms.Button
    Friend WithEvents lblArrow3 As System.Windows.Forms.Label
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents lblArrow4 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents _uctlEasy As uctlEasy
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnlWizard As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblArrow5 As System.Windows.Forms.Label
    Friend WithEvents btnRange2 As System.Windows.Forms.Button
    Friend WithEvents lblArrow6 As System.Windows.Forms.Label
    Friend WithEvents btnRange3 As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button

End Class
