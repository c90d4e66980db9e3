Imports System.Data
Imports System.Collections.Generic
Imports fenrorex.telmeRa
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports fenrorex.telmeRa.TSConstants
Imports fenrorex.minoLio.TSUtil
Imports fenrorex.minoLio.TSMiniTestDataControler
Imports fenrorex.minoLio.TSWordDataControler
Imports fenrorex.minoLio.TSExcelDataControler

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
                components.Dispose()
            End If
        Finally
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
    Friend WithEvents uctlEditMenu As uctlEditMenu
    ''' <summary>
    ''' dgvEditor is the right-hand grid (X 383, width 358) and dgvEditor2 the left one (X 0, width
    ''' 383), so the numbering does not follow screen order; 383 + 358 = 741 of the 744-pixel panel.
    ''' </summary>
    Friend WithEvents dgvEditor As fenrorex.telmeRa.TSDataGrieView
    Friend WithEvents dgvEditor2 As fenrorex.telmeRa.TSDataGrieView
    ''' <summary>
    ''' UctlEditMenu2 sits over the left grid (X 0) and uctlEditMenu over the right one (X 383).
    ''' </summary>
    Friend WithEvents UctlEditMenu2 As uctlEditMenu
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    ''' <summary>
    ''' Both grids have their own scroll bars turned off, so this bar and hScrollBar are the only
    ''' scroll controls on the editor.
    ''' </summary>
    Friend WithEvents vScrollBar As System.Windows.Forms.VScrollBar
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
    Private _paperGyoukan As Double
    Private _paperMarginTop As Integer
    Private _paperMarginBottom As Integer
    Private _paperMarginLeft As Integer
    Private _paperMarginRight As Integer
    Private _paperSize As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id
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



    Private _ownBeginGrabRowIndex As Integer = -1   '// 新規自クラス内での移動だった場合の移動元行のインデックス   // 2014.07.30

    Private _rate As Single = 1                     '// 2012.09.01

    ''' <summary>
    ''' SortDataTable later renumbers these tables and replaces Syomon_dt with a sorted copy.
    ''' </summary>
    Public Sub New(ByVal pDaimon_dt As DataTable, ByVal pSyomon_dt As DataTable, ByVal classNo As Integer, ByVal className As String)
        InitializeComponent()
        InitForm(classNo)
        Daimon_dt = pDaimon_dt
        Syomon_dt = pSyomon_dt
        _classNo = classNo
        _impossibleIn1Page = False
        _className = className
    End Sub

    ''' <summary>
    ''' With this constructor, Daimon_dt and Syomon_dt stay Nothing.
    ''' </summary>
    Public Sub New(ByVal pLongSentenceFillingQuestion As QuestionResult, ByVal pLongSentenceFillingFrames As Frames, ByVal pLongSentenceFillingNewLine As List(Of LongSentenceNewLines), ByVal classNo As Integer, ByVal className As String)
        InitializeComponent()
        InitForm(classNo)
        LongSentenceFillingQuestion_dt = pLongSentenceFillingQuestion
        LongSentenceFillingFrames_dt = pLongSentenceFillingFrames
        LongSentenceFillingNewLine_dt = pLongSentenceFillingNewLine
        _classNo = classNo
        _impossibleIn1Page = False
        _className = className
    End Sub

#Region "プロパティ"

    '// 用紙設定（印刷中のパターン）
    Public ReadOnly Property CurrentPatternPageSetting() As TSPageSetting_CurrentPattern
        Get
            Return _pageSettingCurrentPattern
        End Get
    End Property

    Public Property OwnerForm() As frmTestEditor
        Get
            Return _ownerForm
        End Get
        Set(ByVal value As frmTestEditor)
            _ownerForm = value
        End Set
    End Property
    '// 小問情報
    Public Property Syomon_dt() As System.Data.DataTable
        Get
            Return _syomon_dt
        End Get
        Set(ByVal value As System.Data.DataTable)
            _syomon_dt = value
        End Set
    End Property
    '// 大問情報
    Public Property Daimon_dt() As System.Data.DataTable
        Get
            Return _daimon_dt
        End Get
        Set(ByVal value As System.Data.DataTable)
            _daimon_dt = value
        End Set
    End Property
    '// 長文穴埋め問題文 // 2013-04-26
    Public Property LongSentenceFillingQuestion_dt() As QuestionResult
        Get
            Return _longSentenceFillingQuestion_dt
        End Get
        Set(ByVal value As QuestionResult)
            _longSentenceFillingQuestion_dt = value
        End Set
    End Property
    '// 長文穴埋めフレームリスト
    Public Property LongSentenceFillingFrames_dt() As Frames
        Get
            Return _longSentenceFillingframes_dt
        End Get
        Set(ByVal value As Frames)
            _longSentenceFillingframes_dt = value
        End Set
    End Property
    '// 長文穴埋め改行リスト // 2013-05-16
    Public Property LongSentenceFillingNewLine_dt() As List(Of LongSentenceNewLines)
        Get
            Return _longSentenceFillingNewLine_dt
        End Get
        Set(ByVal value As List(Of LongSentenceNewLines))
            _longSentenceFillingNewLine_dt = value
        End Set
    End Property
    '// クラス名
    Public Property ClassName As String
        Get
            Return _className
        End Get
        Set(ByVal value As String)
            _className = value
        End Set
    End Property
    '// 1Pに収めようとして収まらなかった場合にTrue
    Public Property ImpossibleIn1Page() As Boolean
        Get
            Return _impossibleIn1Page
        End Get
        Set(ByVal value As Boolean)
            _impossibleIn1Page = value
        End Set
    End Property
    '// 現在のエディタのVスクロールバーのY座標
    Public Property DisplayVScroll() As Integer
        Get
            Return _DisplayVScroll
        End Get
        Set(ByVal value As Integer)
            _DisplayVScroll = value
        End Set
    End Property
    '// 現在のエディタのHスクロールバーのX座標
    Public Property DisplayHScroll() As Integer
        Get
            Return _DisplayHScroll
        End Get
        Set(ByVal value As Integer)
            _DisplayHScroll = value
        End Set
    End Property
    '// レイアウトの色
    Public Shared ReadOnly Property ColorSelectHeader() As System.Drawing.Color
        Get
            Return Color.FromArgb(255, 255, 153)

        End Get
    End Property
    '// レイアウトの色
    Public Shared ReadOnly Property ColorSelectDaimon() As System.Drawing.Color
        Get
            Return Color.FromArgb(180, 235, 250)

        End Get
    End Property
    '// レイアウトの色
    Public Shared ReadOnly Property ColorSelectSyomon() As System.Drawing.Color
        Get
            Return Color.FromArgb(237, 197, 143)

        End Get
    End Property
    '// レイアウトの色
    Public Shared ReadOnly Property ColorNewPage() As System.Drawing.Color
        Get
            Return Color.Gray

        End Get
    End Property
    '// レイアウトの色
    Public Shared ReadOnly Property ColorNormal() As System.Drawing.Color
        Get
            Return Color.White

        End Get
    End Property

    Public Shared ReadOnly Property ColorPenetrate() As System.Drawing.Color
        Get
            Return Color.FromArgb(250, 0, 0)
        End Get
    End Property

    '// 再整形時の拡大率を取得する
    Public ReadOnly Property ZoomRatio As Single
        Get
            Return _rate
        End Get
    End Property

    Public Property DisplayMode As Integer
        Get
            Return _displayMode
        End Get
        Set(ByVal value As Integer)
            _displayMode = value
        End Set
    End Property
    Public WriteOnly Property MyPatternNo As Integer
        Set(ByVal value As Integer)
            _myPatternNo = value
        End Set
    End Property

    Public ReadOnly Property SelectUniqueNo() As String
        Get
            Return _selectUniqueNo
        End Get
    End Property


#End Region


    Private Sub uctlTestEditor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' OwnerForm must be assigned before the control loads, because both menus read their
        ' output data and selected pattern from it here.
        UctlEditMenu2.OutputMondaiData = _ownerForm.OutputMondaiData
        UctlEditMenu2.CurrentPattern = _ownerForm.SelectedPattern
        uctlEditMenu.OutputMondaiData = _ownerForm.OutputMondaiData
        uctlEditMenu.CurrentPattern = _ownerForm.SelectedPattern

    End Sub
    Private Sub uctlEditor_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub

    Private Sub uctlEditor_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll
        Me.SuspendLayoutAll()                                                                                ' 2014.07.05

        _DisplayHScroll = Me.AutoScrollPosition.X
        ' AutoScrollPosition reads back as negative offsets, so these fields hold zero or negative
        ' values. They must be negated before being assigned back to AutoScrollPosition.
        _DisplayVScroll = Me.AutoScrollPosition.Y
        Me.ResumeLayoutAll()                                                                                 ' 2014.07.05
    End Sub

    Private Sub InitForm(ByVal classNo As Integer)
        Me.uctlEditMenu.Visible = False
        Me.uctlEditMenu.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        Me.UctlEditMenu2.Visible = False
        Me.UctlEditMenu2.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles)
        _imageList = New Hashtable

        _moveDataMemo = New moveDataMemo

        _formatMemo = New formatMemo

        ' Shrinking starts with the margins, and In1Page then rotates through line spacing and
        ' font.
        _nextSmallTarget_1P = "margin" '// とりあえず余白縮小からやる
        _MinMargin_1P = False
        _MinGyokan_1P = False
        _MinFontSize_1P = False

        _EndKbn_1P = 0

        _rate = 1.0F
        _zoomAfter = False
        _condition = TSConditionData.GetInstance                                                              '// テスト条件設定取得

        '// 2014.07.05
        DGVPropertySetting(dgvEditor)
        DGVPropertySetting(dgvEditor2)
    End Sub

    ''' <summary>
    ''' データグリッドビューの初期設定値を設定する
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <remarks></remarks>
    Private Sub DGVPropertySetting(ByVal dgv As DataGridView)
        '// 2014.07.05
        With dgv
            .Location = New Point(0, 0)
            .ColumnHeadersVisible = False                       '// 列ヘッダーを表示しない
            .RowHeadersVisible = False                          '// 行ヘッダーを表示しない
            .AllowUserToResizeColumns = False                   '// 列の大きさを変えられない
            .AllowUserToResizeRows = False                      '// 行の大きさを変えられない
            .RowHeadersWidthSizeMode = Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' Lets rows be set far below the default row height.
            .RowTemplate.MinimumHeight = 2                      '//行の高さが小さくなるように制限
            .AllowDrop = True                                   '// Dropイベント発生を可能にする
            ' The grids show no scroll bars; the scroll position is tracked on the control itself
            ' in uctlEditor_Scroll.
            .ScrollBars = ScrollBars.None
            .GridColor = Color.Red
            .ReadOnly = True
            ' The transparent back color and black fore color keep selected cells looking like
            ' unselected ones.
            .DefaultCellStyle.SelectionBackColor = Color.Transparent
            .ForeColor = Color.Black            ' 2014.08.22 追加
            .DefaultCellStyle.SelectionForeColor = Color.Black
            .DefaultCellStyle.ForeColor = Color.Black
            ' Only the columns added by CreateColumn appear.
            .AutoGenerateColumns = False
        End With
    End Sub

    ''' <summary>
    ''' 整形スタイル項目
    ''' </summary>
    ''' <param name="font">フォントサイズ</param>
    ''' <param name="margin_Top">余白上</param>
    ''' <param name="margin_Bottom">余白下</param>
    ''' <param name="margin_Left">余白左</param>
    ''' <param name="margin_Right">余白右</param>
    ''' <param name="gyokan">行間</param>
    ''' <param name="size">サイズ</param>
    ''' <remarks></remarks>
    Private Sub PageSetting(ByVal In1PageFlg As Boolean, _
                            ByVal font As TSConstants.Layout.FontSize.Id, _
                            ByVal margin_Top As TSConstants.Layout.MarginSize.Id, _
                            ByVal margin_Bottom As TSConstants.Layout.MarginSize.Id, _
                            ByVal margin_Left As TSConstants.Layout.MarginSize.Id, _
                            ByVal margin_Right As TSConstants.Layout.MarginSize.Id, _
                            ByVal gyokan As TSConstants.Layout.LineSpace.Id, _
                            ByVal size As TSConstants.Layout.PaperSize.Id)
        _fontSize = TSCommon.GetFontSize(font)
        _paperMarginTop = TSCommon.GetMarginPixcel(margin_Top)
        _paperMarginBottom = TSCommon.GetMarginPixcel(margin_Bottom)
        _paperMarginLeft = TSCommon.GetMarginPixcel(margin_Left)
        _paperMarginRight = TSCommon.GetMarginPixcel(margin_Right)
        _paperGyoukan = TSCommon.GetLineSpacePixcel(gyokan)
        _paperSize = size
        _paperHeight = TSCommon.GetPageHeightPixcel(size, False)
        _paperWidth = TSCommon.GetPageWidthPixcel(size, False)

        ' The Ids are kept in the _1P fields so that In1Page can step them down from the current
        ' setting.
        _fontSize_1P = font
        _paperMarginTop_1P = margin_Top
        _paperMarginBottom_1P = margin_Bottom
        _paperMarginLeft_1P = margin_Left
        _paperMarginRight_1P = margin_Right
        _paperGyoukan_1P = gyokan
        _paperSize_1P = size
        _paperHeight_1P = _paperHeight
        _paperWidth_1P = _paperWidth

        _dankumi = False
        ' Only T然社A3 uses the 単組 layout, where each half of the sheet has its own left and right
        ' margins.
        If _paperSize = TSConstants.Layout.PaperSize.Id.T然社A3 Then
            _dankumi = True
        End If

        '// そのページのテキスト部分の高さと幅を求める（縦向き）
        _pageTextHeight = _paperHeight - (_paperMarginTop + _paperMarginBottom)
        If _dankumi Then
            ' Half the sheet width minus both side margins, e.g. 2000 / 2 - (100 + 100) = 800. The
            ' division is floating point, and the result is rounded when stored.
            _pageTextWidth = _paperWidth / 2 - (_paperMarginLeft + _paperMarginRight)
        Else
            _pageTextWidth = _paperWidth - (_paperMarginLeft + _paperMarginRight)
        End If

        '// フォーマットメモにデータを格納
        _formatMemo.SetFormatMemo(TSCommon.GetFontSize(font), _
                                  TSCommon.GetMarginPixcel(margin_Top), _
                                  TSCommon.GetMarginPixcel(margin_Bottom), _
                                  TSCommon.GetMarginPixcel(margin_Left), _
                                  TSCommon.GetMarginPixcel(margin_Right), _
                                  TSCommon.GetLineSpacePixcel(gyokan), _
                                  size, _
                                  TSCommon.GetPageHeightPixcel(size, False), _
                                  TSCommon.GetPageWidthPixcel(size, False))

    End Sub

    ''' <summary>
    ''' 「再整形を行う」処理共通設定
    ''' </summary>
    ''' <remarks>フラグ設定等を行う</remarks>
    Private Sub CommonSetting()
        Dim common As TSCommonSetting = TSCommonSetting.GetInstance
        With common
            _displayBookName = ._xmlReadData.obj_DisplayBook        '// 2014.07.02 廃（残骸）
            _dispClassName = ._obj_DisplayName                      '// クラス名を表示するか
            _displayAnswer = ._obj_DisplayAnswer                    '// 解答を表示するか
            _problemAnswer = ._obj_ProblemAnswer                    '// 枝版をつけるか
            _answerColor = IIf(._obj_AnswerColor = TSConstants.AnswerColor.赤, Color.Red, Color.Black) '// 解答の色
        End With

    End Sub

    ''' <summary>
    ''' 問題毎の全てのテストページ書式をドキュメックテーブルに格納する
    ''' </summary>
    ''' <param name="dataType">データ種類</param>
    ''' <remarks>
    ''' ドキュメックの印字位置もこのメソッド内で取得済み
    ''' </remarks>
    Private Function StyleSetting(ByVal dataType As DataTypeList) As cellStyle
        ' style is used without New, so cellStyle is a value type. Each call returns its own copy
        ' with a new Font sized from the current _formatMemo.
        Dim style As cellStyle

        ' Range, Name, SyomonAnswer, AnswerSyomonProbAns and Header are right-aligned (Far). All
        ' other types are left-aligned.
        Select Case dataType
            Case DataTypeList.SyomonSpace, DataTypeList.AnswerSyomonSpace, DataTypeList.Space
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Near
            Case DataTypeList.BookName, DataTypeList.AnswerBookName  '// 2014.04.01 AnswerBookName 追加
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Near
            Case DataTypeList.Range
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Far
            Case DataTypeList.Name, DataTypeList.AnswerName '// 2014.04.01 AnswerName 追加
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Far
            Case DataTypeList.DaimonNo, DataTypeList.AnswerDaimon
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Near
            Case DataTypeList.SyomonNo, DataTypeList.AnswerSyomon, DataTypeList.AnswerSyomonAnsOnly
                style.font = New Font("ＭＳ Ｐ明朝", _formatMemo.font)
                style.alignment = StringAlignment.Near
            Case DataTypeList.SyomonAnswer, DataTypeList.AnswerSyomonProbAns
                style.font = New Font("ＭＳ Ｐ明朝", _formatMemo.font)
                style.alignment = StringAlignment.Far
            Case DataTypeList.Header
                style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
                style.alignment = StringAlignment.Far
            Case Else
                style.font = New Font("ＭＳ Ｐ明朝", _formatMemo.font)
                style.alignment = StringAlignment.Near
        End Select

        Return style
    End Function

    ''' <summary>
    ''' テストプレビューを表示する
    ''' </summary>
    ''' <param name="dispMode"></param>
    ''' <param name="pSelectUniqueNo"></param>
    ''' <remarks></remarks>
    Public Sub DisplayPreview(ByVal dispMode As Integer, Optional ByVal pSelectUniqueNo As Integer = -100)
        _progress = New frmProgressBar : _progress.Show() : _progress.Message = "テストを表示中．．．"
        _displayMode = dispMode
        Dim style As cellStyle
        Try
            SuspendLayoutAll()
            If TSCommon.purposeType = TSConstants.TestType.Id.長文穴埋め Or TSCommon.purposeType = TSConstants.TestType.Id.発問 Then
                ' In1Page rebuilds only through TestMondaiCreate and TestAnswerCreate, so clearing
                ' this condition keeps the 長文穴埋め and 発問 types out of the fit-one-page path. The
                ' change stays in _condition after this call.
                _condition.テストを１ページに収める = False
            End If
            If dispMode = 0 OrElse dispMode = 1 OrElse (dispMode = 2 AndAlso _condition.テストを１ページに収める = False) OrElse (dispMode = 3 AndAlso _condition.テストを１ページに収める = False) Then '_condition.テストを１ページに収めるがFalseの場合or 0or1
                '// ユーザー設定PageSettingをセットする
                Dim common As TSPageSetting = TSPageSetting.GetInstance
                PageSetting(False, common._obj_Font, common._obj_UnfilledSp_Top, common._obj_UnfilledSp_bottom, common._obj_UnfilledSp_Left, common._obj_UnfilledSp_Right, common._obj_LineSp, common._obj_PageSize)

            ElseIf (dispMode = 2 AndAlso _condition.テストを１ページに収める = True) OrElse (dispMode = 3 AndAlso _condition.テストを１ページに収める = True) Then 'condition.テストを１ページに収めるがTrueの場合
                '// 1Pに収める場合の最低ページ設定をセットする
                PageSetting(True, _fontSize_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperGyoukan_1P, _paperSize_1P)

                _imageList.Clear()
            End If

            ' Modes 2 and 3 skip CommonSetting, so they reuse the answer and class name flags read
            ' by the last mode 0 or 1 call.
            If dispMode = 0 OrElse dispMode = 1 Then '// 0通常1再整形
                CommonSetting()                                                           '// 再整形を行うための共通設定
            End If

            InitDataGridView(dgvEditor)                                               '// エディタの初期値設定
            InitDataGridView(dgvEditor2)

            CreateColumn(dgvEditor)                                                   '// エディタ列生成
            CreateColumn(dgvEditor2)

            '// 大問・小問の順番に並べ、小問・大問の振り直しを行う
            If TSCommon.purposeType <> TSConstants.TestType.Id.長文穴埋め And TSCommon.purposeType <> TSConstants.TestType.Id.発問 Then
                ' The long sentence constructor leaves Daimon_dt and Syomon_dt unset, so
                ' SortDataTable must not run for those types.
                SortDataTable()
            End If

            style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
            '// テキストフォントの行間調整済み空行画像を生成する
            Dim imageData As New TSCreateImage(style.font, _formatMemo.paperGyoukan, _formatMemo.pageTextWidth, TextDirection)
            _blankImage = imageData.GetImage("", StringAlignment.Near, style.font, Color.Black)      ' 2014.08.21 Color.Magenta->Color.Black
            ' An odd image height is padded by one pixel row. The new Bitmap is a fresh blank
            ' image of the larger size; nothing from the rendered image is copied into it.
            If (_blankImage.Height Mod 2) <> 0 Then
                _blankImage = New System.Drawing.Bitmap(_blankImage.Width, _blankImage.Height + 1)
            End If

            Dim curRowIdx = 0
            If TSCommon.purposeType = TSConstants.TestType.Id.長文穴埋め OrElse TSCommon.purposeType = TSConstants.TestType.Id.発問 Then
                If (_displayAnswer = False) Then
                    '// 長文穴埋め問題の場合
                    curRowIdx = LongSentenceFillingQuestionCreate(curRowIdx, style, imageData)
                Else
                    '// 解答も表示する場合
                    curRowIdx = LongSentenceFillingQuestionCreate(curRowIdx, style, imageData)
                    curRowIdx = LongSentenceFillingAnswerCreate(curRowIdx, style, imageData)
                End If
            Else
                If (_displayAnswer = False) Then
                    '// 問題だけを出力
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                Else
                    '// 解答も表示する場合
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                    curRowIdx = TestAnswerCreate(curRowIdx, style, imageData)
                End If
            End If
            dgvEditor.AllowUserToAddRows = False            '// ユーザーが行を追加できないようにする
            dgvEditor2.AllowUserToAddRows = False            '// ユーザーが行を追加できないようにする

            Dim In1PageCnt As Integer = 0                   '// 1Pに収めたい総ページ数

            '// テストを1Pに収める
            _PageSum = 0
            ' In1PageCnt starts at 0 and is the count that the fit check below compares with
            ' limitPage.
            _PageSum = NewPage(In1PageCnt)

            ' The fit loop runs while the page count is at least limitPage. The target is
            ' therefore at most one page, or at most two with the half-width 単組 layout of T然社A3.
            Dim limitPage As Integer = IIf(_dankumi, 3, 2)

            ' Mode 3 never shrinks here. It keeps the settings that an earlier run left in the _1P
            ' fields.
            If _condition.テストを１ページに収める AndAlso In1PageCnt >= limitPage AndAlso dispMode <> 3 Then
                In1Page(In1PageCnt, limitPage)
            End If
            If TSCommon.purposeType <> TSConstants.TestType.Id.長文穴埋め Then                                         '// 長文穴埋め問題は英単語問題の様に定型のリプレイスメントを含む解答欄は含んでいないため // 2013-07-04
                If TSCommon.purposeType <> TSConstants.TestType.Id.発問 Then
                    SetDuplicateMark()
                End If
            End If
            EditorSize()                                                                        '// エディタのサイズ設定

            If _zoomAfter = True Then                                                           '// 再整形や1Pに収めた後の表示倍率を変更
                ' _rate is a fraction while Zoom takes a percentage, e.g. 0.8 becomes 80.
                Zoom(_rate * 100, False)
            End If

            ' The Integer argument is stored as text, so the default -100 is stored as "-100".
            _selectUniqueNo = pSelectUniqueNo

            _pageSettingCurrentPattern = New TSPageSetting_CurrentPattern
            _pageSettingCurrentPattern.SetProperty(_fontSize_1P, _paperGyoukan_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperSize)

            If _moveDataMemo.toDGV Is Nothing Then
                ChangeColorSelectRow(dgvEditor)
            Else
                ChangeColorSelectRow(_moveDataMemo.toDGV)
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' Runs even when building the preview throws, so layout is always resumed and the
            ' progress form always disposed.
            ResumeLayoutAll()
            _progress.Dispose()
        End Try
    End Sub

    Public Function GetUniqueNoList() As System.Collections.Generic.List(Of String)
        Dim uniqueNoList As New System.Collections.Generic.List(Of String)
        Dim value As String = String.Empty
        ' Reads column index 6 of every row. Only positive numeric values are kept, each once, in
        ' the order they first appear. Cells without a positive numeric value are skipped.
        For ix As Integer = 0 To dgvEditor.Rows.Count - 1
            value = dgvEditor.Rows(ix).Cells(6).Value
            If IsNumeric(value) AndAlso Integer.Parse(value) > 0 Then
                If Not uniqueNoList.Contains(value) Then
                    uniqueNoList.Add(value)
                End If
            End If
        Next
        Return uniqueNoList
    End Function

    ''' <summary>
    ''' テストを1ページに収める
    ''' </summary>
    ''' <param name="In1PageCnt">現在の総ページ数</param>
    ''' <param name="limitPage">収めたいページ数の上限</param>
    ''' <remarks>余白→行間→フォントの順に縮小していく</remarks>
    Private Sub In1Page(ByVal In1PageCnt As Integer, ByVal limitPage As Integer)
        Dim style As cellStyle
        Dim endFlg As Boolean
        Dim pageCnt As Integer = 0
        endFlg = False
        While In1PageCnt >= limitPage AndAlso Not endFlg
            ' The outer loop stops only when all three targets are flagged as minimal.
            ' ImpossibleIn1Page then stays True until it is set back through the property or a new
            ' instance is made.
            If _MinMargin_1P AndAlso _MinGyokan_1P AndAlso _MinFontSize_1P Then
                '// これ以上縮小できない
                Console.WriteLine("1Pに収めきれない")
                ImpossibleIn1Page = True
                endFlg = True
            Else
                Dim endKbn As Integer = _EndKbn_1P
                ' Each pass of this inner loop works on one target and then moves on in the fixed
                ' order margin, gyokan, font. The loop ends only when a branch increments
                ' _EndKbn_1P. A target found already at its minimum sets its Min flag without
                ' incrementing, so the same round moves on to the next target. A target whose Min
                ' flag is already set increments with no change. This guarantees the loop stops,
                ' but it means a round can rebuild the pages with the same settings.
                While _EndKbn_1P = endKbn
                    Dim changeCnt As Integer
                    Select Case _nextSmallTarget_1P
                        Case "margin"
                            '// 余白を縮小する
                            If Not _MinMargin_1P Then
                                ' changeCnt starts at one per side and loses one for each side
                                ' already at 最小. When it reaches 0, no side changed, so the margin
                                ' is flagged as minimal instead of counting as a step. Example: if
                                ' top and left are already 最小, 4 - 2 = 2, the other two sides are
                                ' set, and the step counts.
                                changeCnt = 4
                                If _paperMarginTop_1P <> TSConstants.Layout.MarginSize.Id.最小 Then
                                    _paperMarginTop_1P = TSConstants.Layout.MarginSize.Id.最小
                                Else
                                    changeCnt = changeCnt - 1
                                End If
                                If _paperMarginBottom_1P <> TSConstants.Layout.MarginSize.Id.最小 Then
                                    _paperMarginBottom_1P = TSConstants.Layout.MarginSize.Id.最小
                                Else
                                    changeCnt = changeCnt - 1
                                End If
                                If _paperMarginLeft_1P <> TSConstants.Layout.MarginSize.Id.最小 Then
                                    _paperMarginLeft_1P = TSConstants.Layout.MarginSize.Id.最小
                                Else
                                    changeCnt = changeCnt - 1
                                End If
                                If _paperMarginRight_1P <> TSConstants.Layout.MarginSize.Id.最小 Then
                                    _paperMarginRight_1P = TSConstants.Layout.MarginSize.Id.最小
                                Else
                                    changeCnt = changeCnt - 1
                                End If
                                If changeCnt = 0 Then
                                    _MinMargin_1P = True
                                Else
                                    _EndKbn_1P = _EndKbn_1P + 1
                                End If
                            Else
                                _EndKbn_1P = _EndKbn_1P + 1
                            End If
                            _nextSmallTarget_1P = "gyokan"
                        Case "gyokan"
                            '// 行間を縮小する
                            If Not _MinGyokan_1P Then
                                If _paperGyoukan_1P <> TSConstants.Layout.LineSpace.Id.最小 Then
                                    _paperGyoukan_1P = TSConstants.Layout.LineSpace.Id.最小
                                    _EndKbn_1P = _EndKbn_1P + 1
                                Else
                                    _MinGyokan_1P = True
                                End If
                            Else
                                _EndKbn_1P = _EndKbn_1P + 1
                            End If
                            _nextSmallTarget_1P = "font"
                        Case "font"
                            '// フォントサイズを1段階小さくする
                            If Not _MinFontSize_1P Then
                                If _fontSize_1P <> TSConstants.Layout.FontSize.Id.最小 Then
                                    ' Moves the font Id down one value per round. A round that
                                    ' finds it equal to 最小 flags the font instead of counting as a
                                    ' step.
                                    _fontSize_1P = _fontSize_1P - 1
                                    _EndKbn_1P = _EndKbn_1P + 1
                                Else
                                    _MinFontSize_1P = True
                                End If
                            Else
                                _EndKbn_1P = _EndKbn_1P + 1
                            End If
                            _nextSmallTarget_1P = "margin"
                    End Select
                End While

                ' PageSetting writes these Ids back into the _1P fields and recomputes the pixel
                ' sizes and the text area, so the rebuild below uses the shrunk values.
                PageSetting(True, _fontSize_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperGyoukan_1P, _paperSize_1P)
                _imageList.Clear()

                InitDataGridView(dgvEditor)
                InitDataGridView(dgvEditor2)

                CreateColumn(dgvEditor)
                CreateColumn(dgvEditor2)

                ' _fontSize, _paperGyoukan and _pageTextWidth were just set by the PageSetting
                ' call above.
                style.font = New Font("ＭＳ ゴシック", _fontSize)
                Dim imageData As New TSCreateImage(style.font, _paperGyoukan, _pageTextWidth, TextDirection)
                _blankImage = imageData.GetImage("", StringAlignment.Near, style.font, Color.Black)

                Dim curRowIdx As Integer = 0
                If (_displayAnswer = False) Then
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                Else
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                    curRowIdx = TestAnswerCreate(curRowIdx, style, imageData)
                End If
                dgvEditor.AllowUserToAddRows = False
                dgvEditor2.AllowUserToAddRows = False

                ' The count is reset before NewPage recounts the rebuilt grids, so the loop
                ' condition sees only the pages from this rebuild.
                In1PageCnt = 0
                pageCnt = NewPage(In1PageCnt)
                Console.WriteLine(pageCnt)
                _PageSum = pageCnt
            End If
        End While
        ' Only _EndKbn_1P is reset. The _1P settings, the Min flags and _nextSmallTarget_1P are
        ' kept, and the flags and target are reset only in InitForm, so a later call continues
        ' from the state this one left.
        _EndKbn_1P = 0
    End Sub

    ''' <summary>
    ''' 大問・小問の順番に並べ、小問・大問の番号を振り直す
    ''' </summary>
    ''' <remarks>小問が無い大問は削除フラグを立てる</remarks>
    Private Sub SortDataTable()
        Dim syomonCnt As Integer
        Dim unusedCnt As Integer
        Dim dv As DataView = Syomon_dt.DefaultView
        ' ToTable returns a new table, so Syomon_dt is replaced here. Callers still holding the
        ' old table see neither the new order nor the renumbering below.
        dv.Sort = "大問番号,小問番号,小問枝番 asc"
        Syomon_dt = dv.ToTable()
        Dim daimonNo As Integer = 1
        Dim unusedNo As Integer
        Dim syomonNo As Integer = 1
        unusedNo = 0
        syomonCnt = 0
        unusedCnt = 0

        For Each daimonRow As DataRow In Daimon_dt.Rows
            For Each syomonRow As DataRow In Syomon_dt.Rows
                If daimonRow("大問番号") = syomonRow("大問番号") Then
                    ' Within one 大問, every 小問 with a nonzero number is renumbered 1, 2, 3 in
                    ' sorted order and its 枝番 is cleared. Rows numbered 0 keep 0 but still count
                    ' toward the 大問. Example: 小問 2, 4 and 4-1 become 1, 2 and 3, each with 枝番 0.
                    If syomonRow("小問番号") <> 0 Then
                        syomonRow("小問番号") = syomonNo
                        syomonRow("小問枝番") = 0
                        syomonNo += 1
                    End If
                    syomonCnt += 1
                End If
            Next
            ' A 大問 counts as empty only when no 小問 row carries its number at all, including rows
            ' numbered 0.
            If syomonCnt <= 0 Then
                '// 小問が無い大問
                daimonRow("大問削除フラグ") = True
            Else
                ' 大問 numbers are assigned consecutively in Daimon_dt row order, skipping empty 大問.
                ' The matching 小問 rows are moved first, while daimonRow still holds the old number
                ' that identifies them.
                For Each row As DataRow In Syomon_dt.Rows
                    If daimonRow("大問番号") = row("大問番号") Then
                        row("大問番号") = daimonNo
                    End If
                Next
                daimonRow("大問番号") = daimonNo
                daimonRow("大問削除フラグ") = False
                daimonNo += 1
            End If
            ' Reset for each 大問, so 小問 numbering restarts at 1 in each one.
            syomonNo = 1
            syomonCnt = 0
        Next

        ' Exit For stops after the first flagged row, so only that row is deleted here. Any other
        ' flagged rows keep 大問削除フラグ True.
        For ix As Integer = 0 To Daimon_dt.Rows.Count - 1
            If Daimon_dt.Rows(ix)("大問削除フラグ") Then
                Daimon_dt.Rows(ix).Delete()
                Exit For
            End If
        Next
    End Sub


#Region "メンバー"
#End Region

#Region "問題部生成処理"

    ''' <summary>
    ''' 問題部を生成する
    ''' </summary>
    ''' <param name="crrIdx"></param>
    ''' <param name="cellStyle"></param>
    ''' <param name="imageCreater"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TestMondaiCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        '編集用データテーブルの生成
        Dim MondaiBun As New DataTable
        MondaiBun = CreateDisplayDataTable()

        Dim blnkImg As Bitmap = My.Resources.mark_edit
        Dim blnkImgAnsBkg As Bitmap = My.Resources.mark_same
        Dim blnkImgAnsOpn As Bitmap = My.Resources.mark_other

        '表示用データグリッドにデータを追加していく
        _progress.ProgressValue = 0
        For i As Integer = 0 To MondaiBun.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(MondaiBun.Rows(i)(0)))
            Dim inputS As String = NullToString(MondaiBun.Rows(i)(3))
            Dim drawColor As Color = Color.Black
            Dim img As Image
            ' The row's key in column 18 alone decides reuse. Hashtable returns Nothing for a
            ' missing key and Add throws on a duplicate key, so this check must come before every
            ' Add.
            If _imageList(MondaiBun.Rows(i)(18)) Is Nothing Then
                img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                _imageList.Add(MondaiBun.Rows(i)(18), img)
            Else
                img = _imageList(MondaiBun.Rows(i)(18))
            End If
            AddDgvRow(MondaiBun.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1

            ' The division yields a Double, so 5 of 10 rows gives 35. The last row reports just
            ' under 70. An empty table skips the loop, so there is no division by zero.
            _progress.ProgressValue = (i / MondaiBun.Rows.Count) * 70
        Next
        ' The returned index is where the next section's rows start.
        Return crrIdx
    End Function

    Private Function TestAnswerCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        Dim Answer As New DataTable
        Answer = CreateAnswerDataTable()
        For i As Integer = 0 To Answer.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(Answer.Rows(i)(0)))

            Dim drawColor As Color
            ' IIf returns Object, and both branches are evaluated. The answer colour is used only
            ' when answers are shown and the row is one of the two answer types.
            drawColor = (IIf(_displayAnswer AndAlso _
                        (Answer.Rows(i)(0) = DataTypeList.AnswerSyomonAnsOnly OrElse _
                         Answer.Rows(i)(0) = DataTypeList.AnswerSyomonProbAns), _answerColor, Color.Black))
            Dim inputS As String = NullToString(Answer.Rows(i)(3))
            Dim img As Image
            ' A cached image keeps the colour it was first drawn with, so rows sharing a key also
            ' share that colour.
            If _imageList(Answer.Rows(i)(18)) Is Nothing Then
                img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                _imageList.Add(Answer.Rows(i)(18), img)
            Else
                img = _imageList(Answer.Rows(i)(18))
            End If
            AddDgvRow(Answer.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1
        Next
        Return crrIdx
    End Function

    ''' <summary>
    ''' 長文穴埋めの問題用部分を作成する
    ''' </summary>
    ''' <param name="crrIdx">現在の行番号</param>
    ''' <param name="cellStyle">セルスタイル</param>
    ''' <param name="imageCreater">画像生成クラス</param>
    ''' <returns>新しい行番号</returns>
    ''' <remarks></remarks>
    Private Function LongSentenceFillingQuestionCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        '編集用データテーブルの生成
        Dim MondaiBun As New DataTable
        MondaiBun = CreateDisplayDataTableFromLongSentenceFilling()


        '表示用データグリッドにデータを追加していく
        _progress.ProgressValue = 0
        For i As Integer = 0 To MondaiBun.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(MondaiBun.Rows(i)(0)))
            Dim inputS As String = NullToString(MondaiBun.Rows(i)(3))
            Dim drawColor As Color = Color.Black
            Dim img As Image
            If _imageList(MondaiBun.Rows(i)(18)) Is Nothing Then
                ' Rich text rows are drawn from the RTF itself, so the cell style and colour are
                ' not applied to them.
                If MondaiBun.Rows(i)(0) = DataTypeList.RichTextFormat Then
                    img = imageCreater.GetImageFromRTF(inputS)
                Else
                    img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                End If
                _imageList.Add(MondaiBun.Rows(i)(18), img)
            Else
                img = _imageList(MondaiBun.Rows(i)(18))
            End If
            AddDgvRow(MondaiBun.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1

            _progress.ProgressValue = (i / MondaiBun.Rows.Count) * 70
        Next
        Return crrIdx
    End Function

    ''' <summary>
    ''' 長文穴埋めの解答用部分を作成する
    ''' </summary>
    ''' <param name="crrIdx">現在の行番号</param>
    ''' <param name="cellStyle">セルスタイル</param>
    ''' <param name="imageCreater">画像生成クラス</param>
    ''' <returns>新しい行番号</returns>
    ''' <remarks></remarks>
    Private Function LongSentenceFillingAnswerCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        Dim Answer As New DataTable
        Answer = CreateAnswerDataTableLongSentenceFilling()
        For i As Integer = 0 To Answer.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(Answer.Rows(i)(0)))

            Dim drawColor As Color
            drawColor = (IIf(_displayAnswer AndAlso _
                        (Answer.Rows(i)(0) = DataTypeList.AnswerSyomonAnsOnly OrElse _
                         Answer.Rows(i)(0) = DataTypeList.AnswerSyomonProbAns), _answerColor, Color.Black))
            Dim inputS As String = NullToString(Answer.Rows(i)(3))
            Dim img As Image
            If _imageList(Answer.Rows(i)(18)) Is Nothing Then
                If Answer.Rows(i)(0) = DataTypeList.RichTextFormat Then
                    img = imageCreater.GetImageFromRTF(inputS)
                Else
                    img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                End If
                _imageList.Add(Answer.Rows(i)(18), img)
            Else
                img = _imageList(Answer.Rows(i)(18))
            End If
            AddDgvRow(Answer.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1
        Next
        Return crrIdx
    End Function

#End Region

    ''' <summary>
    ''' 問題編集のデータテーブル
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateDisplayDataTable() As DataTable

        '編集用データテーブルの生成
        Dim Mondai As New DataTable
        ' An upper bound of 18 gives 19 columns. The creation loops read columns 0, 3 and 18 by
        ' position, so the column order must not change.
        Dim TestColumn(18) As DataColumn
        TestColumn(0) = New DataColumn("DataType", Type.GetType("System.Int32"))
        TestColumn(1) = New DataColumn("LeftGrayLine", Type.GetType("System.String"))
        TestColumn(2) = New DataColumn("LeftSpace", Type.GetType("System.String"))
        TestColumn(3) = New DataColumn("MondaiBun", Type.GetType("System.String"))
        TestColumn(4) = New DataColumn("RightSpace", Type.GetType("System.String"))
        TestColumn(5) = New DataColumn("RightGrayLine", Type.GetType("System.String"))
        TestColumn(6) = New DataColumn("UniqueNo", Type.GetType("System.Int32"))
        TestColumn(7) = New DataColumn("TangoNo", Type.GetType("System.Int32"))
        TestColumn(8) = New DataColumn("MidasiNo", Type.GetType("System.String"))
        TestColumn(9) = New DataColumn("DaimonNo", Type.GetType("System.Int32"))
        TestColumn(10) = New DataColumn("SyomonNo", Type.GetType("System.Int32"))
        TestColumn(11) = New DataColumn("Answer", Type.GetType("System.String"))
        TestColumn(12) = New DataColumn("AnswerLength", Type.GetType("System.String"))
        TestColumn(13) = New DataColumn("EditFlg", Type.GetType("System.Int32"))
        TestColumn(14) = New DataColumn("TyouhukuFlg", Type.GetType("System.Int32"))
        TestColumn(15) = New DataColumn("AnotherClassFlg", Type.GetType("System.Int32"))
        TestColumn(16) = New DataColumn("SelectMondaiFlg", Type.GetType("System.Int32"))
        TestColumn(17) = New DataColumn("NewPageFlg", Type.GetType("System.Int32"))
        TestColumn(18) = New DataColumn("画像Index", GetType(String))
        Mondai.Columns.AddRange(TestColumn)

        '書籍名表示
        Dim bookNameStr As String = IIf(_displayBookName, _condition.書籍名 & "　（サンプル出版）", "")
        ' This row is added even when the text is empty, so the header always has three rows. Its
        ' key is a fixed string, so any later book name reuses the first image while _imageList
        ' holds it.
        AddDataTableRow(Mondai, 1, bookNameStr, 0, 0, 0, 0, 1, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.BookName, "BookName"))
        '範囲表示
        Dim rangeStr As String
        If _condition.出題範囲を表示する Then
            rangeStr = _condition.GetRangeText_Preview()  '範囲の文字列を取得
        Else
            rangeStr = ""
        End If
        ' The key is fixed here too, so a changed range text reuses the cached image.
        AddDataTableRow(Mondai, 2, rangeStr, 0, 0, 0, 0, 2, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Range, "Range"))
        'クラス名表示
        Dim classStr As String = IIf(_dispClassName, _className, "")
        ' The class text is part of the key, so each class name gets its own image.
        AddDataTableRow(Mondai, 3, classStr, -101, 0, 0, 0, 3, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Class2, classStr))
        ' This blank row means the final RemoveAt always has a row to remove, even when Daimon_dt
        ' is empty.
        AddBlankRow(Mondai) '空行作成

        For Each dR As DataRow In Daimon_dt.Rows
            '大問指示文(問題)
            AddDataTableRow(Mondai, 4, "【" & dR("大問番号") & "】" & dR("問題指示文"), dR("大問番号") * (-1), 0, 0, dR("大問番号"), 0, "", 0, dR("編集フラグ"), 0, 0, 0, 0, CreateHashKey(DataTypeList.DaimonShiji, dR("大問番号") & "-" & dR("問題指示文")))
            ' Every small question is scanned for each large question. Rows appear in Syomon_dt
            ' order within their large question.
            For Each sR As DataRow In Syomon_dt.Rows
                If dR("大問番号") = sR("大問番号") Then

                    Dim daimonGobunGunExist As Integer
                    ' A null or empty wrong-answer group gives 0. This flag is passed only to the
                    ' blank map row.
                    If NullToString(sR("誤答群")).Equals(String.Empty) Then
                        daimonGobunGunExist = 0
                    Else
                        daimonGobunGunExist = 1
                    End If
                    Dim midasiNo As String = String.Empty
                    Dim fileClass As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
                    ' RangeWord1 takes precedence. When neither flag is set, the heading number
                    ' stays empty.
                    If fileClass.RangeWord1 Then
                        midasiNo = sR("単語番号")
                    ElseIf fileClass.RangeWord2 Then
                        midasiNo = sR("単語番号2")
                    End If

                    '小問番号               
                    AddDataTableRow(Mondai, 5, sR("小問番号").ToString().PadLeft(6, " "c) & ". " & sR("表示用問題文") & _
                        IIf(_condition.見出し番号表示, "  【" & midasiNo & "】", ""), _
                            sR("問題番号"), sR("単語番号"), sR("単語番号2"), sR("大問番号"), _
                            sR("小問番号"), "", _
                            0, sR("編集フラグ"), sR("重複フラグ"), _
                            sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.Question, sR("小問番号").ToString().PadLeft(6, " "c) & _
                                                                       ". " & sR("表示用問題文") & _
                                                                        IIf(_condition.見出し番号表示, "  【" & midasiNo & "】", "")))
                    '左下地図
                    AddDataTableRow(Mondai, 6, "", sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                    sR("大問番号"), sR("小問番号"), "", _
                                    0, sR("編集フラグ"), sR("重複フラグ"), sR("他クラスフラグ"), _
                                    daimonGobunGunExist, 0, CreateHashKey(DataTypeList.BlankMap, "blank"))
                    '解答欄
                    Dim miniTestFile As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
                    Dim answerStr As String = ""
                    ' Brackets selects the vertical names, otherwise the horizontal ones. A null
                    ' length is turned into 0 before the lookup.
                    If Not _condition.解答欄不要 Then
                        answerStr = IIf(miniTestFile.Brackets, _
                                        VirticalAnswerLength.Name(NullToZero(sR("解答欄の長さ"))), _
                                        HorizonAnswerLength.Name(NullToZero(sR("解答欄の長さ"))))
                    End If

                    ' The key uses the question format number, not answerStr. Answer rows with the
                    ' same format number therefore share one image.
                    AddDataTableRow(Mondai, 7, answerStr, _
                            sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                            sR("大問番号"), sR("小問番号"), sR("正解"), _
                            sR("解答欄の長さ"), sR("編集フラグ"), sR("重複フラグ"), _
                            sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.Answer, sR("設問形式番号")))
                End If
            Next
            ' One blank row follows each large question.
            AddBlankRow(Mondai) '空行作成
        Next
        ' This drops the blank row after the last large question. With no large questions, it
        ' drops the header's blank row instead.
        Mondai.Rows.RemoveAt(Mondai.Rows.Count - 1) '一番下の不必要な空行を削除

        Return Mondai
    End Function


    '選択された問題番号
    '移動のための情報を保存しておく
    '変数

    'スクロール位置情報をセットする

#Region "プロパティー"
#End Region

#Region "描画イベント：プレビュー"
    '移動元と先のSyomon_dざのデータを移動（入れ替え）する
    Private Function MoveDataValue(ByVal dgv As DataGridView, ByVal disp_From As Integer, ByVal disp_To As Integer) As Integer
        ' Stays -1 until a matching row is found.
        Dim syomon_dt_index_f As Integer = -1   'tag_fromに対応するSynomon_dtのindex
        Dim syomon_dt_index_t As Integer = -1   'tag_toに対応するSynomon_dtのindex

        Dim daimonNo_from As Integer
        Dim syomonNo_from As Integer
        Dim daimonNo_to As Integer
        Dim syomonNo_to As Integer

        Dim i As Integer
        Dim j As Integer
        Dim x As DataGridView

        x = dgv

        '移動元と先のSyomon_dざのデータを移動する(入れ替える)

        'tag_fromからdisp_from行の大問・小問Noを求める
        daimonNo_from = _moveDataMemo.fromDGV.Rows(disp_From).Cells(9).Value
        syomonNo_from = _moveDataMemo.fromDGV.Rows(disp_From).Cells(10).Value
        'tag_toからdisp_to行の大問・小問Noを求める
        daimonNo_to = _moveDataMemo.toDGV.Rows(disp_To).Cells(9).Value
        syomonNo_to = _moveDataMemo.toDGV.Rows(disp_To).Cells(10).Value

        'tag_fromからtag_fromに対応したsynomon_dt.rowsのindexを求める
        For i = 0 To Syomon_dt.Rows.Count - 1
            ' The ElseIf means a row that matches the source is never taken as the target. If no
            ' row matches either pair, its index stays -1 and the writes below throw.
            If Syomon_dt.Rows(i).Item(0) = daimonNo_from AndAlso Syomon_dt.Rows(i).Item(1) = syomonNo_from Then

                syomon_dt_index_f = i
            ElseIf Syomon_dt.Rows(i).Item(0) = daimonNo_to AndAlso Syomon_dt.Rows(i).Item(1) = syomonNo_to Then

                syomon_dt_index_t = i
            End If
        Next i

        '移動(入れ替え）する
        If (disp_From <= disp_To) Then
            ' Question number 0 marks a heading row. The drop then goes in front of that heading's
            ' question 1: the moved row gets question 1 with 0 in column 3, and the existing
            ' question 1 gets 1 in column 3.
            If syomonNo_to = 0 Then
                '大問の時は、一番近い「見出し」の小問Noは必ず　”１”

                For j = 0 To Syomon_dt.Rows.Count - 1

                    If Syomon_dt.Rows(j).Item(0) = daimonNo_to AndAlso
                       Syomon_dt.Rows(j).Item(1) = 1 Then

                        syomon_dt_index_t = j

                        Exit For
                    End If
                Next j

                Syomon_dt.Rows(syomon_dt_index_f).Item(1) = 1  '小問番号
                Syomon_dt.Rows(syomon_dt_index_f).Item(3) = 0  '問題番号

                Syomon_dt.Rows(syomon_dt_index_t).Item(1) = 1  '小問番号
                Syomon_dt.Rows(syomon_dt_index_t).Item(3) = 1  '問題番号

            Else

                ' When moving down onto a question, the moved row takes that question's number,
                ' with 1 in column 3.
                Syomon_dt.Rows(syomon_dt_index_f).Item(1) = Syomon_dt.Rows(syomon_dt_index_t).Item(1)  '小問番号
                Syomon_dt.Rows(syomon_dt_index_f).Item(3) = 1  '問題番号

            End If
        Else

            ' When moving up, the moved row takes the target's question number, and the 1 in
            ' column 3 is written to the target row.
            Syomon_dt.Rows(syomon_dt_index_f).Item(1) = Syomon_dt.Rows(syomon_dt_index_t).Item(1)  '小問番号
            Syomon_dt.Rows(syomon_dt_index_t).Item(3) = 1  '問題番号

        End If

        x = Nothing

        For i = 0 To Syomon_dt.Rows.Count - 1
            Console.WriteLine(Syomon_dt.Rows(i).Item(0) & "," & Syomon_dt.Rows(i).Item(1) &
                              "," & Syomon_dt.Rows(i).Item(3) & "," & Syomon_dt.Rows(i).Item(4) & "," &
                               Mid(Syomon_dt.Rows(i).Item(8), 1, 5))
        Next i

        ' Returns the destination index unchanged.
        Return disp_To
    End Function

#End Region

#Region "描画イベント"
    '青色のセル枠を非表示にする
    Private Sub dgvEditor_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvEditor.CellPainting, dgvEditor2.CellPainting
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' Header cells (index -1) keep default painting.
        If (e.ColumnIndex >= 0 And e.RowIndex >= 0) Then
            Dim paintParts As DataGridViewPaintParts =
                e.PaintParts And Not (DataGridViewPaintParts.SelectionBackground)
            ' Paint everything except the selection colour. Handled stops the grid painting it
            ' again.
            e.Paint(e.ClipBounds, paintParts)
            dgv.ClearSelection()

            e.Handled = True
        End If

    End Sub

    'ドロップ先にマーカーを表示する
    Private Sub dgvEditor_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles dgvEditor.RowPostPaint, dgvEditor2.RowPostPaint
        Dim lineY As Integer
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' The marker is drawn only during the paint of the stored drop row.
        If _dropDestinationIsValid AndAlso e.RowIndex = _dropDestinationRowIndex Then
            Console.WriteLine("")
            Console.WriteLine("マーカーを表示する！")
            Console.WriteLine("dropIdx:" & _dropDestinationRowIndex)

            Using markerPen As New Pen(Color.Red, 3)
                If _moveDataMemo.fromDGV.Name = dgv.Name Then
                    Console.WriteLine("同じ名前")
                    If Not _dropDestinationIsNextRow Then
                        Console.WriteLine("前向き")
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(0).Value
                            Case DataTypeList.DaimonNo
                                Console.WriteLine("daimon")
                                ' For a heading row the line goes at its bottom; for other rows it
                                ' goes at the top.
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                            Case Else
                                Console.WriteLine("Not daimon")
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Top + 1
                        End Select
                    Else
                        Console.WriteLine("後向き")
                        lineY = e.RowBounds.Bottom - 1
                    End If
                Else
                    Console.WriteLine("違う名前")
                    If Not _dropDestinationIsNextRow Then
                        Console.WriteLine("前向き")
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(0).Value
                            Case DataTypeList.DaimonNo
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                            Case Else
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Top + 1
                        End Select
                    Else
                        Console.WriteLine("後向き")
                        Console.WriteLine("データタイプ：" & dgv.Rows(_dropDestinationRowIndex).Cells(0).Value)
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(0).Value
                            Case DataTypeList.SyomonNo
                                ' Marks below the answer row. It is two rows below a number row
                                ' and one row below a space row.
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex + 2, False).Bottom - 1
                                Console.WriteLine("＠＠＠" & lineY)
                            Case DataTypeList.SyomonSpace
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex + 1, False).Bottom - 1
                                Console.WriteLine("＠＠" & lineY)
                            Case DataTypeList.SyomonAnswer
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                                Console.WriteLine("＠" & lineY)
                            Case DataTypeList.DaimonNo
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                                Console.WriteLine("【＠】" & lineY)
                        End Select
                    End If
                End If

                Console.WriteLine("Y:" & lineY)
                ' The first grid's line runs from cst_NewPageLine to the menu's right edge. The
                ' second grid's line spans columns 2 to 4.
                If dgv.Name = "dgvEditor" Then
                    e.Graphics.DrawLine(markerPen, cst_NewPageLine, lineY, _editMenuDisplay_X, lineY)
                Else
                    e.Graphics.DrawLine(markerPen, 0, lineY, dgvEditor2.Columns(2).Width + dgvEditor2.Columns(3).Width + dgvEditor2.Columns(4).Width, lineY)
                End If
            End Using
        End If

        'スクロール位置を戻す
        Me.AutoScrollPosition = New Point(_DisplayHScroll * -1, _DisplayVScroll * -1)
    End Sub

    '選択行の背景を描画しない
    Private Sub dgvEditor_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles dgvEditor.RowPrePaint, dgvEditor2.RowPrePaint
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.SelectionBackground
    End Sub
#End Region

#Region "ドラッグ＆ドロップイベント"
    'ドロップされた時、データを移動して再描画する
    Private Sub dgvEditor_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragDrop, dgvEditor2.DragDrop
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        Console.WriteLine(dgv.Name & "_DragDrop")

        Dim movedIndex As Integer
        Dim fromIndex As Integer
        Dim isNextRow As Boolean
        Dim toIndex As Integer

        ' No valid destination means no data change.
        If Not DecideDropDestinationRowIndex(dgv, e, fromIndex, toIndex, isNextRow) Then
            Exit Sub
        End If

        ' Clear the marker before moving, so the invalidate below paints no marker.
        _dropDestinationIsValid = False

        movedIndex = MoveDataValue(dgv, fromIndex, toIndex)

        dgv.Invalidate()

        ' Cell 6 holds the unique number, the same cell ShowEditMenu stores in _selectUniqueNo.
        DisplayPreview(3, _moveDataMemo.fromDGV.Rows(fromIndex).Cells(6).Value)
    End Sub

    'ドラッグが入ってきた時、移動先の情報を保存する
    Private Sub dgvEditor_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragEnter, dgvEditor2.DragEnter
        Dim clientPoint As Point
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim hti As DataGridView.HitTestInfo

        clientPoint = dgv.PointToClient(New Point(e.X, e.Y))
        ' X is pinned to the first column, so only the pointer's height picks the row.
        clientPoint.X = 1
        hti = dgv.HitTest(clientPoint.X, clientPoint.Y)
        If hti.RowIndex = -1 Then
            Exit Sub
        End If

        ' Records the grid under the pointer and that row's heading and question numbers as the
        ' destination.
        _moveDataMemo.SetMoveDataToMemo(dgv, dgv.Rows(hti.RowIndex).Cells(9).Value, dgv.Rows(hti.RowIndex).Cells(10).Value)

        ' -1 stops MouseMove from starting another DoDragDrop while this drag is under way.
        _ownBeginGrabRowIndex = -1

        '別のグリッドからのドラッグの場合はドロップ先をリセットする
        If _moveDataMemo.fromDGV.Name <> _moveDataMemo.toDGV.Name Then
            _dropDestinationRowIndex = -1
        End If
    End Sub

    'ドラッグが出て行った時、マーカーを消す
    Private Sub dgvEditor_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles dgvEditor.DragLeave, dgvEditor2.DragLeave
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If _dropDestinationIsValid Then
            _dropDestinationIsValid = False
            dgv.InvalidateRow(_dropDestinationRowIndex)
        End If
    End Sub

    'ドラッグ中、ドロップ先の行を求めて再描画する
    Private Sub dgvEditor_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragOver, dgvEditor2.DragOver
        Dim fromIndex As Integer
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        e.Effect = DragDropEffects.Move Or DragDropEffects.Scroll

        Me.uctlEditMenu.Visible = False
        UctlEditMenu2.Visible = False

        Dim needRedraw As Boolean
        Dim isNextRow As Boolean
        Dim toIndex As Integer
        Dim isValid As Boolean = DecideDropDestinationRowIndex(dgv, e, fromIndex, toIndex, isNextRow)

        ' Repaint only when the validity, the row or the side changes, not on every mouse move.
        needRedraw = (isValid <> _dropDestinationIsValid)
        If isValid Then
            needRedraw = needRedraw OrElse toIndex <> _dropDestinationRowIndex OrElse isNextRow <> _dropDestinationIsNextRow
        End If

        If needRedraw Then
            ' Clear the old marker row before the new one is painted.
            If _dropDestinationIsValid Then
                dgv.InvalidateRow(_dropDestinationRowIndex)
            End If

            If isValid Then
                Dim clientPoint As Point
                Dim hti As DataGridView.HitTestInfo

                clientPoint = dgv.PointToClient(New Point(e.X, e.Y))
                clientPoint.X = 1
                hti = dgv.HitTest(clientPoint.X, clientPoint.Y)

                Console.WriteLine(fromIndex & ":" & toIndex)

                ' A question spans three rows (number, space, answer). When moving down, the
                ' marker index moves to the answer row, for example number row 10 to 12. When
                ' moving up, it moves to the number row, for example answer row 12 to 10.
                If fromIndex < toIndex Then
                    If dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex + 2
                        Console.WriteLine("☆☆☆")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex + 1
                        Console.WriteLine("☆☆")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("☆")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.DaimonNo Then
                        toIndex = toIndex
                        Console.WriteLine("★")
                    End If
                ElseIf fromIndex > toIndex Then
                    If dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonAnswer Then
                        toIndex = toIndex - 2
                        Console.WriteLine("□□□")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex - 1
                        Console.WriteLine("□□")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("□")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.DaimonNo Then
                        toIndex = toIndex
                        Console.WriteLine("■")
                    End If
                ElseIf fromIndex = toIndex Then
                    If isNextRow Then
                        If dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonNo Then
                            toIndex = toIndex - 1
                            Console.WriteLine("＠－１")
                        ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonSpace Then
                            toIndex = toIndex + 1
                            Console.WriteLine("＠＋１")
                        ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonAnswer Then
                            toIndex = toIndex
                            Console.WriteLine("＠")
                        End If
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("△")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex - 1
                        Console.WriteLine("△△")
                    ElseIf dgv.Rows(toIndex).Cells(0).Value = DataTypeList.SyomonAnswer Then
                        toIndex = toIndex - 2
                        Console.WriteLine("△△△")
                    End If
                End If

                dgv.InvalidateRow(toIndex)
            End If
        End If

        ' These are stored even when the drop is invalid, so the next DragOver compares against
        ' them. The row shifts above move only the marker, because DragDrop works out its
        ' destination again.
        _dropDestinationIsValid = isValid
        _dropDestinationRowIndex = toIndex
        _dropDestinationIsNextRow = isNextRow
    End Sub

    'ドラッグ中のカーソルは既定のものを使わない
    Private Sub dgvEditor_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles dgvEditor.GiveFeedback, dgvEditor2.GiveFeedback
        e.UseDefaultCursors = False
    End Sub
#End Region

#Region "キー操作イベント"
    'キー操作無効
    Private Sub dgvEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvEditor.KeyDown, dgvEditor2.KeyDown

        Select Case e.KeyCode
            ' Blocking these keys keeps CurrentCell where a click put it. The menu position
            ' depends on it.
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Enter, Keys.Tab, Keys.Prior, Keys.Next
                'カーソル移動のキーだった場合は無効にする
                e.Handled = True
        End Select

    End Sub
#End Region

#Region "マウス動作イベント"
    Private Sub dgvEditor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEditor.MouseUp, dgvEditor2.MouseUp

        Dim dataType As Integer
        Dim dgv As DataGridView
        Dim hti As DataGridView.HitTestInfo

        Console.WriteLine("dgvEditor_MouseUp")

        dgv = DirectCast(sender, DataGridView)

        '左クリックが押された場合のみドラッグ＆ドロップを処理する
        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        '整合性のため押されたマウスのポインタがどの位置にあるか 取得
        hti = dgv.HitTest(e.X, e.Y)
        If hti.RowIndex = -1 Then
            Exit Sub
        End If

        'マウスが押されたときのMI.CurrentCell.RowIndexには
        'ドラッグされようとしている項目を入れておく
        dataType = dgv.Rows(hti.RowIndex).Cells(0).Value

        ' CurrentCell may already have been shifted by ShowEditMenu to the question's answer row.
        _ownBeginGrabRowIndex = dgv.CurrentCell.RowIndex

        dgv.ResumeLayout()
        dgv = Nothing
    End Sub

    '左でのみドラッグする。それ以外でドラッグしても何にも起こらない
    Private Sub dgvEditor_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvEditor.MouseMove, dgvEditor2.MouseMove

        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        'ドラッグ開始行を確認していない場合は処理を行わない（＝最初のMouseDownではドラッグ処理を行わない）
        If _ownBeginGrabRowIndex = -1 Then
            Exit Sub
        End If

        ' The drag always starts from dgvEditor, even over dgvEditor2. The payload is only a row
        ' index; the handlers here read the source grid from _moveDataMemo.
        dgvEditor.DoDragDrop(_ownBeginGrabRowIndex, DragDropEffects.Move)

    End Sub
    '左ボタンでクリックされた場合は、メニューを表示し、クリックされた行を選択状態にする
    Private Sub dgvEditor_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvEditor.MouseDown, dgvEditor2.MouseDown

        '左クリックが押された場合のみドラッグ＆ドロップを処理する
        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim hti As DataGridView.HitTestInfo
        Dim dgv As DataGridView

        dgv = DirectCast(sender, DataGridView)

        ' The control is disabled and layout is suspended while the menu and highlight change.
        ' Every exit path below restores both.
        Me.Enabled = False
        SuspendLayoutAll()
        With dgv
            Me.uctlEditMenu.Visible = False
            UctlEditMenu2.Visible = False

            ' Cleared first, so a click outside a cell leaves nothing to drag.
            _ownBeginGrabRowIndex = -1  'ドラッグ開始行未定義
            hti = .HitTest(e.X, e.Y)

            ' Only cell hits open a menu; headers and empty space just return.
            If hti.Type <> DataGridViewHitTestType.Cell Then
                ResumeLayoutAll()
                Me.Enabled = True
                Exit Sub
            End If

            'hti.RowIndex ドラッグ元行番号
            ShowEditMenu(sender, hti.ColumnIndex, hti.RowIndex)

            Me.ChangeColorSelectRow(dgv)

            '自分のドラッグを行う時のドラッグ元行のインデックスを取得しておく
            _ownBeginGrabRowIndex = hti.RowIndex

        End With
        ResumeLayoutAll()

        Me.Enabled = True
        ' Focus is set after re-enabling, because a disabled control cannot take focus. The call
        ' is late-bound on Object.
        sender.focus()

    End Sub
#End Region

#Region "編集メニュー用"
    Private Sub ShowEditMenu(ByVal dgv As DataGridView, ByVal columnIndex As Integer, ByVal rowIndex As Integer)
        Dim dataType As Integer
        Dim ctrlEditMenu As uctlEditMenu
        Dim cr As Rectangle
        Dim daimon As DataRow

        With dgv
            _selectDaimonNo = .Rows(rowIndex).Cells(9).Value
            _selectSyomonNo = .Rows(rowIndex).Cells(10).Value
            _selectUniqueNo = .Rows(rowIndex).Cells(6).Value

            _moveDataMemo.SetMoveDataFromMemo(dgv, _selectDaimonNo, _selectSyomonNo)

            'イベントを発生させたcontrolを私モードから呼び出す
            ctrlEditMenu = IIf(dgv.Name = "dgvEditor", uctlEditMenu, UctlEditMenu2)

            Select Case .Rows(rowIndex).Cells(0).Value
                Case DataTypeList.Name
                    ' A name row opens a menu only when _dispClassName is set.
                    If _dispClassName = True Then
                        ctrlEditMenu.ShowCommentEditMenu(_className)
                    Else
                        Me.uctlEditMenu.Visible = False
                        Exit Sub
                    End If
                Case DataTypeList.DaimonNo
                    For Each daimon In Daimon_dt.Rows
                        ' Matching is on 大問番号. If no row matches, no text is set, but the menu is
                        ' still positioned.
                        If daimon("大問番号") = _selectDaimonNo Then
                            ctrlEditMenu.ShowCommentEditMenu(daimon("問題指示文"))
                            Exit For
                        End If
                    Next daimon
                Case DataTypeList.SyomonNo, DataTypeList.SyomonSpace, DataTypeList.SyomonAnswer  'SyomonNo,SyomonSpace,SyomonAnswer,'解答欄だった場合
                    With ctrlEditMenu
                        ' The menu needs the owner form's current data and the pattern before
                        ' ShowMondaiEditMenu is called.
                        .OutputMondaiData = _ownerForm.OutputMondaiData
                        .OutputSetsumonData = _ownerForm.OutputSetsumonData

                        .CurrentPattern = _myPatternNo
                    End With
                    ctrlEditMenu.ShowMondaiEditMenu(.Rows(rowIndex).Cells(6).Value, _condition.科目)
                ' Other row types hide both menus and skip the positioning.
                Case Else
                    Me.uctlEditMenu.Visible = False
                    UctlEditMenu2.Visible = False
                    Exit Sub
            End Select

            '解答欄に対するクリックでは行が増えるため、行をずらして対処
            dataType = .Rows(rowIndex).Cells(0).Value
            Select Case dataType
                Case 5
                    .CurrentCell = .Rows(rowIndex + 2).Cells(columnIndex)
                Case 6
                    .CurrentCell = .Rows(rowIndex + 1).Cells(columnIndex)
                Case 7, 3, 4
                    .CurrentCell = .Rows(rowIndex).Cells(columnIndex)
            End Select

            cr = .GetCellDisplayRectangle(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex, False)

            If dgv.Name = "dgvEditor" Then
                Me.uctlEditMenu.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                ' Anchored to the right, so the menu's right edge sits at _editMenuDisplay_X.
                Me.uctlEditMenu.Location = New Point(_editMenuDisplay_X - Me.uctlEditMenu.Width, cr.Y + .CurrentCell.Size.Height)
                Me.uctlEditMenu.Visible = True
                Me.UctlEditMenu2.Visible = False
            Else
                Me.UctlEditMenu2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                UctlEditMenu2.Location = New Point(_editMenuDisplay2_X - UctlEditMenu2.Width, cr.Y + .CurrentCell.Size.Height)
                Me.uctlEditMenu.Visible = False
                Me.UctlEditMenu2.Visible = True
            End If

        End With

    End Sub

    '追加メニュー
    Private Sub EditMenu_Add(ByVal newMondaiData As DataTable) Handles uctlEditMenu.AddEvent, UctlEditMenu2.AddEvent
        ' Inserted rows all take the clicked row's heading and question numbers. Column 3 orders
        ' them: three rows get 1, 2 and 3.
        Dim addSyomonNo As Integer = 1  '追加する問題の小問番号
        Dim row As DataRow

        SuspendLayoutAll()

        For Each row In newMondaiData.Rows

            Syomon_dt.Rows.Add(_selectDaimonNo, _selectSyomonNo,
                                   row("設問形式番号"), addSyomonNo,
                                   row("問題番号"), row("表示用問題文"),
                                   row("単語番号"), row("単語番号2"),
                                   row("問題"), row("正解"),
                                   row("誤答群"), row("正解番号"),
                                   row("解答欄の長さ"), row("編集フラグ"),
                                   row("重複フラグ"), IIf(IsDBNull(row("他クラスフラグ")), 0, row("他クラスフラグ")),
                                   row("重複1"), row("重複2"))

            '追加する問題の問題番号を変更
            addSyomonNo += 1

        Next row

        '編集メニュー非表示にする
        Me.uctlEditMenu.Visible = False

        ResumeLayoutAll()

        '大問、小問の重複チェック
        _ownerForm.OutputMondaiData = TSMiniTestDataControler.SetDuplicateFlag(_ownerForm.OutputMondaiData)

        '再描画する
        DisplayPreview(2, -100)

    End Sub

#End Region



#Region "列挙体・構造体・クラス"

    '---GridView(miniTestData)の列情報
    Private Enum DaimonDataCol
        daimonNo = 0
        setumonNo
        setumonBun
        editFlg
    End Enum

    '---GridView(dispData)の列情報
    Private Enum DispDataCol
        ''' <summary>
        ''' Values are cell indexes of the preview grids; cell 0 holds a DataTypeList value.
        ''' </summary>
        DataType = 0
        LeftGrayLine
        LeftSpace
        MondaiImg
        RightSpace
        RightGrayLine
        UniqueNo
        TangoNo
        MidasiNo
        DaimonNo
        SyomonNo
        Answer
        AnswerLength
        EditFlg
        TyouhukuFlg
        AnotherClassFlg
        SelectMondaiFlg
        NewPageFlg
        ImageCreateFlg
    End Enum

    '---Datatableの列情報
    Public Enum SyomonDataCol
        ''' <summary>
        ''' Members are also read by raw index: 0 and 1 in EditMenu_Delete, and 4, 18 and 19 in
        ''' SetNewPageFlg. Reordering them changes what those lines touch.
        ''' </summary>
        DaimonNo = 0
        SyomonNo
        SetumonNo
        SyomonEda
        MondaiNo
        DisplayMondaiBun
        TangoNo
        MidasiNo
        MondaiBun
        Answer
        Wrong
        AnswerNo
        AnswerLength
        EditFlg
        TyouhukuFlg
        AnotherClassFlg
        Tyouhuku1
        Tyouhuku2
        NewPageFlg
        NewPageFlgAns
    End Enum

    '--Datatableのデータ種類フラグ
    Private Enum DataTypeList
        ''' <summary>
        ''' Values are fixed numbers; SetDuplicateMarkToDataGridView compares grid cell 0 with
        ''' SyomonNo and AnswerSyomon.
        ''' </summary>
        BookName = 1
        Range = 2
        Name = 3
        DaimonNo = 4
        SyomonNo = 5
        SyomonSpace = 6
        SyomonAnswer = 7
        AnswerBookName = 10
        AnswerName = 11
        AnswerDaimon = 12
        AnswerSyomon = 13
        AnswerSyomonSpace = 14
        AnswerSyomonProbAns = 15
        AnswerSyomonAnsOnly = 16
        Space = 20
        PlugSpace = 21
        Margin = 22
        NewPage = 23
        RichTextFormat = 24
        ReadOnlyRow = 25
        Header = 26
        '画像キャッシュ（_imageList）のキーの種類
        Question = 30
        BlankMap = 31
        Answer = 32
        Class2 = 33
        DaimonShiji = 34
    End Enum

    '---電子黒板用フォーマットの選択情報
    Public Structure newPageMemo
        Public rowStart As Integer
        Public rowEnd As Integer
        Public rowBlank As Integer
        Public pageNum As Integer
        Public answerPageFlg As Boolean

        Public Sub SetNewPageMemo(ByVal rowStart As Integer, ByVal rowEnd As Integer, ByVal rowBlank As Integer, ByVal pageNum As Integer, ByVal answerPageFlg As Boolean)
            Me.rowStart = rowStart
            Me.rowEnd = rowEnd
            Me.rowBlank = rowBlank
            Me.pageNum = pageNum
            Me.answerPageFlg = answerPageFlg
        End Sub

    End Structure

    '---データの移動状況記憶用構造体
    Public Structure moveDataMemo
        Public fromDGV As DataGridView
        Public fromDaimonNo As Integer
        Public fromSyomonNo As Integer
        Public toDGV As DataGridView
        Public toDaimonNo As Integer
        Public toSyomonNo As Integer

        ''' <summary>
        ''' Only the reference is stored, not a copy of the grid. As this is a structure, calling
        ''' this on a copy taken from a collection leaves the stored item unchanged.
        ''' </summary>
        Public Sub SetMoveDataFromMemo(ByRef fromDGV As DataGridView, ByVal fromDaimonNo As Integer, ByVal fromSyomonNo As Integer)
            Me.fromDGV = fromDGV
            Me.fromDaimonNo = fromDaimonNo
            Me.fromSyomonNo = fromSyomonNo
        End Sub

        Public Sub SetMoveDataToMemo(ByRef toDGV As DataGridView, ByVal toDaimonNo As Integer, ByVal toSyomonNo As Integer)
            Me.toDGV = toDGV
            Me.toDaimonNo = toDaimonNo
            Me.toSyomonNo = toSyomonNo
        End Sub

    End Structure

    '---用紙設定の基本設定状況記憶用構造体
    Public Structure formatMemo
        Public font As Integer
        Public paperMarginTop As Integer
        Public paperMarginBottom As Integer
        Public paperMarginLeft As Integer
        Public paperMarginRight As Integer
        Public paperGyoukan As Double
        Public paperSize As Integer
        Public paperHeight As Integer
        Public paperWidth As Integer
        Public pageTextHeight As Integer
        Public pageTextWidth As Integer

        Public Sub SetFormatMemo(ByVal font As Integer, _
                                ByVal paperMarginTop As Integer, _
                                ByVal paperMarginBottom As Integer, _
                                ByVal paperMarginLeft As Integer, _
                                ByVal paperMarginRight As Integer, _
                                ByVal paperGyoukan As Double, _
                                ByVal paperSize As Integer, _
                                ByVal paperHeight As Integer, _
                                ByVal paperWidth As Integer)
            Me.font = font
            Me.paperMarginTop = paperMarginTop
            Me.paperMarginBottom = paperMarginBottom
            Me.paperMarginLeft = paperMarginLeft
            Me.paperMarginRight = paperMarginRight
            Me.paperGyoukan = paperGyoukan
            Me.paperSize = paperSize
            Me.paperHeight = paperHeight
            Me.paperWidth = paperWidth

            ' Example: height 297 with margins 20 and 15 gives 262.
            Me.pageTextHeight = paperHeight - (paperMarginTop + paperMarginBottom)

            ' For paperSize 4 the text width comes from half the paper: width 420 with margins 10
            ' and 10 gives 190. The Double result is rounded to Integer on assignment.
            If paperSize = 4 Then
                Me.pageTextWidth = paperWidth * 0.5 - (paperMarginLeft + paperMarginRight)
            Else
                Me.pageTextWidth = paperWidth - (paperMarginLeft + paperMarginRight)
            End If

        End Sub

    End Structure

    '---行ごとの内容記憶用構造体
    Public Structure cellStyle
        Public font As System.Drawing.Font
        Public alignment As Drawing.StringAlignment
    End Structure
#End Region

#Region "メンバー変数"
    '---大門番号
    '---小門番号
    '---小門全体通し番号
    '---所属クラス
    '---所属フォーム
    '---エディタ部の表示元データテーブル
    '---画面・印刷物上の縮小率

#End Region

#Region "いろいろイベント"
    '---データ編集処理イベント--
    '変更する
    Private Sub EditMenu_Change(ByVal changedMondaiData As DataTable) Handles uctlEditMenu.ChangekEvent, UctlEditMenu2.ChangekEvent
        SuspendLayoutAll()
        ' Only the first row of the passed table is used; an empty table throws here.
        Dim changedMondaiData_dr As DataRow = changedMondaiData.Rows(0)
        ' Every row whose 問題番号 equals the selection is overwritten, not just the first.
        For Each syomon_dr As DataRow In Syomon_dt.Rows
            If syomon_dr("問題番号") = _selectUniqueNo Then
                syomon_dr("設問形式番号") = changedMondaiData_dr("設問形式番号")
                syomon_dr("問題番号") = changedMondaiData_dr("問題番号")
                syomon_dr("表示用問題文") = changedMondaiData_dr("表示用問題文")
                syomon_dr("単語番号") = changedMondaiData_dr("単語番号")
                syomon_dr("単語番号2") = changedMondaiData_dr("単語番号2")
                syomon_dr("問題") = changedMondaiData_dr("問題")
                syomon_dr("正解") = changedMondaiData_dr("正解")
                syomon_dr("誤答群") = changedMondaiData_dr("誤答群")
                syomon_dr("正解番号") = changedMondaiData_dr("正解番号")
                syomon_dr("解答欄の長さ") = changedMondaiData_dr("解答欄の長さ")
                syomon_dr("編集フラグ") = changedMondaiData_dr("編集フラグ")
                syomon_dr("重複フラグ") = changedMondaiData_dr("重複フラグ")
                ' A null other-class flag is stored as 0, so the later mark check always finds a
                ' number.
                syomon_dr("他クラスフラグ") = IIf(IsDBNull(changedMondaiData_dr("他クラスフラグ")), 0, changedMondaiData_dr("他クラスフラグ"))
                syomon_dr("重複1") = changedMondaiData_dr("重複1")
                syomon_dr("重複2") = changedMondaiData_dr("重複2")
            End If
        Next
        changedMondaiData_dr = Nothing
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        ' The redraw comes after duplicate flags are recomputed for all data, so the marks shown
        ' match the new content.
        Call DisplayPreview(2, CInt(_selectUniqueNo))
    End Sub

    '編集する
    Private Sub EditMenu_Edit(ByVal editedMondaiData As DataTable) Handles uctlEditMenu.EditEvent, UctlEditMenu2.EditEvent
        SuspendLayoutAll()
        Dim editedMondaiData_dr As DataRow = editedMondaiData.Rows(0)
        For Each syomon_dr As DataRow In Syomon_dt.Rows
            ' Unlike a change, an edit copies only text, answers and the edit flag; numbers,
            ' answer length and duplicate fields stay as they were.
            If syomon_dr("問題番号") = _selectUniqueNo Then
                syomon_dr("表示用問題文") = editedMondaiData_dr("表示用問題文")
                syomon_dr("問題") = editedMondaiData_dr("問題")
                syomon_dr("正解") = editedMondaiData_dr("正解")
                syomon_dr("誤答群") = editedMondaiData_dr("誤答群")
                syomon_dr("正解番号") = editedMondaiData_dr("正解番号")
                syomon_dr("編集フラグ") = editedMondaiData_dr("編集フラグ")
            End If
        Next
        editedMondaiData_dr = Nothing
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        Call DisplayPreview(2, CInt(_selectUniqueNo))
    End Sub

    '削除する
    Private Sub EditMenu_Delete() Handles uctlEditMenu.DeleteEvent, UctlEditMenu2.DeleteEvent
        SuspendLayoutAll()
        For i = 0 To Syomon_dt.Rows.Count - 1
            ' Matches on columns 0 and 1 and deletes only the first hit. Delete removes a row
            ' added since the last AcceptChanges at once, shifting later indexes, so the loop must
            ' stop here.
            If Syomon_dt.Rows(i).Item(0) = _selectDaimonNo AndAlso Syomon_dt.Rows(i).Item(1) = _selectSyomonNo Then
                Syomon_dt.Rows(i).Delete()
                Exit For
            End If
        Next i
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        Call DisplayPreview(2, -100)
    End Sub

    'コメントを変更する
    Private Sub EditMenu_CommentEdit(ByVal editedComment As String) Handles uctlEditMenu.CommentEditEvent, UctlEditMenu2.CommentEditEvent
        SuspendLayoutAll()
        ' A positive group number with sub-number "0" selects the group's instruction text; a
        ' group number of 0 or less with sub-number 3 selects the class name. Any other selection
        ' changes nothing but is still redrawn.
        If CInt(_selectDaimonNo) > "0" Then
            '--大門の指示文を変更する
            If _selectSyomonNo = "0" Then
                For i = 0 To Daimon_dt.Columns.Count - 1
                    System.Console.WriteLine(Daimon_dt.Columns(i))
                Next
                For Each dmn_dr As DataRow In Daimon_dt.Rows
                    If dmn_dr("大問番号") = _selectDaimonNo Then
                        dmn_dr("問題指示文") = editedComment
                        ' Only the first group with this number is updated and marked as edited.
                        dmn_dr("編集フラグ") = 1
                        Exit For
                    End If
                Next
            End If
        Else
            '---クラス名指示文を変更する
            If _selectSyomonNo = 3 Then
                _className = editedComment
            End If
        End If
        ResumeLayoutAll()

        Call DisplayPreview(2, -100)
    End Sub


    'メニューのVisibleが変わったときに表示状態をリセットする
    Private Sub uctlEditMenu_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctlEditMenu.VisibleChanged, UctlEditMenu2.VisibleChanged
        Dim currentMenuCtrl As uctlEditMenu = sender
        With currentMenuCtrl
            If .Visible = False Then
                ' Both menus share this handler; hiding one clears its selection with -1.
                .SelectedMondaiNo = -1
            End If
        End With
    End Sub

#Region "スクロールバー操作"
    Private Sub hScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hScrollBar.Scroll
    End Sub

    Private Sub vScrollBar_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEditor.MouseWheel, dgvEditor2.MouseWheel
        SuspendLayoutAll()
        ' Delta is positive when the wheel turns away from the user, usually 120 a notch, so Value
        ' 300 becomes 180 and the panel moves back down.
        Dim value As Integer = vScrollBar.Value - e.Delta
        With Me.vScrollBar
            If value < 0 Then
                value = .Minimum
            ElseIf .Maximum < value Then
                value = .Maximum
            End If
            ' After clamping, a value is applied only up to Maximum minus half the control height;
            ' beyond that the wheel step is dropped. With Maximum 1000 and Height 400, 800 is the
            ' last accepted value.
            If .Minimum <= value And value <= .Maximum - Me.Height / 2 Then
                vScrollBar.Value = value
                pnlMain.Location = New System.Drawing.Point(pnlMain.Location.X, value * -1)
            End If
        End With
        ResumeLayoutAll()
    End Sub

    Private Sub vScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vScrollBar.Scroll
    End Sub

    Private Sub hScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.ValueChanged
        SuspendLayoutAll()
        ' The panel moves opposite to the bar: a value of 150 places its left edge at -150.
        Me.pnlMain.Location = New System.Drawing.Point(-1 * sender.value, pnlMain.Location.Y)
        ResumeLayoutAll()
    End Sub

    Private Sub vScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vScrollBar.ValueChanged
        SuspendLayoutAll()
        Me.pnlMain.Location = New System.Drawing.Point(pnlMain.Location.X, -1 * sender.value)
        ResumeLayoutAll()
    End Sub
#End Region

    Private Sub dgvEditor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvEditor.MouseEnter, dgvEditor2.MouseEnter
    End Sub

    ''' <summary>
    ''' A new size changes the scroll ranges, and the panel is put back at the origin.
    ''' </summary>
    Private Sub uctlEditor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ChangeScrollBarSetting()
        pnlMain.Location = New System.Drawing.Point(0, 0)
    End Sub
#End Region

#Region "スクロールバーの表示禁止が動かない"
    Private Sub ChangeScrollBarSetting()
        If pnlMain.Height > Me.Height Then
            vScrollBar.Visible = True
            vScrollBar.Minimum = 0
            ' Maximum is the panel height and LargeChange the control height, so dragging reaches
            ' at most Maximum - LargeChange + 1: a panel of 1500 and a control of 400 give 1101.
            vScrollBar.Maximum = pnlMain.Height
            vScrollBar.SmallChange = 10
            vScrollBar.LargeChange = Me.Height
        Else
            vScrollBar.Visible = False
        End If

        If pnlMain.Width > Me.Width Then
            hScrollBar.Visible = True
            hScrollBar.Minimum = 0
            hScrollBar.Maximum = pnlMain.Width
            hScrollBar.SmallChange = 10
            hScrollBar.LargeChange = Me.Width
        Else
            hScrollBar.Visible = False
        End If
    End Sub
#End Region

#Region "改ページ用フラグと用紙の行数情報"

    ''' <summary>
    ''' Both flag columns are cleared first so only entries in the current lists stay marked. arr
    ''' sets column 18 and arrAns column 19, each matched against column 4; only the first matching
    ''' row per entry is set, and entries with no match are ignored.
    ''' </summary>
    Private Sub SetNewPageFlg(ByVal arr As ArrayList, ByVal arrAns As ArrayList)
        '○付いている場合
        For i = 0 To Syomon_dt.Rows.Count - 1
            Syomon_dt.Rows(i).Item(18) = 0
            Syomon_dt.Rows(i).Item(19) = 0
        Next
        For i = 0 To arr.Count - 1
            For j = 0 To Syomon_dt.Rows.Count - 1
                If arr(i) = Syomon_dt.Rows(j).Item(4) Then
                    Syomon_dt.Rows(j).Item(18) = 1
                    Exit For
                End If
            Next
        Next
        For i = 0 To arrAns.Count - 1
            For j = 0 To Syomon_dt.Rows.Count - 1
                If arrAns(i) = Syomon_dt.Rows(j).Item(4) Then
                    Syomon_dt.Rows(j).Item(19) = 1
                    Exit For
                End If
            Next
        Next
    End Sub

#End Region

#Region "Dupricate Mark"
    ''' <summary>
    ''' Both grids get marks, dgvEditor first.
    ''' </summary>
    Public Sub SetDuplicateMark()
        SetDuplicateMarkToDataGridView(dgvEditor)
        SetDuplicateMarkToDataGridView(dgvEditor2)
    End Sub

    ''' <summary>
    ''' Each question row and the two rows below it have their left cells cleared, then marks are
    ''' stacked from the top in the order edited, duplicate, other class. An edited other-class
    ''' question gets the edit mark on its own row and the other-class mark one row below. If no row
    ''' of _syomon_dt matches the number, all three cells stay blank.
    ''' </summary>
    Private Sub SetDuplicateMarkToDataGridView(ByRef dgv As DataGridView)
        ' Images are rescaled with _rate on each call so they follow the current scale.
        Dim editImg As Image = GetNewImage(My.Resources.mark_edit, _rate)
        Dim sameImg As Image = GetNewImage(My.Resources.mark_same, _rate)
        Dim otherImg As Image = GetNewImage(My.Resources.mark_other, _rate)
        Dim listenImg As Image = GetNewImage(My.Resources.mark_listen, _rate)

        Dim markList As New ArrayList
        markList.Add(editImg)
        markList.Add(sameImg)
        markList.Add(otherImg)
        markList.Add(listenImg)

        With dgv
            For i = 0 To dgv.Rows.Count - 1
                If dgv.Rows(i).Cells(0).Value = DataTypeList.SyomonNo OrElse dgv.Rows(i).Cells(0).Value = DataTypeList.AnswerSyomon Then
                    dgv.Rows(i).Cells(DispDataCol.LeftSpace).Value = Nothing
                    dgv.Rows(i + 1).Cells(DispDataCol.LeftSpace).Value = Nothing
                    dgv.Rows(i + 2).Cells(DispDataCol.LeftSpace).Value = Nothing

                    Dim row As DataRow() = _syomon_dt.Select("問題番号 = " & dgv.Rows(i).Cells(DispDataCol.UniqueNo).Value)
                    Dim num As Integer = 0

                    If row.Length > 0 Then
                        If row(0).Item("編集フラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(0)
                            num += 1
                        End If
                        If row(0).Item("重複フラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(1)
                            num += 1
                        End If
                        If row(0).Item("他クラスフラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(2)
                            num += 1
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    Private Function CombineDuplicateMark(ByVal srcImg As Image, ByVal addImg As Image) As Image
        ' With no source image, the added image itself is returned, not a copy.
        If srcImg Is Nothing Then
            Return addImg
        Else
            Dim newImg As New Bitmap(srcImg.Width + addImg.Width, srcImg.Height + srcImg.Width)
            Dim gr As Graphics = Graphics.FromImage(newImg)

            gr.DrawImage(srcImg, 0, 0)
            gr.DrawImage(addImg, 0, srcImg.Height)

            Return newImg
        End If
    End Function

#End Region

#Region "描画方向"
    ''' <summary>
    ''' 問題文画像の描画方向（縦書きエディタ uctlEditorVirtical が上書きする）
    ''' </summary>
    Protected Overridable ReadOnly Property TextDirection() As TSConstants.方向
        Get
            Return TSConstants.方向.縦
        End Get
    End Property
#End Region

#Region "表示用データテーブルの作成"
    ''' <summary>
    ''' 表示用データテーブルの列（DispDataCol と同じ並び）を作成する
    ''' </summary>
    Private Function CreateDisplayDataTableColumns() As DataTable
        Dim dt As New DataTable
        For Each col As DispDataCol In [Enum].GetValues(GetType(DispDataCol))
            Select Case col
                Case DispDataCol.DataType, DispDataCol.UniqueNo, DispDataCol.TangoNo, DispDataCol.DaimonNo, DispDataCol.SyomonNo, _
                     DispDataCol.EditFlg, DispDataCol.TyouhukuFlg, DispDataCol.AnotherClassFlg, DispDataCol.SelectMondaiFlg, DispDataCol.NewPageFlg
                    dt.Columns.Add(col.ToString(), GetType(Integer))
                Case Else
                    dt.Columns.Add(col.ToString(), GetType(String))
            End Select
        Next
        Return dt
    End Function

    ''' <summary>
    ''' 表示用データテーブルに１行追加する
    ''' </summary>
    ''' <param name="mondaiBun">画像にする文字列（RichTextFormat のときはRTF）</param>
    ''' <param name="hashKey">画像キャッシュ（_imageList）のキー。列18（画像Index）に入る</param>
    Private Sub AddDataTableRow(ByVal dt As DataTable, ByVal dataType As Integer, ByVal mondaiBun As String, _
                                ByVal uniqueNo As Object, ByVal tangoNo As Object, ByVal midasiNo As Object, _
                                ByVal daimonNo As Object, ByVal syomonNo As Object, ByVal answer As Object, _
                                ByVal answerLength As Object, ByVal editFlg As Object, ByVal tyouhukuFlg As Object, _
                                ByVal anotherClassFlg As Object, ByVal selectMondaiFlg As Object, ByVal newPageFlg As Object, _
                                ByVal hashKey As String)
        dt.Rows.Add(dataType, "", "", mondaiBun, "", "", uniqueNo, tangoNo, midasiNo, daimonNo, syomonNo, _
                    answer, answerLength, editFlg, tyouhukuFlg, anotherClassFlg, selectMondaiFlg, newPageFlg, hashKey)
    End Sub

    ''' <summary>
    ''' 画像キャッシュのキーを作成する（同じ種類・同じ文字列の行は同じ画像を使う）
    ''' </summary>
    Private Function CreateHashKey(ByVal dataType As DataTypeList, ByVal value As String) As String
        Return CInt(dataType).ToString() & ":" & value
    End Function

    ''' <summary>
    ''' 空行を追加する
    ''' </summary>
    Private Sub AddBlankRow(ByVal dt As DataTable)
        AddDataTableRow(dt, DataTypeList.Space, "", 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Space, ""))
    End Sub

    ''' <summary>
    ''' 書籍名・範囲・クラス名と空行を追加する
    ''' </summary>
    ''' <param name="isAnswer">解答部の見出しのときTrue</param>
    Private Sub AddHeaderRows(ByVal dt As DataTable, ByVal isAnswer As Boolean)
        Dim bookNameType As DataTypeList = If(isAnswer, DataTypeList.AnswerBookName, DataTypeList.BookName)
        Dim bookNameStr As String = String.Empty
        If _displayBookName Then
            bookNameStr = If(isAnswer, "■■　解答　■■　", "") & _condition.書籍名 & "　（サンプル出版）"
        End If
        AddDataTableRow(dt, bookNameType, bookNameStr, 0, 0, 0, 0, 1, "", 0, 0, 0, 0, 0, 0, CreateHashKey(bookNameType, bookNameStr))

        Dim rangeStr As String = If(_condition.出題範囲を表示する, _condition.GetRangeText_Preview(), "")
        AddDataTableRow(dt, DataTypeList.Range, rangeStr, 0, 0, 0, 0, 2, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Range, rangeStr))

        '問題部のクラス名行はコメント編集の対象（大問番号0・小問番号3）
        Dim nameType As DataTypeList = If(isAnswer, DataTypeList.AnswerName, DataTypeList.Name)
        Dim classStr As String = If(_dispClassName, _className, "")
        AddDataTableRow(dt, nameType, classStr, If(isAnswer, 0, -101), 0, 0, 0, 3, "", 0, 0, 0, 0, 0, 0, CreateHashKey(nameType, classStr))
        AddBlankRow(dt)
    End Sub

    ''' <summary>
    ''' 解答部のデータテーブル（問題部 CreateDisplayDataTable の後ろに、新しいページから表示する）
    ''' </summary>
    ''' <remarks>共通設定「答案のみ」なら番号と解答だけ、それ以外は問題文・空白・解答（右寄せ）</remarks>
    Private Function CreateAnswerDataTable() As DataTable
        Dim Answer As DataTable = CreateDisplayDataTableColumns()
        AddHeaderRows(Answer, True)

        Dim fileClass As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
        For Each dR As DataRow In Daimon_dt.Rows
            Dim daimonStr As String = "【" & dR("大問番号") & "】" & dR("問題指示文")
            AddDataTableRow(Answer, DataTypeList.AnswerDaimon, daimonStr, dR("大問番号") * (-1), 0, 0, dR("大問番号"), 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.AnswerDaimon, daimonStr))
            For Each sR As DataRow In Syomon_dt.Rows
                If dR("大問番号") = sR("大問番号") Then
                    Dim seikaiNo As String = NullToString(sR("正解番号")).Trim()
                    If seikaiNo <> String.Empty Then
                        seikaiNo &= " "
                    End If
                    If _problemAnswer = TSConstants.ProblemAnswer.OnlyAnswer Then
                        '答案のみ
                        Dim ansStr As String = sR("小問番号").ToString().PadLeft(6, " "c) & ". " & seikaiNo & sR("正解")
                        AddDataTableRow(Answer, DataTypeList.AnswerSyomonAnsOnly, ansStr, sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                        sR("大問番号"), sR("小問番号"), sR("正解"), sR("解答欄の長さ"), sR("編集フラグ"), sR("重複フラグ"), _
                                        sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.AnswerSyomonAnsOnly, ansStr))
                    Else
                        '問題と解答
                        Dim midasiNo As String = String.Empty
                        If fileClass.RangeWord1 Then
                            midasiNo = sR("単語番号")
                        ElseIf fileClass.RangeWord2 Then
                            midasiNo = sR("単語番号2")
                        End If
                        Dim questionStr As String = sR("小問番号").ToString().PadLeft(6, " "c) & ". " & sR("表示用問題文") & _
                                                    If(_condition.見出し番号表示, "  【" & midasiNo & "】", "")
                        AddDataTableRow(Answer, DataTypeList.AnswerSyomon, questionStr, sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                        sR("大問番号"), sR("小問番号"), "", 0, sR("編集フラグ"), sR("重複フラグ"), _
                                        sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.AnswerSyomon, questionStr))
                        AddDataTableRow(Answer, DataTypeList.AnswerSyomonSpace, "", sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                        sR("大問番号"), sR("小問番号"), "", 0, sR("編集フラグ"), sR("重複フラグ"), _
                                        sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.AnswerSyomonSpace, ""))
                        Dim ansStr As String = seikaiNo & sR("正解")
                        AddDataTableRow(Answer, DataTypeList.AnswerSyomonProbAns, ansStr, sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                        sR("大問番号"), sR("小問番号"), sR("正解"), sR("解答欄の長さ"), sR("編集フラグ"), sR("重複フラグ"), _
                                        sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.AnswerSyomonProbAns, ansStr))
                    End If
                End If
            Next
            AddBlankRow(Answer) '空行作成
        Next
        Answer.Rows.RemoveAt(Answer.Rows.Count - 1) '一番下の不必要な空行を削除

        Return Answer
    End Function

    ''' <summary>
    ''' 長文穴埋めの問題部のデータテーブル
    ''' </summary>
    ''' <remarks>
    ''' 問題文・＜解答候補＞・解答候補・解答欄（RTF）の順。出力（frmOutputDialog）はこの順の
    ''' LongSentenceFillingNewLine_dt（NewPage が作る）で改ページする。
    ''' </remarks>
    Private Function CreateDisplayDataTableFromLongSentenceFilling() As DataTable
        Dim Mondai As DataTable = CreateDisplayDataTableColumns()
        AddHeaderRows(Mondai, False)

        Dim question As String = _longSentenceFillingQuestion_dt.question
        AddDataTableRow(Mondai, DataTypeList.ReadOnlyRow, question, 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.ReadOnlyRow, question))
        AddBlankRow(Mondai)
        AddDataTableRow(Mondai, DataTypeList.ReadOnlyRow, "＜解答候補＞", 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.ReadOnlyRow, "＜解答候補＞"))
        Dim candidate As String = _longSentenceFillingframes_dt.candidateFrame
        AddDataTableRow(Mondai, DataTypeList.ReadOnlyRow, candidate, 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.ReadOnlyRow, candidate))
        If Not _condition.解答欄不要 Then
            AddBlankRow(Mondai)
            AddDataTableRow(Mondai, DataTypeList.RichTextFormat, _longSentenceFillingframes_dt.answerFrame, 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.RichTextFormat, "answerFrame"))
        End If

        Return Mondai
    End Function

    ''' <summary>
    ''' 長文穴埋めの解答部のデータテーブル（正解の枠はRTF）
    ''' </summary>
    Private Function CreateAnswerDataTableLongSentenceFilling() As DataTable
        Dim Answer As DataTable = CreateDisplayDataTableColumns()
        AddHeaderRows(Answer, True)
        AddDataTableRow(Answer, DataTypeList.RichTextFormat, _longSentenceFillingframes_dt.correctAnswerFrame, 0, 0, 0, 0, 0, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.RichTextFormat, "correctAnswerFrame"))

        Return Answer
    End Function
