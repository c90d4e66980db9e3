' Lets the user edit page layout settings (four margins, font size, line spacing and paper size),
' either directly on the format tab or by picking a preset theme from a spread list filtered by
' subject. On load the shared TSPageSetting instance is fetched and the margin combos are bound.
' The user's saved settings, or program defaults if reading fails, are then pushed into the
' controls, and the theme tab is built. Picking a theme copies its values into the format
' controls, and returning to the theme tab marks each theme row that matches the current format.
' OK copies the controls into TSPageSetting and writes them. Cancel compares the controls with the
' loaded values and asks before discarding changes.
Imports System.Data.OleDb
Imports fenrorex.telmeRa
Imports FarPoint.Win.Spread

Public Class frmPageSetting
    Private _TSPageSetting As TSPageSetting '設定内容
    ''' <summary>
    ''' Value returned by ShowForm; it stays False unless WriteCondition succeeds in btn_Save_Click,
    ''' and the Cancel path sets it False explicitly.
    ''' </summary>
    Private _ret As Boolean  
    Private _themeListData As DataTable
    ''' <summary>
    ''' Set by ShowForm before the dialog opens; InitThemeTab reads it only in the elementary
    ''' edition branch to enable or lock the subject combo.
    ''' </summary>
    Private _allowChangeSubject As Boolean

    ''' <summary>
    ''' スプレッドのカラム名
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum column As Integer
        ''' <summary>
        ''' Members are spread column indexes in declaration order starting at 0, so the enum order
        ''' must match the sheet's column layout.
        ''' </summary>
        check           '選択
        subjectName     '教科名
        theme           'テーマ
        paperSize       '用紙サイズ
        orientation     '文字の向き
        margin          '余白
        lineSpace       '行間
        fontSize        'フォントサイズ
        ''' <summary>
        ''' The five *_val columns hold each theme's raw layout IDs and are hidden after every fill;
        ''' spdList_ButtonClicked and SettingChanged read these rather than the visible name
        ''' columns.
        ''' </summary>
        paperSize_val   '用紙サイズ区分
        orientation_val '文字の向き区分
        margin_val      '余白区分
        lineSpace_val   '行間区分
        fontSize_val    'フォントサイズ区分
    End Enum

    ''' <summary>
    ''' The flag is stored before ShowDialog because Load, which runs inside ShowDialog, reaches
    ''' InitThemeTab, where it is read. ShowDialog blocks until the form closes, so _ret is final
    ''' when returned.
    ''' </summary>
    Public Function ShowForm(Optional allowChangeSubject As Boolean = False) As Boolean
        '画面表示
        _allowChangeSubject = allowChangeSubject
        Me.ShowDialog()
        Return _ret
    End Function

    ''' <summary>
    ''' キーダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmPageSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes through the Cancel button so the unsaved-change prompt still applies.
            btn_Cancel.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 画面ロード
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmPageSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Order matters: the margin combos must be bound before SetDispData sets their
        ' SelectedValue, and the format controls must hold values before InitThemeTab runs
        ' SettingChanged to mark matching themes. Any exception shows one error and skips the
        ' remaining steps.
        Try
            _TSPageSetting = TSPageSetting.GetInstance()

            '余白コンボボックス生成
            CreateComboUnfilledSpace()

            'データセット
            SetDispData(TSConstants.SettingFilePathType.ユーザ)

            'テーマタブ初期化
            InitThemeTab()

        Catch ex As Exception
            MsgBox.MsgBoxErr("初期表示に失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' OKボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        ' On a failed write or an exception the dialog stays open with _ret still False, so the
        ' user can retry or cancel.
        Try
            '保存用のデータを作成
            CreateSaveData()

            '設定ファイルを更新
            If _TSPageSetting.WriteCondition = True Then

                '設定ファイル更新成功
                _ret = True
                Me.Close()
                Return
            Else

                '設定ファイル更新失敗
                MsgBox.MsgBoxErr("保存に失敗しました。")
            End If
        Catch ex As Exception
            MsgBox.MsgBoxErr("保存に失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        'data check
        If CheckData() = False Then
            ' CheckData returns False when any value differs or when the comparison itself throws,
            ' so both cases ask before closing; answering Cancel keeps the dialog open.
            If MsgBox.MsgBoxOKCancel("変更されています。" & vbCrLf & "このまま閉じてもよろしいですか?") = DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        _ret = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' テーマ一覧というか スプレッドのボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdList_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdList.ButtonClicked
        '全てのボタンのチェックを外す
        For i As Integer = 0 To spdList.ActiveSheet.RowCount - 1
            ' Clears every row so the clicked theme is the only one marked; with the option cell
            ' type set in InitThemeTab, Nothing clears a row and 0 selects its single option.
            spdList.ActiveSheet.SetValue(i, column.check, Nothing)
        Next

        '選択行のボタンをON
        spdList.ActiveSheet.SetValue(e.Row, e.Column, 0)

        Dim paperSize As Integer
        Dim fontSize As Integer
        Dim lineSpace As Integer
        Dim margin As Integer

        ' Reads the hidden ID columns of the clicked row. A theme carries one margin ID, which is
        ' applied to all four sides. The orientation ID is shown in the list but not passed on.
        With spdList_Sheet1
            '余白
            margin = .Cells(e.Row, column.margin_val).Value()
            'フォントサイズ
            fontSize = .Cells(e.Row, column.fontSize_val).Value()
            '行間
            lineSpace = .Cells(e.Row, column.lineSpace_val).Value()
            '用紙サイズ
            paperSize = .Cells(e.Row, column.paperSize_val).Value()

            ' CreateDispData overwrites the format tab controls, so a later OK saves the chosen
            ' theme. Example: a row whose margin_val is 2 sets all four margin combos to the item
            ' whose ID is 2.
            CreateDispData(margin, margin, margin, margin, _
                           fontSize, _
                           lineSpace, _
                           paperSize)

        End With

        
    End Sub

    ''' <summary>
    ''' テーマ・書式設定のタブ変更イベント(スクリプトでは分割するしかない)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        '書式設定からテーマタブ切り替えを行った際の処理
        If TabControl1.SelectedIndex = 0 Then
            ' Switching back to the theme tab re-marks the rows that match whatever the format tab
            ' now holds, since format edits are not tracked as they happen.
            SettingChanged()
        End If
    End Sub

    ''' <summary>
    ''' 教科コンボ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSubject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSubject.SelectedIndexChanged
        '教科にしたがってテーマの一覧を表示する。
        Try
            ' Filters a copy, so the RowFilter is applied to the copy's view and XmlThemeData's
            ' own default view is left unfiltered.
            Dim tbl As DataTable = _TSPageSetting.XmlThemeData.Copy()
            Dim dataView As DataView = tbl.DefaultView()

            ' Keeps only themes whose 教科 column equals the selected item text exactly, so the
            ' combo items added in InitThemeTab must match the theme data character for character,
            ' including the space in "英 語".
            dataView.RowFilter = "教科 = '" + cmbSubject.SelectedItem.ToString() + "'"

            With spdList_Sheet1
                ' The list is rebuilt from scratch on each subject change; rows are added one at a
                ' time and i tracks the index of the row just added.
                .Rows.Count = 0
                Dim i As Integer = 0
                For Each row As DataRow In dataView.ToTable().Rows
                    .Rows.Count = .Rows.Count + 1
                    .Cells(i, column.subjectName).Value = row.Item("教科")
                    .Cells(i, column.theme).Value = row.Item("テーマ")

                    .Cells(i, column.paperSize_val).Value = row.Item("用紙サイズ")
                    .Cells(i, column.orientation_val).Value = row.Item("文字の向き")
                    .Cells(i, column.margin_val).Value = row.Item("余白")
                    .Cells(i, column.lineSpace_val).Value = row.Item("行間")
                    .Cells(i, column.fontSize_val).Value = row.Item("フォントサイズ")

                    ' Display names are derived from the ID cells written just above; an ID with
                    ' no case in the matching Get*Name function shows as an empty cell.
                    .Cells(i, column.paperSize).Value = GetPaperSizeName(CType(.Cells(i, column.paperSize_val).Value, TSConstants.Layout.PaperSize.Id))
                    .Cells(i, column.orientation).Value = GetOrientationName(CType(.Cells(i, column.orientation_val).Value, TSConstants.Layout.Orientation.Id))
                    .Cells(i, column.margin).Value = GetMarginSizeName(CType(.Cells(i, column.margin_val).Value, TSConstants.Layout.MarginSize.Id))
                    .Cells(i, column.lineSpace).Value = GetLineSpaceName(CType(.Cells(i, column.lineSpace_val).Value, TSConstants.Layout.LineSpace.Id))
                    .Cells(i, column.fontSize).Value = GetFontSizeName(CType(.Cells(i, column.fontSize_val).Value, TSConstants.Layout.FontSize.Id))

                    i = i + 1
                Next

                ' Hidden columns stay in the sheet so theme selection and matching can still read
                ' them.
                .Columns(column.subjectName).Visible = False
                .Columns(column.paperSize_val).Visible = False
                .Columns(column.orientation_val).Visible = False
                .Columns(column.margin_val).Visible = False
                .Columns(column.lineSpace_val).Visible = False
                .Columns(column.fontSize_val).Visible = False

            End With

        Catch ex As Exception
            ' Rethrows to the caller; when raised while InitThemeTab sets SelectedIndex during
            ' Load, the error ends in Load's catch.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 余白コンボボックスにフォーカスイベント時の画像制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_UnfilledSp_top_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_UnfilledSp_Top.GotFocus
        '画像イメージの変更
        pic_PageLayout.Image = My.Resources.Syoshiki_top
    End Sub

    ''' <summary>
    ''' 余白コンボボックスにフォーカスイベント時の画像制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_UnfilledSp_bottom_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_UnfilledSp_bottom.GotFocus
        '画像イメージの変更
        pic_PageLayout.Image = My.Resources.Syoshiki_bottom
    End Sub

    ''' <summary>
    ''' 余白コンボボックスにフォーカスイベント時の画像制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_UnfilledSp_Left_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_UnfilledSp_Left.GotFocus
        '画像イメージの変更
        pic_PageLayout.Image = My.Resources.Syoshiki_left
    End Sub

    ''' <summary>
    ''' 余白コンボボックスにフォーカスイベント時の画像制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_UnfilledSp_Right_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_UnfilledSp_Right.GotFocus
        '画像イメージの変更
        pic_PageLayout.Image = My.Resources.Syoshiki_right
    End Sub


#Region " 内部メソッド "
   
    ''' <summary>
    ''' 設定値をコンボボックスにセットする
    ''' </summary>
    ''' <param name="mode">取得対象フォルダを指すモード</param>
    ''' <remarks></remarks>
    Private Sub SetDispData(ByVal mode As Integer)
        ' Loads first, so XmlReadData holds either the file contents or the program defaults
        ' before the controls are filled.
        CreateReadData(mode)

        ' Stored values are cast to layout IDs. The margin IDs become combo SelectedValue, and the
        ' others pick radio buttons, with unknown values falling to the Case Else choices in
        ' CreateDispData.
        With _TSPageSetting.XmlReadData()
            CreateDispData(CType(.obj_UnfilledSp_Top, TSConstants.Layout.MarginSize.Id), _
                           CType(.obj_UnfilledSp_bottom, TSConstants.Layout.MarginSize.Id), _
                           CType(.obj_UnfilledSp_Left, TSConstants.Layout.MarginSize.Id), _
                           CType(.obj_UnfilledSp_Right, TSConstants.Layout.MarginSize.Id), _
                           CType(.obj_Font, TSConstants.Layout.FontSize.Id), _
                           CType(.obj_LineSp, TSConstants.Layout.LineSpace.Id), _
                           CType(.obj_PageSize, TSConstants.Layout.PaperSize.Id))
        End With
    End Sub

    ''' <summary>
    ''' 指定フォルダ配下にあるXMLファイルを読み込む
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateReadData(ByVal mode As Integer)

        ' The mode arrives as an Integer and is cast back to the path type; on a False result,
        ' CrtPgmXmlData supplies the program's default settings instead.
        If _TSPageSetting.ReadCondition(CType(mode, TSConstants.SettingFilePathType)) = False Then 'True　通常ユーザー用XMLファイル
            '失敗した場合はデフォルト値を設定
            _TSPageSetting.CrtPgmXmlData()
        End If

    End Sub

    ''' <summary>
    ''' 余白コンボボックスを生成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateComboUnfilledSpace()

        Dim arrayData As String(,)

        ' One array feeds all four margin combos, so every side offers the same ID and name list.
        arrayData = _TSPageSetting.crtArray()

        '余白 上 区分
        Me.cmb_UnfilledSp_Top.DataSource = _TSPageSetting.crtDataTable(arrayData)
        ' NAME is shown and ID is the SelectedValue that CreateDispData sets and that
        ' CreateSaveData and CheckData read; DropDownList allows only listed items. The same
        ' settings repeat for the other three sides.
        Me.cmb_UnfilledSp_Top.DisplayMember = "NAME"
        Me.cmb_UnfilledSp_Top.ValueMember = "ID"
        Me.cmb_UnfilledSp_Top.DropDownStyle = ComboBoxStyle.DropDownList

        '余白 下 区分
        Me.cmb_UnfilledSp_bottom.DataSource = _TSPageSetting.crtDataTable(arrayData)
        Me.cmb_UnfilledSp_bottom.DisplayMember = "NAME"
        Me.cmb_UnfilledSp_bottom.ValueMember = "ID"
        Me.cmb_UnfilledSp_bottom.DropDownStyle = ComboBoxStyle.DropDownList

        '余白 左 区分
        Me.cmb_UnfilledSp_Left.DataSource = _TSPageSetting.crtDataTable(arrayData)
        Me.cmb_UnfilledSp_Left.DisplayMember = "NAME"
        Me.cmb_UnfilledSp_Left.ValueMember = "ID"
        Me.cmb_UnfilledSp_Left.DropDownStyle = ComboBoxStyle.DropDownList

        '余白 右 区分
        Me.cmb_UnfilledSp_Right.DataSource = _TSPageSetting.crtDataTable(arrayData)
        Me.cmb_UnfilledSp_Right.DisplayMember = "NAME"
        Me.cmb_UnfilledSp_Right.ValueMember = "ID"
        Me.cmb_UnfilledSp_Right.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    ''' <summary>
    ''' 保存用データを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateSaveData()
        ' Copies the margin IDs and radio choices into TSPageSetting's Save_* properties, which
        ' WriteCondition persists right after in btn_Save_Click. A combo with no selection gives
        ' Nothing, which CInt turns into 0.
        _TSPageSetting.Save_UnfilledSp_Top = CInt(Me.cmb_UnfilledSp_Top.SelectedValue())                    '余白(上)
        _TSPageSetting.Save_UnfilledSp_bottom = CInt(Me.cmb_UnfilledSp_bottom.SelectedValue())              '余白(下)
        _TSPageSetting.Save_UnfilledSp_Left = CInt(Me.cmb_UnfilledSp_Left.SelectedValue())                  '余白(左)
        _TSPageSetting.Save_UnfilledSp_Right = CInt(Me.cmb_UnfilledSp_Right.SelectedValue())                '余白(右)

        ' The radio groups go through the GetSaveValue_* fallbacks, so a group with nothing
        ' checked saves 標準 or A4.
        _TSPageSetting.Save_Font = GetSaveValue_FontSize()                                                  'フォント
        _TSPageSetting.Save_LineSp = GetSaveValue_LineSpaceSize()                                           '行間
        _TSPageSetting.Save_PageSize = GetSaveValue_PaperSize()                                             '用紙サイズ

    End Sub


    ''' <summary>
    ''' データに変更があるかチェックする。
    ''' </summary>
    ''' <returns>
    ''' True:変更なし
    ''' False:変更あり
    ''' </returns>
    ''' <remarks></remarks>
    Private Function CheckData() As Boolean
        ' Starts as unchanged; the result is True only when every control still equals the loaded
        ' XmlReadData values.
        Dim ret As Boolean = True

        Try
            ' Unlike GetSaveValue_FontSize, a group with nothing checked leaves 0 here, and if
            ' several were checked the last test wins; the same holds for line spacing and paper
            ' size below.
            Dim obj_Font As Integer = 0
            If rdo_Font_Big.Checked = True Then
                obj_Font = TSConstants.Layout.FontSize.Id.大きい
            End If
            If rdo_Font_Small.Checked = True Then
                obj_Font = TSConstants.Layout.FontSize.Id.小さい
            End If
            If rdo_Font_Standard.Checked = True Then
                obj_Font = TSConstants.Layout.FontSize.Id.標準
            End If

            Dim obj_LineSp As Integer = 0
            If rdo_LineSp_Large.Checked = True Then 'True 広い 
                obj_LineSp = TSConstants.Layout.LineSpace.Id.広い
            End If
            If rdo_LineSp_narrow.Checked = True Then
                obj_LineSp = TSConstants.Layout.LineSpace.Id.狭い
            End If
            If rdo_LineSp_Standard.Checked = True Then
                obj_LineSp = TSConstants.Layout.LineSpace.Id.標準
            End If

            Dim obj_PageSize As Integer = 0
            If rdo_PageSize_B4.Checked = True Then  'True Ｂ4 
                obj_PageSize = TSConstants.Layout.PaperSize.Id.Ｂ4
            End If
            If rdo_PageSize_B4Two.Checked = True Then
                obj_PageSize = TSConstants.Layout.PaperSize.Id.Ｂ4二段
            End If
            If rdo_PageSize_B5.Checked = True Then
                obj_PageSize = TSConstants.Layout.PaperSize.Id.Ｂ５
            End If
            If rdo_PageSize_A4.Checked = True Then
                obj_PageSize = TSConstants.Layout.PaperSize.Id.Ａ４
            End If

            ' SelectedValue is compared as Object through late binding, and Or evaluates all seven
            ' terms. Example: a loaded font of 標準 with rdo_Font_Big now checked makes obj_Font
            ' differ, so the result is False.
            If _
                   (cmb_UnfilledSp_Top.SelectedValue <> _TSPageSetting.XmlReadData.obj_UnfilledSp_Top) _
                Or (cmb_UnfilledSp_bottom.SelectedValue <> _TSPageSetting.XmlReadData.obj_UnfilledSp_bottom) _
                Or (cmb_UnfilledSp_Left.SelectedValue <> _TSPageSetting.XmlReadData.obj_UnfilledSp_Left) _
                Or (cmb_UnfilledSp_Right.SelectedValue <> _TSPageSetting.XmlReadData.obj_UnfilledSp_Right) _
                Or (obj_Font <> _TSPageSetting.XmlReadData.obj_Font) _
                Or (obj_LineSp <> _TSPageSetting.XmlReadData.obj_LineSp) _
                Or (obj_PageSize <> _TSPageSetting.XmlReadData.obj_PageSize) Then
                ret = False
            End If

            Return ret
        Catch ex As Exception
            ' Any failure counts as changed, so Cancel prompts rather than closing silently.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' テーマタブ初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitThemeTab()

        ' Theme data must load first, because setting cmbSubject.SelectedIndex below fires
        ' cmbSubject_SelectedIndexChanged, which reads XmlThemeData. On failure the subject combo
        ' and theme list are left as they were.
        If _TSPageSetting.GetThemeXml() = False Then
            MsgBox.MsgBoxErr("テーマの取得に失敗しました。")
            Exit Sub
        End If

        'create subject combo data
        Dim tSSysCondition As TSSysCondition = TSSysCondition.GetInstance()

        With cmbSubject
            .Items.Clear()
            ' The edition decides the subject list. Secondary, elementary English and any other
            ' edition each get one fixed item. Elementary gets two, and the current 科目 picks 国語
            ' (index 0) for Japanese and 社会 otherwise.
            If tSSysCondition.エディション = TSConstants.Edition.Id.Secondary Then
                .Items.Add("英語")
                .SelectedIndex = 0
            ElseIf tSSysCondition.エディション = TSConstants.Edition.Id.Elementary Then
                .Items.Add("国語")
                .Items.Add("社会")
                Dim condition As TSConditionData = TSConditionData.GetInstance
                If condition.科目 = TSConstants.Subject.Id.Japanese Then
                    .SelectedIndex = 0
                Else
                    .SelectedIndex = 1
                End If
                ' Only the elementary branch changes Enabled, using the ShowForm argument; other
                ' editions leave the combo as designed.
                .Enabled = _allowChangeSubject
            ElseIf tSSysCondition.エディション = TSConstants.Edition.Id.elementaryEng Then
                .Items.Add("英 語")
                .SelectedIndex = 0
            Else
                .Items.Add("NT3RD")
                .SelectedIndex = 0
            End If
        End With

        'create theme list
        Dim list As New FarPoint.Win.Spread.CellType.MultiOptionCellType
        With list
            ' A single empty option gives each row one option button in the check column, which
            ' the rest of the form sets with 0 or clears with Nothing.
            .Items = New String() {""}
        End With
        spdList_Sheet1.Columns(column.check).CellType = list

        'set property
        SettingChanged()

        With spdList
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        End With

        ' Sets the two spread cursor types named by these casts to the default arrow.
        spdList.SetCursor(CType(0, CursorType), System.Windows.Forms.Cursors.Default)
        spdList.SetCursor(CType(3, CursorType), System.Windows.Forms.Cursors.Default)
    End Sub

    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SettingChanged()
        '教科名とファイルを結び付ける必要が出てくるので、使わないスプレッドデータを隠し持っておく
        'チェックボックスをONにする場合、隠しデータの一致を見て決定する。

        '書式設定の値を取得
        Dim paperSize As TSConstants.Layout.PaperSize.Id = GetSaveValue_PaperSize()
        ' Reads the format tab through the same fallbacks used for saving, so matching compares
        ' against what OK would write.
        Dim fontSize As TSConstants.Layout.FontSize.Id = GetSaveValue_FontSize()
        Dim lineSpace As TSConstants.Layout.LineSpace.Id = GetSaveValue_LineSpaceSize()

        ' A margin can match only when all four combos share one SelectedIndex, and that index is
        ' what is compared with margin_val. Otherwise it stays -1, and a row then matches only if
        ' its stored margin value is -1.
        Dim margin As Integer = -1
        If (cmb_UnfilledSp_Top.SelectedIndex.Equals(cmb_UnfilledSp_bottom.SelectedIndex)) AndAlso _
            (cmb_UnfilledSp_Top.SelectedIndex.Equals(cmb_UnfilledSp_Left.SelectedIndex)) AndAlso _
            (cmb_UnfilledSp_Top.SelectedIndex.Equals(cmb_UnfilledSp_Right.SelectedIndex)) Then
            margin = cmb_UnfilledSp_Top.SelectedIndex
        End If

        '全てのボタンのチェックを外す
        For i As Integer = 0 To spdList.ActiveSheet.RowCount - 1
            ' Cleared first, though the loop below also sets or clears every row.
            spdList.ActiveSheet.SetValue(i, column.check, Nothing)
        Next

        'データと一致する行
        Dim paperSizeValue As Integer
        Dim fontSizeValue As Integer
        Dim lineSpaceValue As Integer
        Dim marginValue As Integer

        With spdList_Sheet1
            ' Each row whose four hidden values all match is marked, so several themes can be
            ' marked at once. Example: A4, 標準 font, 標準 spacing and every margin combo at index 1
            ' mark each row that holds those IDs with margin_val 1.
            For row As Integer = 0 To .Rows.Count - 1
                '用紙サイズ
                paperSizeValue = .Cells(row, column.paperSize_val).Value()
                'フォントサイズ
                fontSizeValue = .Cells(row, column.fontSize_val).Value()
                '行間
                lineSpaceValue = .Cells(row, column.lineSpace_val).Value()
                '余白
                marginValue = .Cells(row, column.margin_val).Value()

                ' And evaluates all four comparisons; the cell values were converted to Integer on
                ' assignment, so Equals compares numbers.
                If CInt(paperSize).Equals(paperSizeValue) And CInt(fontSize).Equals(fontSizeValue) And CInt(lineSpace).Equals(lineSpaceValue) And margin.Equals(marginValue) Then
                    spdList.ActiveSheet.SetValue(row, column.check, 0)
                Else
                    spdList.ActiveSheet.SetValue(row, column.check, Nothing)
                End If
            Next

        End With
    End Sub

    '表示用データ変換
    Private Function GetPaperSizeName(ByVal id As TSConstants.Layout.PaperSize.Id)
        ' Converts a paper size ID to its full-width label; it is declared without a return type,
        ' so callers receive Object, and unknown IDs give an empty string.
        Select Case id
            Case TSConstants.Layout.PaperSize.Id.Ｂ５
                Return "Ｂ５"
            Case TSConstants.Layout.PaperSize.Id.Ａ４
                Return "Ａ４"
            Case TSConstants.Layout.PaperSize.Id.Ｂ4
                Return "Ｂ４"
            Case TSConstants.Layout.PaperSize.Id.Ｂ4二段
                Return "Ｂ４二段"
            Case Else
                Return String.Empty
        End Select
    End Function

    '表示用データ変換
    Private Function GetOrientationName(ByVal id As TSConstants.Layout.Orientation.Id)
        ' CreateDispData takes no orientation, so this label serves only the theme list display.
        Select Case id
            Case TSConstants.Layout.Orientation.Id.横
                Return "横"
            Case TSConstants.Layout.Orientation.Id.縦
                Return "縦"
            Case Else
                Return String.Empty
        End Select
    End Function

    '表示用データ変換
    Private Function GetMarginSizeName(ByVal id As TSConstants.Layout.MarginSize.Id)
        ' Margin and line spacing share the labels 狭い, 標準 and 広い but map from separate ID enums.
        Select Case id
            Case TSConstants.Layout.MarginSize.Id.狭い
                Return "狭い"
            Case TSConstants.Layout.MarginSize.Id.標準
                Return "標準"
            Case TSConstants.Layout.MarginSize.Id.広い
                Return "広い"
            Case Else
                Return String.Empty
        End Select
    End Function

    '表示用データ変換
    Private Function GetLineSpaceName(ByVal id As TSConstants.Layout.LineSpace.Id)
        Select Case id
            Case TSConstants.Layout.LineSpace.Id.狭い
                Return "狭い"
            Case TSConstants.Layout.LineSpace.Id.標準
                Return "標準"
            Case TSConstants.Layout.LineSpace.Id.広い
                Return "広い"
            Case Else
                Return String.Empty
        End Select
    End Function

    '表示用データ変換
    Private Function GetFontSizeName(ByVal id As TSConstants.Layout.FontSize.Id)
        ' Unknown font IDs display as an empty cell, as in the other name functions.
        Select Case id
            Case TSConstants.Layout.FontSize.Id.小さい
                Return "小さい"
            Case TSConstants.Layout.FontSize.Id.標準
                Return "標準"
            Case TSConstants.Layout.FontSize.Id.大きい
                Return "大きい"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Checks Big, then Small; any other state, including nothing checked, counts as 標準.
    ''' </summary>
    Private Function GetSaveValue_FontSize() As TSConstants.Layout.FontSize.Id
        If rdo_Font_Big.Checked Then
            Return TSConstants.Layout.FontSize.Id.大きい
        ElseIf rdo_Font_Small.Checked Then
            Return TSConstants.Layout.FontSize.Id.小さい
        Else
            Return TSConstants.Layout.FontSize.Id.標準
        End If
    End Function

    ''' <summary>
    ''' Checks wide, then narrow; any other state falls back to 標準.
    ''' </summary>
    Private Function GetSaveValue_LineSpaceSize() As TSConstants.Layout.LineSpace.Id
        If rdo_LineSp_Large.Checked Then 'True 広い 
            Return TSConstants.Layout.LineSpace.Id.広い
        ElseIf rdo_LineSp_narrow.Checked Then
            Return TSConstants.Layout.LineSpace.Id.狭い
        Else
            Return TSConstants.Layout.LineSpace.Id.標準
        End If
    End Function

    ''' <summary>
    ''' Tests B4, B4 two-column, then B5; any other state, including nothing checked, returns A4.
    ''' </summary>
    Private Function GetSaveValue_PaperSize() As TSConstants.Layout.PaperSize.Id
        If rdo_PageSize_B4.Checked Then  'True Ｂ4 
            Return TSConstants.Layout.PaperSize.Id.Ｂ4
        ElseIf rdo_PageSize_B4Two.Checked Then
            Return TSConstants.Layout.PaperSize.Id.Ｂ4二段
        ElseIf rdo_PageSize_B5.Checked Then
            Return TSConstants.Layout.PaperSize.Id.Ｂ５
        Else
            Return TSConstants.Layout.PaperSize.Id.Ａ４
        End If
    End Function

    ''' <summary>
    ''' Reverse of the GetSaveValue_* functions: margin IDs go to combo SelectedValue and the other
    ''' IDs pick one radio per group. It is called from SetDispData with the loaded settings and
    ''' from spdList_ButtonClicked with one theme's values.
    ''' </summary>
    Private Sub CreateDispData(ByVal marginTop As TSConstants.Layout.MarginSize.Id, _
                               ByVal marginBottom As TSConstants.Layout.MarginSize.Id, _
                               ByVal marginLeft As TSConstants.Layout.MarginSize.Id, _
                               ByVal marginRight As TSConstants.Layout.MarginSize.Id, _
                               ByVal fontSize As TSConstants.Layout.FontSize.Id, _
                               ByVal lineSpace As TSConstants.Layout.LineSpace.Id, _
                               ByVal paperSize As TSConstants.Layout.PaperSize.Id)

        '余白 上
        Me.cmb_UnfilledSp_Top.SelectedValue = CInt(marginTop)
        '余白 下
        Me.cmb_UnfilledSp_bottom.SelectedValue = CInt(marginBottom)
        '余白 左
        Me.cmb_UnfilledSp_Left.SelectedValue = CInt(marginLeft)
        '余白 右
        Me.cmb_UnfilledSp_Right.SelectedValue = CInt(marginRight)

        'フォントサイズ
        rdo_Font_Big.Checked = False
        ' Every button in a group is cleared before one is set, so exactly one ends up checked
        ' even for a value outside the enum.
        rdo_Font_Standard.Checked = False
        rdo_Font_Small.Checked = False

        Select Case fontSize
            Case TSConstants.Layout.FontSize.Id.大きい
                rdo_Font_Big.Checked = True
            Case TSConstants.Layout.FontSize.Id.小さい
                rdo_Font_Small.Checked = True
            ' Any font ID other than 大きい or 小さい selects 標準, matching GetSaveValue_FontSize's
            ' default.
            Case Else
                rdo_Font_Standard.Checked = True
        End Select

        '行間
        rdo_LineSp_Large.Checked = False
        rdo_LineSp_Standard.Checked = False
        rdo_LineSp_narrow.Checked = False

        Select Case lineSpace
            Case TSConstants.Layout.LineSpace.Id.広い
                rdo_LineSp_Large.Checked = True
            Case TSConstants.Layout.LineSpace.Id.狭い
                rdo_LineSp_narrow.Checked = True
            ' Line spacing falls back to 標準 in the same way.
            Case Else
                rdo_LineSp_Standard.Checked = True
        End Select

        '用紙サイズ
        rdo_PageSize_B4.Checked = False
        rdo_PageSize_B4Two.Checked = False
        rdo_PageSize_B5.Checked = False
        rdo_PageSize_A4.Checked = False

        Select Case paperSize
            Case TSConstants.Layout.PaperSize.Id.Ｂ4
                rdo_PageSize_B4.Checked = True
            Case TSConstants.Layout.PaperSize.Id.Ｂ4二段
                rdo_PageSize_B4Two.Checked = True
            Case TSConstants.Layout.PaperSize.Id.Ｂ５
                rdo_PageSize_B5.Checked = True
            ' Paper sizes other than B4, B4 two-column and B5 fall back to A4, matching
            ' GetSaveValue_PaperSize's default.
            Case Else
                rdo_PageSize_A4.Checked = True
        End Select

    End Sub
#End Region

  
End Class
