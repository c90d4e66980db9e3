Imports System.Data
Imports System.Collections.Generic
Imports fenrorex.telmeRa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class uctlEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even when disposing the component container throws.
        Try
            ' The container is released only on an explicit Dispose call; when disposing is False
            ' it is left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' Both grid constructors in InitializeComponent receive this same container, so
                ' disposing it is where components registered with it are released.
                components.Dispose()
            End If
        Finally
            ' Control's own Dispose then releases the child controls: pnlMain with both grids and
            ' both menus, and the two scroll bars.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.vScrollBar = New System.Windows.Forms.VScrollBar()
        Me.hScrollBar = New System.Windows.Forms.HScrollBar()
        Me.UctlEditMenu2 = New fenrorex.minoLio.uctlEditMenu()
        Me.uctlEditMenu = New fenrorex.minoLio.uctlEditMenu()
        Me.dgvEditor2 = New fenrorex.telmeRa.TSDataGrieView(Me.components)
        Me.dgvEditor = New fenrorex.telmeRa.TSDataGrieView(Me.components)
        Me.pnlMain.SuspendLayout()
        CType(Me.dgvEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.UctlEditMenu2)
        Me.pnlMain.Controls.Add(Me.uctlEditMenu)
        Me.pnlMain.Controls.Add(Me.dgvEditor2)
        Me.pnlMain.Controls.Add(Me.dgvEditor)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(744, 600)
        Me.pnlMain.TabIndex = 3
        '
        'vScrollBar
        '
        Me.vScrollBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.vScrollBar.Location = New System.Drawing.Point(727, 0)
        Me.vScrollBar.Name = "vScrollBar"
        Me.vScrollBar.Size = New System.Drawing.Size(17, 600)
        Me.vScrollBar.TabIndex = 4
        '
        'hScrollBar
        '
        Me.hScrollBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.hScrollBar.Location = New System.Drawing.Point(0, 583)
        Me.hScrollBar.Name = "hScrollBar"
        Me.hScrollBar.Size = New System.Drawing.Size(727, 17)
        Me.hScrollBar.TabIndex = 3
        '
        'UctlEditMenu2
        '
        Me.UctlEditMenu2.AutoSize = True
        Me.UctlEditMenu2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UctlEditMenu2.BackColor = System.Drawing.Color.White
        Me.UctlEditMenu2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UctlEditMenu2.Location = New System.Drawing.Point(0, -3)
        Me.UctlEditMenu2.Margin = New System.Windows.Forms.Padding(0)
        Me.UctlEditMenu2.Name = "UctlEditMenu2"
        Me.UctlEditMenu2.SelectedComment = Nothing
        Me.UctlEditMenu2.Size = New System.Drawing.Size(240, 48)
        Me.UctlEditMenu2.TabIndex = 1
        '
        'uctlEditMenu
        '
        Me.uctlEditMenu.AutoSize = True
        Me.uctlEditMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uctlEditMenu.BackColor = System.Drawing.Color.White
        Me.uctlEditMenu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.uctlEditMenu.Location = New System.Drawing.Point(383, 0)
        Me.uctlEditMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.uctlEditMenu.Name = "uctlEditMenu"
        Me.uctlEditMenu.SelectedComment = Nothing
        Me.uctlEditMenu.Size = New System.Drawing.Size(240, 48)
        Me.uctlEditMenu.TabIndex = 1
        '
        'dgvEditor2
        '
        Me.dgvEditor2.AllowDrop = True
        Me.dgvEditor2.AllowUserToAddRows = False
        Me.dgvEditor2.AllowUserToDeleteRows = False
        Me.dgvEditor2.AllowUserToResizeColumns = False
        Me.dgvEditor2.AllowUserToResizeRows = False
        Me.dgvEditor2.BackgroundColor = System.Drawing.Color.Gray
        Me.dgvEditor2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvEditor2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvEditor2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEditor2.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEditor2.DoubleBufferd = True
        Me.dgvEditor2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvEditor2.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.dgvEditor2.Location = New System.Drawing.Point(0, 0)
        Me.dgvEditor2.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvEditor2.MultiSelect = False
        Me.dgvEditor2.Name = "dgvEditor2"
        Me.dgvEditor2.ReadOnly = True
        Me.dgvEditor2.RowTemplate.Height = 21
        Me.dgvEditor2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvEditor2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEditor2.ShowCellToolTips = False
        Me.dgvEditor2.Size = New System.Drawing.Size(383, 600)
        Me.dgvEditor2.TabIndex = 1
        '
        'dgvEditor
        '
        Me.dgvEditor.AllowDrop = True
        Me.dgvEditor.AllowUserToAddRows = False
        Me.dgvEditor.AllowUserToDeleteRows = False
        Me.dgvEditor.AllowUserToResizeColumns = False
        Me.dgvEditor.AllowUserToResizeRows = False
        Me.dgvEditor.BackgroundColor = System.Drawing.Color.Gray
        Me.dgvEditor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvEditor.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvEditor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEditor.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvEditor.DoubleBufferd = True
        Me.dgvEditor.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvEditor.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.dgvEditor.Location = New System.Drawing.Point(383, 0)
        Me.dgvEditor.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvEditor.MultiSelect = False
        Me.dgvEditor.Name = "dgvEditor"
        Me.dgvEditor.ReadOnly = True
        Me.dgvEditor.RowTemplate.Height = 21
        Me.dgvEditor.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvEditor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEditor.ShowCellToolTips = False
        Me.dgvEditor.Size = New System.Drawing.Size(358, 600)
        Me.dgvEditor.TabIndex = 2
        '
        'uctlEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.hScrollBar)
        Me.Controls.Add(Me.vScrollBar)
        Me.Controls.Add(Me.pnlMain)
        Me.DoubleBuffered = True
        Me.Name = "uctlEditor"
        Me.Size = New System.Drawing.Size(744, 600)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.dgvEditor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' The two menus are added to pnlMain before the grids, so they get lower indexes in Controls
    ''' and are drawn in front of the grids they overlap; AutoSize with GrowAndShrink lets the
    ''' designer's 240 x 48 size change to fit the menu's content.
    ''' </summary>
    Friend WithEvents uctlEditMenu As uctlEditMenu
    ''' <summary>
    ''' dgvEditor is the right-hand grid (X 383, width 358) and dgvEditor2 the left one (X 0, width
    ''' 383), so the numbering does not follow screen order; 383 + 358 = 741 of the 744-pixel panel.
    ''' </summary>
    Friend WithEvents dgvEditor As fenrorex.telmeRa.TSDataGrieView
    ''' <summary>
    ''' Both grids have the same settings apart from position, size and tab index: read-only with
    ''' programmatic edit mode, no user adding, deleting or resizing, at most one full row selected,
    ''' drops allowed, and 21-pixel rows that do not wrap.
    ''' </summary>
    Friend WithEvents dgvEditor2 As fenrorex.telmeRa.TSDataGrieView
    ''' <summary>
    ''' UctlEditMenu2 sits over the left grid (X 0) and uctlEditMenu over the right one (X 383).
    ''' </summary>
    Friend WithEvents UctlEditMenu2 As uctlEditMenu
    ''' <summary>
    ''' pnlMain fills the control and holds both grids and both menus; UctlEditMenu2 is placed at Y
    ''' -3, so its top 3 pixels fall outside the panel.
    ''' </summary>
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    ''' <summary>
    ''' Both grids have their own scroll bars turned off, so this bar and hScrollBar are the only
    ''' scroll controls on the editor.
    ''' </summary>
    Friend WithEvents vScrollBar As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' The designer sizes give pnlMain the whole 744 x 600 area, with the 17-pixel bars in front of
    ''' its right and bottom edges; hScrollBar is 727 wide because vScrollBar already takes the
    ''' right strip, and 744 - 17 = 727.
    ''' </summary>
    Friend WithEvents hScrollBar As System.Windows.Forms.HScrollBar