#End Region

#Region "表示グリッド"
    Private Sub SuspendLayoutAll()
        Me.SuspendLayout()
        pnlMain.SuspendLayout()
        dgvEditor.SuspendLayout()
        dgvEditor2.SuspendLayout()
    End Sub

    Private Sub ResumeLayoutAll()
        dgvEditor2.ResumeLayout()
        dgvEditor.ResumeLayout()
        pnlMain.ResumeLayout()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' エディタの行と列を消去する
    ''' </summary>
    Private Sub InitDataGridView(ByVal dgv As DataGridView)
        dgv.Rows.Clear()
        dgv.Columns.Clear()
    End Sub

    ''' <summary>
    ''' DispDataCol の列を作る。表示するのは灰色線・左余白（重複マーク）・問題文画像・右余白だけ
    ''' </summary>
    Private Sub CreateColumn(ByVal dgv As DataGridView)
        For Each col As DispDataCol In [Enum].GetValues(GetType(DispDataCol))
            Dim column As DataGridViewColumn
            If col = DispDataCol.LeftSpace OrElse col = DispDataCol.MondaiImg Then
                Dim imageColumn As New DataGridViewImageColumn
                imageColumn.CellTemplate = New BlankImageCell
                imageColumn.ImageLayout = DataGridViewImageCellLayout.Normal
                imageColumn.DefaultCellStyle.NullValue = Nothing
                imageColumn.DefaultCellStyle.Alignment = If(col = DispDataCol.MondaiImg, DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.TopCenter)
                column = imageColumn
            Else
                column = New DataGridViewTextBoxColumn
            End If
            column.Name = col.ToString()
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            column.MinimumWidth = 2
            Select Case col
                Case DispDataCol.LeftGrayLine, DispDataCol.RightGrayLine
                    column.DefaultCellStyle.BackColor = ColorNewPage
                Case DispDataCol.LeftSpace, DispDataCol.MondaiImg, DispDataCol.RightSpace
                Case Else
                    column.Visible = False
            End Select
            dgv.Columns.Add(column)
        Next
        '段組みの右段（dgvEditor2）は左段と灰色線を共有する
        dgv.Columns(DispDataCol.LeftGrayLine).Visible = (dgv Is dgvEditor)
        SetColumnWidth(dgv)
    End Sub

    ''' <summary>
    ''' 値の無いセルに何も描かない画像セル（Mono の DataGridViewImageCell は NullValue を使わず「画像なし」の印を描く）
    ''' </summary>
    Private Class BlankImageCell
        Inherits DataGridViewImageCell

        Private Shared ReadOnly _emptyImage As New Bitmap(1, 1)

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, _
                                                       ByVal valueTypeConverter As System.ComponentModel.TypeConverter, _
                                                       ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, _
                                                       ByVal context As DataGridViewDataErrorContexts) As Object
            If value Is Nothing Then
                Return _emptyImage
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
    End Class

    Private Sub SetColumnWidth(ByVal dgv As DataGridView)
        dgv.Columns(DispDataCol.LeftGrayLine).Width = ZoomSize(cst_NewPageLine)
        dgv.Columns(DispDataCol.LeftSpace).Width = ZoomSize(_formatMemo.paperMarginLeft)
        dgv.Columns(DispDataCol.MondaiImg).Width = ZoomSize(_formatMemo.pageTextWidth)
        dgv.Columns(DispDataCol.RightSpace).Width = ZoomSize(_formatMemo.paperMarginRight)
        dgv.Columns(DispDataCol.RightGrayLine).Width = ZoomSize(cst_NewPageLine)
    End Sub

    ''' <summary>
    ''' 表示用データテーブルの１行を dgvEditor の crrIdx 行目に追加する（改ページ前、等倍）
    ''' </summary>
    Private Sub AddDgvRow(ByVal row As DataRow, ByVal crrIdx As Integer, ByVal img As Image)
        Dim rowValues(DispDataCol.ImageCreateFlg) As Object
        For i As Integer = 0 To rowValues.Length - 1
            rowValues(i) = row(i)
        Next
        If row(DispDataCol.DataType) = DataTypeList.Space Then
            img = _blankImage                               '空行は行間調整済みの空行画像
        End If
        rowValues(DispDataCol.LeftSpace) = Nothing          '重複マークは SetDuplicateMark が置く
        rowValues(DispDataCol.MondaiImg) = img
        AddLayoutRow(dgvEditor, crrIdx, rowValues, img.Height)
    End Sub

    ''' <summary>
    ''' グリッドに行を挿入する。等倍の高さを Tag に残す（拡大縮小用）
    ''' </summary>
    Private Sub AddLayoutRow(ByVal dgv As DataGridView, ByVal index As Integer, ByVal rowValues As Object(), ByVal height As Integer)
        dgv.Rows.Insert(index, rowValues)
        With dgv.Rows(index)
            .Height = Math.Max(.MinimumHeight, height)
            .Tag = height
        End With
    End Sub

    ''' <summary>
    ''' 余白・埋め草・改ページの行を追加する
    ''' </summary>
    Private Sub AddSpaceRow(ByVal dgv As DataGridView, ByVal dataType As DataTypeList, ByVal height As Integer)
        If height <= 0 Then
            Exit Sub
        End If
        Dim rowValues(DispDataCol.ImageCreateFlg) As Object
        rowValues(DispDataCol.DataType) = CInt(dataType)
        rowValues(DispDataCol.UniqueNo) = 0
        rowValues(DispDataCol.DaimonNo) = 0
        rowValues(DispDataCol.SyomonNo) = 0
        Dim index As Integer = dgv.Rows.Count
        AddLayoutRow(dgv, index, rowValues, height)
        If dataType = DataTypeList.NewPage Then
            dgv.Rows(index).DefaultCellStyle.BackColor = ColorNewPage
        End If
    End Sub

    ''' <summary>
    ''' 行の等倍の画像（_imageList から）。画像の無い行は Nothing
    ''' </summary>
    Private Function GetOriginalImage(ByVal row As DataGridViewRow) As Image
        If row.Cells(DispDataCol.DataType).Value = DataTypeList.Space Then
            Return _blankImage
        End If
        Dim key As Object = row.Cells(DispDataCol.ImageCreateFlg).Value
        If key Is Nothing OrElse IsDBNull(key) Then
            Return Nothing
        End If
        Return _imageList(key)
    End Function

    ''' <summary>
    ''' グリッドとパネルの大きさ・位置を行と列に合わせる
    ''' </summary>
    Private Sub EditorSize()
        For Each dgv As DataGridView In New DataGridView() {dgvEditor, dgvEditor2}
            Dim width As Integer = 0
            For Each col As DataGridViewColumn In dgv.Columns
                If col.Visible Then
                    width += col.Width
                End If
            Next
            Dim height As Integer = 0
            For Each row As DataGridViewRow In dgv.Rows
                height += row.Height
            Next
            dgv.Size = New Size(width, height)
        Next
        dgvEditor.Location = New Point(0, 0)
        dgvEditor2.Location = New Point(dgvEditor.Width, 0)
        dgvEditor2.Visible = _dankumi

        '編集メニューは各段の右余白の右端に合わせる
        _editMenuDisplay_X = dgvEditor.Right - dgvEditor.Columns(DispDataCol.RightGrayLine).Width
        _editMenuDisplay2_X = dgvEditor2.Right - dgvEditor2.Columns(DispDataCol.RightGrayLine).Width

        pnlMain.Dock = DockStyle.None
        pnlMain.Size = New Size(If(_dankumi, dgvEditor2.Right, dgvEditor.Right), Math.Max(dgvEditor.Height, dgvEditor2.Height))
        ChangeScrollBarSetting()
        pnlMain.Location = New Point(If(hScrollBar.Visible, -hScrollBar.Value, 0), If(vScrollBar.Visible, -vScrollBar.Value, 0))
    End Sub

    ''' <summary>
    ''' 選択中の行（_selectUniqueNo）の背景色を変え、それ以外を通常の色に戻す
    ''' </summary>
    Private Sub ChangeColorSelectRow(ByVal dgv As DataGridView)
        For Each grid As DataGridView In New DataGridView() {dgvEditor, dgvEditor2}
            For Each row As DataGridViewRow In grid.Rows
                If row.Cells(DispDataCol.DataType).Value = DataTypeList.NewPage Then
                    Continue For
                End If
                Dim backColor As Color = ColorNormal
                If grid Is dgv AndAlso Convert.ToString(row.Cells(DispDataCol.UniqueNo).Value) = _selectUniqueNo Then
                    Select Case row.Cells(DispDataCol.DataType).Value
                        Case DataTypeList.Name
                            backColor = ColorSelectHeader
                        Case DataTypeList.DaimonNo
                            backColor = ColorSelectDaimon
                        Case DataTypeList.SyomonNo, DataTypeList.SyomonSpace, DataTypeList.SyomonAnswer
                            backColor = ColorSelectSyomon
                    End Select
                End If
                For col As Integer = DispDataCol.LeftSpace To DispDataCol.RightSpace
                    row.Cells(col).Style.BackColor = backColor
                Next
            Next
        Next
    End Sub
#End Region

#Region "改ページ"
    ''' <summary>
    ''' AddDgvRow で並べた行を用紙のページに割り付ける
    ''' </summary>
    ''' <param name="In1PageCnt">問題部のページ数（段組みのときは段数）</param>
    ''' <returns>総ページ数（用紙の枚数）</returns>
    ''' <remarks>
    ''' 各ページは上余白・行・埋め草・下余白、ページの間に改ページ行（灰色）。段組みのときは左段を
    ''' dgvEditor、右段を dgvEditor2 に置く。１問（問題文・地図・解答欄）は前の空行・大問指示文と一緒に
    ''' 次のページへ送り、ページ最後の問題に改ページフラグを立てる（出力の改ページと合わせる）。
    ''' 解答部は新しい用紙から始める。
    ''' </remarks>
    Private Function NewPage(ByRef In1PageCnt As Integer) As Integer
        Dim values As New List(Of Object())
        Dim heights As New List(Of Integer)
        For Each row As DataGridViewRow In dgvEditor.Rows
            Dim rowValues(row.Cells.Count - 1) As Object
            For i As Integer = 0 To rowValues.Length - 1
                rowValues(i) = row.Cells(i).Value
            Next
            values.Add(rowValues)
            heights.Add(CInt(row.Tag))
        Next
        dgvEditor.Rows.Clear()
        dgvEditor2.Rows.Clear()

        Dim arr As New ArrayList                    '改ページ直前の問題番号（問題部）
        Dim arrAns As New ArrayList                 '改ページ直前の問題番号（解答部）
        Dim newLines As New List(Of LongSentenceNewLines)
        Dim target As DataGridView = dgvEditor
        Dim used As Integer = 0                     '現在の段で使った高さ
        Dim columnCnt As Integer = 1                '段（段組みでなければページ）の数
        Dim questionColumnCnt As Integer = 0
        Dim lastMondaiNo As Object = Nothing
        Dim isAnswerPart As Boolean = False
        Dim isNewLine As Boolean = False
        AddSpaceRow(target, DataTypeList.Margin, _formatMemo.paperMarginTop)

        Dim idx As Integer = 0
        While idx < values.Count
            Dim last As Integer = GetPageGroupEnd(values, idx)
            Dim groupHeight As Integer = 0
            For i As Integer = idx To last
                groupHeight += heights(i)
            Next

            Dim isAnswerStart As Boolean = (values(idx)(DispDataCol.DataType) = DataTypeList.AnswerBookName)
            If isAnswerStart OrElse (used > 0 AndAlso used + groupHeight > _formatMemo.pageTextHeight) Then
                CloseColumn(target, used)
                If isAnswerStart Then
                    questionColumnCnt = columnCnt
                    If _dankumi AndAlso target Is dgvEditor Then
                        '右段を空けて次の用紙へ
                        AddSpaceRow(dgvEditor2, DataTypeList.Margin, _formatMemo.paperMarginTop)
                        CloseColumn(dgvEditor2, 0)
                        columnCnt += 1
                    End If
                ElseIf lastMondaiNo IsNot Nothing Then
                    If isAnswerPart Then
                        arrAns.Add(lastMondaiNo)
                    Else
                        arr.Add(lastMondaiNo)
                    End If
                End If
                If _dankumi AndAlso target Is dgvEditor AndAlso Not isAnswerStart Then
                    target = dgvEditor2
                Else
                    AddSpaceRow(dgvEditor, DataTypeList.NewPage, cst_NewPageLine)
                    If _dankumi Then
                        AddSpaceRow(dgvEditor2, DataTypeList.NewPage, cst_NewPageLine)
                    End If
                    target = dgvEditor
                End If
                columnCnt += 1
                AddSpaceRow(target, DataTypeList.Margin, _formatMemo.paperMarginTop)
                used = 0
                lastMondaiNo = Nothing
                isNewLine = True
            End If
            If isAnswerStart Then
                isAnswerPart = True
            End If

            For i As Integer = idx To last
                AddLayoutRow(target, target.Rows.Count, values(i), heights(i))
                used += heights(i)
                Select Case values(i)(DispDataCol.DataType)
                    Case DataTypeList.SyomonNo, DataTypeList.AnswerSyomon, DataTypeList.AnswerSyomonAnsOnly
                        lastMondaiNo = values(i)(DispDataCol.UniqueNo)
                    Case DataTypeList.ReadOnlyRow, DataTypeList.RichTextFormat
                        '長文穴埋めの問題部：このブロックの前で改ページしたか（解答欄の枠は1）
                        If Not isAnswerPart Then
                            newLines.Add(New LongSentenceNewLines(isNewLine, If(values(i)(DispDataCol.DataType) = DataTypeList.RichTextFormat, 1, 0), i))
                            isNewLine = False
                        End If
                End Select
            Next
            idx = last + 1
        End While
        CloseColumn(target, used)
        If questionColumnCnt = 0 Then
            questionColumnCnt = columnCnt
        End If
        If _dankumi AndAlso target Is dgvEditor Then
            '最後の右段は空ける
            AddSpaceRow(dgvEditor2, DataTypeList.Margin, _formatMemo.paperMarginTop)
            CloseColumn(dgvEditor2, 0)
            columnCnt += 1
        End If

        In1PageCnt = questionColumnCnt
        If Syomon_dt IsNot Nothing Then
            SetNewPageFlg(arr, arrAns)
        Else
            LongSentenceFillingNewLine_dt = newLines
        End If
        Return If(_dankumi, columnCnt \ 2, columnCnt)
    End Function

    ''' <summary>
    ''' idx から同じページに置く行の最後の位置：空行・見出しの続きと、その後の１問（問題文・地図・解答欄）
    ''' </summary>
    Private Function GetPageGroupEnd(ByVal values As List(Of Object()), ByVal idx As Integer) As Integer
        Dim last As Integer = idx
        Do While last < values.Count
            Select Case values(last)(DispDataCol.DataType)
                Case DataTypeList.Space, DataTypeList.BookName, DataTypeList.Range, DataTypeList.Name, DataTypeList.DaimonNo, _
                     DataTypeList.AnswerName, DataTypeList.AnswerDaimon
                    last += 1
                Case DataTypeList.AnswerBookName
                    If last <> idx Then
                        Exit Do
                    End If
                    last += 1
                Case Else
                    Exit Do
            End Select
        Loop
        If last < values.Count Then
            Select Case values(last)(DispDataCol.DataType)
                Case DataTypeList.SyomonNo, DataTypeList.AnswerSyomon, DataTypeList.AnswerSyomonAnsOnly
                    last += 1
                    Do While last < values.Count
                        Select Case values(last)(DispDataCol.DataType)
                            Case DataTypeList.SyomonSpace, DataTypeList.SyomonAnswer, DataTypeList.AnswerSyomonSpace, DataTypeList.AnswerSyomonProbAns
                                last += 1
                            Case Else
                                Exit Do
                        End Select
                    Loop
                Case Else
                    If last = idx Then
                        last += 1
                    End If
            End Select
        End If
        Return last - 1
    End Function

    ''' <summary>
    ''' 段の残りを埋め草で埋めて下余白を付ける
    ''' </summary>
    Private Sub CloseColumn(ByVal dgv As DataGridView, ByVal used As Integer)
        AddSpaceRow(dgv, DataTypeList.PlugSpace, _formatMemo.pageTextHeight - used)
        AddSpaceRow(dgv, DataTypeList.Margin, _formatMemo.paperMarginBottom)
    End Sub
