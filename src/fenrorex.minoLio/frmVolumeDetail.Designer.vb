<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVolumeDetail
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
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
        Dim EnhancedScrollBarRenderer1 As FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnHeaderEnhanced")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnFooterEnhanced")
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderEnhanced")
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        EnhancedCornerRenderer1 = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        GeneralCellType1 = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim SpreadSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        EnhancedFocusIndicatorRenderer1 = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        EnhancedInterfaceRenderer1 = New FarPoint.Win.Spread.EnhancedInterfaceRenderer
        EnhancedScrollBarRenderer1 = New FarPoint.Win.Spread.EnhancedScrollBarRenderer
        Me.btnOK = New System.Windows.Forms.Button
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.rbnDetail1 = New System.Windows.Forms.RadioButton
        Me.rbnDetail2 = New System.Windows.Forms.RadioButton
        Me.rbnDetail3 = New System.Windows.Forms.RadioButton
        Me.rbnDetail4 = New System.Windows.Forms.RadioButton
        Me.rbnDetail5 = New System.Windows.Forms.RadioButton
        Me.rbnDetail6 = New System.Windows.Forms.RadioButton
        Me.rbnDetail7 = New System.Windows.Forms.RadioButton
        Me.rbnDetail8 = New System.Windows.Forms.RadioButton
        Me.rbnDetail9 = New System.Windows.Forms.RadioButton
        Me.btnSelectCancel = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.spdList = New FarPoint.Win.Spread.FpSpread
        Me.spdList_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        CType(EnhancedColumnHeaderRenderer1, FarPoint.Win.FpButton).TextRotationAngle = 0
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        CType(EnhancedColumnHeaderRenderer2, FarPoint.Win.FpButton).TextRotationAngle = 0
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        CType(EnhancedRowHeaderRenderer1, FarPoint.Win.FpButton).TextRotationAngle = 0
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.Location = New System.Drawing.Point(206, 258)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK(&O)"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail1)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail2)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail3)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail4)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail5)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail6)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail7)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail8)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbnDetail9)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 30)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(161, 222)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'rbnDetail1
        '
        Me.rbnDetail1.AutoSize = True
        Me.rbnDetail1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail1.Location = New System.Drawing.Point(3, 3)
        Me.rbnDetail1.Name = "rbnDetail1"
        Me.rbnDetail1.Size = New System.Drawing.Size(64, 17)
        Me.rbnDetail1.TabIndex = 0
        Me.rbnDetail1.TabStop = True
        Me.rbnDetail1.Text = "重要度"
        Me.rbnDetail1.UseVisualStyleBackColor = True
        '
        'rbnDetail2
        '
        Me.rbnDetail2.AutoSize = True
        Me.rbnDetail2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail2.Location = New System.Drawing.Point(3, 26)
        Me.rbnDetail2.Name = "rbnDetail2"
        Me.rbnDetail2.Size = New System.Drawing.Size(52, 17)
        Me.rbnDetail2.TabIndex = 1
        Me.rbnDetail2.TabStop = True
        Me.rbnDetail2.Text = "ヒント"
        Me.rbnDetail2.UseVisualStyleBackColor = True
        '
        'rbnDetail3
        '
        Me.rbnDetail3.AutoSize = True
        Me.rbnDetail3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail3.Location = New System.Drawing.Point(3, 49)
        Me.rbnDetail3.Name = "rbnDetail3"
        Me.rbnDetail3.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail3.TabIndex = 2
        Me.rbnDetail3.TabStop = True
        Me.rbnDetail3.Text = "熟語・構成"
        Me.rbnDetail3.UseVisualStyleBackColor = True
        '
        'rbnDetail4
        '
        Me.rbnDetail4.AutoSize = True
        Me.rbnDetail4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail4.Location = New System.Drawing.Point(3, 72)
        Me.rbnDetail4.Name = "rbnDetail4"
        Me.rbnDetail4.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail4.TabIndex = 3
        Me.rbnDetail4.TabStop = True
        Me.rbnDetail4.Text = "絞込条件4"
        Me.rbnDetail4.UseVisualStyleBackColor = True
        '
        'rbnDetail5
        '
        Me.rbnDetail5.AutoSize = True
        Me.rbnDetail5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail5.Location = New System.Drawing.Point(3, 95)
        Me.rbnDetail5.Name = "rbnDetail5"
        Me.rbnDetail5.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail5.TabIndex = 4
        Me.rbnDetail5.TabStop = True
        Me.rbnDetail5.Text = "絞込条件5"
        Me.rbnDetail5.UseVisualStyleBackColor = True
        '
        'rbnDetail6
        '
        Me.rbnDetail6.AutoSize = True
        Me.rbnDetail6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail6.Location = New System.Drawing.Point(3, 118)
        Me.rbnDetail6.Name = "rbnDetail6"
        Me.rbnDetail6.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail6.TabIndex = 5
        Me.rbnDetail6.TabStop = True
        Me.rbnDetail6.Text = "絞込条件6"
        Me.rbnDetail6.UseVisualStyleBackColor = True
        '
        'rbnDetail7
        '
        Me.rbnDetail7.AutoSize = True
        Me.rbnDetail7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail7.Location = New System.Drawing.Point(3, 141)
        Me.rbnDetail7.Name = "rbnDetail7"
        Me.rbnDetail7.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail7.TabIndex = 6
        Me.rbnDetail7.TabStop = True
        Me.rbnDetail7.Text = "絞込条件6"
        Me.rbnDetail7.UseVisualStyleBackColor = True
        '
        'rbnDetail8
        '
        Me.rbnDetail8.AutoSize = True
        Me.rbnDetail8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail8.Location = New System.Drawing.Point(3, 164)
        Me.rbnDetail8.Name = "rbnDetail8"
        Me.rbnDetail8.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail8.TabIndex = 7
        Me.rbnDetail8.TabStop = True
        Me.rbnDetail8.Text = "絞込条件6"
        Me.rbnDetail8.UseVisualStyleBackColor = True
        '
        'rbnDetail9
        '
        Me.rbnDetail9.AutoSize = True
        Me.rbnDetail9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbnDetail9.Location = New System.Drawing.Point(3, 187)
        Me.rbnDetail9.Name = "rbnDetail9"
        Me.rbnDetail9.Size = New System.Drawing.Size(84, 17)
        Me.rbnDetail9.TabIndex = 8
        Me.rbnDetail9.TabStop = True
        Me.rbnDetail9.Text = "絞込条件6"
        Me.rbnDetail9.UseVisualStyleBackColor = True
        '
        'btnSelectCancel
        '
        Me.btnSelectCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectCancel.Location = New System.Drawing.Point(69, 3)
        Me.btnSelectCancel.Name = "btnSelectCancel"
        Me.btnSelectCancel.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectCancel.TabIndex = 1
        Me.btnSelectCancel.Text = "全解除"
        Me.btnSelectCancel.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectAll.TabIndex = 0
        Me.btnSelectAll.Text = "全選択"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(302, 258)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.btnSelectCancel)
        Me.Panel1.Controls.Add(Me.btnSelectAll)
        Me.Panel1.Location = New System.Drawing.Point(256, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(136, 29)
        Me.Panel1.TabIndex = 1
        '
        'spdList
        '
        Me.spdList.AccessibleDescription = "spdCondition, Sheet1, Row 0, Column 0, "
        Me.spdList.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.spdList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.spdList.Location = New System.Drawing.Point(170, 30)
        Me.spdList.Name = "spdList"
        NamedStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = EnhancedColumnHeaderRenderer2
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = EnhancedColumnHeaderRenderer1
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = EnhancedRowHeaderRenderer1
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = EnhancedCornerRenderer1
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle5.BackColor = System.Drawing.SystemColors.Window
        NamedStyle5.CellType = GeneralCellType1
        NamedStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = GeneralCellType1
        Me.spdList.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5})
        Me.spdList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdList_Sheet1})
        Me.spdList.Size = New System.Drawing.Size(222, 222)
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
        SpreadSkin1.ScrollBarRenderer = EnhancedScrollBarRenderer1
        SpreadSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.spdList.Skin = SpreadSkin1
        Me.spdList.TabIndex = 2
        Me.spdList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'spdList_Sheet1
        '
        Me.spdList_Sheet1.Reset()
        Me.spdList_Sheet1.SheetName = "Sheet1"
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数
        Me.spdList_Sheet1.ColumnCount = 3
        '行数
        Me.spdList_Sheet1.RowCount = 10
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "key"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "txt"
        Me.spdList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "defaultval"
        Me.spdList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.MultiSelect
        Me.spdList_Sheet1.RestrictColumns = True
        Me.spdList_Sheet1.RestrictRows = True
        Me.spdList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdList_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.spdList_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.spdList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmVolumeDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(399, 286)
        Me.Controls.Add(Me.spdList)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVolumeDetail"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "絞込詳細"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.spdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbnDetail1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail6 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelectCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents spdList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents rbnDetail7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDetail9 As System.Windows.Forms.RadioButton
End Class
