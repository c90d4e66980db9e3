' Holds the constructors, properties, setup and page-layout logic of the editor control, which
' shows a test as image rows in two DataGridViews. DisplayPreview drives each redraw: it chooses
' the page settings through PageSetting, refreshes display flags through CommonSetting, renumbers
' the question tables through SortDataTable, rebuilds both grids from the question or answer data
' and counts the pages. When the one-page option is on, In1Page then shrinks margins, line spacing
' and font in turn, rebuilding the grids after each step. PageSetting writes the pixel fields and
' _formatMemo, and later steps read from both.
Imports System.Windows.Forms
Imports fenrorex.telmeRa

Partial Public Class uctlEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts at -1. It holds the source row index only when a drag began inside this control.
    ''' </summary>
    Private _ownBeginGrabRowIndex As Integer = -1   '// 新規自クラス内での移動だった場合の移動元行のインデックス   // 2014.07.30

    ''' <summary>
    ''' Zoom factor returned by ZoomRatio. DisplayPreview passes it to Zoom as a percentage, so 1
    ''' becomes 100.
    ''' </summary>
    Private _rate As Single = 1                     '// 2012.09.01

    ''' <summary>
    ''' Builds an editor for ordinary tests from the major-question and sub-question tables.
    ''' InitForm runs before any data field is set, so the memos and grid settings exist before the
    ''' tables are attached.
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
    ''' Builds an editor for long-sentence fill-in tests. These take a question result, a frame list
    ''' and a line-break list instead of DataTables. Otherwise the setup is the same as the
    ''' DataTable constructor.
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
            ' The object is rebuilt at the end of every DisplayPreview, so it reflects the
            ' settings of the most recent redraw.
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
            ' Each of these shared colour getters returns a new Color value on every call. The
            ' colours are constants, not stored state.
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
            ' Write-only. Nothing in this part of the class reads it back.
            _myPatternNo = value
        End Set
    End Property

    Public ReadOnly Property SelectUniqueNo() As String
        Get
            ' DisplayPreview stores its Integer argument here. The default of -100 is held as the
            ' text "-100".
            Return _selectUniqueNo
        End Get
    End Property


