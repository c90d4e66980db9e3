' Renders text as a vertical, top-to-bottom image in which <U>…</U> spans become rule lines beside
' the characters. The constructor measures one vertical character in the given font and derives
' the column and gap widths from it and the line-spacing factor. GetRtfImage strips the tags with
' GetNoTagText, which records their character positions in s_list and e_list. It then splits the
' text into height-limited columns with CreateColumnInfoList, which also turns those positions
' into pixel spans in _tagStructList. Finally DrawVirticalGraphics paints the columns right to
' left. These lists are instance fields rebuilt on each GetRtfImage call.
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Public Class VerticalImage
    Private _font As Font
    ''' <summary>
    ''' Serves as both the image height and the vertical limit a column may fill before the text
    ''' continues in the next column.
    ''' </summary>
    Private _描画サイズ As Integer
    Private _行間 As Double
    ''' <summary>
    ''' Measured columns after the first get 描画サイズ less this many pixels, and with top alignment
    ''' they start this far down.
    ''' </summary>
    Private _インデント As Integer
    Private _color As Color   '色　20161221
    Private _位置 As System.Drawing.StringAlignment  '文字位置　20161221

    'フォントのpxサイズ取得した値
    Private _rtnHeight As Double = 0.0

    Private _imgHeight As Integer       '縦at:イメージの高さ
    Private _columnWidth As Integer     '行の長さ文字幅
    Private _charWidth As Integer       'フォントの１文字幅
    Private _lineWidth As Integer       '罫線の幅
    Private _lineSpace As Integer       '罫線から文字までの幅
    ''' <summary>
    ''' One entry per drawn column, in text order; each GetRtfImage call rebuilds it.
    ''' </summary>
    Private _columnInfoListList As New List(Of ColumnInfo)   'カラム情報リスト  20161221
    ''' <summary>
    ''' One entry per underline segment per column, with pixel offsets from the column's top; a run
    ''' that crosses a column break yields one entry per column.
    ''' </summary>
    Private _tagStructList As List(Of Tag_Struct) = _
        New List(Of Tag_Struct)
    ''' <summary>
    ''' One vertical column of text plus the format, font and brush used to draw it;
    ''' CreateColumnInfoList creates the format and brush, and DrawVirticalGraphics disposes them
    ''' after drawing.
    ''' </summary>
    Public Structure ColumnInfo
        Public char_str As String
        Public char_Format As StringFormat
        Public char_font As Font
        Public char_color As Brush
        Public char_size As SizeF
        Public char_start As Integer
        Public char_lin_check As Boolean
    End Structure
    'タグ解析用データ構造体
    Public Structure Tag_Struct
        Public tag_col As Integer       'カラム番号
        ''' <summary>
        ''' tag_start and tag_end are measured heights, in pixels, of the column text before the
        ''' first underlined character and through the last one.
        ''' </summary>
        Public tag_start As Double    'タグ開始行（真上）
        Public tag_end As Double      'タグ終了行
    End Structure

    ''' <summary>
    ''' 1-based positions, in the tag-free text, of the first character of each underlined run;
    ''' e_list holds the matching last positions.
    ''' </summary>
    Private s_list As List(Of Integer) = _
