<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlVolumeQuestionCount
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために Dispose をオーバーライドします。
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
        Dim EnhancedColumnHeaderRenderer11 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer12 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer13 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer14 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer15 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer16 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer8 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedColumnHeaderRenderer17 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer18 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedRowHeaderRenderer9 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        Dim EnhancedScrollBarRenderer1 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnHeaderEnhanced")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnFooterEnhanced")
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderEnhanced")
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim SpreadSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer = New FarPoint.Win.Spread.EnhancedInterfaceRenderer
        Dim EnhancedScrollBarRenderer2 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim EnhancedScrollBarRenderer3 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
        Me.lblTotalCount = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlTotalCount = New System.Windows.Forms.Panel
        Me.flpConditionAll = New System.Windows.Forms.FlowLayoutPanel
        Me.flpCondition1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCondition1 = New System.Windows.Forms.Button
        Me.rbnCondition1 = New System.Windows.Forms.RadioButton
        Me.lblCondition1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.flpCondition2 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCondition2 = New System.Windows.Forms.Button
        Me.rbnCondition2 = New System.Windows.Forms.RadioButton
        Me.lblCondition2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnDetail = New System.Windows.Forms.Button
        Me.lblConditionSummary = New System.Windows.Forms.Label
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel
        Me.grpIndex = New System.Windows.Forms.GroupBox
        Me.flpIndex = New System.Windows.Forms.FlowLayoutPanel
        Me.rbnChapter = New System.Windows.Forms.RadioButton
        Me.rbnSection = New System.Windows.Forms.RadioButton
        Me.rbnParagraph = New System.Windows.Forms.RadioButton
        Me.grpCondition = New System.Windows.Forms.GroupBox
        Me.spdList = New FarPoint.Win.Spread.FpSpread
        Me.spdList_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spcVolume = New System.Windows.Forms.SplitContainer
        Me.pnlTotalCount.SuspendLayout()
        Me.flpConditionAll.SuspendLayout()
        Me.flpCondition1.SuspendLayout()
        Me.flpCondition2.SuspendLayout()
        Me.grpIndex.SuspendLayout()
        Me.flpIndex.SuspendLayout()
        Me.grpCondition.SuspendLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcVolume.Panel1.SuspendLayout()
        Me.spcVolume.Panel2.SuspendLayout()
        Me.spcVolume.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        EnhancedColumnHeaderRenderer1.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer1.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        EnhancedColumnHeaderRenderer2.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.PictureZoomEffect = False
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0.0R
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
        EnhancedColumnHeaderRenderer3.TextRotationAngle = 0.0R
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
        EnhancedColumnHeaderRenderer4.TextRotationAngle = 0.0R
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
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer5
        '
        EnhancedColumnHeaderRenderer5.Name = "EnhancedColumnHeaderRenderer5"
        EnhancedColumnHeaderRenderer5.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer5.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer5.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer6
        '
        EnhancedColumnHeaderRenderer6.Name = "EnhancedColumnHeaderRenderer6"
        EnhancedColumnHeaderRenderer6.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer6.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer6.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer3
        '
        EnhancedRowHeaderRenderer3.Name = "EnhancedRowHeaderRenderer3"
        EnhancedRowHeaderRenderer3.PictureZoomEffect = False
        EnhancedRowHeaderRenderer3.TextRotationAngle = 0.0R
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
        EnhancedColumnHeaderRenderer7.TextRotationAngle = 0.0R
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
        EnhancedColumnHeaderRenderer8.TextRotationAngle = 0.0R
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
        EnhancedRowHeaderRenderer4.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer4.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer9
        '
        EnhancedColumnHeaderRenderer9.Name = "EnhancedColumnHeaderRenderer9"
        EnhancedColumnHeaderRenderer9.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer9.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer9.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer10
        '
        EnhancedColumnHeaderRenderer10.Name = "EnhancedColumnHeaderRenderer10"
        EnhancedColumnHeaderRenderer10.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer10.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer10.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer5
        '
        EnhancedRowHeaderRenderer5.Name = "EnhancedRowHeaderRenderer5"
        EnhancedRowHeaderRenderer5.PictureZoomEffect = False
        EnhancedRowHeaderRenderer5.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer5.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer11
        '
        EnhancedColumnHeaderRenderer11.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer11.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer11.Name = "EnhancedColumnHeaderRenderer11"
        EnhancedColumnHeaderRenderer11.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer11.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer11.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer11.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer12
        '
        EnhancedColumnHeaderRenderer12.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer12.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer12.Name = "EnhancedColumnHeaderRenderer12"
        EnhancedColumnHeaderRenderer12.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer12.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer12.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer12.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer6
        '
        EnhancedRowHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedRowHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer6.Name = "EnhancedRowHeaderRenderer6"
        EnhancedRowHeaderRenderer6.PictureZoomEffect = False
        EnhancedRowHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer6.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer6.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer13
        '
        EnhancedColumnHeaderRenderer13.Name = "EnhancedColumnHeaderRenderer13"
        EnhancedColumnHeaderRenderer13.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer13.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer13.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer14
        '
        EnhancedColumnHeaderRenderer14.Name = "EnhancedColumnHeaderRenderer14"
        EnhancedColumnHeaderRenderer14.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer14.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer14.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer7
        '
        EnhancedRowHeaderRenderer7.Name = "EnhancedRowHeaderRenderer7"
        EnhancedRowHeaderRenderer7.PictureZoomEffect = False
        EnhancedRowHeaderRenderer7.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer7.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer15
        '
        EnhancedColumnHeaderRenderer15.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer15.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer15.Name = "EnhancedColumnHeaderRenderer15"
        EnhancedColumnHeaderRenderer15.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer15.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer15.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer15.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer16
        '
        EnhancedColumnHeaderRenderer16.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedColumnHeaderRenderer16.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer16.Name = "EnhancedColumnHeaderRenderer16"
        EnhancedColumnHeaderRenderer16.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer16.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer16.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer16.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer8
        '
        EnhancedRowHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EnhancedRowHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer8.Name = "EnhancedRowHeaderRenderer8"
        EnhancedRowHeaderRenderer8.PictureZoomEffect = False
        EnhancedRowHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer8.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer8.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer17
        '
        EnhancedColumnHeaderRenderer17.Name = "EnhancedColumnHeaderRenderer17"
        EnhancedColumnHeaderRenderer17.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer17.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer17.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer18
        '
        EnhancedColumnHeaderRenderer18.Name = "EnhancedColumnHeaderRenderer18"
        EnhancedColumnHeaderRenderer18.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer18.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer18.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer9
        '
        EnhancedRowHeaderRenderer9.Name = "EnhancedRowHeaderRenderer9"
        EnhancedRowHeaderRenderer9.PictureZoomEffect = False
        EnhancedRowHeaderRenderer9.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer9.ZoomFactor = 1.0!
        '
        'lblTotalCount
        '
        Me.lblTotalCount.Location = New System.Drawing.Point(98, 6)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Size = New System.Drawing.Size(51, 12)
        Me.lblTotalCount.TabIndex = 0
        Me.lblTotalCount.Text = "9999"
        Me.lblTotalCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "現在の合計出題数："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(147, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "問"
        '
        'pnlTotalCount
        '
        Me.pnlTotalCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTotalCount.Controls.Add(Me.Label1)
        Me.pnlTotalCount.Controls.Add(Me.Label2)
        Me.pnlTotalCount.Controls.Add(Me.lblTotalCount)
        Me.pnlTotalCount.Location = New System.Drawing.Point(433, 395)
        Me.pnlTotalCount.Name = "pnlTotalCount"
        Me.pnlTotalCount.Size = New System.Drawing.Size(174, 23)
        Me.pnlTotalCount.TabIndex = 0
        '
        'flpConditionAll
        '
        Me.flpConditionAll.AutoSize = True
        Me.flpConditionAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpConditionAll.BackColor = System.Drawing.Color.Transparent
        Me.flpConditionAll.Controls.Add(Me.flpCondition1)
        Me.flpConditionAll.Controls.Add(Me.flpCondition2)
        Me.flpConditionAll.Controls.Add(Me.btnDetail)
        Me.flpConditionAll.Controls.Add(Me.lblConditionSummary)
        Me.flpConditionAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpConditionAll.Location = New System.Drawing.Point(3, 16)
        Me.flpConditionAll.Name = "flpConditionAll"
        Me.flpConditionAll.Size = New System.Drawing.Size(591, 29)
        Me.flpConditionAll.TabIndex = 0
        '
        'flpCondition1
        '
        Me.flpCondition1.AutoSize = True
        Me.flpCondition1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpCondition1.Controls.Add(Me.btnCondition1)
        Me.flpCondition1.Controls.Add(Me.rbnCondition1)
        Me.flpCondition1.Controls.Add(Me.lblCondition1)
        Me.flpCondition1.Controls.Add(Me.Label5)
        Me.flpCondition1.Location = New System.Drawing.Point(0, 0)
        Me.flpCondition1.Margin = New System.Windows.Forms.Padding(0)
        Me.flpCondition1.Name = "flpCondition1"
        Me.flpCondition1.Size = New System.Drawing.Size(166, 28)
        Me.flpCondition1.TabIndex = 0
        '
        'btnCondition1
        '
        Me.btnCondition1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCondition1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCondition1.Location = New System.Drawing.Point(3, 3)
        Me.btnCondition1.Name = "btnCondition1"
        Me.btnCondition1.Size = New System.Drawing.Size(22, 22)
        Me.btnCondition1.TabIndex = 1
        Me.btnCondition1.Text = "∨"
        Me.btnCondition1.UseVisualStyleBackColor = True
        Me.btnCondition1.Visible = False
        '
        'rbnCondition1
        '
        Me.rbnCondition1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbnCondition1.AutoCheck = False
        Me.rbnCondition1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnCondition1.Location = New System.Drawing.Point(31, 3)
        Me.rbnCondition1.Name = "rbnCondition1"
        Me.rbnCondition1.Size = New System.Drawing.Size(22, 22)
        Me.rbnCondition1.TabIndex = 2
        Me.rbnCondition1.TabStop = True
        Me.rbnCondition1.Text = "∨"
        Me.rbnCondition1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbnCondition1.UseVisualStyleBackColor = True
        '
        'lblCondition1
        '
        Me.lblCondition1.AutoSize = True
        Me.lblCondition1.Location = New System.Drawing.Point(59, 7)
        Me.lblCondition1.Margin = New System.Windows.Forms.Padding(3, 7, 0, 5)
        Me.lblCondition1.Name = "lblCondition1"
        Me.lblCondition1.Size = New System.Drawing.Size(34, 13)
        Me.lblCondition1.TabIndex = 0
        Me.lblCondition1.Text = "ヒント"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(93, 7)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 7, 3, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "で絞り込む |"
        '
        'flpCondition2
        '
        Me.flpCondition2.AutoSize = True
        Me.flpCondition2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpCondition2.Controls.Add(Me.btnCondition2)
        Me.flpCondition2.Controls.Add(Me.rbnCondition2)
        Me.flpCondition2.Controls.Add(Me.lblCondition2)
        Me.flpCondition2.Controls.Add(Me.Label6)
        Me.flpCondition2.Location = New System.Drawing.Point(166, 0)
        Me.flpCondition2.Margin = New System.Windows.Forms.Padding(0)
        Me.flpCondition2.Name = "flpCondition2"
        Me.flpCondition2.Size = New System.Drawing.Size(165, 28)
        Me.flpCondition2.TabIndex = 1
        '
        'btnCondition2
        '
        Me.btnCondition2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCondition2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCondition2.Location = New System.Drawing.Point(3, 3)
        Me.btnCondition2.Name = "btnCondition2"
        Me.btnCondition2.Size = New System.Drawing.Size(22, 22)
        Me.btnCondition2.TabIndex = 1
        Me.btnCondition2.Text = "∨"
        Me.btnCondition2.UseVisualStyleBackColor = True
        Me.btnCondition2.Visible = False
        '
        'rbnCondition2
        '
        Me.rbnCondition2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbnCondition2.AutoCheck = False
        Me.rbnCondition2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnCondition2.Location = New System.Drawing.Point(31, 3)
        Me.rbnCondition2.Name = "rbnCondition2"
        Me.rbnCondition2.Size = New System.Drawing.Size(22, 22)
        Me.rbnCondition2.TabIndex = 2
        Me.rbnCondition2.TabStop = True
        Me.rbnCondition2.Text = "∨"
        Me.rbnCondition2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbnCondition2.UseVisualStyleBackColor = True
        '
        'lblCondition2
        '
        Me.lblCondition2.AutoSize = True
        Me.lblCondition2.Location = New System.Drawing.Point(59, 7)
        Me.lblCondition2.Margin = New System.Windows.Forms.Padding(3, 7, 0, 5)
        Me.lblCondition2.Name = "lblCondition2"
        Me.lblCondition2.Size = New System.Drawing.Size(33, 13)
        Me.lblCondition2.TabIndex = 0
        Me.lblCondition2.Text = "出典"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(92, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 7, 3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "で絞り込む |"
        '
        'btnDetail
        '
        Me.btnDetail.AutoSize = True
        Me.btnDetail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDetail.Location = New System.Drawing.Point(334, 3)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(88, 23)
        Me.btnDetail.TabIndex = 2
        Me.btnDetail.Text = "その他の条件"
        Me.btnDetail.UseVisualStyleBackColor = True
        '
        'lblConditionSummary
        '
        Me.lblConditionSummary.AutoSize = True
        Me.lblConditionSummary.Location = New System.Drawing.Point(3, 36)
        Me.lblConditionSummary.Margin = New System.Windows.Forms.Padding(3, 7, 3, 5)
        Me.lblConditionSummary.Name = "lblConditionSummary"
        Me.lblConditionSummary.Size = New System.Drawing.Size(162, 13)
        Me.lblConditionSummary.TabIndex = 0
        Me.lblConditionSummary.Text = "(見出し語, 重要性 を選択中)"
        Me.lblConditionSummary.Visible = False
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(0, 0)
        Me.FlowLayoutPanel4.TabIndex = 70
        '
        'grpIndex
        '
        Me.grpIndex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpIndex.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpIndex.Controls.Add(Me.flpIndex)
        Me.grpIndex.Location = New System.Drawing.Point(3, 0)
        Me.grpIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.grpIndex.Name = "grpIndex"
        Me.grpIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.grpIndex.Size = New System.Drawing.Size(597, 39)
        Me.grpIndex.TabIndex = 72
        Me.grpIndex.TabStop = False
        Me.grpIndex.Text = "目次単位で表示する"
        '
        'flpIndex
        '
        Me.flpIndex.AutoSize = True
        Me.flpIndex.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpIndex.BackColor = System.Drawing.Color.Transparent
        Me.flpIndex.Controls.Add(Me.rbnChapter)
        Me.flpIndex.Controls.Add(Me.rbnSection)
        Me.flpIndex.Controls.Add(Me.rbnParagraph)
        Me.flpIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpIndex.Location = New System.Drawing.Point(0, 13)
        Me.flpIndex.Name = "flpIndex"
        Me.flpIndex.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.flpIndex.Size = New System.Drawing.Size(597, 26)
        Me.flpIndex.TabIndex = 0
        '
        'rbnChapter
        '
        Me.rbnChapter.AutoCheck = False
        Me.rbnChapter.AutoSize = True
        Me.rbnChapter.Location = New System.Drawing.Point(7, 5)
        Me.rbnChapter.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.rbnChapter.Name = "rbnChapter"
        Me.rbnChapter.Size = New System.Drawing.Size(38, 17)
        Me.rbnChapter.TabIndex = 0
        Me.rbnChapter.TabStop = True
        Me.rbnChapter.Text = "章"
        Me.rbnChapter.UseVisualStyleBackColor = True
        '
        'rbnSection
        '
        Me.rbnSection.AutoCheck = False
        Me.rbnSection.AutoSize = True
        Me.rbnSection.Location = New System.Drawing.Point(51, 5)
        Me.rbnSection.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.rbnSection.Name = "rbnSection"
        Me.rbnSection.Size = New System.Drawing.Size(38, 17)
        Me.rbnSection.TabIndex = 1
        Me.rbnSection.TabStop = True
        Me.rbnSection.Text = "節"
        Me.rbnSection.UseVisualStyleBackColor = True
        '
        'rbnParagraph
        '
        Me.rbnParagraph.AutoCheck = False
        Me.rbnParagraph.AutoSize = True
        Me.rbnParagraph.Location = New System.Drawing.Point(95, 5)
        Me.rbnParagraph.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.rbnParagraph.Name = "rbnParagraph"
        Me.rbnParagraph.Size = New System.Drawing.Size(38, 17)
        Me.rbnParagraph.TabIndex = 2
        Me.rbnParagraph.TabStop = True
        Me.rbnParagraph.Text = "項"
        Me.rbnParagraph.UseVisualStyleBackColor = True
        '
        'grpCondition
        '
        Me.grpCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCondition.Controls.Add(Me.flpConditionAll)
        Me.grpCondition.Location = New System.Drawing.Point(3, 3)
        Me.grpCondition.Name = "grpCondition"
        Me.grpCondition.Size = New System.Drawing.Size(597, 48)
        Me.grpCondition.TabIndex = 73
        Me.grpCondition.TabStop = False
        Me.grpCondition.Text = "条件を絞り込む"
        '
        'spdList
        '
        Me.spdList.AccessibleDescription = "spdList, Sheet1, Row 0, Column 0, "
        Me.spdList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spdList.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdList.EditModePermanent = True
        Me.spdList.FocusRenderer = EnhancedFocusIndicatorRenderer1
        Me.spdList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdList.HorizontalScrollBar.Name = ""
        Me.spdList.HorizontalScrollBar.Renderer = EnhancedScrollBarRenderer1
        Me.spdList.HorizontalScrollBar.TabIndex = 2
        Me.spdList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdList.Location = New System.Drawing.Point(2, 53)
        Me.spdList.Name = "spdList"
        NamedStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = EnhancedColumnHeaderRenderer18
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = EnhancedColumnHeaderRenderer17
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = EnhancedRowHeaderRenderer9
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
        Me.spdList.Size = New System.Drawing.Size(598, 302)
        SpreadSkin1.ColumnFooterDefaultStyle = NamedStyle2
        SpreadSkin1.ColumnHeaderDefaultStyle = NamedStyle1
        SpreadSkin1.CornerDefaultStyle = NamedStyle4
        SpreadSkin1.DefaultStyle = NamedStyle5
        SpreadSkin1.FocusRenderer = EnhancedFocusIndicatorRenderer1
        EnhancedInterfaceRenderer1.GrayAreaColor = System.Drawing.Color.Transparent
        EnhancedInterfaceRenderer1.ScrollBoxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerActiveColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerNormalColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperActiveColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperNormalColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.TabStripBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        SpreadSkin1.InterfaceRenderer = EnhancedInterfaceRenderer1
        SpreadSkin1.Name = "CustomSkin1"
        SpreadSkin1.RowHeaderDefaultStyle = NamedStyle3
        SpreadSkin1.ScrollBarRenderer = EnhancedScrollBarRenderer2
        SpreadSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.spdList.Skin = SpreadSkin1
        Me.spdList.TabIndex = 0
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
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        Me.spdList_Sheet1.ColumnCount = 24
        Me.spdList_Sheet1.RowCount = 10
        Me.spdList_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.White
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.spdList_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "章"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "節"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "項"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "章"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "節"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "項"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "設問形式番号"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "設問形式"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "条件1"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "条件2"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "出題可能問題数"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "出題数のみ指定"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "手動で問題を指定"
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.spdList_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ColumnHeader.Rows.Get(0).Height = 40.0!
        Me.spdList_Sheet1.Columns.Get(0).Label = "章"
        Me.spdList_Sheet1.Columns.Get(0).Locked = True
        Me.spdList_Sheet1.Columns.Get(0).Width = 107.0!
        Me.spdList_Sheet1.Columns.Get(1).Label = "節"
        Me.spdList_Sheet1.Columns.Get(1).Locked = True
        Me.spdList_Sheet1.Columns.Get(1).Width = 107.0!
        Me.spdList_Sheet1.Columns.Get(2).Label = "項"
        Me.spdList_Sheet1.Columns.Get(2).Locked = True
        Me.spdList_Sheet1.Columns.Get(2).Width = 107.0!
        Me.spdList_Sheet1.Columns.Get(3).Label = "章"
        Me.spdList_Sheet1.Columns.Get(3).Locked = True
        Me.spdList_Sheet1.Columns.Get(4).Label = "節"
        Me.spdList_Sheet1.Columns.Get(4).Locked = True
        Me.spdList_Sheet1.Columns.Get(5).Label = "項"
        Me.spdList_Sheet1.Columns.Get(5).Locked = True
        Me.spdList_Sheet1.Columns.Get(6).Label = "設問形式番号"
        Me.spdList_Sheet1.Columns.Get(6).Locked = True
        Me.spdList_Sheet1.Columns.Get(6).Width = 95.0!
        Me.spdList_Sheet1.Columns.Get(7).Label = "設問形式"
        Me.spdList_Sheet1.Columns.Get(7).Locked = True
        Me.spdList_Sheet1.Columns.Get(7).Width = 113.0!
        Me.spdList_Sheet1.Columns.Get(8).Label = "条件1"
        Me.spdList_Sheet1.Columns.Get(8).Locked = True
        Me.spdList_Sheet1.Columns.Get(8).Width = 113.0!
        Me.spdList_Sheet1.Columns.Get(9).Label = "条件2"
        Me.spdList_Sheet1.Columns.Get(9).Locked = True
        Me.spdList_Sheet1.Columns.Get(9).Width = 113.0!
        NumberCellType1.AllowEditorVerticalAlign = True
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.EnableSubEditor = False
        NumberCellType1.FixedPoint = False
        NumberCellType1.MaximumValue = 10000000.0R
        NumberCellType1.MinimumValue = -10000000.0R
        Me.spdList_Sheet1.Columns.Get(10).CellType = NumberCellType1
        Me.spdList_Sheet1.Columns.Get(10).Label = "出題可能問題数"
        Me.spdList_Sheet1.Columns.Get(10).Locked = True
        Me.spdList_Sheet1.Columns.Get(10).Resizable = False
        Me.spdList_Sheet1.Columns.Get(10).Width = 65.0!
        NumberCellType2.AllowEditorVerticalAlign = True
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.EnableSubEditor = False
        NumberCellType2.FixedPoint = False
        NumberCellType2.MaximumValue = 10000000.0R
        NumberCellType2.MinimumValue = -10000000.0R
        NumberCellType2.SpinButton = True
        Me.spdList_Sheet1.Columns.Get(11).CellType = NumberCellType2
        Me.spdList_Sheet1.Columns.Get(11).Label = "出題数のみ指定"
        Me.spdList_Sheet1.Columns.Get(11).Resizable = False
        Me.spdList_Sheet1.Columns.Get(11).Width = 65.0!
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "問題を選択"
        Me.spdList_Sheet1.Columns.Get(12).CellType = ButtonCellType1
        Me.spdList_Sheet1.Columns.Get(12).Label = "手動で問題を指定"
        Me.spdList_Sheet1.Columns.Get(12).Resizable = False
        Me.spdList_Sheet1.Columns.Get(12).Width = 112.0!
        Me.spdList_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdList_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.spdList_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.RowHeader.Visible = False
        Me.spdList_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdList_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdList_Sheet1.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.spdList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.Default
        '
        'spcVolume
        '
        Me.spcVolume.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcVolume.IsSplitterFixed = True
        Me.spcVolume.Location = New System.Drawing.Point(3, 3)
        Me.spcVolume.Name = "spcVolume"
        Me.spcVolume.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcVolume.Panel1
        '
        Me.spcVolume.Panel1.Controls.Add(Me.grpIndex)
        '
        'spcVolume.Panel2
        '
        Me.spcVolume.Panel2.Controls.Add(Me.grpCondition)
        Me.spcVolume.Panel2.Controls.Add(Me.spdList)
        Me.spcVolume.Size = New System.Drawing.Size(605, 395)
        Me.spcVolume.SplitterDistance = 42
        Me.spcVolume.SplitterWidth = 2
        Me.spcVolume.TabIndex = 0
        '
        'uctlVolumeQuestionCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.spcVolume)
        Me.Controls.Add(Me.FlowLayoutPanel4)
        Me.Controls.Add(Me.pnlTotalCount)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.Name = "uctlVolumeQuestionCount"
        Me.Size = New System.Drawing.Size(610, 420)
        Me.pnlTotalCount.ResumeLayout(False)
        Me.pnlTotalCount.PerformLayout()
        Me.flpConditionAll.ResumeLayout(False)
        Me.flpConditionAll.PerformLayout()
        Me.flpCondition1.ResumeLayout(False)
        Me.flpCondition1.PerformLayout()
        Me.flpCondition2.ResumeLayout(False)
        Me.flpCondition2.PerformLayout()
        Me.grpIndex.ResumeLayout(False)
        Me.grpIndex.PerformLayout()
        Me.flpIndex.ResumeLayout(False)
        Me.flpIndex.PerformLayout()
        Me.grpCondition.ResumeLayout(False)
        Me.grpCondition.PerformLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcVolume.Panel1.ResumeLayout(False)
        Me.spcVolume.Panel2.ResumeLayout(False)
        CType(Me.spcVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcVolume.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTotalCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlTotalCount As System.Windows.Forms.Panel
    Friend WithEvents flpConditionAll As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCondition1 As System.Windows.Forms.Label
    Friend WithEvents btnCondition1 As System.Windows.Forms.Button
    Friend WithEvents flpCondition1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpCondition2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCondition2 As System.Windows.Forms.Label
    Friend WithEvents btnCondition2 As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents lblConditionSummary As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grpIndex As System.Windows.Forms.GroupBox
    Friend WithEvents flpIndex As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpCondition As System.Windows.Forms.GroupBox
    Friend WithEvents spdList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents rbnChapter As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSection As System.Windows.Forms.RadioButton
    Friend WithEvents rbnParagraph As System.Windows.Forms.RadioButton
    Friend WithEvents spcVolume As System.Windows.Forms.SplitContainer
    Friend WithEvents rbnCondition1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnCondition2 As System.Windows.Forms.RadioButton

End Class
