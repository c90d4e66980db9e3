Option Explicit On
Option Strict On

''' <summary>
''' RichTextBox with a right-click menu and Ctrl shortcuts for copy, paste and underline.
''' Underlined runs go in and out as &lt;U&gt;...&lt;/U&gt; tags in plain text through
''' TextWithTag.
''' </summary>
Public Class RichTextBoxWithMenu
    Inherits System.Windows.Forms.RichTextBox


#Region "プロパティ"


    Private _fontType As Font
#End Region

    ''' <summary>
    ''' 設定されているテキストを取得します
    ''' </summary>
    ''' <value>設定するテキスト</value>
    ''' <returns>設定されているテキスト</returns>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)

            ' Cleared first because SetText only appends. The TextWithTag setter does the
            ' same.
            MyBase.Text = ""

            ' 表示
            SetText(value, HorizontalAlignment.Left, System.Drawing.Color.Black, New Font("ＭＳ ゴシック", 9))
        End Set
    End Property

    ''' <summary>
    ''' 設定されているテキストを取得します
    ''' </summary>
    ''' <value>設定するテキスト</value>
    ''' <returns>設定されているテキスト</returns>
    ''' <remarks>DBへ登録するためタグをテキストへ埋め込みます</remarks>
    Public Property TextWithTag() As String
        Set(ByVal value As String)

            MyBase.Text = ""

            ' 表示
            SetText(value, HorizontalAlignment.Left, System.Drawing.Color.Black, New Font("ＭＳ ゴシック", 9))
        End Set
        Get
            ' Underlined runs come back wrapped in <U></U>, and each line break comes back as
            ' a single LF.
            Return GetTextWithTag()
        End Get
    End Property

    ''' <summary>
    ''' テキストの行数を取得します
    ''' </summary>
    ''' <returns>指定したテキストの行数</returns>
    ''' <remarks>-</remarks>
    Public ReadOnly Property LineCount() As Integer
        Get
            Return GetLineFromCharIndex(TextLength) + 1
        End Get
    End Property

    Private Sub Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenu.Click
        Copy()
    End Sub

    Private Sub Paste_Click(sender As System.Object, e As System.EventArgs) Handles PasteMenu.Click
        ' Paste and underline change the text, so both do nothing while the control is
        ' disabled. Copy has no such check.
        If Me.Enabled = False Then
            Exit Sub
        End If

        Me.Paste()
    End Sub

    Private Sub UnderLine_Click(sender As System.Object, e As System.EventArgs) Handles UnderLineMenu.Click
        If Me.Enabled = False Then
            Exit Sub
        End If

        Focus()

        Dim selectLen As Integer = SelectionLength

        If selectLen = 0 Then Exit Sub

        ' SelectionFont is Nothing when the selection mixes fonts, and then no toggle is made.
        If SelectionFont Is Nothing Then Exit Sub

        Dim f As Font = SelectionFont
        Dim style As FontStyle
        Dim orgStr As String
        Dim selIndex As Integer
        selIndex = SelectionStart

        'スタイル設定
        orgStr = SelectedText
        ' The new style is only Regular or Underline, so any bold or italic on the selection
        ' is dropped.
        If SelectionFont.Underline Then
            style = FontStyle.Regular
        Else
            style = FontStyle.Underline
        End If

        SelectionFont = New Font(f.FontFamily, f.Size, style)
        SelectionFont = New Font(f.FontFamily, f.Size, style)
    End Sub

    ''' <summary>
    ''' ショートカットキー処理を追加
    ''' </summary>
    ''' <param name="m">メッセージ</param>
    ''' <param name="keyData">キー</param>
    ''' <returns>True：処理済み False:未処理</returns>
    ''' <remarks>-</remarks>
    Protected Overrides Function ProcessCmdKey(ByRef m As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        ' Only KeyCode is compared, so Ctrl+Shift+C and the like match too.
        If (keyData And Keys.Control) = Keys.Control Then '修飾キーの判定
            '特定のキーが押されているかを調べる
            Select Case keyData And Keys.KeyCode
                ' Going through the menu items applies the same Enabled checks as the
                ' right-click menu.
                Case Keys.C 'Ctrl + c
                    CopyMenu.PerformClick()
                Case Keys.V 'Ctrl+ v
                    PasteMenu.PerformClick()
                Case Keys.U 'Ctrl+ u
                    UnderLineMenu.PerformClick()

                ' These keys are swallowed, so the rich edit control's own bold, italic and
                ' alignment shortcuts never run.
                Case Keys.B 'Ctrl+ b
                Case Keys.E 'Ctrl+ e
                Case Keys.I 'Ctrl+ i
                Case Keys.J 'Ctrl+ j
                Case Keys.L 'Ctrl+ l
                Case Keys.R 'Ctrl+ r
                    '処理なし
                Case Else
                    '上記以外は親クラスのメソッドを実行 
                    Return MyBase.ProcessCmdKey(m, keyData)
            End Select
        Else
            '修飾キーが押されていない場合は親クラスのメソッドを実行
            Return MyBase.ProcessCmdKey(m, keyData)
        End If
        Return True
    End Function

    ''' <summary>
    ''' テキストボックスにテキストを追加します
    ''' </summary>
    ''' <param name="value">設定するテキスト</param>
    ''' <remarks>-</remarks>
    Public Sub AppendTextWithTag(ByVal value As String, ByVal font As Font)
        ' 表示
        SetText(value, HorizontalAlignment.Left, System.Drawing.Color.Black, font)
        ' Each call ends its text with a line break, so repeated calls give one line each.
        Me.AppendText(vbCrLf)
    End Sub

    ''' <summary>
    ''' テキストボックスにテキストを追加します
    ''' </summary>
    ''' <param name="value">設定するテキスト</param>
    ''' <remarks>-</remarks>
    Public Sub AppendTextWithTag(ByVal value As String, ByVal font As Font, ByVal alignment As HorizontalAlignment)
        ' 表示
        SetText(value, alignment, System.Drawing.Color.Black, font)
        Me.AppendText(vbCrLf)
    End Sub

    ''' <summary>
    ''' テキストボックスにテキストを追加します
    ''' </summary>
    ''' <param name="value">設定するテキスト</param>
    ''' <remarks>-</remarks>
    Public Sub AppendTextWithTag(ByVal value As String, ByVal font As Font, ByVal alignment As HorizontalAlignment, ByVal color As System.Drawing.Color)
        ' 表示
        SetText(value, alignment, color, font)
        Me.AppendText(vbCrLf)
    End Sub

    ''' <summary>
    ''' テキストボックスにテキストを追加します
    ''' </summary>
    ''' <param name="value">設定するテキスト</param>
    ''' <remarks>-</remarks>
    Public Sub AppendRtf(ByVal value As String)
        ' The caret is moved to the end so SelectedRtf inserts there instead of replacing the
        ' user's selection.
        Me.SelectionStart = Me.TextLength
        Me.SelectedRtf = value
        Me.SelectionStart = Me.TextLength
    End Sub

    ''' <summary>
    ''' 設定データにフォントをセットしてテキストボックスに設定します
    ''' </summary>
    ''' <param name="value">設定する文字列</param>
    ''' <remarks>-</remarks>
    Private Sub SetText(ByVal value As String, ByVal alignment As HorizontalAlignment, ByVal color As System.Drawing.Color, ByVal textFont As Font)

        ' 格納位置の取得構造体を設定
        Dim mc As New List(Of Integer)

        ' タグ処理後のテキスト
        Dim workText As String = value
        ' Nothing is treated as empty text.
        If workText Is Nothing Then
            workText = String.Empty
        End If

        ' 改行コード
        Dim lf As Char = ControlChars.Lf

        ' 改行の処理
        workText = workText.Replace(vbCrLf, lf)

        ' 改行の処理
        workText = workText.Replace(vbCrLf, lf)

        ' 改行の処理
        workText = workText.Replace(vbCr, lf)
        ' Every line break becomes one LF, matching how RichTextBox counts it, so tag
        ' positions line up with character indexes.
        workText = workText.Replace(ControlChars.Cr, lf)

        ' 改行の処理
        workText = workText.Replace(vbLf, lf)
        workText = workText.Replace(ControlChars.Lf, lf)

        ' 開始位置[0-number]終了位置[0-number]の組(つ）で取得
        Dim startList As New List(Of Integer)
        Dim endList As New List(Of Integer)
        Dim row As Integer = 0
        Dim col As Integer = 0
        ' Each pass removes the first <U> and the next </U>, keeping positions in tag-free
        ' text. For "a<U>bc</U>d": start 0, end 3, text "abcd", and indexes 1 and 2 get
        ' underlined. An unmatched <U> records -1 as its end, so nothing after it is
        ' underlined.
        Do
            col = workText.IndexOf("<U>")
            If col < 0 Then Exit Do
            startList.Add(col - 1)

            workText = Replace(workText, "<U>", "", 1, 1)
            col = workText.IndexOf("</U>")
            endList.Add(col)
            workText = Replace(workText, "</U>", "", 1, 1)
        Loop

        ' Each character gets its font here, so a Font kept from before the handle is dropped.
        DropPendingFont(Me)

        ' 文字色の設定
        SelectionColor = color

        ' 配置の設定
        SelectionAlignment = alignment

        ' Each character's font is set at the caret first, so the character appended after
        ' it takes that font.
        For cnt As Integer = 0 To workText.Length - 1
            Dim moji As String = workText.Substring(cnt, 1)

            Dim style As FontStyle
            If IsBetweenUTag(cnt, startList, endList) Then
                style = FontStyle.Underline
            Else
                style = FontStyle.Regular
            End If

            ' One Shift_JIS byte means a half-width character. Only textFont's family is used;
            ' the size always comes from the control's Font.
            If LenB(moji) = 1 Then
                SelectionFont = New Font("Century", Me.Font.Size, style)
            Else
                SelectionFont = New Font(textFont.FontFamily, Me.Font.Size, style)
            End If
            Me.AppendText(moji)
        Next
    End Sub

    ''' <summary>
    ''' 渡された数値がlist1に登録された値１＜渡された値＜list2に登録された値２の場合、
    ''' 下線の出力フラグをtrueにする
    ''' </summary>
    ''' <param name="number">チェック対象の数値e</param>
    ''' <param name="startIndexList">Uタグの開始位置リスト</param>
    ''' <param name="endIndexList">Uタグの終了位置リスト</param>
    ''' <returns>true:タグ間に設定された値　false:タグ間に設定されていない値</returns>
    Private Function IsBetweenUTag(ByVal number As Integer, ByVal startIndexList As List(Of Integer), ByVal endIndexList As List(Of Integer)) As Boolean
        Dim iRet As Boolean = False

        ' SetText always fills both lists together, so unequal counts only come from other
        ' callers.
        If startIndexList.Count <> endIndexList.Count Then
            Return iRet
        End If

        For cnt As Integer = 0 To startIndexList.Count - 1
            ' Both bounds are exclusive: the start is the index before the first underlined
            ' character and the end is the index after the last.
            If startIndexList.Item(cnt) < number AndAlso number < endIndexList.Item(cnt) Then
                Return True
            End If
        Next

        Return iRet
    End Function

    ''' <summary>
    ''' タグも含めた文字列を取得します
    ''' </summary>
    Private Function GetTextWithTag() As String
        Dim value As String = String.Empty
        Dim isDrawUnderLine As Boolean = False
        For cnt As Integer = 0 To Text.Length - 1
            Me.Select(cnt, 1)
            Dim selFont As Font = SelectionFont
            ' Only an exact Underline style counts, so underlined text that is also bold is
            ' saved without tags.
            If selFont.Style = FontStyle.Underline Then
                '下線を現在表示中

                If isDrawUnderLine = False Then
                    '初めて下線を記述する場合下線の開始タグをテキストに設定
                    value &= "<U>"
                    isDrawUnderLine = True
                End If

                '文字列をテキストに設定
                value &= SelectedText
            Else
                '下線していない
                If isDrawUnderLine Then
                    '下線中の場合下線を閉じるタグを設定
                    value &= "</U>"
                    isDrawUnderLine = False
                End If

                '文字列をテキストに設定
                value &= SelectedText
            End If
        Next

        ' Closes a run that reaches the end of the text, so tags always come in pairs.
        If isDrawUnderLine Then
            '行終了に至った段階で下線中の場合終了
            value &= "</U>"
        End If

        Return value
    End Function

    ''' <summary>
    ''' サイズをバイト数で取得します
    ''' </summary>
    ''' <param name="stTarget">サイズを取得する文字列</param>
    ''' <returns>バイト数</returns>
    ''' <remarks>-</remarks>
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        ' Full-width characters count 2 and half-width ones count 1.
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function

    ''' <summary>
    ''' Mono keeps a Font set before the handle is made and then gives it to all the text (when the
    ''' handle is made, a dialog shows, or Handle is read); under Mono this drops that pending change.
    ''' </summary>
    Friend Shared Sub DropPendingFont(ByVal box As TextBoxBase)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then GetType(TextBoxBase).GetField("delayed_font_or_color_change", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(box, False)
    End Sub

End Class