#End Region

#Region "拡大縮小"
    ''' <summary>
    ''' 表示倍率を変える
    ''' </summary>
    ''' <param name="ratio">倍率（％）</param>
    ''' <param name="isRedraw">True のときはプレビューを作り直してから倍率を掛ける</param>
    ''' <remarks>等倍の画像（_imageList）を拡大縮小し、行・列・重複マークも合わせる</remarks>
    Public Sub Zoom(ByVal ratio As Integer, ByVal isRedraw As Boolean)
        _rate = CSng(ratio / 100)
        _zoomAfter = True                                   '再描画のあとも同じ倍率にする
        If isRedraw Then
            DisplayPreview(_displayMode, CInt(Val(_selectUniqueNo)))
            Exit Sub
        End If

        SuspendLayoutAll()
        For Each dgv As DataGridView In New DataGridView() {dgvEditor, dgvEditor2}
            If dgv.Columns.Count = 0 Then
                Continue For
            End If
            SetColumnWidth(dgv)
            For Each row As DataGridViewRow In dgv.Rows
                Dim img As Image = GetOriginalImage(row)
                If img IsNot Nothing Then
                    row.Cells(DispDataCol.MondaiImg).Value = GetNewImage(img, _rate)
                End If
                row.Height = ZoomSize(CInt(row.Tag))
            Next
        Next
        SetDuplicateMark()
        EditorSize()
        ResumeLayoutAll()
    End Sub

    Private Function ZoomSize(ByVal size As Integer) As Integer
        Return Math.Max(2, CInt(size * _rate))
    End Function

    ''' <summary>
    ''' 画像を rate 倍にした新しい画像を返す
    ''' </summary>
    Private Function GetNewImage(ByVal img As Image, ByVal rate As Single) As Image
        Dim newImg As New Bitmap(Math.Max(1, CInt(img.Width * rate)), Math.Max(1, CInt(img.Height * rate)))
        Using gr As Graphics = Graphics.FromImage(newImg)
            gr.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            gr.DrawImage(img, 0, 0, newImg.Width, newImg.Height)
        End Using
        Return newImg
    End Function
#End Region

#Region "ドロップ先"
    ''' <summary>
    ''' ドロップ先の行を決める
    ''' </summary>
    ''' <param name="dgv">ドロップ先のグリッド</param>
    ''' <param name="fromIndex">ドラッグした行（_moveDataMemo.fromDGV の行番号）</param>
    ''' <param name="toIndex">ポインタの下の行</param>
    ''' <param name="isNextRow">ドロップ先の問題の後ろに入るとき True（MoveDataValue と同じく行番号の大小で決まる）</param>
    ''' <returns>ドロップできるとき True</returns>
    ''' <remarks>MoveDataValue は大問番号を変えないので、同じ大問の別の問題の行だけを有効とする</remarks>
    Private Function DecideDropDestinationRowIndex(ByVal dgv As DataGridView, ByVal e As DragEventArgs, _
                                                   ByRef fromIndex As Integer, ByRef toIndex As Integer, ByRef isNextRow As Boolean) As Boolean
        fromIndex = -1
        toIndex = -1
        isNextRow = False
        If _moveDataMemo.fromDGV Is Nothing OrElse Not e.Data.GetDataPresent(GetType(Integer)) Then
            Return False
        End If
        fromIndex = CInt(e.Data.GetData(GetType(Integer)))

        Dim clientPoint As Point = dgv.PointToClient(New Point(e.X, e.Y))
        toIndex = dgv.HitTest(1, clientPoint.Y).RowIndex
        If toIndex < 0 Then
            Return False
        End If

        Dim fromRow As DataGridViewRow = _moveDataMemo.fromDGV.Rows(fromIndex)
        Dim toRow As DataGridViewRow = dgv.Rows(toIndex)
        If Not IsQuestionRow(fromRow) OrElse Not IsQuestionRow(toRow) Then
            Return False
        End If
        If fromRow.Cells(DispDataCol.DaimonNo).Value <> toRow.Cells(DispDataCol.DaimonNo).Value OrElse _
           fromRow.Cells(DispDataCol.SyomonNo).Value = toRow.Cells(DispDataCol.SyomonNo).Value Then
            Return False
        End If

        isNextRow = (fromIndex <= toIndex)
        Return True
    End Function

    ''' <summary>
    ''' 問題部の１問の行（問題文・地図・解答欄）か
    ''' </summary>
    Private Function IsQuestionRow(ByVal row As DataGridViewRow) As Boolean
        Select Case row.Cells(DispDataCol.DataType).Value
            Case DataTypeList.SyomonNo, DataTypeList.SyomonSpace, DataTypeList.SyomonAnswer
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

End Class