#End Region


    ''' <summary>
    ''' Copies the owner form's output data and selected pattern into both edit menus. OwnerForm
    ''' must be assigned before the control loads, because _ownerForm is dereferenced here.
    ''' </summary>
    Private Sub uctlTestEditor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        UctlEditMenu2.OutputMondaiData = _ownerForm.OutputMondaiData
        UctlEditMenu2.CurrentPattern = _ownerForm.SelectedPattern
        uctlEditMenu.OutputMondaiData = _ownerForm.OutputMondaiData
        uctlEditMenu.CurrentPattern = _ownerForm.SelectedPattern

    End Sub
    Private Sub uctlEditor_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub

    ''' <summary>
    ''' Layout is suspended around the update so that saving the offsets does not trigger relayout
    ''' of both grids. WinForms reports AutoScrollPosition as negative offsets once the view has
    ''' scrolled, so the stored values are zero or less.
    ''' </summary>
    Private Sub uctlEditor_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll
        Me.SuspendLayoutAll()                                                                                ' 2014.07.05

        _DisplayHScroll = Me.AutoScrollPosition.X
        _DisplayVScroll = Me.AutoScrollPosition.Y
        Me.ResumeLayoutAll()                                                                                 ' 2014.07.05
    End Sub

    ''' <summary>
    ''' Resets the state that DisplayPreview and In1Page rely on. Both menus start hidden and
    ''' anchored to the top-right corner. The image cache and the move and format memos are created
    ''' new. The one-page shrink cycle is set to start with margins, with no minimum reached and its
    ''' step counter at zero. The zoom factor is reset to 1.
    ''' </summary>
    Private Sub InitForm(ByVal classNo As Integer)
        Me.uctlEditMenu.Visible = False
        Me.uctlEditMenu.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.UctlEditMenu2.Visible = False
        Me.UctlEditMenu2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        _imageList = New Hashtable

        _moveDataMemo = New moveDataMemo

        _formatMemo = New formatMemo

        ' In1Page steps through its targets in a fixed cycle. The cycle goes margin, then gyokan,
        ' then font, and back to margin.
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
        ' Both grids get identical settings, so rows built for either one line up the same way.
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
            ' A minimum height of 2 pixels lets image rows shrink close to their picture height
            ' when the font or spacing is reduced.
            .RowTemplate.MinimumHeight = 2                      '//行の高さが小さくなるように制限
            .AllowDrop = True                                   '// Dropイベント発生を可能にする
            ' Scroll bars are off on the grids themselves. Scrolling happens on the control
            ' through AutoScrollPosition, which the Scroll handler records.
            .ScrollBars = ScrollBars.None
            .GridColor = Color.Red
            .ReadOnly = True
            ' With a transparent selection back colour, selecting a row does not paint over its
            ' image. Highlighting is left to ChangeColorSelectRow.
            .DefaultCellStyle.SelectionBackColor = Color.Transparent
            .ForeColor = Color.Black            ' 2014.08.22 追加
            .DefaultCellStyle.SelectionForeColor = Color.Black
            .DefaultCellStyle.ForeColor = Color.Black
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
        ' Turns each layout id into pixels through TSCommon and stores the results in the working
        ' fields. The raw ids are kept separately below.
        _fontSize = TSCommon.GetFontSize(font)
        _paperMarginTop = TSCommon.GetMarginPixcel(margin_Top)
        _paperMarginBottom = TSCommon.GetMarginPixcel(margin_Bottom)
        _paperMarginLeft = TSCommon.GetMarginPixcel(margin_Left)
        _paperMarginRight = TSCommon.GetMarginPixcel(margin_Right)
        _paperGyoukan = TSCommon.GetLineSpacePixcel(gyokan)
        _paperSize = size
        _paperHeight = TSCommon.GetPageHeightPixcel(size, False)
        _paperWidth = TSCommon.GetPageWidthPixcel(size, False)

        ' The ids are copied into the _1P fields so that a later In1Page shrink starts from
        ' whatever settings were just applied.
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
        ' Only this one paper size sets _dankumi, which lays the page out in two columns.
        If _paperSize = TSConstants.Layout.PaperSize.Id.T然社A3 Then
            _dankumi = True
        End If

        '// そのページのテキスト部分の高さと幅を求める（縦向き）
        _pageTextHeight = _paperHeight - (_paperMarginTop + _paperMarginBottom)
        If _dankumi Then
            ' In two-column layout, the margins are subtracted from half the paper width. For
            ' example, a 1000-pixel width with 50-pixel side margins gives 1000/2 - 100 = 400
            ' pixels per column. A single column would give 900.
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
        ' Reads the display flags from the shared common setting object. These are whether to show
        ' the class name, whether to show answers, whether to number branches, and the answer
        ' colour. DisplayPreview calls this only for modes 0 and 1, so modes 2 and 3 keep the
        ' flags from an earlier call.
        Dim common As TSCommonSetting = TSCommonSetting.GetInstance
        With common
            _displayBookName = ._xmlReadData.obj_DisplayBook        '// 2014.07.02 廃（残骸）
            _dispClassName = ._obj_DisplayName                      '// クラス名を表示するか
            _displayAnswer = ._obj_DisplayAnswer                    '// 解答を表示するか
            _problemAnswer = ._obj_ProblemAnswer                    '// 枝版をつけるか
            ' A red setting gives red answers. Any other value gives black.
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
        ' Picks a font face and alignment from the row's data type, always at the size stored in
        ' _formatMemo by the latest PageSetting. Spacers, book names, major-question numbers and
        ' headers use the same face as DisplayPreview's blank line. Range, name and header rows
        ' are right-aligned. Sub-question rows, answer rows and any unlisted type use the second
        ' face.
        Dim style As cellStyle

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
        ' The progress window is disposed in the Finally block, so it closes even if building the
        ' preview throws.
        _progress = New frmProgressBar : _progress.Show() : _progress.Message = "テストを表示中．．．"
        _displayMode = dispMode
        Dim style As cellStyle
        Try
            SuspendLayoutAll()
            ' Long-sentence fill-in and 発問 tests turn off the one-page option before the branch
            ' below. They therefore always take the user page settings and never reach In1Page.
            If TSCommon.purposeType = TSConstants.TestType.Id.長文穴埋め Or TSCommon.purposeType = TSConstants.TestType.Id.発問 Then
                _condition.テストを１ページに収める = False
            End If
            ' Modes 0 and 1, and modes 2 or 3 with the one-page option off, apply the user's own
            ' page settings. Modes 2 or 3 with the option on reapply the _1P settings that an
            ' earlier shrink reached, and also clear the image cache.
            If dispMode = 0 OrElse dispMode = 1 OrElse (dispMode = 2 AndAlso _condition.テストを１ページに収める = False) OrElse (dispMode = 3 AndAlso _condition.テストを１ページに収める = False) Then '_condition.テストを１ページに収めるがFalseの場合or 0or1
                '// ユーザー設定PageSettingをセットする
                Dim common As TSPageSetting = TSPageSetting.GetInstance
                PageSetting(False, common._obj_Font, common._obj_UnfilledSp_Top, common._obj_UnfilledSp_bottom, common._obj_UnfilledSp_Left, common._obj_UnfilledSp_Right, common._obj_LineSp, common._obj_PageSize)

            ElseIf (dispMode = 2 AndAlso _condition.テストを１ページに収める = True) OrElse (dispMode = 3 AndAlso _condition.テストを１ページに収める = True) Then 'condition.テストを１ページに収めるがTrueの場合
                '// 1Pに収める場合の最低ページ設定をセットする
                PageSetting(True, _fontSize_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperGyoukan_1P, _paperSize_1P)

                _imageList.Clear()
            End If

            If dispMode = 0 OrElse dispMode = 1 Then '// 0通常1再整形
                CommonSetting()                                                           '// 再整形を行うための共通設定
            End If

            InitDataGridView(dgvEditor)                                               '// エディタの初期値設定
            InitDataGridView(dgvEditor2)

            CreateColumn(dgvEditor)                                                   '// エディタ列生成
            CreateColumn(dgvEditor2)

            '// 大問・小問の順番に並べ、小問・大問の振り直しを行う
            If TSCommon.purposeType <> TSConstants.TestType.Id.長文穴埋め And TSCommon.purposeType <> TSConstants.TestType.Id.発問 Then
                ' Renumbering applies only to DataTable-based tests. Long-sentence data has no
                ' major-question or sub-question tables to sort.
                SortDataTable()
            End If

            style.font = New Font("ＭＳ ゴシック", _formatMemo.font)
            '// テキストフォントの行間調整済み空行画像を生成する
            Dim imageData As New TSCreateImage(style.font, _formatMemo.paperGyoukan, _formatMemo.pageTextWidth, TextDirection)
            _blankImage = imageData.GetImage("", StringAlignment.Near, style.font, Color.Black)      ' 2014.08.21 Color.Magenta->Color.Black
            ' If the blank line image has an odd height, it is replaced by an empty bitmap one
            ' pixel taller. This keeps the blank row height even.
            If (_blankImage.Height Mod 2) <> 0 Then
                _blankImage = New System.Drawing.Bitmap(_blankImage.Width, _blankImage.Height + 1)
            End If

            Dim curRowIdx = 0
            ' Each generator takes the next free row index and returns the index after its last
            ' row. This lets the answer rows continue directly below the question rows.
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
            ' In1PageCnt is passed to NewPage, and the one-page check below reads it afterwards.
            _PageSum = NewPage(In1PageCnt)

            ' Two-column pages allow up to two pages before shrinking, so fitting starts at 3.
            ' Single-column pages start at 2.
            Dim limitPage As Integer = IIf(_dankumi, 3, 2)

            ' Mode 3 never shrinks. It only reapplies the settings already stored.
            If _condition.テストを１ページに収める AndAlso In1PageCnt >= limitPage AndAlso dispMode <> 3 Then
                In1Page(In1PageCnt, limitPage)
            End If
            If TSCommon.purposeType <> TSConstants.TestType.Id.長文穴埋め Then                                         '// 長文穴埋め問題は英単語問題の様に定型のリプレイスメントを含む解答欄は含んでいないため // 2013-07-04
                If TSCommon.purposeType <> TSConstants.TestType.Id.発問 Then
                    ' Duplicate marks are set only for ordinary tests. Long-sentence and 発問 data
                    ' skip this step.
                    SetDuplicateMark()
                End If
            End If
            EditorSize()                                                                        '// エディタのサイズ設定

            If _zoomAfter = True Then                                                           '// 再整形や1Pに収めた後の表示倍率を変更
                ' The zoom factor is reapplied after the rows are rebuilt, because new rows are
                ' created at the base scale.
                Zoom(_rate * 100, False)
            End If

            _selectUniqueNo = pSelectUniqueNo

            _pageSettingCurrentPattern = New TSPageSetting_CurrentPattern
            ' The current pattern is recorded from the _1P ids. Paper size is taken from
            ' _paperSize, the value PageSetting applied last.
            _pageSettingCurrentPattern.SetProperty(_fontSize_1P, _paperGyoukan_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperSize)

            ' If a row move recorded a target grid, that grid gets the selection colour. Otherwise
            ' dgvEditor does.
            If _moveDataMemo.toDGV Is Nothing Then
                ChangeColorSelectRow(dgvEditor)
            Else
                ChangeColorSelectRow(_moveDataMemo.toDGV)
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ResumeLayoutAll()
            _progress.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Collects each distinct UniqueNo cell value from dgvEditor in row order. Values that are not
    ''' numeric or are 0 or less are skipped, so spacer and header rows drop out. For example, cells
    ''' "5", "", "5", "0" and "7" give the list "5", "7".
    ''' </summary>
    Public Function GetUniqueNoList() As System.Collections.Generic.List(Of String)
        Dim uniqueNoList As New System.Collections.Generic.List(Of String)
        Dim value As String = String.Empty
        For ix As Integer = 0 To dgvEditor.Rows.Count - 1
            value = dgvEditor.Rows(ix).Cells(DispDataCol.UniqueNo).Value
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
        ' Each outer pass makes one change, rebuilds everything and counts the pages again. It
        ' stops when the count falls under limitPage or when all three targets are at their
        ' minimum, in which case ImpossibleIn1Page is set.
        While In1PageCnt >= limitPage AndAlso Not endFlg
            If _MinMargin_1P AndAlso _MinGyokan_1P AndAlso _MinFontSize_1P Then
                '// これ以上縮小できない
                Console.WriteLine("1Pに収めきれない")
                ImpossibleIn1Page = True
                endFlg = True
            Else
                ' The inner loop runs until _EndKbn_1P grows, meaning one real shrink was made. A
                ' target that is already at its minimum only sets its Min flag, and control falls
                ' through to the next target in the same pass. For example, once margins and
                ' spacing are minimal, one pass sets both flags and then lowers the font by one
                ' step.
                Dim endKbn As Integer = _EndKbn_1P
                While _EndKbn_1P = endKbn
                    Dim changeCnt As Integer
                    Select Case _nextSmallTarget_1P
                        Case "margin"
                            '// 余白を縮小する
                            If Not _MinMargin_1P Then
                                ' Starts at the four margins and subtracts one for each margin
                                ' already at its minimum. A count of zero means this target is
                                ' exhausted, not that a change was made.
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
                                    ' Font ids are stepped down one at a time. The code assumes
                                    ' that subtracting 1 gives the next smaller size, and it stops
                                    ' at the minimum id.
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

                ' Rebuilds the grids from scratch with the new settings. Rows, columns and cached
                ' images from the previous attempt no longer match the page size.
                PageSetting(True, _fontSize_1P, _paperMarginTop_1P, _paperMarginBottom_1P, _paperMarginLeft_1P, _paperMarginRight_1P, _paperGyoukan_1P, _paperSize_1P)
                _imageList.Clear()

                InitDataGridView(dgvEditor)
                InitDataGridView(dgvEditor2)

                CreateColumn(dgvEditor)
                CreateColumn(dgvEditor2)

                style.font = New Font("ＭＳ ゴシック", _fontSize)
                Dim imageData As New TSCreateImage(style.font, _paperGyoukan, _pageTextWidth, TextDirection)
                _blankImage = imageData.GetImage("", StringAlignment.Near, style.font, Color.Black)

                Dim curRowIdx As Integer = 0
                ' Only the ordinary question and answer generators are used here. This matches
                ' DisplayPreview disabling the one-page option for long-sentence and 発問 tests.
                If (_displayAnswer = False) Then
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                Else
                    curRowIdx = TestMondaiCreate(curRowIdx, style, imageData)
                    curRowIdx = TestAnswerCreate(curRowIdx, style, imageData)
                End If
                dgvEditor.AllowUserToAddRows = False
                dgvEditor2.AllowUserToAddRows = False

                In1PageCnt = 0
                pageCnt = NewPage(In1PageCnt)
                Console.WriteLine(pageCnt)
                _PageSum = pageCnt
            End If
        End While
        ' The counter is reset so that the next fitting run starts with its own count. The Min
        ' flags and the next target stay as they are.
        _EndKbn_1P = 0
    End Sub

    ''' <summary>
    ''' 大問・小問の順番に並べ、小問・大問の番号を振り直す
    ''' </summary>
    ''' <remarks>小問が無い大問は削除フラグを立てる</remarks>
    Private Sub SortDataTable()
        ' Renumbers the sub-questions within each major question and the major questions
        ' themselves. Major questions with no sub-questions are flagged for deletion.
        Dim syomonCnt As Integer
        Dim unusedCnt As Integer
        Dim dv As DataView = Syomon_dt.DefaultView
        ' Sorting by major number, sub number and branch makes the renumbering follow the current
        ' display order. Syomon_dt is replaced by a sorted copy, so earlier references to the old
        ' table no longer see these changes.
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
                    ' Rows whose sub number is 0 keep 0 and do not take a number. They still count
                    ' toward syomonCnt, so the major question is kept.
                    If syomonRow("小問番号") <> 0 Then
                        syomonRow("小問番号") = syomonNo
                        syomonRow("小問枝番") = 0
                        syomonNo += 1
                    End If
                    syomonCnt += 1
                End If
            Next
            ' Surviving major questions are numbered consecutively. For example, with majors 1, 2
            ' and 3 where 2 has no sub-questions, 2 is flagged and 3 becomes 2 along with its
            ' sub-question rows.
            If syomonCnt <= 0 Then
                '// 小問が無い大問
                daimonRow("大問削除フラグ") = True
            Else
                For Each row As DataRow In Syomon_dt.Rows
                    If daimonRow("大問番号") = row("大問番号") Then
                        row("大問番号") = daimonNo
                    End If
                Next
                daimonRow("大問番号") = daimonNo
                daimonRow("大問削除フラグ") = False
                daimonNo += 1
            End If
            ' The sub-question numbering and count restart for each major question.
            syomonNo = 1
            syomonCnt = 0
        Next

        ' Deletes the first major-question row whose delete flag is set and then leaves the loop.
        ' Delete marks the row as deleted, while Rows.Count and the indexes stay as they were.
        For ix As Integer = 0 To Daimon_dt.Rows.Count - 1
            If Daimon_dt.Rows(ix)("大問削除フラグ") Then
                Daimon_dt.Rows(ix).Delete()
                Exit For
            End If
        Next
    End Sub

End Class
