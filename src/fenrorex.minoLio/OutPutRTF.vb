' Rebuilds a RichTextBox's RTF as a page-formatted document. The constructor turns the page
' setting and the current subject into text direction, print orientation, column count and twip
' sizes. CreateRTF then emits a header group followed by a body group. The header keeps only the
' font table from the box's own RTF and adds a fixed code page, colour table, stylesheet and page
' properties. The body adds section and paragraph formatting and wraps the box's content, taken
' from after its \viewkind word. Every generator reads the constructor's fields, and CreateRTF
' measures the line height before building the body.
Imports System.Windows.Forms
Imports fenrorex.telmeRa

Public Class OutPutRTF

    Private Const space As String = " "
    Private _pageSetting As TSPageSetting_CurrentPattern
    ''' <summary>
    ''' True only when the current subject is 国語; it selects vertical text and is passed to the page
    ''' size helpers.
    ''' </summary>
    Private _is国語 As Boolean
    Public Enum Enum_印刷の向き
        縦
        横
    End Enum
    Private _印刷の向き As Enum_印刷の向き
    Public Enum Enum_文字の向き
        縦
        横
    End Enum
    Private _文字の向き As Enum_文字の向き

    ''' <summary>
    ''' Page size and margins hold twips converted from pixels, while _行間 keeps the raw value from
    ''' GetLineSpacePixcel and serves only as a multiplier in CreateRTF.
    ''' </summary>
    Private _ページ高さ As Integer
    Private _ページ幅 As Integer
    ''' <summary>
    ''' Column count written after \cols: 2 for the A3 folded size, otherwise 1.
    ''' </summary>
    Private _段落 As Integer
    Private _余白上 As Integer
    Private _余白下 As Integer
    Private _余白左 As Integer
    Private _余白右 As Integer
    Private _行間 As Integer
    Private _行の高さ As Integer
    Private _文字間 As Integer
    Private _is一太郎 As Boolean

    Public Sub New(ByVal pageSetting As TSPageSetting_CurrentPattern)

        Dim SysCondition As TSConditionData = TSConditionData.GetInstance

        ' Subject and paper size together fix the orientation: for 国語 the A3 folded size prints
        ' portrait and every other size landscape, and for other subjects it is the reverse.
        If SysCondition.科目 = TSConstants.Subject.Id.国語 Then
            _文字の向き = Enum_文字の向き.縦
            _is国語 = True
            If pageSetting._obj_PageSize = TSConstants.Layout.PaperSize.Id.A3横二つ折り Then
                _印刷の向き = Enum_印刷の向き.縦
            Else
                _印刷の向き = Enum_印刷の向き.横
            End If
        Else
            _文字の向き = Enum_文字の向き.横
            _is国語 = False
            If pageSetting._obj_PageSize = TSConstants.Layout.PaperSize.Id.A3横二つ折り Then
                _印刷の向き = Enum_印刷の向き.横
            Else
                _印刷の向き = Enum_印刷の向き.縦
            End If
        End If
        With pageSetting
            ' Sizes come back in pixels and are converted to twips, the unit RTF expects for
            ' \paperw, \paperh and the margin words.
            _ページ高さ = TSCommon.PixelToTwip(TSCommon.GetPageHeightPixcel(._obj_PageSize, _is国語))
            _ページ幅 = TSCommon.PixelToTwip(TSCommon.GetPageWidthPixcel(._obj_PageSize, _is国語))
            _行間 = TSCommon.GetLineSpacePixcel(._obj_LineSp)
            If ._obj_PageSize = TSConstants.Layout.PaperSize.Id.A3横二つ折り Then
                _段落 = 2
            Else
                _段落 = 1
            End If
            _文字間 = 0
            _余白上 = TSCommon.PixelToTwip(TSCommon.GetMarginPixcel(._obj_UnfilledSp_Top))
            _余白下 = TSCommon.PixelToTwip(TSCommon.GetMarginPixcel(._obj_UnfilledSp_bottom))
            _余白左 = TSCommon.PixelToTwip(TSCommon.GetMarginPixcel(._obj_UnfilledSp_Left))
            _余白右 = TSCommon.PixelToTwip(TSCommon.GetMarginPixcel(._obj_UnfilledSp_Right))
        End With
    End Sub


    ''' <summary>
    ''' Mono の .Rtf / .SelectedRtf は非ASCII文字を無効な \'＋16進4桁で書き、読み戻すと化けるので \uN? に直す。
    ''' </summary>
    Friend Shared Function MonoRtf(ByVal rtf As String) As String
        ' Outside Mono, Type.GetType finds no Mono.Runtime type, so the string is returned
        ' unchanged.
        If Type.GetType("Mono.Runtime") Is Nothing Then Return rtf
        Return System.Text.RegularExpressions.Regex.Replace(rtf, "\\'([0-9A-F]{4})", Function(m) "{\uc1\u" & Convert.ToInt16(m.Groups(1).Value, 16) & "?}")
    End Function

    Public Function CreateRTF(ByVal リッチテキスボックスクラス As RichTextBox) As String
        Dim 出力用文字列 As String = String.Empty
        Dim str_rtfInfo As String = String.Empty
        Dim str_textInfo As String = String.Empty
        Dim str_org As String = String.Empty
        Dim dblLine As Integer

        Try
            With リッチテキスボックスクラス
                '1行目と2行目の問題設定部分を比較して、行間を計算する
                dblLine = .GetPositionFromCharIndex(.GetFirstCharIndexFromLine(2)).Y - .GetPositionFromCharIndex(.GetFirstCharIndexFromLine(1)).Y
                ' The measured pitch times the line-space multiplier becomes \sectlinegrid in
                ' CreateText_ParagraphFormat, so it has to be set before CreateTextInfo runs; a
                ' pitch of 20 with a multiplier of 2 gives 40.
                _行の高さ = dblLine * _行間
            End With
            str_org = リッチテキスボックスクラス.Rtf
            ' Mono の .Rtf は RichEdit と違い、非ASCII文字を無効な \'＋UTF-16値の16進で（→ {\uc1\uN?}）、改行をLF、改ページを生のFFで書き、\viewkind を書かないので、以下が前提とする形に直す
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                str_org = MonoRtf(str_org)
                ' Turning the generator group into \viewkind4 matters because CreateText_Contents
                ' finds the content by the first \viewkind.
                str_org = str_org.Replace(vbLf, vbCrLf).Replace("{\*\generator Mono RichTextBox;}", "\viewkind4").Replace(vbFormFeed, "\page ")
            End If

            'RTF情報---
            str_rtfInfo = CreateRTFInfo(str_org)
            'Text情報---
            str_textInfo = CreateTextInfo(str_org)

            出力用文字列 = str_rtfInfo + str_textInfo
            ' The result is two consecutive brace groups, header first.
            Return 出力用文字列


        Catch ex As Exception
            ' Any failure here or in the extractors, such as a Substring out of range, yields an
            ' empty string instead of an exception.
            Return String.Empty
        End Try
    End Function

    Private Function CreateRTFInfo(ByVal str_rtf As String) As String
        Dim Result As String = String.Empty
        Dim str_common As String
        Dim str_font As String
        Dim str_color As String
        Dim str_size As String
        Dim str_style As String
        str_common = CreateRtf_Common()
        str_font = CreateRtf_Font(str_rtf)
        str_color = CreateRtf_Color()
        str_size = CreateRtf_Size()
        str_style = CreateRtf_Style()
        ' The parts go into one brace group in this order: fixed header, font table, colour table,
        ' stylesheet, document properties.
        Result = "{" + str_common + str_font + str_color + str_size + str_style + "}"
        Return Result
    End Function

    Private Function CreateTextInfo(ByVal str As String) As String
        Dim Result As String = String.Empty
        Dim str_common As String
        Dim str_format As String
        Dim str_paragraphFormat As String
        Dim str_contents As String

        str_common = CreateText_Common()
        str_format = CreateText_Format()
        str_paragraphFormat = CreateText_ParagraphFormat()
        str_contents = CreateText_Contents(str)
        Result = "{" + str_common + str_format + str_paragraphFormat + str_contents + "}"
        Return Result
    End Function

    Private Function CreateRtf_Common() As String
        Dim Result As String = String.Empty
        Result = "\rtf1\ansi\ansicpg932\uc2\deff0\stshfdbch0\stshfloch1\stshfhich1\stshfbi1"
        Return Result
    End Function
    Private Function CreateRtf_Font(ByVal str_rtf As String) As String
        Dim Result As String = String.Empty
        Dim idxStart As Integer = 0
        Dim idxEnd As Integer = 0
        Dim strStartTag As String
        Dim strEndTag As String
        Dim Font As String = String.Empty
        Dim ColorTable As String = "\colortbl"

        strStartTag = "\fonttbl"
        strEndTag = ColorTable
        idxStart = str_rtf.IndexOf(strStartTag)
        idxEnd = str_rtf.LastIndexOf(strEndTag)
        ' Without a font table or a colour table in the source, a fixed two-entry table is used:
        ' font 0 with charset 128 and font 1 Times New Roman, matching the \f0 and \af1 used
        ' later.
        If (idxStart < 0) OrElse (idxEnd < 0) Then
            Font = "\fonttbl{\f0\froman\fprq2\fcharset128 \'82\'6c\'82\'72 \'82\'6f\'96\'be\'92\'a9;}{\f1\froman\fprq2\fcharset0 Times New Roman;}"
        Else
            ' Copies from \fonttbl up to the last \colortbl, dropping the four characters just
            ' before it; the caller's braces close the group and the source colour table is
            ' replaced by CreateRtf_Color.
            Font = str_rtf.Substring(idxStart, idxEnd - idxStart - 4)
        End If
        Result = "{" + Font + "}"
        Return Result
    End Function
    Private Function CreateRtf_Color() As String
        Dim Result As String = String.Empty
        ' Entry 0 is the empty auto colour, 1 black and 2 red; the \cf1 used throughout selects
        ' black.
        Result = "{\colortbl;\red0\green0\blue0;\red255\green0\blue0;}"
        Return Result
    End Function
    Private Function CreateRtf_Size() As String
        Dim Result As String = String.Empty
        Dim str_common As String = String.Empty
        Dim str_tag As String = String.Empty
        ' Builds the stylesheet: Normal uses \fs21, 10.5 points since \fs counts half-points, the
        ' horizontal branch adds style 2 that CreateText_ParagraphFormat selects with \s2, and
        ' each str_tag ends with the brace closing the stylesheet.
        If _文字の向き = Enum_文字の向き.横 Then
            str_common = "\hyphpar0\nocwrap\nowwrap\nooverflow"
            str_tag = "{\s2\faroman\qj\sb0\sa0\hyphpar1\nooverflow\aspalpha\aspnum\loch\af1\hich\af1\dbch\f0\fs21\charscalex100\cf1\snext2 \'95\'57\'8f\'80(\'91\'be\'98\'59\'95\'b6\'8f\'91\'83\'58\'83\'5e\'83\'43\'83\'8b);}}"
        Else
            str_common = "\qj\sb0\sa0\hyphpar1\nooverflow\aspalpha\aspnum"
            str_tag = "}"
        End If

        Result = "{\stylesheet{\faroman" + str_common + "\loch\af1\hich\af1\dbch\f0\fs21\charscalex100\cf1\snext0 Normal;}" + str_tag
        Return Result
    End Function


    Private Function CreateRtf_Style() As String
        Dim Result As String = String.Empty
        Dim str_common As String = String.Empty
        Dim str_rec As String = String.Empty
        str_rec = String.Empty
        If _文字の向き = Enum_文字の向き.横 Then
            str_rec = "\dgvspace210 "
        Else
            str_rec = "\dgvspace209 "
        End If

        ' Writes document-wide page size and margins from the twip fields, repeated as section
        ' values in CreateText_Format; \viewkind1 asks for page layout view and \*\fchars lists
        ' the characters that may not begin a line.
        str_common = "\deftab1370\fet0\ftnbj{\*\ftnsep\fs2\chftnsepc}\ftnrstpg\ftnnar\paperw" _
                     & _ページ幅 _
                     & "\paperh" _
                     & _ページ高さ _
                     & "\margt" _
                     & _余白上 _
                     & "\margb" _
                     & _余白下 _
                     & "\margl" _
                     & _余白左 _
                     & "\margr" _
                     & _余白右 _
                     & "\nobrkwrptbl\wraptrsp\pgnstart1\dghspace27443 \dghshow0" _
                     & str_rec _
                     & "\dgvshow1\hyphhotz0\jcompress\viewkind1\viewscale100\spltpgpar{\*\fchars \'81\'41\'81\'42\'81\'43\'81\'44\'81\'48\'81\'49\'81\'6a\'81\'6c\'81\'6e\'81\'70\'81\'72\'81\'74\'81\'76\'81\'78\'81\'7a\'a4\'a1,.?!)]\}\'a3\'de\'df"
        Result = str_common
        Return Result
    End Function


    Private Function CreateText_Common() As String
        Dim Result As String = String.Empty
        ' The opening brace of this \*\lchars group comes from CreateTextInfo; the group lists
        ' characters that may not end a line, then \sectd and \sbknone start a section with no
        ' break before it.
        Result = "\*\lchars \'81\'69\'81\'6b\'81\'6d\'81\'6f\'81\'71\'81\'73\'81\'75\'81\'77\'81\'79([\{\'a2}\sectd\sbknone\fet0\ftnbj{\*\ftnsep\fs2\chftnsepc}"
        Return Result
    End Function
    Private Function CreateText_Format() As String
        Dim Result As String = String.Empty
        Dim str_共通 As String = String.Empty
        Dim str_文字の向き As String
        Dim str_Cols As String
        str_文字の向き = String.Empty
        If _文字の向き = Enum_文字の向き.横 Then
            str_文字の向き = "\stextflow0"
        Else
            str_文字の向き = "\stextflow1"
        End If
        ' For two columns the gap is the sum of the top and bottom margins, so 1000 and 1200 twips
        ' give \colsx2200.
        If _段落 = 1 Then
            str_Cols = String.Empty
        Else
            str_Cols = "\colsx" _
                        & (_余白上 + _余白下)
        End If

        ' The constructor sets _文字間 to 0, so this always writes \sectexpand0.
        str_共通 = "\ftnrstpg\sftnnar\pgwsxn" _
                 & _ページ幅 _
            & "\pghsxn" _
            & _ページ高さ _
            & "\margtsxn" _
            & _余白上 _
            & "\margbsxn" _
            & _余白下 _
            & "\marglsxn" _
            & _余白左 _
            & "\margrsxn" _
            & _余白右 _
            & str_文字の向き _
            & "\cols" _
            & _段落 _
            & str_Cols _
            & "\sectexpand" _
            & _文字間 _
            & "\sectspecifycl"

        Result = str_共通
        Return Result
    End Function
    Private Function CreateText_ParagraphFormat() As String
        Dim Result As String = String.Empty
        Dim str_PageType As String
        Dim str_Head As String
        Dim str_Cols As String
        Dim str_lineSp As String
        Dim str_LineGridSp As String

        str_PageType = String.Empty
        str_Head = String.Empty
        str_LineGridSp = String.Empty
        str_Cols = String.Empty
        str_lineSp = String.Empty

        ' The two-column case repeats \cols2 and the same \colsx gap as the section format.
        If _段落 = 1 Then
            str_Cols = String.Empty
        Else
            str_Cols = "\sbknone\cols2\colsx" & (_余白上 + _余白下)
        End If
        '---------------------------------------------------------------
        If _文字の向き = Enum_文字の向き.横 Then
            str_Head = "\pard\s2"
            str_LineGridSp = "\faroman\qj\sb0\sa0\sl-420"
        Else
            str_Head = "\pard"
            str_LineGridSp = "\faroman\qj\sb0\sa0\sl-210"
        End If
        ' \lndscpsxn marks the section landscape, following the orientation chosen in the
        ' constructor.
        If _印刷の向き = Enum_印刷の向き.横 Then
            str_lineSp = "\lndscpsxn\psz9\linex0"
        Else
            str_lineSp = "\psz9\linex0"
        End If

        Result = str_Head _
                    & str_lineSp _
                    & str_Cols _
                    & "\sectlinegrid" _
                    & _行の高さ _
                    & str_LineGridSp _
                    & "\slmult0\hyphpar1\nooverflow\aspalpha\aspnum\adjustright"
        Return Result
    End Function
    Private Function CreateText_Contents(ByVal cont_txt As String) As String
        Dim Result As String = String.Empty
        Dim idxStart As Integer = 0
        Dim idxEnd As Integer = 0
        Dim strStartTag As String
        Dim strEndTag As String
        Dim contents As String = String.Empty

        strStartTag = "\viewkind"
        strEndTag = "}"
        idxStart = cont_txt.IndexOf(strStartTag)
        idxEnd = cont_txt.LastIndexOf(strEndTag)
        ' The start skips the marker plus one character, so \viewkind4 found at 100 gives a start
        ' of 110, just past the digit.
        idxStart += strStartTag.Length + 1
        ' The end moves back the same 10 characters from the last closing brace, so with that
        ' brace at 500 the copy ends before 490 and is 380 characters long.
        idxEnd -= strStartTag.Length + 1
        contents = cont_txt.Substring(idxStart, idxEnd - idxStart)
        ' The content gets a fresh \viewkind1 and \plain defaults that match Normal: double-byte
        ' font 0, other fonts 1, 10.5 points, black, no expansion.
        Result = "{\viewkind1\plain\loch\af1\hich\af1\dbch\f0\fs21\charscalex100\cf1\expnd0\expndtw0 " + contents + "}"
        Return Result
    End Function

End Class