#Region "【クラス変数】"
    '検索条件
    Private _condition As TSConditionData
    Private _TSPageSetting As TSPageSetting
    Private _TSCommonSetting As TSCommonSetting
    'ページ総数
    Private _PageSum As Integer
    'クラス番号
    Private _classNo As Integer
    '各ページ内の表示エリアのサイズ
    Private _pageTextWidth As Integer '幅
    Private _pageTextHeight As Integer '高さ
    'レイアウトに応じてズームする前どうか
    Private _zoomAfter As Boolean

    'ページ終端情報
    Private _EndKbn_1P As Integer
    Private _MinMargin_1P As Boolean
    Private _MinGyokan_1P As Boolean
    Private _MinFontSize_1P As Boolean
    '１ページに収まらない設問を一時的に別の小問として移動した小問の小問No
    '（自クラス以外の編集終了時に設問を全て戻す際に使用）
    Private _nextSmallTarget_1P As String


    '《テスト作問担任向け表示用》
    'ページ画像リスト
    Private _imageList As Hashtable
    '段組みの有無
    Private _dankumi As Boolean
    '空白行の高さ
    Private _blankImage As Bitmap
    '編集メニューの開始X座標
    Private _editMenuDisplay_X As Integer '段組み解除の時の１ページ表示時用
    Private _editMenuDisplay2_X As Integer
    '選択行情報
    Private _selectDaimonNo As String
    Private _selectSyomonNo As String
    Private _selectUniqueNo As String
    Private _moveDataMemo As moveDataMemo
    Private _formatMemo As formatMemo
    'ページを画面表示したか
    Private _画面表示済み As Boolean
    '親フォーム
    Protected _ownerForm As Object                          '縦書きエディタでは frmTestEditorVirtical
    '【排他制限や常に最新の状態になるためDBから直接検索】
    Private _syomon_dt As DataTable
    Private _daimon_dt As DataTable
    Private _longSentenceFillingQuestion_dt As QuestionResult
    Private _longSentenceFillingframes_dt As Frames
    ''' <summary>
    ''' Despite the _dt suffix, these three are not DataTables like _daimon_dt and _syomon_dt: they
    ''' are one QuestionResult, one Frames object and a list of LongSentenceNewLines.
    ''' </summary>
    Private _longSentenceFillingNewLine_dt As List(Of LongSentenceNewLines)

    '１頁に長文穴埋め問題が表示できないとき
    Private _impossibleIn1Page As Boolean
    Private _DisplayVScroll As Integer
    Private _DisplayHScroll As Integer

    'マウス動作モード
    Private _displayMode As Integer
    Private _progress As frmProgressBar

