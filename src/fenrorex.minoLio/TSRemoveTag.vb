''' <summary>
''' TSRemoveTagクラス
''' 19/7/17 新規作成
''' </summary>
Public Class TSRemoveTag

#Region "テキスト処理用クラス"
    'タグ
    Private start_tag As String
    ''' <summary>
    ''' Both tags are fixed by the constructor, and every step matches them as exact substrings,
    ''' counting occurrences left to right without overlap.
    ''' </summary>
    Private end_tag As String

    ''' <summary>
    ''' コンストラクタ（プロパティのセット）
    ''' </summary>
    Public Sub New(ByVal tagStart As String, ByVal tagEnd As String)
        start_tag = tagStart
        end_tag = tagEnd
    End Sub

    ''' <summary>
    ''' タグ表示品を消す(Main)
    ''' </summary>
    Public Function RemoveTag(ByVal str As String) As String
        ' Three cleanup passes run in a fixed order, and each takes the previous pass's output
        ' through str_buf. Counts are balanced first, so the later passes can pair the nth start
        ' tag with the nth end tag by index.
        Dim ret As Boolean
        Dim str_buf As String
        Dim ret_str As String
        Dim work_str As String
        Try
            ret = True
            ret_str = String.Empty
            str_buf = String.Empty
            ' An empty input or an empty tag skips all passes and returns str unchanged. The
            ' empty-tag check also keeps the counting code and GetList from dividing by a zero tag
            ' length.
            If str = String.Empty OrElse start_tag = String.Empty OrElse end_tag = String.Empty Then
                ret = False
            End If
            '①タグの整合性確認
            work_str = str
            If ret = True AndAlso CheckAgreement(work_str, str_buf) = False Then
                ret = False
            End If
            '②タグの位置確認(削除処理を含む)
            work_str = str_buf
            str_buf = String.Empty
            If ret = True AndAlso CheckPosition(work_str, str_buf) = False Then
                ret = False
            End If
            '③連続タグの確認(削除処理を含む)
            work_str = str_buf
            str_buf = String.Empty
            If ret = True AndAlso CheckDouble(work_str, str_buf) = False Then
                ret = False
            End If
            '返還値設定
            If ret = True Then
                ' If any pass returns False, the untouched input is returned rather than a partly
                ' cleaned string.
                ret_str = str_buf
            Else
                '返還文字列がないときはパラメータ文字列で戻り値設定
                ret_str = str
            End If
        Catch ex As Exception
            ' An exception yields an empty string, because the final assignment after the Catch
            ' still runs with the cleared ret_str.
            ret_str = String.Empty
            RemoveTag = String.Empty
        End Try
        RemoveTag = ret_str
    End Function

    ''' <summary>
    ''' ①タグの整合性確認
    ''' 説明：開始カウンタと終了カウンタの数が同じであればOK（異なる場合はNG）
    ''' </summary>
    Private Function CheckAgreement(ByVal chk_str As String, ByRef ret_str As String) As Boolean
        Dim ret As Boolean
        Dim work_str As String
        Dim ncnt As Integer
        CheckAgreement = False
        ret = False
        work_str = String.Empty
        ncnt = 0
        Dim l_ncnt, work_strt, work_end As Integer
        work_strt = 0
        work_end = 0
        Dim l_ncnt_start, l_ncnt_end As Integer
        l_ncnt_start = 0
        l_ncnt_end = 0
        Try
            ret_str = String.Empty
            work_str = chk_str

            ncnt = 0
            Do While True
                ' The occurrence count is the removed length divided by the tag length. For
                ' example, "a[b[c]" with "[" gives (6-4)\1 = 2 starts, and with "]" gives (6-5)\1
                ' = 1 end.
                l_ncnt_start = (work_str.Length - work_str.Replace(start_tag, "").Length) \ start_tag.Length
                l_ncnt_end = (work_str.Length - work_str.Replace(end_tag, "").Length) \ end_tag.Length

                ' Each turn of the loop removes exactly one surplus tag and recounts, so the loop
                ' ends once both counts match.
                If l_ncnt_start = l_ncnt_end Then
                    'カウント合致の場合
                    Exit Do
                ElseIf l_ncnt_start > l_ncnt_end Then
                    'タグが一つ余っているので、末尾のタグを削除する

                    '削除位置解析
                    work_end = l_ncnt_start

                    'ループカウンタの初期化
                    ncnt = 1

                    l_ncnt = 0

                    ' This walks the start tags left to right, moving the search index past each
                    ' match, and keeps the position of the last one, so l_ncnt ends at the index
                    ' of the final start tag.
                    For ncnt = 1 To l_ncnt_start
                        work_strt = work_str.IndexOf(start_tag, l_ncnt)

                        If ncnt <= l_ncnt_start Then
                            If ncnt = l_ncnt_start Then
                                l_ncnt = work_strt
                            Else
                                l_ncnt = work_strt + start_tag.Length
                            End If
                        End If
                    Next

                    ' For "a[b[c]", the last "[" at index 3 is removed, giving "a[bc]" with one
                    ' start and one end.
                    work_str = work_str.Remove(l_ncnt, start_tag.Length)

                End If

                ' Surplus end tags are dropped from the front instead. For example, "a]b[c]" loses
                ' the "]" at index 1 and becomes "ab[c]".
                If l_ncnt_start < l_ncnt_end Then
                    'タグが一つ余っているので、先頭の終了タグを削除する
                    work_end = work_str.IndexOf(end_tag)
                    work_str = work_str.Remove(work_end, end_tag.Length)
                End If
            Loop
            ret = True
            ret_str = work_str
            CheckAgreement = ret
        Catch ex As Exception
            ret_str = String.Empty
            CheckAgreement = False
        End Try
    End Function

    ''' <summary>
    '''  ②タグの位置確認(削除処理を含む)
    '''  内容：終了タグが開始タグより高い位置にある場合は削除する
    ''' </summary>
    Private Function CheckPosition(ByVal chk_str As String, ByRef ret_str As String) As Boolean
        Dim ret As Boolean
        Dim work_str As String
        Dim ncnt As Integer
        CheckPosition = False
        ret = False
        work_str = String.Empty
        ncnt = 0
        Dim List_start, list_end As List(Of Integer)
        Try
            work_str = chk_str
            ncnt = 0
            ' This relies on the previous pass having made both lists the same length; a shorter
            ' end list raises an exception, and the pass then returns False.
            List_start = GetList(work_str, start_tag)
            list_end = GetList(work_str, end_tag)
            Do While ncnt < List_start.Count
                ' The nth start sits after the nth end, as in "]a[" with the start at 2 and the
                ' end at 0. The later tag is removed first so the earlier index stays valid,
                ' giving "a".
                If List_start.Item(ncnt) > list_end.Item(ncnt) Then
                    work_str = work_str.Remove(List_start.Item(ncnt), start_tag.Length)
                    work_str = work_str.Remove(list_end.Item(ncnt), end_tag.Length)
                    ' After each removal, both lists are rebuilt and the same index is checked
                    ' again, because positions after the removed text have shifted.
                    List_start = GetList(work_str, start_tag)
                    list_end = GetList(work_str, end_tag)
                ElseIf List_start.Item(ncnt) + start_tag.Length = list_end.Item(ncnt) Then
                    work_str = work_str.Remove(list_end.Item(ncnt), end_tag.Length)
                    work_str = work_str.Remove(List_start.Item(ncnt), start_tag.Length)
                    List_start = GetList(work_str, start_tag)
                    list_end = GetList(work_str, end_tag)
                Else
                    ' The index advances only when the pair is in order and not empty.
                    ncnt = ncnt + 1
                End If
            Loop
            ret = True
            ret_str = work_str
            CheckPosition = ret
        Catch ex As Exception
            ret_str = String.Empty
            CheckPosition = False
        End Try
    End Function

    ''' <summary>
    ''' ③連続タグの確認(削除処理を含む)
    ''' 内容：開始タグや終了タグの間に開始タグがある場合はタグを削除する
    ''' </summary>
    Private Function CheckDouble(ByVal chk_str As String, ByRef ret_str As String) As Boolean
        Dim ret As Boolean
        Dim work_str As String
        Dim ncnt As Integer
        Dim List_start, list_end As List(Of Integer)
        Dim s_p As Integer
        CheckDouble = False
        ret = False
        work_str = String.Empty
        Dim pos_start, pos_pre_start, pos_end, pos_pre_end As Integer
        pos_start = 0
        pos_pre_start = 0
        pos_end = 0
        pos_pre_end = 0
        s_p = 0
        ncnt = 0
        Dim ncnts, ncntc As Integer
        ncnts = 0
        ncntc = 0
        Try
            ret = True
            work_str = chk_str
            List_start = GetList(work_str, start_tag)
            list_end = GetList(work_str, end_tag)

            '過剰な開始タグ削除
            pos_start = 0
            pos_pre_start = 0
            pos_end = 0
            s_p = 0
            ' Each start is compared with the next start and with the end at the same index. When
            ' the next start also falls before that end, it is nested, so it is removed and the
            ' same index is checked again.
            Do While s_p < List_start.Count - 1
                pos_start = List_start.Item(s_p)
                pos_pre_start = List_start.Item(s_p + 1)
                pos_end = list_end.Item(s_p)
                If pos_start < pos_end Then
                    If pos_pre_start < pos_end Then
                        ' For "[a[b]c]", the starts are 0 and 2 and the first end is at 4, so the
                        ' "[" at 2 is removed, giving "[ab]c]".
                        work_str = work_str.Remove(pos_pre_start, start_tag.Length)
                        List_start = GetList(work_str, start_tag)
                        list_end = GetList(work_str, end_tag)
                    Else
                        s_p = s_p + 1
                    End If
                Else
                    s_p = s_p + 1
                End If
            Loop

            '過剰な終了タグ削除
            List_start = GetList(work_str, start_tag)
            list_end = GetList(work_str, end_tag)
            pos_end = 0
            pos_pre_end = 0
            pos_start = 0
            ' End tags are walked from the last one backwards and paired with start tags, also
            ' from the last one backwards, through ncnts - ncntc. ncntc moves to an earlier start
            ' only after an end is kept.
            s_p = list_end.Count - 1
            ncntc = 0
            ncnts = List_start.Count - 1
            Do While s_p > 0
                pos_end = list_end.Item(s_p)
                pos_pre_end = list_end.Item(s_p - 1)
                pos_start = List_start.Item(ncnts - ncntc)
                If pos_start < pos_end Then
                    ' If the previous end also lies after the paired start, it is a surplus end
                    ' inside the pair and is removed. Continuing "[ab]c]", the start is 0 and the
                    ' ends are 3 and 5, so the "]" at 3 is removed, giving "[abc]".
                    If pos_start < pos_pre_end Then
                        work_str = work_str.Remove(pos_pre_end, end_tag.Length)
                        list_end = GetList(work_str, end_tag)
                    Else
                        ncntc = ncntc + 1
                    End If
                    ' After a removal the end list is one shorter, so stepping s_p back points it
                    ' at the same end again, now compared with the next earlier end.
                    s_p = s_p - 1
                End If
            Loop
            ret = True
            ret_str = work_str
            CheckDouble = ret
        Catch ex As Exception
            ret_str = String.Empty
            CheckDouble = False
        End Try
    End Function

    ''' <summary>
    ''' tag位置リストを返す
    ''' </summary>
    Private Function GetList(ByVal str As String, ByVal tag As String) As List(Of Integer)
        Dim itm As New List(Of Integer)
        Dim ncnt As Integer
        Try
            itm.Clear()
            ncnt = 0
            Dim sarray As Integer = 0
            Dim wpos_s As Integer = 0
            ' Matches are counted first and then located with IndexOf, stepping past each match by
            ' the tag length, so the list holds positions in ascending order without overlap.
            sarray = (str.Length - str.Replace(tag, "").Length) \ tag.Length
            Do While ncnt < sarray
                wpos_s = str.IndexOf(tag, wpos_s)
                If wpos_s >= 0 Then
                    itm.Add(wpos_s)
                    wpos_s += tag.Length
                End If
                ncnt += 1
            Loop
            GetList = itm
        Catch ex As Exception
            ' Any exception yields an empty list rather than a partial one.
            itm.Clear()
            GetList = itm
        End Try
    End Function

#End Region


End Class
