<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlRangeList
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedScrollBarRenderer1 As FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType
        Dim DataAreaDefault As FarPoint.Win.Spread.NamedStyle
        Dim ColumnHeaderEnhanced As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnHeaderEnhanced")
        Dim ColumnFooterEnhanced As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnFooterEnhanced")
        Dim RowHeaderEnhanced As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderEnhanced")
        Dim CornerEnhanced As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        EnhancedCornerRenderer1 = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        DataAreaDefault = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        GeneralCellType1 = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim CustomSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        EnhancedFocusIndicatorRenderer1 = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        EnhancedInterfaceRenderer1 = New FarPoint.Win.Spread.EnhancedInterfaceRenderer
        EnhancedScrollBarRenderer1 = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Me.btnSelectCancel = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.spdList = New FarPoint.Win.Spread.FpSpread
        Me.spdList_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0
        '
        'btnSelectCancel
        '
        Me.btnSelectCancel.Location = New System.Drawing.Point(78, 2)
        Me.btnSelectCancel.Name = "btnSelectCancel"
        Me.btnSelectCancel.Size = New System.Drawing.Size(70, 25)
        Me.btnSelectCancel.TabIndex = 1
        Me.btnSelectCancel.Text = "全解除"
        Me.btnSelectCancel.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(2, 2)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(70, 25)
        Me.btnSelectAll.TabIndex = 0
        Me.btnSelectAll.Text = "全選択"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'spdList
        '
        Me.spdList.AccessibleDescription = ""
        Me.spdList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.spdList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.spdList.Location = New System.Drawing.Point(3, 28)
        Me.spdList.Name = "spdList"
        ColumnHeaderEnhanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        ColumnHeaderEnhanced.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderEnhanced.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ColumnHeaderEnhanced.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnHeaderEnhanced.Renderer = EnhancedColumnHeaderRenderer2
        ColumnHeaderEnhanced.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ColumnFooterEnhanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        ColumnFooterEnhanced.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnFooterEnhanced.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ColumnFooterEnhanced.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnFooterEnhanced.Renderer = EnhancedColumnHeaderRenderer1
        ColumnFooterEnhanced.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RowHeaderEnhanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        RowHeaderEnhanced.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderEnhanced.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RowHeaderEnhanced.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderEnhanced.Renderer = EnhancedRowHeaderRenderer1
        RowHeaderEnhanced.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CornerEnhanced.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(233, Byte), Integer))
        CornerEnhanced.ForeColor = System.Drawing.SystemColors.ControlText
        CornerEnhanced.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        CornerEnhanced.NoteIndicatorColor = System.Drawing.Color.Red
        CornerEnhanced.Renderer = EnhancedCornerRenderer1
        CornerEnhanced.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DataAreaDefault.BackColor = System.Drawing.SystemColors.Window
        DataAreaDefault.CellType = GeneralCellType1
        DataAreaDefault.ForeColor = System.Drawing.SystemColors.WindowText
        DataAreaDefault.NoteIndicatorColor = System.Drawing.Color.Red
        DataAreaDefault.Renderer = GeneralCellType1
        Me.spdList.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {ColumnHeaderEnhanced, ColumnFooterEnhanced, RowHeaderEnhanced, CornerEnhanced, DataAreaDefault})
        Me.spdList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdList_Sheet1})
        Me.spdList.Size = New System.Drawing.Size(299, 284)
        CustomSkin1.ColumnFooterDefaultStyle = ColumnFooterEnhanced
        CustomSkin1.ColumnHeaderDefaultStyle = ColumnHeaderEnhanced
        CustomSkin1.CornerDefaultStyle = CornerEnhanced
        CustomSkin1.DefaultStyle = DataAreaDefault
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
        CustomSkin1.RowHeaderDefaultStyle = RowHeaderEnhanced
        CustomSkin1.ScrollBarRenderer = EnhancedScrollBarRenderer1
        CustomSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.spdList.Skin = CustomSkin1
        Me.spdList.TabIndex = 2
        Me.spdList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'spdList_Sheet1
        '
        Me.spdList_Sheet1.Reset()
        Me.spdList_Sheet1.SheetName = "Sheet1"
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdList_Sheet1.ColumnCount = 3
        Me.spdList_Sheet1.RowCount = 10
        Me.spdList_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.spdList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.MultiSelect
        Me.spdList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdList_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.spdList_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.spdList_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'uctlRangeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.spdList)
        Me.Controls.Add(Me.btnSelectCancel)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctlRangeList"
        Me.Size = New System.Drawing.Size(350, 312)
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSelectCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents spdList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdList_Sheet1 As FarPoint.Win.Spread.SheetView

End Class
