<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageSetting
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
        Dim MultiOptionCellType1 As FarPoint.Win.Spread.CellType.MultiOptionCellType = New FarPoint.Win.Spread.CellType.MultiOptionCellType()
        Me.cmb_UnfilledSp_Top = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pic_PageLayout = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmb_UnfilledSp_bottom = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmb_UnfilledSp_Right = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmb_UnfilledSp_Left = New System.Windows.Forms.ComboBox()
        Me.grp_UnfilledSp = New System.Windows.Forms.GroupBox()
        Me.grp_Font = New System.Windows.Forms.GroupBox()
        Me.rdo_Font_Big = New System.Windows.Forms.RadioButton()
        Me.rdo_Font_Standard = New System.Windows.Forms.RadioButton()
        Me.rdo_Font_Small = New System.Windows.Forms.RadioButton()
        Me.grp_LineSp = New System.Windows.Forms.GroupBox()
        Me.rdo_LineSp_Large = New System.Windows.Forms.RadioButton()
        Me.rdo_LineSp_Standard = New System.Windows.Forms.RadioButton()
        Me.rdo_LineSp_narrow = New System.Windows.Forms.RadioButton()
        Me.grp_rdo_PageSiz = New System.Windows.Forms.GroupBox()
        Me.rdo_PageSize_A4 = New System.Windows.Forms.RadioButton()
        Me.rdo_PageSize_B5 = New System.Windows.Forms.RadioButton()
        Me.rdo_PageSize_B4Two = New System.Windows.Forms.RadioButton()
        Me.rdo_PageSize_B4 = New System.Windows.Forms.RadioButton()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmbSubject = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.spdList = New FarPoint.Win.Spread.FpSpread()
        Me.spdList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        CType(Me.pic_PageLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_UnfilledSp.SuspendLayout()
        Me.grp_Font.SuspendLayout()
        Me.grp_LineSp.SuspendLayout()
        Me.grp_rdo_PageSiz.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmb_UnfilledSp_Top
        '
        Me.cmb_UnfilledSp_Top.FormattingEnabled = True
        Me.cmb_UnfilledSp_Top.Items.AddRange(New Object() {"狭い", "標準", "広い"})
        Me.cmb_UnfilledSp_Top.Location = New System.Drawing.Point(44, 16)
        Me.cmb_UnfilledSp_Top.Name = "cmb_UnfilledSp_Top"
        Me.cmb_UnfilledSp_Top.Size = New System.Drawing.Size(67, 21)
        Me.cmb_UnfilledSp_Top.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "上："
        '
        'pic_PageLayout
        '
        Me.pic_PageLayout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_PageLayout.Image = My.Resources.Resources.Syoshiki_default
        Me.pic_PageLayout.Location = New System.Drawing.Point(155, 16)
        Me.pic_PageLayout.Name = "pic_PageLayout"
        Me.pic_PageLayout.Size = New System.Drawing.Size(94, 128)
        Me.pic_PageLayout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_PageLayout.TabIndex = 1
        Me.pic_PageLayout.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "下："
        '
        'cmb_UnfilledSp_bottom
        '
        Me.cmb_UnfilledSp_bottom.FormattingEnabled = True
        Me.cmb_UnfilledSp_bottom.Items.AddRange(New Object() {"狭い", "標準", "広い"})
        Me.cmb_UnfilledSp_bottom.Location = New System.Drawing.Point(44, 43)
        Me.cmb_UnfilledSp_bottom.Name = "cmb_UnfilledSp_bottom"
        Me.cmb_UnfilledSp_bottom.Size = New System.Drawing.Size(67, 21)
        Me.cmb_UnfilledSp_bottom.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "右："
        '
        'cmb_UnfilledSp_Right
        '
        Me.cmb_UnfilledSp_Right.FormattingEnabled = True
        Me.cmb_UnfilledSp_Right.Items.AddRange(New Object() {"狭い", "標準", "広い"})
        Me.cmb_UnfilledSp_Right.Location = New System.Drawing.Point(44, 100)
        Me.cmb_UnfilledSp_Right.Name = "cmb_UnfilledSp_Right"
        Me.cmb_UnfilledSp_Right.Size = New System.Drawing.Size(67, 21)
        Me.cmb_UnfilledSp_Right.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "左："
        '
        'cmb_UnfilledSp_Left
        '
        Me.cmb_UnfilledSp_Left.FormattingEnabled = True
        Me.cmb_UnfilledSp_Left.Items.AddRange(New Object() {"狭い", "標準", "広い"})
        Me.cmb_UnfilledSp_Left.Location = New System.Drawing.Point(44, 72)
        Me.cmb_UnfilledSp_Left.Name = "cmb_UnfilledSp_Left"
        Me.cmb_UnfilledSp_Left.Size = New System.Drawing.Size(67, 21)
        Me.cmb_UnfilledSp_Left.TabIndex = 5
        '
        'grp_UnfilledSp
        '
        Me.grp_UnfilledSp.Controls.Add(Me.pic_PageLayout)
        Me.grp_UnfilledSp.Controls.Add(Me.Label4)
        Me.grp_UnfilledSp.Controls.Add(Me.cmb_UnfilledSp_Top)
        Me.grp_UnfilledSp.Controls.Add(Me.cmb_UnfilledSp_Left)
        Me.grp_UnfilledSp.Controls.Add(Me.Label1)
        Me.grp_UnfilledSp.Controls.Add(Me.Label3)
        Me.grp_UnfilledSp.Controls.Add(Me.cmb_UnfilledSp_bottom)
        Me.grp_UnfilledSp.Controls.Add(Me.cmb_UnfilledSp_Right)
        Me.grp_UnfilledSp.Controls.Add(Me.Label2)
        Me.grp_UnfilledSp.Location = New System.Drawing.Point(357, 7)
        Me.grp_UnfilledSp.Name = "grp_UnfilledSp"
        Me.grp_UnfilledSp.Size = New System.Drawing.Size(297, 152)
        Me.grp_UnfilledSp.TabIndex = 3
        Me.grp_UnfilledSp.TabStop = False
        Me.grp_UnfilledSp.Text = "余白"
        '
        'grp_Font
        '
        Me.grp_Font.Controls.Add(Me.rdo_Font_Big)
        Me.grp_Font.Controls.Add(Me.rdo_Font_Standard)
        Me.grp_Font.Controls.Add(Me.rdo_Font_Small)
        Me.grp_Font.Location = New System.Drawing.Point(7, 57)
        Me.grp_Font.Name = "grp_Font"
        Me.grp_Font.Size = New System.Drawing.Size(343, 50)
        Me.grp_Font.TabIndex = 1
        Me.grp_Font.TabStop = False
        Me.grp_Font.Text = "フォント"
        '
        'rdo_Font_Big
        '
        Me.rdo_Font_Big.AutoSize = True
        Me.rdo_Font_Big.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_Font_Big.Location = New System.Drawing.Point(175, 20)
        Me.rdo_Font_Big.Name = "rdo_Font_Big"
        Me.rdo_Font_Big.Size = New System.Drawing.Size(59, 17)
        Me.rdo_Font_Big.TabIndex = 2
        Me.rdo_Font_Big.TabStop = True
        Me.rdo_Font_Big.Text = "大きい"
        Me.rdo_Font_Big.UseVisualStyleBackColor = True
        '
        'rdo_Font_Standard
        '
        Me.rdo_Font_Standard.AutoSize = True
        Me.rdo_Font_Standard.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_Font_Standard.Location = New System.Drawing.Point(93, 20)
        Me.rdo_Font_Standard.Name = "rdo_Font_Standard"
        Me.rdo_Font_Standard.Size = New System.Drawing.Size(51, 17)
        Me.rdo_Font_Standard.TabIndex = 1
        Me.rdo_Font_Standard.TabStop = True
        Me.rdo_Font_Standard.Text = "標準"
        Me.rdo_Font_Standard.UseVisualStyleBackColor = True
        '
        'rdo_Font_Small
        '
        Me.rdo_Font_Small.AutoSize = True
        Me.rdo_Font_Small.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_Font_Small.Location = New System.Drawing.Point(12, 20)
        Me.rdo_Font_Small.Name = "rdo_Font_Small"
        Me.rdo_Font_Small.Size = New System.Drawing.Size(58, 17)
        Me.rdo_Font_Small.TabIndex = 0
        Me.rdo_Font_Small.TabStop = True
        Me.rdo_Font_Small.Text = "小さい"
        Me.rdo_Font_Small.UseVisualStyleBackColor = True
        '
        'grp_LineSp
        '
        Me.grp_LineSp.Controls.Add(Me.rdo_LineSp_Large)
        Me.grp_LineSp.Controls.Add(Me.rdo_LineSp_Standard)
        Me.grp_LineSp.Controls.Add(Me.rdo_LineSp_narrow)
        Me.grp_LineSp.Location = New System.Drawing.Point(7, 108)
        Me.grp_LineSp.Name = "grp_LineSp"
        Me.grp_LineSp.Size = New System.Drawing.Size(343, 50)
        Me.grp_LineSp.TabIndex = 2
        Me.grp_LineSp.TabStop = False
        Me.grp_LineSp.Text = "行間"
        '
        'rdo_LineSp_Large
        '
        Me.rdo_LineSp_Large.AutoSize = True
        Me.rdo_LineSp_Large.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_LineSp_Large.Location = New System.Drawing.Point(175, 20)
        Me.rdo_LineSp_Large.Name = "rdo_LineSp_Large"
        Me.rdo_LineSp_Large.Size = New System.Drawing.Size(49, 17)
        Me.rdo_LineSp_Large.TabIndex = 2
        Me.rdo_LineSp_Large.TabStop = True
        Me.rdo_LineSp_Large.Text = "広い"
        Me.rdo_LineSp_Large.UseVisualStyleBackColor = True
        '
        'rdo_LineSp_Standard
        '
        Me.rdo_LineSp_Standard.AutoSize = True
        Me.rdo_LineSp_Standard.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_LineSp_Standard.Location = New System.Drawing.Point(93, 20)
        Me.rdo_LineSp_Standard.Name = "rdo_LineSp_Standard"
        Me.rdo_LineSp_Standard.Size = New System.Drawing.Size(51, 17)
        Me.rdo_LineSp_Standard.TabIndex = 1
        Me.rdo_LineSp_Standard.TabStop = True
        Me.rdo_LineSp_Standard.Text = "標準"
        Me.rdo_LineSp_Standard.UseVisualStyleBackColor = True
        '
        'rdo_LineSp_narrow
        '
        Me.rdo_LineSp_narrow.AutoSize = True
        Me.rdo_LineSp_narrow.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_LineSp_narrow.Location = New System.Drawing.Point(12, 20)
        Me.rdo_LineSp_narrow.Name = "rdo_LineSp_narrow"
        Me.rdo_LineSp_narrow.Size = New System.Drawing.Size(49, 17)
        Me.rdo_LineSp_narrow.TabIndex = 0
        Me.rdo_LineSp_narrow.TabStop = True
        Me.rdo_LineSp_narrow.Text = "狭い"
        Me.rdo_LineSp_narrow.UseVisualStyleBackColor = True
        '
        'grp_rdo_PageSiz
        '
        Me.grp_rdo_PageSiz.Controls.Add(Me.rdo_PageSize_A4)
        Me.grp_rdo_PageSiz.Controls.Add(Me.rdo_PageSize_B5)
        Me.grp_rdo_PageSiz.Controls.Add(Me.rdo_PageSize_B4Two)
        Me.grp_rdo_PageSiz.Controls.Add(Me.rdo_PageSize_B4)
        Me.grp_rdo_PageSiz.Location = New System.Drawing.Point(7, 7)
        Me.grp_rdo_PageSiz.Name = "grp_rdo_PageSiz"
        Me.grp_rdo_PageSiz.Size = New System.Drawing.Size(343, 50)
        Me.grp_rdo_PageSiz.TabIndex = 0
        Me.grp_rdo_PageSiz.TabStop = False
        Me.grp_rdo_PageSiz.Text = "用紙サイズ"
        '
        'rdo_PageSize_A4
        '
        Me.rdo_PageSize_A4.AutoSize = True
        Me.rdo_PageSize_A4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_PageSize_A4.Location = New System.Drawing.Point(93, 20)
        Me.rdo_PageSize_A4.Name = "rdo_PageSize_A4"
        Me.rdo_PageSize_A4.Size = New System.Drawing.Size(43, 17)
        Me.rdo_PageSize_A4.TabIndex = 1
        Me.rdo_PageSize_A4.TabStop = True
        Me.rdo_PageSize_A4.Text = "Ａ４"
        Me.rdo_PageSize_A4.UseVisualStyleBackColor = True
        '
        'rdo_PageSize_B5
        '
        Me.rdo_PageSize_B5.AutoSize = True
        Me.rdo_PageSize_B5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_PageSize_B5.Location = New System.Drawing.Point(12, 20)
        Me.rdo_PageSize_B5.Name = "rdo_PageSize_B5"
        Me.rdo_PageSize_B5.Size = New System.Drawing.Size(44, 17)
        Me.rdo_PageSize_B5.TabIndex = 0
        Me.rdo_PageSize_B5.TabStop = True
        Me.rdo_PageSize_B5.Text = "Ｂ５"
        Me.rdo_PageSize_B5.UseVisualStyleBackColor = True
        '
        'rdo_PageSize_B4Two
        '
        Me.rdo_PageSize_B4Two.AutoSize = True
        Me.rdo_PageSize_B4Two.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_PageSize_B4Two.Location = New System.Drawing.Point(257, 20)
        Me.rdo_PageSize_B4Two.Name = "rdo_PageSize_B4Two"
        Me.rdo_PageSize_B4Two.Size = New System.Drawing.Size(70, 17)
        Me.rdo_PageSize_B4Two.TabIndex = 3
        Me.rdo_PageSize_B4Two.TabStop = True
        Me.rdo_PageSize_B4Two.Text = "Ｂ４二段"
        Me.rdo_PageSize_B4Two.UseVisualStyleBackColor = True
        '
        'rdo_PageSize_B4
        '
        Me.rdo_PageSize_B4.AutoSize = True
        Me.rdo_PageSize_B4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdo_PageSize_B4.Location = New System.Drawing.Point(175, 20)
        Me.rdo_PageSize_B4.Name = "rdo_PageSize_B4"
        Me.rdo_PageSize_B4.Size = New System.Drawing.Size(44, 17)
        Me.rdo_PageSize_B4.TabIndex = 2
        Me.rdo_PageSize_B4.TabStop = True
        Me.rdo_PageSize_B4.Text = "Ｂ４"
        Me.rdo_PageSize_B4.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(568, 233)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "キャンセル(&C)"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Save
        '
        Me.btn_Save.Location = New System.Drawing.Point(472, 233)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(90, 23)
        Me.btn_Save.TabIndex = 0
        Me.btn_Save.Text = "OK(&O)"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(673, 227)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmbSubject)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.spdList)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(665, 201)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "テーマ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cmbSubject
        '
        Me.cmbSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubject.FormattingEnabled = True
        Me.cmbSubject.Location = New System.Drawing.Point(47, 7)
        Me.cmbSubject.Name = "cmbSubject"
        Me.cmbSubject.Size = New System.Drawing.Size(107, 21)
        Me.cmbSubject.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "教科"
        '
        'spdList
        '
        Me.spdList.AccessibleDescription = "spdList, Sheet1, Row 0, Column 0, "
        Me.spdList.AllowUserZoom = False
        Me.spdList.AutoClipboard = False
        Me.spdList.BackColor = System.Drawing.Color.White
        Me.spdList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdList.CellNoteIndicatorVisible = False
        Me.spdList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.spdList.Location = New System.Drawing.Point(8, 30)
        Me.spdList.Name = "spdList"
        Me.spdList.RetainSelectionBlock = False
        Me.spdList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdList_Sheet1})
        Me.spdList.Size = New System.Drawing.Size(607, 168)
        Me.spdList.TabIndex = 2
        Me.spdList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spdList_Sheet1
        '
        Me.spdList_Sheet1.Reset()
        Me.spdList_Sheet1.SheetName = "Sheet1"
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数
        Me.spdList_Sheet1.ColumnCount = 13
        '行数
        Me.spdList_Sheet1.RowCount = 6
        Me.spdList_Sheet1.AlternatingRows.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spdList_Sheet1.Cells.Get(0, 0).Value = -1
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "選択"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "教科"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "テーマ名"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "用紙サイズ"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "文字の向き"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "余白"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "行間"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "ﾌｫﾝﾄｻｲｽﾞ"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "用紙サイズ区分"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "文字の向き区分"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "余白区分"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "行間区分"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "フォントサイズ区分"
        Me.spdList_Sheet1.Columns.Get(0).CellType = MultiOptionCellType1
        Me.spdList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdList_Sheet1.Columns.Get(0).Label = "選択"
        Me.spdList_Sheet1.Columns.Get(0).Width = 35.0!
        Me.spdList_Sheet1.Columns.Get(2).Label = "テーマ名"
        Me.spdList_Sheet1.Columns.Get(2).Width = 163.0!
        Me.spdList_Sheet1.Columns.Get(3).Label = "用紙サイズ"
        Me.spdList_Sheet1.Columns.Get(3).Width = 65.0!
        Me.spdList_Sheet1.Columns.Get(4).Label = "文字の向き"
        Me.spdList_Sheet1.Columns.Get(4).Width = 70.0!
        Me.spdList_Sheet1.Columns.Get(5).Label = "余白"
        Me.spdList_Sheet1.Columns.Get(5).Width = 65.0!
        Me.spdList_Sheet1.Columns.Get(6).Label = "行間"
        Me.spdList_Sheet1.Columns.Get(6).Width = 65.0!
        Me.spdList_Sheet1.Columns.Get(7).Label = "ﾌｫﾝﾄｻｲｽﾞ"
        Me.spdList_Sheet1.Columns.Get(7).Width = 65.0!
        Me.spdList_Sheet1.Columns.Get(8).Label = "用紙サイズ区分"
        Me.spdList_Sheet1.Columns.Get(8).Width = 85.0!
        Me.spdList_Sheet1.Columns.Get(9).Label = "文字の向き区分"
        Me.spdList_Sheet1.Columns.Get(9).Width = 86.0!
        Me.spdList_Sheet1.Columns.Get(12).Label = "フォントサイズ区分"
        Me.spdList_Sheet1.Columns.Get(12).Width = 101.0!
        Me.spdList_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spdList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdList_Sheet1.RowHeader.Visible = False
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grp_rdo_PageSiz)
        Me.TabPage2.Controls.Add(Me.grp_UnfilledSp)
        Me.TabPage2.Controls.Add(Me.grp_LineSp)
        Me.TabPage2.Controls.Add(Me.grp_Font)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(665, 201)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "書式設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'frmPageSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(673, 268)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Save)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPageSetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "テーマ・書式設定"
        CType(Me.pic_PageLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_UnfilledSp.ResumeLayout(False)
        Me.grp_UnfilledSp.PerformLayout()
        Me.grp_Font.ResumeLayout(False)
        Me.grp_Font.PerformLayout()
        Me.grp_LineSp.ResumeLayout(False)
        Me.grp_LineSp.PerformLayout()
        Me.grp_rdo_PageSiz.ResumeLayout(False)
        Me.grp_rdo_PageSiz.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmb_UnfilledSp_Top As System.Windows.Forms.ComboBox
    Friend WithEvents pic_PageLayout As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb_UnfilledSp_bottom As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb_UnfilledSp_Right As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmb_UnfilledSp_Left As System.Windows.Forms.ComboBox
    Friend WithEvents grp_UnfilledSp As System.Windows.Forms.GroupBox
    Friend WithEvents grp_Font As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_Font_Big As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_Font_Standard As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_Font_Small As System.Windows.Forms.RadioButton
    Friend WithEvents grp_LineSp As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_LineSp_Large As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_LineSp_Standard As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_LineSp_narrow As System.Windows.Forms.RadioButton
    Friend WithEvents grp_rdo_PageSiz As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_PageSize_A4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_PageSize_B5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_PageSize_B4Two As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_PageSize_B4 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents spdList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbSubject As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
