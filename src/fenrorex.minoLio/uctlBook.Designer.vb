<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlBook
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer8 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer9 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer10 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        Dim EnhancedScrollBarRenderer1 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnHeaderEnhanced")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnFooterEnhanced")
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderEnhanced")
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim CustomSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer = New FarPoint.Win.Spread.EnhancedInterfaceRenderer
        Dim EnhancedScrollBarRenderer2 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim EnhancedScrollBarRenderer3 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Me.lblListening = New System.Windows.Forms.Label
        Me.lblLongSentence = New System.Windows.Forms.Label
        Me.lblMiniTest = New System.Windows.Forms.Label
        Me.rbnListening = New System.Windows.Forms.RadioButton
        Me.rbnLongSentence = New System.Windows.Forms.RadioButton
        Me.rbnMiniTest = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grpMode = New System.Windows.Forms.GroupBox
        Me.rbnDetail = New System.Windows.Forms.RadioButton
        Me.rbnEasy = New System.Windows.Forms.RadioButton
        Me.btnDownload = New System.Windows.Forms.Button
        Me.btnFileOpen = New System.Windows.Forms.Button
        Me.pnlList = New System.Windows.Forms.Panel
        Me.spdList = New FarPoint.Win.Spread.FpSpread
        Me.spdList_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSubject = New System.Windows.Forms.ComboBox
        Me.GroupBox2.SuspendLayout()
        Me.grpMode.SuspendLayout()
        Me.pnlList.SuspendLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        EnhancedColumnHeaderRenderer1.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer1.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        EnhancedColumnHeaderRenderer2.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.PictureZoomEffect = False
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0.0!
        EnhancedRowHeaderRenderer1.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer3
        '
        EnhancedColumnHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer3.Name = "EnhancedColumnHeaderRenderer3"
        EnhancedColumnHeaderRenderer3.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer3.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer3.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer4
        '
        EnhancedColumnHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer4.Name = "EnhancedColumnHeaderRenderer4"
        EnhancedColumnHeaderRenderer4.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer4.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer4.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer2
        '
        EnhancedRowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedRowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer2.Name = "EnhancedRowHeaderRenderer2"
        EnhancedRowHeaderRenderer2.PictureZoomEffect = False
        EnhancedRowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0.0!
        EnhancedRowHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer5
        '
        EnhancedColumnHeaderRenderer5.Name = "EnhancedColumnHeaderRenderer5"
        EnhancedColumnHeaderRenderer5.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer5.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer5.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer6
        '
        EnhancedColumnHeaderRenderer6.Name = "EnhancedColumnHeaderRenderer6"
        EnhancedColumnHeaderRenderer6.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer6.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer6.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer3
        '
        EnhancedRowHeaderRenderer3.Name = "EnhancedRowHeaderRenderer3"
        EnhancedRowHeaderRenderer3.PictureZoomEffect = False
        EnhancedRowHeaderRenderer3.TextRotationAngle = 0.0!
        EnhancedRowHeaderRenderer3.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer7
        '
        EnhancedColumnHeaderRenderer7.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer7.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer7.Name = "EnhancedColumnHeaderRenderer7"
        EnhancedColumnHeaderRenderer7.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer7.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer7.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer8
        '
        EnhancedColumnHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer8.Name = "EnhancedColumnHeaderRenderer8"
        EnhancedColumnHeaderRenderer8.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer8.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer8.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer4
        '
        EnhancedRowHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedRowHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer4.Name = "EnhancedRowHeaderRenderer4"
        EnhancedRowHeaderRenderer4.PictureZoomEffect = False
        EnhancedRowHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer4.TextRotationAngle = 0.0!
        EnhancedRowHeaderRenderer4.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer9
        '
        EnhancedColumnHeaderRenderer9.Name = "EnhancedColumnHeaderRenderer9"
        EnhancedColumnHeaderRenderer9.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer9.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer9.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer10
        '
        EnhancedColumnHeaderRenderer10.Name = "EnhancedColumnHeaderRenderer10"
        EnhancedColumnHeaderRenderer10.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer10.TextRotationAngle = 0.0!
        EnhancedColumnHeaderRenderer10.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer5
        '
        EnhancedRowHeaderRenderer5.Name = "EnhancedRowHeaderRenderer5"
        EnhancedRowHeaderRenderer5.PictureZoomEffect = False
        EnhancedRowHeaderRenderer5.TextRotationAngle = 0.0!
        EnhancedRowHeaderRenderer5.ZoomFactor = 1.0!
        '
        'lblListening
        '
        Me.lblListening.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.lblListening.Location = New System.Drawing.Point(33, 162)
        Me.lblListening.Name = "lblListening"
        Me.lblListening.Size = New System.Drawing.Size(369, 43)
        Me.lblListening.TabIndex = 5
        Me.lblListening.Text = "書籍に掲載している例文を使って、リスニングテストを自動で作成します。"
        '
        'lblLongSentence
        '
        Me.lblLongSentence.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.lblLongSentence.Location = New System.Drawing.Point(33, 109)
        Me.lblLongSentence.Name = "lblLongSentence"
        Me.lblLongSentence.Size = New System.Drawing.Size(369, 28)
        Me.lblLongSentence.TabIndex = 3
        Me.lblLongSentence.Text = "書籍に掲載している長文を使って、空所補充問題を自動で作成します。"
        '
        'lblMiniTest
        '
        Me.lblMiniTest.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.lblMiniTest.Location = New System.Drawing.Point(33, 44)
        Me.lblMiniTest.Name = "lblMiniTest"
        Me.lblMiniTest.Size = New System.Drawing.Size(369, 40)
        Me.lblMiniTest.TabIndex = 1
        Me.lblMiniTest.Text = "書籍に掲載している問題やオリジナル問題から、書籍に準拠したテストを自動で作成できます。"
        '
        'rbnListening
        '
        Me.rbnListening.AutoCheck = False
        Me.rbnListening.AutoSize = True
        Me.rbnListening.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbnListening.Location = New System.Drawing.Point(8, 140)
        Me.rbnListening.Name = "rbnListening"
        Me.rbnListening.Size = New System.Drawing.Size(190, 19)
        Me.rbnListening.TabIndex = 4
        Me.rbnListening.TabStop = True
        Me.rbnListening.Text = "リスニングテストを作成する"
        Me.rbnListening.UseVisualStyleBackColor = True
        '
        'rbnLongSentence
        '
        Me.rbnLongSentence.AutoCheck = False
        Me.rbnLongSentence.AutoSize = True
        Me.rbnLongSentence.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbnLongSentence.Location = New System.Drawing.Point(8, 87)
        Me.rbnLongSentence.Name = "rbnLongSentence"
        Me.rbnLongSentence.Size = New System.Drawing.Size(163, 19)
        Me.rbnLongSentence.TabIndex = 2
        Me.rbnLongSentence.TabStop = True
        Me.rbnLongSentence.Text = "長文テストを作成する"
        Me.rbnLongSentence.UseVisualStyleBackColor = True
        '
        'rbnMiniTest
        '
        Me.rbnMiniTest.AutoCheck = False
        Me.rbnMiniTest.AutoSize = True
        Me.rbnMiniTest.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rbnMiniTest.Location = New System.Drawing.Point(8, 21)
        Me.rbnMiniTest.Name = "rbnMiniTest"
        Me.rbnMiniTest.Size = New System.Drawing.Size(139, 20)
        Me.rbnMiniTest.TabIndex = 0
        Me.rbnMiniTest.TabStop = True
        Me.rbnMiniTest.Text = "テストを作成する"
        Me.rbnMiniTest.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblListening)
        Me.GroupBox2.Controls.Add(Me.lblLongSentence)
        Me.GroupBox2.Controls.Add(Me.lblMiniTest)
        Me.GroupBox2.Controls.Add(Me.rbnListening)
        Me.GroupBox2.Controls.Add(Me.rbnLongSentence)
        Me.GroupBox2.Controls.Add(Me.rbnMiniTest)
        Me.GroupBox2.Location = New System.Drawing.Point(374, 23)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(413, 216)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "目的"
        '
        'grpMode
        '
        Me.grpMode.Controls.Add(Me.rbnDetail)
        Me.grpMode.Controls.Add(Me.rbnEasy)
        Me.grpMode.Location = New System.Drawing.Point(374, 245)
        Me.grpMode.Name = "grpMode"
        Me.grpMode.Size = New System.Drawing.Size(230, 49)
        Me.grpMode.TabIndex = 2
        Me.grpMode.TabStop = False
        Me.grpMode.Text = "作成方法"
        '
        'rbnDetail
        '
        Me.rbnDetail.AutoSize = True
        Me.rbnDetail.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.rbnDetail.Location = New System.Drawing.Point(131, 20)
        Me.rbnDetail.Name = "rbnDetail"
        Me.rbnDetail.Size = New System.Drawing.Size(89, 17)
        Me.rbnDetail.TabIndex = 1
        Me.rbnDetail.TabStop = True
        Me.rbnDetail.Text = "こだわり作成"
        Me.rbnDetail.UseVisualStyleBackColor = True
        '
        'rbnEasy
        '
        Me.rbnEasy.AutoSize = True
        Me.rbnEasy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.rbnEasy.Location = New System.Drawing.Point(10, 20)
        Me.rbnEasy.Name = "rbnEasy"
        Me.rbnEasy.Size = New System.Drawing.Size(83, 17)
        Me.rbnEasy.TabIndex = 0
        Me.rbnEasy.TabStop = True
        Me.rbnEasy.Text = "らくらく作成"
        Me.rbnEasy.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(6, 394)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(317, 26)
        Me.btnDownload.TabIndex = 2
        Me.btnDownload.Text = "テスト作成対象書籍の追加／書籍データのダウンロード"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnFileOpen
        '
        Me.btnFileOpen.Location = New System.Drawing.Point(597, 394)
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.btnFileOpen.Size = New System.Drawing.Size(190, 23)
        Me.btnFileOpen.TabIndex = 3
        Me.btnFileOpen.Text = "過去に保存した小テストを開く"
        Me.btnFileOpen.UseVisualStyleBackColor = True
        '
        'pnlList
        '
        Me.pnlList.BackColor = System.Drawing.Color.Transparent
        Me.pnlList.Controls.Add(Me.spdList)
        Me.pnlList.Controls.Add(Me.Label1)
        Me.pnlList.Controls.Add(Me.cmbSubject)
        Me.pnlList.Location = New System.Drawing.Point(3, 4)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(365, 384)
        Me.pnlList.TabIndex = 0
        '
        'spdList
        '
        Me.spdList.AccessibleDescription = "spdList, Sheet1, Row 0, Column 0, "
        Me.spdList.BackColor = System.Drawing.Color.Transparent
        Me.spdList.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdList.FocusRenderer = EnhancedFocusIndicatorRenderer1
        Me.spdList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdList.HorizontalScrollBar.Name = ""
        Me.spdList.HorizontalScrollBar.Renderer = EnhancedScrollBarRenderer1
        Me.spdList.HorizontalScrollBar.TabIndex = 2
        Me.spdList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.spdList.Location = New System.Drawing.Point(3, 26)
        Me.spdList.Name = "spdList"
        NamedStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = EnhancedColumnHeaderRenderer10
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = EnhancedColumnHeaderRenderer9
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = EnhancedRowHeaderRenderer5
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = EnhancedCornerRenderer1
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle5.BackColor = System.Drawing.SystemColors.Window
        GeneralCellType1.AllowEditorVerticalAlign = True
        NamedStyle5.CellType = GeneralCellType1
        NamedStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = GeneralCellType1
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5})
        Me.spdList.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdList_Sheet1})
        Me.spdList.Size = New System.Drawing.Size(359, 355)
        CustomSkin1.ColumnFooterDefaultStyle = NamedStyle2
        CustomSkin1.ColumnHeaderDefaultStyle = NamedStyle1
        CustomSkin1.CornerDefaultStyle = NamedStyle4
        CustomSkin1.DefaultStyle = NamedStyle5
        CustomSkin1.FocusRenderer = EnhancedFocusIndicatorRenderer1
        EnhancedInterfaceRenderer1.GrayAreaColor = System.Drawing.Color.Transparent
        EnhancedInterfaceRenderer1.ScrollBoxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerActiveColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerNormalColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperActiveColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperNormalColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.TabStripBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        CustomSkin1.InterfaceRenderer = EnhancedInterfaceRenderer1
        CustomSkin1.Name = "CustomSkin1"
        CustomSkin1.RowHeaderDefaultStyle = NamedStyle3
        CustomSkin1.ScrollBarRenderer = EnhancedScrollBarRenderer2
        CustomSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.spdList.Skin = CustomSkin1
        Me.spdList.TabIndex = 2
        Me.spdList.TabStrip.ButtonPolicy = FarPoint.Win.Spread.TabStripButtonPolicy.Never
        Me.spdList.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdList.VerticalScrollBar.Name = ""
        Me.spdList.VerticalScrollBar.Renderer = EnhancedScrollBarRenderer3
        Me.spdList.VerticalScrollBar.TabIndex = 3
        Me.spdList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spdList_Sheet1
        '
        Me.spdList_Sheet1.Reset()
        Me.spdList_Sheet1.SheetName = "Sheet1"
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdList_Sheet1.ColumnCount = 6
        Me.spdList_Sheet1.RowCount = 10
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.Visible = False
        Me.spdList_Sheet1.Columns.Get(0).Width = 38.0!
        Me.spdList_Sheet1.Columns.Get(3).Width = 131.0!
        Me.spdList_Sheet1.DataAutoSizeColumns = False
        Me.spdList_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.GrayAreaBackColor = System.Drawing.Color.Transparent
        Me.spdList_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.spdList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.spdList_Sheet1.RestrictColumns = True
        Me.spdList_Sheet1.RestrictRows = True
        Me.spdList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdList_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.spdList_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.RowHeader.Visible = False
        Me.spdList_Sheet1.SelectionBackColor = System.Drawing.Color.White
        Me.spdList_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.spdList_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.spdList_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.spdList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "教科"
        '
        'cmbSubject
        '
        Me.cmbSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubject.FormattingEnabled = True
        Me.cmbSubject.Location = New System.Drawing.Point(37, 2)
        Me.cmbSubject.Name = "cmbSubject"
        Me.cmbSubject.Size = New System.Drawing.Size(73, 21)
        Me.cmbSubject.TabIndex = 1
        '
        'uctlBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.grpMode)
        Me.Controls.Add(Me.pnlList)
        Me.Controls.Add(Me.btnFileOpen)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.Name = "uctlBook"
        Me.Size = New System.Drawing.Size(790, 420)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpMode.ResumeLayout(False)
        Me.grpMode.PerformLayout()
        Me.pnlList.ResumeLayout(False)
        Me.pnlList.PerformLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblListening As System.Windows.Forms.Label
    Friend WithEvents lblLongSentence As System.Windows.Forms.Label
    Friend WithEvents lblMiniTest As System.Windows.Forms.Label
    Friend WithEvents rbnListening As System.Windows.Forms.RadioButton
    Friend WithEvents rbnLongSentence As System.Windows.Forms.RadioButton
    Friend WithEvents rbnMiniTest As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbnDetail As System.Windows.Forms.RadioButton
    Friend WithEvents rbnEasy As System.Windows.Forms.RadioButton
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnFileOpen As System.Windows.Forms.Button
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents spdList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSubject As System.Windows.Forms.ComboBox

End Class