#End Region

    Private _myPatternNo As Integer
    Private _fontSize As Integer
    Private _fontColor As Integer
    ''' <summary>
    ''' _paperGyoukan is the only Double among these base settings, and _paperSize is the only one
    ''' typed as a layout Id; the rest are plain Integers.
    ''' </summary>
    Private _paperGyoukan As Double
    Private _paperMarginTop As Integer
    Private _paperMarginBottom As Integer
    Private _paperMarginLeft As Integer
    Private _paperMarginRight As Integer
    Private _paperSize As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id
    ''' <summary>
    ''' Height and width are plain Integers in the base, _1P and _Zoom sets alike, so these two are
    ''' the only sizes whose type is the same across all three sets.
    ''' </summary>
    Private _paperHeight As Integer
    Private _paperWidth As Integer

#Region "【クラス変数】レイアウトに応じて自動変更された後の状態"
    ''' <summary>
    ''' These hold layout Id types rather than the plain Integer and Double used by the base
    ''' settings above, so the two sets differ in type as well as in value.
    ''' </summary>
    Private _fontSize_1P As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
    Private _paperGyoukan_1P As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id
    Private _paperMarginTop_1P As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginBottom_1P As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginLeft_1P As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginRight_1P As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperSize_1P As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id
    Private _paperHeight_1P As Integer
    Private _paperWidth_1P As Integer
#End Region

    Private _pageSettingCurrentPattern As TSPageSetting_CurrentPattern

#Region "【クラス変数】拡大表示した時のページレイアウト用"
    ''' <summary>
    ''' Kept apart from the _1P set so the zoomed layout and the one-page layout can each be held
    ''' without overwriting the other.
    ''' </summary>
    Private _fontSize_Zoom As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
    Private _paperGyoukan_Zoom As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id
    Private _paperMarginTop_Zoom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginBottom_Zoom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginLeft_Zoom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginRight_Zoom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperSize_Zoom As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id
    Private _paperHeight_Zoom As Integer
    Private _paperWidth_Zoom As Integer
#End Region

    Private _displayBookName As Boolean
    Private _dispClassName As Boolean
    Private _className As String

    '解答表示するか
    Private _displayAnswer As Boolean
    '解答か問題か
    Private _problemAnswer As Integer
    '解答の文字色
    Private _answerColor As Color


    '持ちまわりする行のインデックス
    '行の持ちまわりでドロップしても良いか
    Private _dropDestinationIsValid As Boolean
    'ドロップする先の行インデックス
    Private _dropDestinationRowIndex As Integer
    ''' <summary>
    ''' This flag is read together with _dropDestinationRowIndex and _dropDestinationIsValid; the
    ''' three fields hold a single pending drop target at a time.
    ''' </summary>
    Private _dropDestinationIsNextRow As Boolean

#Region "【定数】"
    Private Const cst_NewPageLine As Integer = 20
#End Region
    'モード
    Private Const cst_DisplayMode_NewOpen As Integer = 0
    ''' <summary>
    ''' Values for _displayMode; each mode needs its own number because the field holds only one
    ''' Integer at a time.
    ''' </summary>
    Private Const cst_DisplayMode_Setting As Integer = 1
    Private Const cst_DisplayMode_Edit As Integer = 2
    Private Const cst_DisplayMode_Move As Integer = 3

    Private Const cst_DisplayMode_In1P As Integer = 4 '１頁表示用
    Private Const cst_DisplayMode_Zoom As Integer = 5 '拡大表示用


End Class