New List(Of Integer)
    Private e_list As List(Of Integer) = _
        New List(Of Integer)
    ''' <summary>
    ''' 一般的に使われる改行
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012-06-13 新規作成
    ''' </history>
    Private Const NEWLINE As Char = ControlChars.Lf

    'ディフォルト値はここに追加
    Sub New(ByVal font As Font, ByVal 描画サイズ As Integer, ByVal 行間 As Double, ByVal インデント As Integer)
        _font = font
        _描画サイズ = 描画サイズ
        _行間 = 行間
        _インデント = インデント
        ' The column geometry follows from the measured width of one vertical character: with a
        ' width of 20 and 行間 1.5, a column is CInt(20*1.5+1) = 31 px, leaving 31-20-1 = 10 px
        ' between a rule and the next characters.
        _charWidth = 0

        '１文字のピクセルサイズを計算する
        _charWidth = CInt(GetCharSize())

        'フォントの改行高さを計算するメソッドをコール
        _rtnHeight = GetrtnSize()
        ' The output bitmap's height is 描画サイズ; only its width grows with the number of columns.
        _imgHeight = _描画サイズ

        '罫線の幅
        _lineWidth = 1

        '列１行の長さ
        _columnWidth = CInt(_charWidth * _行間 + _lineWidth)

        '基本Col幅
        _lineSpace = _columnWidth - _charWidth - _lineWidth

        _charWidth = CInt(_charWidth * 1.0)
        _columnWidth = CInt(_columnWidth * 1.0)
        _lineSpace = CInt(_lineSpace * 1.0)
    End Sub

    ''' <summary>
    ''' Returns a new bitmap; the widths computed in the constructor are reused even when font
    ''' differs from the one measured there.
    ''' </summary>
    Function GetRtfImage(text As String, ByVal 位置 As System.Drawing.StringAlignment, ByVal font As Font, ByVal fontColor As Color) As Image
        _font = font
        _位置 = 位置
        _color = fontColor
        Console.WriteLine(text)

        ' Any failure, such as an empty column list giving a zero-width Bitmap, which Bitmap
        ' rejects, or an unmatched tag, returns a blank bitmap one measured character in size
        ' instead.
        Try
            _columnInfoListList = CreateColumnInfoList(text)

            '長さは列数で自動的に変更
            Dim bmp = New Bitmap(_columnWidth * _columnInfoListList.Count, _imgHeight)
            bmp.MakeTransparent()
            Dim g As Graphics = Graphics.FromImage(bmp)
            DrawVirticalGraphics(g)
            '画像を返す
            Dim ret = bmp
            ' Only the Graphics is released; the bitmap is handed to the caller.
            g.Dispose()
            Return ret
        Catch ex As Exception
            'スペース等バグ対策
            Return New Bitmap(CInt(_sizWidth), CInt(_sizHeight))
        End Try
    End Function

    Private _sizWidth As Double = 0.0
    Private _sizHeight As Double = 0.0

    ''' <summary>
    ''' Besides returning the width, sets _sizWidth and _sizHeight, which drawing uses for the rule
    ''' inset and the fallback bitmap.
    ''' </summary>
    Private Function GetCharSize() As Double
        Dim fnt As Font = _font

        Try


            Using bmp As New Bitmap(100, 100)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Dim drawString As String = "あ"

                    '縦描画の設定。この設定が無いと、横に幅を取ってしまう
                    Dim format As StringFormat = New StringFormat()
                    format.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical

                    'サイズ計算方法。stringをStringFormat、使用フォントfntを1000で計算
                    Dim sz As SizeF = g.MeasureString(drawString, fnt, 1000, format)
                    _sizWidth = sz.Width
                    _sizHeight = sz.Height
                End Using
            End Using

            ' In vertical layout the measured width is the thickness of one column of characters,
            ' which becomes _charWidth.
            Return _sizWidth
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Measures a single line feed in vertical layout and keeps its height in _rtnHeight as well as
    ''' returning it.
    ''' </summary>
    Private Function GetrtnSize() As Double
        Dim fnt As Font = _font

        Try


            Using bmp As New Bitmap(100, 100)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Dim drawString As String = vbLf

                    '縦描画の設定。この設定が無いと、横に幅を取ってしまう
                    Dim format As StringFormat = New StringFormat()
                    format.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical

                    'サイズ計算方法。stringをStringFormat、使用フォントfntを1000で計算
                    Dim sz As SizeF = g.MeasureString(drawString, fnt, 1000, format)
                    _rtnHeight = sz.Height
                End Using
            End Using

            Return _rtnHeight
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Splits the tag-free text into columns: a column takes characters until their vertical
    ''' measurement reaches the height GetHeight allows, and a line feed ends a column. Along the
    ''' way it converts the positions in s_list and e_list into pixel spans in _tagStructList, which
    ''' is why it calls GetNoTagText first.
    ''' </summary>
    Function CreateColumnInfoList(ByVal drawString As String) As List(Of ColumnInfo)
        Dim char_tmp As ColumnInfo
        Dim retList As List(Of ColumnInfo) = New List(Of ColumnInfo)
        Try
            ' CRcount is the 1-based number of the column being built, cntLine the 1-based
            ' position of the current character matched against s_list and e_list, and LineCount
            ' the 0-based index of the next unconsumed character.
            Dim CRcount As Integer = 0  '改行判定用
            Dim drawLengthCount As Integer = 0
            Dim LineCount As Integer = 0    '初期化
            Dim cntLine As Integer = 0      '行数
            Dim DrawLength As String = String.Empty
            Dim tag_tmp As Tag_Struct = New Tag_Struct
            ' tmpflg means an underline run is open; po_flg means its start offset is already
            ' recorded for the current column.
            Dim tmpflg As Boolean = False
            Dim po_flg As Boolean = False
            ' Scratch surface used only for measuring.
            Using bmp As New Bitmap(1000, _描画サイズ)
                Using g As Graphics = Graphics.FromImage(bmp)
                    DrawLength = GetNoTagText(drawString) '文字列確定

                    CRcount = 1
                    cntLine = 1  '行数

                    '文字数
                    While LineCount <= DrawLength.Length
                        Dim wkDrawString As String = DrawLength.Substring(LineCount, DrawLength.Length - LineCount)
                        Dim hei As Double = 0.0   '１文字の縦幅

                        Dim wklenCount As Integer = 0

                        char_tmp.char_str = String.Empty
                        ' Each pass makes a new format and brush; an entry added to retList keeps
                        ' them, and a pass that adds nothing disposes them.
                        char_tmp.char_Format = New StringFormat(System.Drawing.StringFormatFlags.DirectionVertical _
                                         Or System.Drawing.StringFormatFlags.MeasureTrailingSpaces)
                        char_tmp.char_font = _font
                        char_tmp.char_color = New SolidBrush(_color)
                        char_tmp.char_size = New SizeF()
                        char_tmp.char_start = 0
                        char_tmp.char_lin_check = False

                        ' Empty text skips this block and reaches DrawLength.Chars(0), which
                        ' throws, so GetRtfImage returns its fallback bitmap.
                        If LineCount = DrawLength.Length Then
                            If LineCount > 0 Then
                                If DrawLength.Chars(LineCount - 1) = NEWLINE Then
                                    '行の最後に改行を判定した場合
                                    retList.Add(char_tmp) '空白行を入れる

                                    CRcount += 1
                                    '行の最後に改行を判定した場合は、空白行を入れて終了する
                                    Exit While
                                Else
                                    char_tmp.char_Format.Dispose()
                                    char_tmp.char_color.Dispose()
                                    Exit While
                                End If
                            End If
                        End If

                        ' A line feed closes the current column, which was already added. A second
                        ' consecutive line feed adds an empty column so blank lines take up space,
                        ' and a line feed at index 0 adds nothing.
                        If DrawLength.Chars(LineCount) = NEWLINE Then
                            If LineCount > 0 Then

                                If DrawLength.Chars(LineCount - 1) = NEWLINE Then
                                    retList.Add(char_tmp) '空白行を入れる

                                    CRcount += 1

                                End If
                            End If
                            If LineCount = 0 OrElse DrawLength.Chars(LineCount - 1) <> NEWLINE Then
                                char_tmp.char_Format.Dispose()
                                char_tmp.char_color.Dispose()
                            End If

                            LineCount += 1
                            cntLine += 1


                        Else
                            '描画する文字が改行やnullでなければ処理実行
                            hei = GetHeight(wkDrawString, _
                                             char_tmp.char_font, _
                                             char_tmp.char_Format, _
                                             g,
                                             CRcount)
                            ' hei, from GetHeight above, is the height this column's text may
                            ' reach; CRcount selects the full or indented limit.
                            wklenCount = 0
                            '改行時のサイズまで加算する
                            While True
                                Dim sf As RectangleF = New RectangleF(0, 0, 1000, CSng(hei))
                                Dim ssf As SizeF = New SizeF(1000, _描画サイズ)
                                ' An open run's start offset is taken once per column: at its
                                ' first character, or at offset 0 in a column it continues into,
                                ' since char_size starts empty.
                                If po_flg = False Then

                                    If tmpflg = True OrElse chkLine(cntLine, s_list) = True Then
                                        ' The height measured before this character is appended is
                                        ' where the underline begins.
                                        tag_tmp.tag_start = char_tmp.char_size.Height
                                        tmpflg = True
                                        po_flg = True
                                    End If
                                End If

                                char_tmp.char_str += wkDrawString.Chars(wklenCount)
                                ' Re-measured on every character so char_size describes the
                                ' column's text so far.
                                char_tmp.char_size = g.MeasureString(char_tmp.char_str, _
                                                                     char_tmp.char_font, _
                                                                     ssf, _
                                                                     char_tmp.char_Format)
                                ' Reaching the run's last position records the span for this
                                ' column and clears both flags, so a later run can start fresh.
                                If chkLine(cntLine, e_list) = True Then
                                    tag_tmp.tag_col = CRcount
                                    tag_tmp.tag_end = char_tmp.char_size.Height
                                    _tagStructList.Add(tag_tmp)
                                    tmpflg = False
                                    po_flg = False
                                End If

                                ' Characters are added while the text stays shorter than hei;
                                ' reaching hei, or running out of text, ends the column.
                                If char_tmp.char_size.Height < hei Then
                                    wklenCount += 1
                                    cntLine += 1
                                    If wklenCount >= wkDrawString.Length Then
                                        Exit While
                                    End If
                                Else
                                    Exit While
                                End If
                            End While
                            ' A run still open when the column ends is recorded down to the
                            ' column's bottom and stays open, so the next column records its
                            ' continuation from offset 0.
                            If tmpflg = True Then
                                tag_tmp.tag_col = CRcount
                                tag_tmp.tag_end = char_tmp.char_size.Height
                                _tagStructList.Add(tag_tmp)
                                tmpflg = True
                                po_flg = False
                            End If
                            ' Counts the character that ended the inner loop, then moves LineCount
                            ' past everything consumed: exiting with wklenCount 3 advances
                            ' LineCount by 4.
                            wklenCount += 1
                            cntLine += 1
                            LineCount = LineCount + wklenCount
                            retList.Add(char_tmp)
                            CRcount += 1
                        End If
                    End While
                End Using
            End Using

            Return retList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Linear search; True when any element equals line, False for an empty list.
    ''' </summary>
    Private Function chkLine(ByVal line As Integer, ByVal list As List(Of Integer)) As Boolean
        Dim retbol As Boolean = False
        Dim cnt As Integer = 0
        Try
            While cnt < list.Count
                If list(cnt) = line Then
                    retbol = True
                End If
                cnt = cnt + 1
            End While
            Return retbol
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Normalizes line endings to a line feed, removes each &lt;U&gt;…&lt;/U&gt; pair and records
    ''' each run's 1-based first and last positions in the result in s_list and e_list. It clears
    ''' the tag state first, so each call starts fresh.
    ''' </summary>
    Private Function GetNoTagText(ByVal str As String) As String
        Dim retStr As String = String.Empty




        Dim acthstr As String = String.Empty
        Dim rstring As String = String.Empty
        Dim tag_search As Integer = 1
        Dim cnterrtmp As Integer = 0
        Dim tag_start_chk As String = "<U>"
        Dim tag_end_chk As String = "</U>"
        Dim tag_start As Integer = 0
        Dim tag_end As Integer = 0
        Try
            _tagStructList.Clear()
            s_list.Clear()
            e_list.Clear()
            Dim rmTagStr As TSRemoveTag = New TSRemoveTag(tag_start_chk, _
                                             tag_end_chk)

            rstring = str
            acthstr = rstring

            '改行コードの前処理
            acthstr = acthstr.Replace(vbCrLf, NEWLINE)
            acthstr = acthstr.Replace(ControlChars.CrLf, NEWLINE)
            acthstr = acthstr.Replace(vbCr, NEWLINE)
            acthstr = acthstr.Replace(ControlChars.Cr, NEWLINE)
            acthstr = acthstr.Replace(vbLf, NEWLINE)
            acthstr = acthstr.Replace(ControlChars.Lf, NEWLINE)


            While True
                ' Each pass pairs the first remaining <U> with the first remaining </U>. A <U>
                ' with no </U> gives an IndexOf of -1 and a negative Remove index, which throws
                ' ArgumentOutOfRangeException to the caller.
                cnterrtmp = acthstr.IndexOf(tag_start_chk)
                tag_start = acthstr.IndexOf(tag_end_chk)

                If cnterrtmp < 0 Then
                    Exit While
                End If

                ' Example: in ab<U>cd</U>e the tags are at 2 and 7, so s_list gets 3 and e_list
                ' 7-3 = 4, the 1-based positions of c and d in abcde.
                tag_end = tag_start - tag_start_chk.Length

                s_list.Add(cnterrtmp + 1)
                e_list.Add(tag_end)
                acthstr = acthstr.Remove(cnterrtmp, tag_start_chk.Length)
                ' The end tag's index is shifted back by the three characters of the <U> just
                ' removed.
                acthstr = acthstr.Remove(tag_start - tag_start_chk.Length, tag_end_chk.Length)
                tag_search = tag_search + 1
            End While

            retStr = acthstr


            Return retStr
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds characters one at a time, measuring them vertically in a box as tall as the limit. Once
    ''' the width no longer equals one character width in fnt, the text has wrapped into a
    ''' second line and the scan stops; the height of that measurement is returned. Column 1 gets
    ''' the full size, later columns the size less the indent: 400 and 20 give 380.
    ''' </summary>
    Private Function GetHeight(ByVal drawString As String, ByVal fnt As Font, ByVal format As StringFormat, ByVal g As Graphics, ByVal tagcol As Integer) As Double
        Dim hei As Double = 0.0
        Dim sz As SizeF
        Try
            Dim cnt As Integer = 0
            Dim tstr As String = String.Empty
            ' Width of one vertical character in this format; any other width means the measured
            ' text has wrapped into a second column.
            Dim oneWidth As Single = g.MeasureString("あ", fnt, 1000, format).Width
            While cnt < drawString.Length
                tstr = tstr + drawString.Chars(cnt) '改行を迎えるに当たり文字列をバッファに保管
                Dim sa As Integer = 0
                If tagcol = 1 Then
                    sa = _描画サイズ
                Else
                    sa = _描画サイズ - _インデント
                End If
                Dim ssize As SizeF = New SizeF(1000, sa)

                '再計算
                sz = g.MeasureString(tstr, fnt, ssize, format)

                If oneWidth <> sz.Width Then
                    Exit While
                End If

                cnt += 1
            End While
            ' If the whole string fits without wrapping, the loop ends by running out of
            ' characters and this is the height of all of it.
            hei = sz.Height
            Return hei
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Draws each ColumnInfo and its underline segments onto g, starting with the last column at
    ''' the left edge so the first column ends up rightmost; imgcolint is the 1-based slot counted
    ''' from the left.
    ''' </summary>
    Private Sub DrawVirticalGraphics(ByRef g As Graphics)
        Dim col As Integer = 0
        Dim i As Integer
        Dim row As Integer = 0
        Dim imgcolint As Integer = 0
        Dim colCount As Integer = _columnInfoListList.Count
        Dim char_tmp As ColumnInfo = New ColumnInfo
        Dim tmp_tag As Tag_Struct = New Tag_Struct
        Dim charSpace As Integer = 0
        Dim tmpPo As Integer = 0
        Dim tagstart As Integer = 0
        Dim ctagcol As Integer = 0
        Dim ytagstart As Integer = 0

        Try
            g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            g.InterpolationMode = InterpolationMode.HighQualityBicubic

            '描画時のアンチエイリアスの設定
            g.SmoothingMode = SmoothingMode.HighQuality
            '文字列列数計算
            col = _columnInfoListList.Count
            '列数
            imgcolint = 1


            While col > 0
                char_tmp = _columnInfoListList.Item(col - 1)
                Using p As Pen = New Pen(_color, _lineWidth)
                    ' Resetting the flags drops MeasureTrailingSpaces for drawing, leaving plain
                    ' vertical text.
                    char_tmp.char_Format.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical

                    ' Vertical placement within the image: with a 400 px image and a 350 px
                    ' column, Far gives i = 50, Center 25 and Near 0.
                    Select Case _位置
                        Case StringAlignment.Far
                            i = _imgHeight - char_tmp.char_size.Height
                        Case StringAlignment.Center
                            i = (_imgHeight - char_tmp.char_size.Height) \ 2
                        Case StringAlignment.Near
                            i = 0
                    End Select

                    ' With top alignment, continuation columns move down by the indent, matching
                    ' the shorter limit GetHeight gave them.
                    If col <> 1 AndAlso _位置 = StringAlignment.Near Then
                        i += _インデント
                    End If

                    Dim diffheight As Double

                    '行間
                    Dim twidth As Integer = 0
                    ' twidth is the x of the text and tmpPo the x of its rule, one character width
                    ' to its right. With width 20, gap 10 and rule 1, slot 1 gives 10 and 30, and
                    ' slot 2 gives 41 and 61.
                    If _columnInfoListList.Count = col Then
                        twidth = _lineSpace
                        tmpPo = _lineSpace + _charWidth
                    Else
                        twidth = (_lineSpace * imgcolint) + (_charWidth * (imgcolint - 1)) + (_lineWidth * (imgcolint - 1))

                        tmpPo = (_lineSpace * imgcolint) + (_charWidth * imgcolint) + (_lineWidth * (imgcolint - 1))

                    End If
                    g.DrawString(char_tmp.char_str, _
                                 char_tmp.char_font, _
                                 char_tmp.char_color, _
                                 twidth, i, char_tmp.char_Format)
                    ' The format and brush created in CreateColumnInfoList are released here,
                    ' after their only use.
                    char_tmp.char_Format.Dispose()
                    char_tmp.char_color.Dispose()

                    Dim tagSpace As Integer = 0
                    diffheight = 0.0
                    ' Underlines are pulled in by a tenth of one character's height: 22 px gives
                    ' CInt(2.2) = 2.
                    diffheight = _sizHeight - (_sizHeight * 0.9)
                    tagSpace = CInt(diffheight)
                    row = 0
                    While row <= _tagStructList.Count - 1
                        tmp_tag = _tagStructList(row)
                        ' tag_col and col both count columns from 1 in text order, so only this
                        ' column's segments are drawn.
                        If tmp_tag.tag_col = col Then
                            ' A segment starting at the column top begins tagSpace below it, while
                            ' other segments begin tagSpace above their measured offset. Both end
                            ' tagSpace short of tag_end.
                            If CInt(tmp_tag.tag_start) = 0 Then
                                g.DrawLine(p, _
                                       tmpPo, _
                                       i + CInt(tmp_tag.tag_start) + tagSpace, _
                                       tmpPo, _
                                       i + CInt(tmp_tag.tag_end) - tagSpace)
                            Else
                                g.DrawLine(p, _
                                       tmpPo, _
                                       i + CInt(tmp_tag.tag_start) - tagSpace, _
                                       tmpPo, _
                                       i + CInt(tmp_tag.tag_end) - tagSpace)
                            End If
                        End If
                        row += 1
                    End While

                    imgcolint += 1
                    col -= 1
                End Using
            End While

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
