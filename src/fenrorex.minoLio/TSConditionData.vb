' Keeps the test-building conditions in one shared keyed store: a single TSConditionData wraps a
' Hashtable, and each typed property reads or writes one entry under a fixed Japanese key string.
' Setters go through the default Item property, which replaces any earlier value, while getters
' read the table directly and convert the stored Object back to the declared type. Derived members
' build on those entries: comma-joined lists of selected keys, sums of per-item question counts,
' checks that the book, range and volume choices are complete, and range summary text labelled
' from TSMiniTestFiles. Members that enumerate a stored table or index the BitArray do no Nothing
' check, so those entries must be set first.
Imports System.Text
Imports fenrorex.minoLio.TSCommon
Imports fenrorex.telmeRa.TSConstants
Imports fenrorex.telmeRa.TSConstants.runMode


''' <summary>
''' All state lives in _holder, so RemoveAll resets every property together. While an entry is
''' unset, the Boolean, Integer and enum getters return False, zero or the enum's zero value,
''' because VB converts Nothing that way. The String, Hashtable and BitArray getters return Nothing.
''' </summary>
Public Class TSConditionData

    '************************************************************************************
    ' クラス変数
    '************************************************************************************
    Private _holder As IDictionary


    '************************************************************************************
    ' データ名定数
    '************************************************************************************
    Private Const history As String = "履歴有無"
    ''' <summary>
    ''' Each constant is a key into _holder. The typed properties and the public Item indexer share
    ''' one key space, so Item with the string 科目 reaches the same entry as the 科目 property. Editing
    ''' a string here moves where its property's value is stored.
    ''' </summary>
    Private Const kamoku As String = "科目"
    Private Const bookCd As String = "書籍コード"
    Private Const bookVersion As String = "書籍バージョン"

    ''' <summary>
    ''' 目的, 書籍インストール先 and 出題範囲指定方法 are the entries that the completeness checks and the summary
    ''' builders further down branch on.
    ''' </summary>
    Private Const purpose As String = "目的"
    Private Const bookNm As String = "書籍名"
    Private Const installState As String = "書籍インストール先"
    Private Const rangetype As String = "出題範囲指定方法"
    Private Const index As String = "目次"

    ''' <summary>
    ''' Each of the five range slots pairs a Hashtable key with a count key. The table is what
    ''' 範囲N文字列 joins, and the count is read and passed along with it.
    ''' </summary>
    Private Const range1 As String = "範囲1"
    Private Const range1Num As String = "範囲1数"
    Private Const range2 As String = "範囲2"
    Private Const range2Num As String = "範囲2数"
    Private Const range3 As String = "範囲3"
    Private Const range3Num As String = "範囲3数"
    Private Const range4 As String = "範囲4"
    Private Const range4Num As String = "範囲4数"
    Private Const range5 As String = "範囲5"
    Private Const range5Num As String = "範囲5数"

    ''' <summary>
    ''' Five start/end pairs of page text. The summary builders read all five in order, while
    ''' 出題範囲条件が選択されているか looks only at the start of pair 1.
    ''' </summary>
    Private Const pagefrom1 As String = "ページ開始1"
    Private Const pageto1 As String = "ページ終了1"
    Private Const pagefrom2 As String = "ページ開始2"
    Private Const pageto2 As String = "ページ終了2 "
    Private Const pagefrom3 As String = "ページ開始3"
    Private Const pageto3 As String = "ページ終了3"
    Private Const pagefrom4 As String = "ページ開始4"
    Private Const pageto4 As String = "ページ終了4"
    Private Const pagefrom5 As String = "ページ開始5"
    Private Const pageto5 As String = "ページ終了5"

    ''' <summary>
    ''' First word-number set, read by the ByWordNumber branches. Like the pages, it is five
    ''' start/end string pairs.
    ''' </summary>
    Private Const wordNo1from1 As String = "単語番号開始1"
    Private Const wordNo1to1 As String = "単語番号終了1"
    Private Const wordNo1from2 As String = "単語番号開始2"
    Private Const wordNo1to2 As String = "単語番号終了2"
    Private Const wordNo1from3 As String = "単語番号開始3"
    Private Const wordNo1to3 As String = "単語番号終了3"
    Private Const wordNo1from4 As String = "単語番号開始4"
    Private Const wordNo1to4 As String = "単語番号終了4"
    Private Const wordNo1from5 As String = "単語番号開始5"
    Private Const wordNo1to5 As String = "単語番号終了5"

    ''' <summary>
    ''' Second word-number set, kept under separate keys and read only by the ByDrillNumber
    ''' branches.
    ''' </summary>
    Private Const wordNo2from1 As String = "単語番号２開始1"
    Private Const wordNo2to1 As String = "単語番号２終了1"
    Private Const wordNo2from2 As String = "単語番号２開始2"
    Private Const wordNo2to2 As String = "単語番号２終了2"
    Private Const wordNo2from3 As String = "単語番号２開始3"
    Private Const wordNo2to3 As String = "単語番号２終了3"
    Private Const wordNo2from4 As String = "単語番号２開始4"
    Private Const wordNo2to4 As String = "単語番号２終了4"
    Private Const wordNo2from5 As String = "単語番号２開始5"
    Private Const wordNo2to5 As String = "単語番号２終了5"

    ''' <summary>
    ''' ツリー holds a table in the same comma-separated value format as 目次, with the selection flag in
    ''' the second field.
    ''' </summary>
    Private Const tree As String = "ツリー"
    Private Const numtype As String = "出題数指定方法"
    Private Const totalnum As String = "総出題数"
    Private Const chapter As String = "目次章"
    Private Const sction As String = "目次節"
    Private Const paragraph As String = "目次項"
    ''' <summary>
    ''' The use-history table and the eight narrowing-condition tables are joined into text by
    ''' getSiborikomiJyokenString, each with its own count key.
    ''' </summary>
    Private Const usehistory As String = "条件使用履歴"
    Private Const usehistoryNum As String = "条件使用履歴数"
    Private Const condition1 As String = "絞込み条件１"
    Private Const condition1Num As String = "絞込み条件１数"
    Private Const condition2 As String = "絞込み条件２"
    Private Const condition2Num As String = "絞込み条件２数"
    Private Const condition3 As String = "絞込み条件３"
    Private Const condition3Num As String = "絞込み条件３数"
    Private Const condition4 As String = "絞込み条件４"
    Private Const condition4Num As String = "絞込み条件４数"
    Private Const condition5 As String = "絞込み条件５"
    Private Const condition5Num As String = "絞込み条件５数"
    Private Const condition6 As String = "絞込み条件６"
    Private Const condition6Num As String = "絞込み条件６数"
    Private Const condition7 As String = "絞込み条件７"
    Private Const condition7Num As String = "絞込み条件７数"
    Private Const condition8 As String = "絞込み条件８"
    Private Const condition8Num As String = "絞込み条件８数"
    ''' <summary>
    ''' Per-item question counts for the normal path; 出題数 and 出題数条件が選択されているか add up their values.
    ''' </summary>
    Private Const individualnum As String = "出題数指定"
    ''' <summary>
    ''' The only key whose value is a BitArray; 個別に問題が設定されているか looks for a set bit in it, and
    ''' 個別設定問題クリア replaces it with an all-False copy.
    ''' </summary>
    Private Const individualquestionNo As String = "個別に設定"
    ''' <summary>
    ''' The easy-mode pair mirrors 総出題数 and 出題数指定 and is read instead of them when 目的 is study,
    ''' regular or strength.
    ''' </summary>
    Private Const easytotalnum As String = "簡単モード総出題数"
    Private Const easyindividualnum As String = "簡単モード出題数指定"
    ''' <summary>
    ''' クラス数 is the only value オプションが設定されているか looks at; the option flags that follow do not affect
    ''' that result.
    ''' </summary>
    Private Const classnum As String = "クラス数"
    Private Const classduplicate As String = "テスト間の重複"
    Private Const fitpage As String = "テストを１ページに収める"
    Private Const printsubtitle As String = "見出し番号表示"
    Private Const sortstatement As String = "問題を掲載順に並べる"
    Private Const dispRange As String = "出題範囲を表示する"
    Private Const answerSpace As String = "解答欄不要"

    Private Const kiseiData As String = "既成データ"

    Private Const honbunData As String = "本文データ"

    '************************************************************************************
    ' シングルトンパターン 
    '************************************************************************************
    Shared ReadOnly _instance As New TSConditionData

    ''' <summary>
    ''' Private, so the shared _instance is the sole object. Its non-generic Hashtable stores every
    ''' value as Object, and each getter converts it back with late binding, which throws
    ''' InvalidCastException if an entry holds an incompatible type.
    ''' </summary>
    Private Sub New()
        _holder = New Hashtable
    End Sub

    '************************************************************************************
    ' インスタンス取得 
    '************************************************************************************
    Public Shared Function GetInstance() As TSConditionData
        ' Every call returns the same object, so a value set in one place is seen by every caller
        ' until it is replaced, removed or cleared.
        Return _instance
    End Function


    '************************************************************************************
    ' 指定キーのデータの設定/取得 
    '  設定の場合、  同一キーのデータが存在している場合上書きする
    '  取得の場合、  存在しないキーを指定された場合、Nothingが返される 
    '************************************************************************************
    Default Public Property Item(ByVal key As Object) As Object
        Get
            ' A missing key yields Nothing rather than an exception, and the typed getters rely on
            ' this to return defaults for unset entries.
            Return _holder.Item(key)
        End Get
        Set(ByVal value As Object)
            ' Removing before assigning keeps exactly one entry per key. A Nothing key makes
            ' Contains throw ArgumentNullException before anything changes.
            If _holder.Contains(key) Then
                _holder.Remove(key)
            End If
            _holder.Item(key) = value
        End Set
    End Property

    '************************************************************************************
    ' 指定キーのデータの削除
    '  削除されるキーが存在しない場合例外はthrowされない 
    '************************************************************************************
    Public Sub Remove(ByVal key As String)
        _holder.Remove(key)
    End Sub

    '************************************************************************************
    ' すべてのデータの削除
    '************************************************************************************
    Public Sub RemoveAll()
        ' Clears every entry at once, so afterwards 書籍が選択されているか is False. Members that enumerate a
        ' stored table or index the BitArray throw if reached before those entries are stored
        ' again.
        _holder.Clear()
    End Sub

    '************************************************************************************
    ' キーの一覧を取得 
    '************************************************************************************
    Public ReadOnly Property Keys() As ICollection
        Get
            ' This is the table's live key collection, not a copy, so it reflects later changes.
            ' Enumerating it while entries are added or removed throws InvalidOperationException.
            Return _holder.Keys
        End Get
    End Property

    '************************************************************************************
    ' 内部保持しているデータを取得 
    '************************************************************************************
    Public ReadOnly Property Items() As Hashtable
        Get
            ' Hands out the internal table itself, cast from IDictionary to Hashtable. Changes
            ' made through it alter the shared state directly without passing through Item.
            Return _holder
        End Get
    End Property


    '************************************************************************************
    ' 絞り込み条件が指定されたコレクション　⇒コンマ区切りの文字列
    '************************************************************************************
    Private Function getSiborikomiJyokenString(ByVal key As String, ByVal maxCnt As Integer, Optional ByVal incloseQuot As Boolean = False) As String
        ' Lists the keys whose values are nonzero from the Hashtable stored under key, in the
        ' table's enumeration order, which is hash order rather than insertion order. For example,
        ' {A:1, B:0, C:2} gives A,C, or 'A','C' with incloseQuot, with A and C in either order. A
        ' missing table, an empty table, or one whose values are all zero returns String.Empty.
        Dim i As Integer
        Dim isSiborikomidataExists As Boolean = False
        Dim isConditionExists As Boolean
        Dim work As Boolean
        Dim item As DictionaryEntry
        Dim resultString As StringBuilder
        Dim roopCnt As Integer
        Dim sibori As Hashtable

        work = False
        resultString = New StringBuilder
        resultString.Length = 0
        ' Implicit narrowing from Object: a value under this key that is not a Hashtable throws
        ' InvalidCastException here, before the Nothing check.
        sibori = _holder(key)
        roopCnt = 0
        isConditionExists = True

        ' A missing table returns at once; an empty table reaches the same empty result through
        ' the flag below.
        If (sibori Is Nothing) Then
            Return String.Empty
        End If


        For Each item In sibori
            ' Only a boxed Integer zero counts as unselected. A Boolean False or a Long 0 is not
            ' equal to Integer 0 and is listed, and a Nothing value throws NullReferenceException.
            isConditionExists = IIf(item.Value.Equals(0), False, True)

            ' work is never set True in this method, so the flag turns True exactly when at least
            ' one selected entry has been seen.
            If work Or isConditionExists Then
                isSiborikomidataExists = True
            End If

            If isConditionExists Then
                ' roopCnt counts the keys written so far, so the separator goes before every
                ' written key but the first, and skipped zero entries leave no empty fields.
                If roopCnt > 0 Then
                    resultString.Append(",")
                End If
                If incloseQuot Then
                    resultString.Append("'")
                End If
                ' Keys are written through ToString as they are; quoting adds one single quote on
                ' each side and nothing else.
                resultString.Append(item.Key.ToString)
                If incloseQuot Then
                    resultString.Append("'")
                End If
                roopCnt += 1
            End If
        Next

        Dim retStr As String = String.Empty
        ' Text exists only when some entry was selected, so this returns either the joined keys or
        ' String.Empty.
        If isSiborikomidataExists Then
            retStr = resultString.ToString()
        End If

        Return (retStr)

    End Function


    '履歴有無
    '************************************************************************************
    ' 履歴有無
    '************************************************************************************
    Public Property 履歴有無 As Boolean
        Get
            ' An unset entry reads as False, because Nothing converts to False.
            Return _holder(history)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(history) = value
        End Set
    End Property

    Public Property 科目 As Subject.Id
        Get
            ' Stored boxed as Subject.Id; an unset entry reads as the enum's zero value.
            Return _holder(kamoku)
        End Get
        Set(ByVal value As Subject.Id)
            Me.Item(kamoku) = value
        End Set
    End Property

    Public Property 書籍コード As String
        Get
            ' Forms 書籍ID together with 書籍バージョン, and either one being non-empty makes 書籍が選択されているか
            ' True.
            Return _holder(bookCd)
        End Get
        Set(ByVal value As String)
            Me.Item(bookCd) = value
        End Set
    End Property

    Public Property 書籍バージョン As String
        Get
            Return _holder(bookVersion)
        End Get
        Set(ByVal value As String)
            Me.Item(bookVersion) = value
        End Set
    End Property

    '************************************************************************************
    ' 書籍ID (書籍コード、バージョンの連結したもの)
    '************************************************************************************
    Public ReadOnly Property 書籍ID As String
        Get
            ' The & operator turns a missing entry into an empty string, so this never returns
            ' Nothing. Code E12 with version 3 gives E123, and with both unset it gives an empty
            ' string.
            Return _holder(bookCd) & _holder(bookVersion)
        End Get
    End Property


    '************************************************************************************
    ' 目的
    '************************************************************************************
    Public Property 目的 As TestType.Id
        Get
            ' 出題数条件が選択されているか branches on this. diagnosis, fundamental and entryExamination use the
            ' normal counts, study, regular and strength use the easy-mode counts, and any other
            ' value makes that check False.
            Return _holder(purpose)
        End Get
        Set(ByVal value As TestType.Id)
            Me.Item(purpose) = value
        End Set
    End Property


    '************************************************************************************
    ' 書籍名
    '************************************************************************************
    Public Property 書籍名 As String
        Get
            Return _holder(bookNm)
        End Get
        Set(ByVal value As String)
            Me.Item(bookNm) = value
        End Set
    End Property

    '************************************************************************************
    ' 書籍インストール先
    '************************************************************************************
    Public Property 書籍インストール先 As runMode
        Get
            ' Returns the stored runMode value; 書籍インストール状況 reduces it to installed or not.
            Return _holder(installState)
        End Get
        Set(ByVal value As runMode)
            Me.Item(installState) = value
        End Set
    End Property

    '************************************************************************************
    ' 書籍インストール状況
    '************************************************************************************
    Public ReadOnly Property 書籍インストール状況 As Boolean
        Get
            ' Calls Equals on the stored value, so reading this before 書籍インストール先 is set throws
            ' NullReferenceException. Every runMode other than notInstall counts as installed.
            If _holder(installState).Equals(runMode.notInstall) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    '************************************************************************************
    ' 出題範囲指定方法
    '************************************************************************************
    Public Property 出題範囲指定方法 As conditionWay_range
        Get
            ' This value selects the branch in 出題範囲条件が選択されているか and in the three GetRangeText
            ' functions.
            Return _holder(rangetype)
        End Get
        Set(ByVal value As conditionWay_range)
            Me.Item(rangetype) = value
        End Set
    End Property

    '************************************************************************************
    ' 目次Hashtable
    '************************************************************************************
    Public Property 目次 As Hashtable
        Get
            ' Values in this table are read as comma-separated text whose second field parses as a
            ' Boolean. The first True marks the index choice as made, and getSelectNodeCount
            ' counts every True.
            Return _holder(index)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(index) = value
        End Set
    End Property

    '************************************************************************************
    ' 範囲1
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 範囲1  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 範囲1 As Hashtable
        Get
            ' Read by 範囲1文字列, where a nonzero value marks its key as selected. The completeness
            ' check treats ByRange1 as complete without looking at this table.
            Return _holder(range1)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(range1) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲1 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 範囲1文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            ' Joins the nonzero entries of 範囲1 through getSiborikomiJyokenString. The same pattern
            ' serves 範囲2 to 範囲5, 条件使用履歴 and the eight narrowing conditions.
            Return getSiborikomiJyokenString(range1, 範囲1数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲1数
    '----------------------------------------------------------------------------------------
    Public Property 範囲1数 As Integer
        Get
            ' An unset count reads as 0.
            Return _holder(range1Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(range1Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 範囲2
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 範囲2  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 範囲2 As Hashtable
        Get
            Return _holder(range2)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(range2) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲2 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 範囲2文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(range2, 範囲2数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲2数
    '----------------------------------------------------------------------------------------
    Public Property 範囲2数 As Integer
        Get
            Return _holder(range2Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(range2Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 範囲3
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 範囲3  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 範囲3 As Hashtable
        Get
            Return _holder(range3)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(range3) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲3 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 範囲3文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(range3, 範囲3数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲3数
    '----------------------------------------------------------------------------------------
    Public Property 範囲3数 As Integer
        Get
            Return _holder(range3Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(range3Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 範囲4
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 範囲4  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 範囲4 As Hashtable
        Get
            Return _holder(range4)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(range4) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲4 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 範囲4文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(range4, 範囲4数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲4数
    '----------------------------------------------------------------------------------------
    Public Property 範囲4数 As Integer
        Get
            Return _holder(range4Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(range4Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 範囲5
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 範囲5  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 範囲5 As Hashtable
        Get
            Return _holder(range5)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(range5) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲5 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 範囲5文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(range5, 範囲5数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 範囲5数
    '----------------------------------------------------------------------------------------
    Public Property 範囲5数 As Integer
        Get
            Return _holder(range5Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(range5Num) = value
        End Set
    End Property


    '************************************************************************************
    ' ページ開始1
    '************************************************************************************
    Public Property ページ開始1 As String
        Get
            ' Page bounds are kept as text. The completeness check parses ページ開始1 with
            ' Integer.Parse, and the summary shows the strings unchanged.
            Return _holder(pagefrom1)
        End Get
        Set(ByVal value As String)
            Me.Item(pagefrom1) = value
        End Set
    End Property
    '************************************************************************************
    ' ページ終了1
    '************************************************************************************
    Public Property ページ終了1 As String
        Get
            ' The end is never parsed or compared with the start; it is copied into the summary
            ' text as given, even when empty.
            Return _holder(pageto1)
        End Get
        Set(ByVal value As String)
            Me.Item(pageto1) = value
        End Set
    End Property

    '************************************************************************************
    ' ページ開始2
    '************************************************************************************
    Public Property ページ開始2 As String
        Get
            Return _holder(pagefrom2)
        End Get
        Set(ByVal value As String)
            Me.Item(pagefrom2) = value
        End Set
    End Property
    '************************************************************************************
    ' ページ終了2
    '************************************************************************************
    Public Property ページ終了2 As String
        Get
            Return _holder(pageto2)
        End Get
        Set(ByVal value As String)
            Me.Item(pageto2) = value
        End Set
    End Property

    '************************************************************************************
    ' ページ開始3
    '************************************************************************************
    Public Property ページ開始3 As String
        Get
            Return _holder(pagefrom3)
        End Get
        Set(ByVal value As String)
            Me.Item(pagefrom3) = value
        End Set
    End Property
    '************************************************************************************
    ' ページ終了3
    '************************************************************************************
    Public Property ページ終了3 As String
        Get
            Return _holder(pageto3)
        End Get
        Set(ByVal value As String)
            Me.Item(pageto3) = value
        End Set
    End Property

    '************************************************************************************
    ' ページ開始4
    '************************************************************************************
    Public Property ページ開始4 As String
        Get
            Return _holder(pagefrom4)
        End Get
        Set(ByVal value As String)
            Me.Item(pagefrom4) = value
        End Set
    End Property
    '************************************************************************************
    ' ページ終了4
    '************************************************************************************
    Public Property ページ終了4 As String
        Get
            Return _holder(pageto4)
        End Get
        Set(ByVal value As String)
            Me.Item(pageto4) = value
        End Set
    End Property

    '************************************************************************************
    ' ページ開始5
    '************************************************************************************
    Public Property ページ開始5 As String
        Get
            Return _holder(pagefrom5)
        End Get
        Set(ByVal value As String)
            Me.Item(pagefrom5) = value
        End Set
    End Property
    '************************************************************************************
    ' ページ終了5
    '************************************************************************************
    Public Property ページ終了5 As String
        Get
            Return _holder(pageto5)
        End Get
        Set(ByVal value As String)
            Me.Item(pageto5) = value
        End Set
    End Property


    '************************************************************************************
    ' 単語番号開始1
    '************************************************************************************
    Public Property 単語番号開始1 As String
        Get
            ' Under ByWordNumber only 単語番号開始1 is checked for completeness; slots 2 to 5 only reach
            ' the summary text.
            Return _holder(wordNo1from1)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1from1) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号終了1
    '************************************************************************************
    Public Property 単語番号終了1 As String
        Get
            Return _holder(wordNo1to1)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1to1) = value
        End Set
    End Property


    '************************************************************************************
    ' 単語番号開始2
    '************************************************************************************
    Public Property 単語番号開始2 As String
        Get
            Return _holder(wordNo1from2)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1from2) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号終了2
    '************************************************************************************
    Public Property 単語番号終了2 As String
        Get
            Return _holder(wordNo1to2)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1to2) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号開始3
    '************************************************************************************
    Public Property 単語番号開始3 As String
        Get
            Return _holder(wordNo1from3)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1from3) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号終了3
    '************************************************************************************
    Public Property 単語番号終了3 As String
        Get
            Return _holder(wordNo1to3)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1to3) = value
        End Set
    End Property


    '************************************************************************************
    ' 単語番号開始4
    '************************************************************************************
    Public Property 単語番号開始4 As String
        Get
            Return _holder(wordNo1from4)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1from4) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号終了4
    '************************************************************************************
    Public Property 単語番号終了4 As String
        Get
            Return _holder(wordNo1to4)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1to4) = value
        End Set
    End Property


    '************************************************************************************
    ' 単語番号開始5
    '************************************************************************************
    Public Property 単語番号開始5 As String
        Get
            Return _holder(wordNo1from5)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1from5) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号終了5
    '************************************************************************************
    Public Property 単語番号終了5 As String
        Get
            Return _holder(wordNo1to5)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo1to5) = value
        End Set
    End Property


    '************************************************************************************
    ' 単語番号2開始1
    '************************************************************************************
    Public Property 単語番号２開始1 As String
        Get
            ' Second word-number set, shown with the tsfl.WordNumber2 label. Its slot 1 start
            ' decides completeness under ByDrillNumber.
            Return _holder(wordNo2from1)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2from1) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号2終了1
    '************************************************************************************
    Public Property 単語番号２終了1 As String
        Get
            Return _holder(wordNo2to1)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2to1) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号2開始2
    '************************************************************************************
    Public Property 単語番号２開始2 As String
        Get
            Return _holder(wordNo2from2)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2from2) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号2終了2
    '************************************************************************************
    Public Property 単語番号２終了2 As String
        Get
            Return _holder(wordNo2to2)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2to2) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号2開始3
    '************************************************************************************
    Public Property 単語番号２開始3 As String
        Get
            Return _holder(wordNo2from3)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2from3) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号2終了3
    '************************************************************************************
    Public Property 単語番号２終了3 As String
        Get
            Return _holder(wordNo2to3)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2to3) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号2開始4
    '************************************************************************************
    Public Property 単語番号２開始4 As String
        Get
            Return _holder(wordNo2from4)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2from4) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号2終了4
    '************************************************************************************
    Public Property 単語番号２終了4 As String
        Get
            Return _holder(wordNo2to4)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2to4) = value
        End Set
    End Property

    '************************************************************************************
    ' 単語番号2開始5
    '************************************************************************************
    Public Property 単語番号２開始5 As String
        Get
            Return _holder(wordNo2from5)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2from5) = value
        End Set
    End Property
    '************************************************************************************
    ' 単語番号2終了5
    '************************************************************************************
    Public Property 単語番号２終了5 As String
        Get
            Return _holder(wordNo2to5)
        End Get
        Set(ByVal value As String)
            Me.Item(wordNo2to5) = value
        End Set
    End Property

    '************************************************************************************
    ' ツリー
    '************************************************************************************
    Public Property ツリー As Hashtable
        Get
            ' Same value format as 目次. The ByTree completeness check stops at the first selected
            ' entry, while the summary counts them all.
            Return _holder(tree)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(tree) = value
        End Set
    End Property
    '************************************************************************************
    ' 出題数指定方法
    '************************************************************************************
    Public Property 出題数指定方法 As conditionWay_volume
        Get
            ' Chooses between one overall count (setAll) and summed per-item counts (setPerAll or
            ' setPerNeed) in 出題数条件が選択されているか.
            Return _holder(numtype)
        End Get
        Set(ByVal value As conditionWay_volume)
            Me.Item(numtype) = value
        End Set
    End Property

    '************************************************************************************
    ' 総出題数
    '************************************************************************************
    Public Property 総出題数 As Integer
        Get
            ' Read only when 出題数指定方法 is setAll and 目的 selects the normal counts.
            Return _holder(totalnum)
        End Get
        Set(ByVal value As Integer)
            Me.Item(totalnum) = value
        End Set
    End Property

    '************************************************************************************
    ' 目次章
    '************************************************************************************
    Public Property 目次章 As Boolean
        Get
            ' Plain flag; no derived member here reads the three index-level settings.
            Return _holder(chapter)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(chapter) = value
        End Set
    End Property
    '************************************************************************************
    ' 目次節
    '************************************************************************************
    Public Property 目次節 As Boolean
        Get
            Return _holder(sction)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(sction) = value
        End Set
    End Property
    '************************************************************************************
    ' 目次項
    '************************************************************************************
    Public Property 目次項 As Boolean
        Get
            Return _holder(paragraph)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(paragraph) = value
        End Set
    End Property
    '************************************************************************************
    ' 条件使用履歴
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 履歴  (Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 条件使用履歴 As Hashtable
        Get
            ' Joined like the range tables, with its count under usehistoryNum.
            Return _holder(usehistory)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(usehistory) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 履歴 をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 条件使用履歴文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(usehistory, 条件使用履歴数, incloseQuot)
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    ' 履歴数
    '----------------------------------------------------------------------------------------
    Public Property 条件使用履歴数 As Integer
        Get
            Return _holder(usehistoryNum)
        End Get
        Set(ByVal value As Integer)
            Me.Item(usehistoryNum) = value
        End Set
    End Property

    '************************************************************************************
    ' 絞込み条件１
    '************************************************************************************
    Public Property 絞込み条件１ As Hashtable
        Get
            Return _holder(condition1)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition1) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞り込み条件１ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件１文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            ' Joins the nonzero entries of 絞込み条件１, optionally quoted, through
            ' getSiborikomiJyokenString; conditions ２ to ８ repeat this table, text and count
            ' pattern.
            Return getSiborikomiJyokenString(condition1, 絞込み条件１数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件１数
    '************************************************************************************
    Public Property 絞込み条件１数 As Integer
        Get
            Return _holder(condition1Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition1Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 絞込み条件２
    '************************************************************************************
    Public Property 絞込み条件２ As Hashtable
        Get
            Return _holder(condition2)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition2) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞り込み条件２ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件２文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition2, 絞込み条件２数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件２数
    '************************************************************************************
    Public Property 絞込み条件２数 As Integer
        Get
            Return _holder(condition2Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition2Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 絞込み条件３
    '************************************************************************************
    Public Property 絞込み条件３ As Hashtable
        Get
            Return _holder(condition3)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition3) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件３ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件３文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition3, 絞込み条件３数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件３数
    '************************************************************************************
    Public Property 絞込み条件３数 As Integer
        Get
            Return _holder(condition3Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition3Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 絞込み条件４
    '************************************************************************************
    Public Property 絞込み条件４ As Hashtable
        Get
            Return _holder(condition4)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition4) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件４ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件４文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition4, 絞込み条件４数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件４数
    '************************************************************************************
    Public Property 絞込み条件４数 As Integer
        Get
            Return _holder(condition4Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition4Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 絞込み条件５
    '************************************************************************************
    Public Property 絞込み条件５ As Hashtable
        Get
            Return _holder(condition5)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition5) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件５ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件５文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition5, 絞込み条件５数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件５数
    '************************************************************************************
    Public Property 絞込み条件５数 As Integer
        Get
            Return _holder(condition5Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition5Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 絞込み条件６
    '************************************************************************************
    Public Property 絞込み条件６ As Hashtable
        Get
            Return _holder(condition6)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition6) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件６ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件６文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition6, 絞込み条件６数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件６数
    '************************************************************************************
    Public Property 絞込み条件６数 As Integer
        Get
            Return _holder(condition6Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition6Num) = value
        End Set
    End Property

    '************************************************************************************
    ' 絞込み条件７
    '************************************************************************************
    Public Property 絞込み条件７ As Hashtable
        Get
            Return _holder(condition7)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition7) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件７ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件７文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            Return getSiborikomiJyokenString(condition7, 絞込み条件７数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件７数
    '************************************************************************************
    Public Property 絞込み条件７数 As Integer
        Get
            Return _holder(condition7Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition7Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 絞込み条件８
    '************************************************************************************
    Public Property 絞込み条件８ As Hashtable
        Get
            Return _holder(condition8)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(condition8) = value
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    ' 絞込み条件８ をコンマ区切りにしたもの  
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 絞込み条件８文字列(Optional ByVal incloseQuot As Boolean = False) As String
        Get
            ' Last of the joined-condition members; its count is read from 絞込み条件８数 and passed
            ' along.
            Return getSiborikomiJyokenString(condition8, 絞込み条件８数, incloseQuot)
        End Get
    End Property
    '************************************************************************************
    ' 絞込み条件８数
    '************************************************************************************
    Public Property 絞込み条件８数 As Integer
        Get
            Return _holder(condition8Num)
        End Get
        Set(ByVal value As Integer)
            Me.Item(condition8Num) = value
        End Set
    End Property


    '************************************************************************************
    ' 出題数指定
    '************************************************************************************
    '----------------------------------------------------------------------------------------
    ' 出題数指定（  Hashtable)
    '----------------------------------------------------------------------------------------
    Public Property 出題数指定 As Hashtable
        Get
            ' Values are numeric counts per item, and both 出題数 and the completeness check add them
            ' up.
            Return _holder(individualnum)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(individualnum) = value
        End Set
    End Property

    '----------------------------------------------------------------------------------------
    ' 出題数
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 出題数 As Integer
        Get
            ' Sums every value, so {a:3, b:0, c:2} gives 5. A missing table throws
            ' NullReferenceException at For Each, and a sum past Integer.MaxValue throws
            ' OverflowException.
            Dim i As Integer = 0
            Dim item As DictionaryEntry
            For Each item In _holder(individualnum)
                i += item.Value
            Next

            Return i
        End Get
    End Property


    '************************************************************************************
    ' 個別に設定
    '************************************************************************************
    Public Property 個別に設定 As BitArray
        Get
            ' The getter returns the stored BitArray object, so setting bits through the returned
            ' reference changes the shared state.
            Return _holder(individualquestionNo)
        End Get
        Set(ByVal value As BitArray)
            Me.Item(individualquestionNo) = value
        End Set
    End Property

    '----------------------------------------------------------------------------------------
    ' 個別に問題が設定されているか（ある場合はtrue)
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 個別に問題が設定されているか As Boolean
        Get
            ' x is always False, so x Xor bit equals the bit and the loop stops at the first set
            ' bit. Bits 0,0,1 return True at index 2, and an all-False or zero-length array
            ' returns False. A missing array throws NullReferenceException on Length.
            Dim x As Boolean = False

            Dim collection As BitArray
            Dim isPropExists As Boolean
            Dim i As Integer
            collection = _holder(individualquestionNo)
            isPropExists = False

            ' すべてを比較して異なるものがあればOK)
            ' コレクションのサイズはデータのある場所から取得可能(上限有り）（1件も問題が存在していないデータは除外されているた)
            For i = 0 To collection.Length - 1
                If x Xor CBool(collection(i)) Then
                    isPropExists = True
                    Exit For
                End If
            Next i

            Return isPropExists
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    ' 個別設定問題クリア
    '----------------------------------------------------------------------------------------
    Public Sub 個別設定問題クリア()
        Dim collection As BitArray
        Dim wkCollection As BitArray

        collection = _holder(individualquestionNo)
        ' A fresh array of the same length with every bit False. A missing array throws
        ' NullReferenceException on Length before anything is stored.
        wkCollection = New BitArray(collection.Length, False)


        ' Stores a clone and leaves the previous BitArray untouched, so code still holding the old
        ' reference keeps seeing the old bits. Writing _holder directly has the same effect as the
        ' Item setter.
        _holder(individualquestionNo) = wkCollection.Clone()

    End Sub

    '************************************************************************************
    ' 簡単モード総出題数
    '************************************************************************************
    Public Property 簡単モード総出題数 As Integer
        Get
            ' Easy-mode overall count, read instead of 総出題数 when 目的 is study, regular or strength.
            Return _holder(easytotalnum)
        End Get
        Set(ByVal value As Integer)
            Me.Item(easytotalnum) = value
        End Set
    End Property

    '************************************************************************************
    ' 簡単モード出題数指定
    '************************************************************************************
    Public Property 簡単モード出題数指定 As Hashtable
        Get
            Return _holder(easyindividualnum)
        End Get
        Set(ByVal value As Hashtable)
            Me.Item(easyindividualnum) = value
        End Set
    End Property

    '----------------------------------------------------------------------------------------
    ' 簡単モード出題数
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property 簡単モード出題数 As Integer
        Get
            ' Same summation as 出題数, but over the easy-mode table, with the same
            ' NullReferenceException when it is missing.
            Dim i As Integer = 0
            Dim item As DictionaryEntry
            For Each item In _holder(easyindividualnum)
                i += item.Value
            Next

            Return i
        End Get
    End Property

    '************************************************************************************
    ' クラス数
    '************************************************************************************
    Public Property クラス数 As Integer
        Get
            ' A positive value is what makes オプションが設定されているか True.
            Return _holder(classnum)
        End Get
        Set(ByVal value As Integer)
            Me.Item(classnum) = value
        End Set
    End Property
    '************************************************************************************
    ' テスト間の重複
    '************************************************************************************
    Public Property テスト間の重複 As Boolean
        Get
            Return _holder(classduplicate)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(classduplicate) = value
        End Set
    End Property

    '************************************************************************************
    ' テストを１ページに収める
    '************************************************************************************
    Public Property テストを１ページに収める As Boolean
        Get
            Return _holder(fitpage)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(fitpage) = value
        End Set
    End Property

    '************************************************************************************
    ' 見出し番号表示
    '************************************************************************************
    Public Property 見出し番号表示 As Boolean
        Get
            Return _holder(printsubtitle)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(printsubtitle) = value
        End Set
    End Property

    '************************************************************************************
    ' 問題を掲載順に並べる
    '************************************************************************************
    Public Property 問題を掲載順に並べる As Boolean
        Get
            ' Stored flag only; the summary builders in this class do not consult it.
            Return _holder(sortstatement)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(sortstatement) = value
        End Set
    End Property

    '************************************************************************************
    ' 出題範囲を表示する
    '************************************************************************************
    Public Property 出題範囲を表示する As Boolean
        Get
            Return _holder(dispRange)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(dispRange) = value
        End Set
    End Property

    '************************************************************************************
    ' 解答欄不要(既成データ出力時のみ有効）
    '************************************************************************************
    Public Property 解答欄不要 As Boolean
        Get
            ' Stored like the other flags; nothing in this class ties it to 既成データ.
            Return _holder(answerSpace)
        End Get
        Set(ByVal value As Boolean)
            Me.Item(answerSpace) = value
        End Set
    End Property


    '************************************************************************************
    ' 既成データ
    '************************************************************************************
    Public Property 既成データ As String
        Get
            ' Plain text entry with no derived member here.
            Return _holder(kiseiData)
        End Get
        Set(ByVal value As String)
            Me.Item(kiseiData) = value
        End Set
    End Property

    '************************************************************************************
    ' 本文データ
    '************************************************************************************
    Public Property 本文データ As String
        Get
            Return _holder(honbunData)
        End Get
        Set(ByVal value As String)
            Me.Item(honbunData) = value
        End Set
    End Property


    '************************************************************************************
    ' 書籍が選択されているか
    '************************************************************************************
    Public ReadOnly Property 書籍が選択されているか As Boolean
        Get
            ' 書籍ID = 書籍コード、バージョンの連結
            If String.IsNullOrEmpty(書籍ID) Then
                ' Because 書籍ID joins the code and version with &, this is False only when both are
                ' unset or empty.
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    '************************************************************************************
    ' 出題範囲指定方法が選択されているか
    '************************************************************************************
    Public ReadOnly Property 出題範囲指定方法が選択されているか As Boolean
        Get
            ' Only compares the method with NoSelect; whether its details are filled in is left to
            ' 出題範囲条件が選択されているか.
            If Me.出題範囲指定方法 = conditionWay_range.NoSelect Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    '************************************************************************************
    ' 出題範囲条件が選択されているか
    '------------------------------------------------------------------------------------
    ' 目次の場合は何項目かは返却しない
    '************************************************************************************
    Public ReadOnly Property 出題範囲条件が選択されているか As Boolean
        Get
            Dim selectCnt As Integer
            Dim item As DictionaryEntry
            Dim wkAryStr() As String
            Dim i As Integer
            Dim ipw As Integer
            Dim idp As Integer

            selectCnt = 0

            ' Each branch raises selectCnt above zero when the chosen method has enough detail.
            Select Case Me.出題範囲指定方法
                ' 目次の場合
                Case conditionWay_range.ByIndex
                    ' Stops at the first entry whose second field parses as True, so selectCnt is
                    ' at most 1, and every entry visited is written to the console. A field that
                    ' is not true or false text makes Boolean.Parse throw FormatException. A value
                    ' with no comma throws IndexOutOfRangeException, and a missing 目次 throws
                    ' NullReferenceException.
                    For Each item In Me.目次
                        Console.WriteLine(item.Key & ":" & item.Value)
                        wkAryStr = Split(item.Value, ",")
                        ' 選択されているか
                        If Boolean.Parse(wkAryStr(1)) Then
                            selectCnt += 1
                            Exit For
                        End If
                    Next

                ' Range methods count as complete without examining their tables, so an all-zero
                ' 範囲N still passes.
                Case conditionWay_range.ByRange1
                    selectCnt = 1
                Case conditionWay_range.ByRange2
                    selectCnt = 1
                Case conditionWay_range.ByRange3
                    selectCnt = 1
                Case conditionWay_range.ByRange4
                    selectCnt = 1
                Case conditionWay_range.ByRange5
                    selectCnt = 1


                ' ページの場合   
                Case conditionWay_range.ByPage
                    ' Only the slot 1 start is checked. 5 passes, while 0 or a negative number
                    ' fails, and an empty string fails without parsing. Text such as 5a makes
                    ' Integer.Parse throw FormatException.
                    If Not String.IsNullOrEmpty(Me.ページ開始1) Then
                        i = Integer.Parse(Me.ページ開始1)
                        If 0 < i Then
                            selectCnt = 1
                        End If
                    End If

                    ' 単語番号の場合
                Case conditionWay_range.ByWordNumber
                    ' Same rule as pages, applied to 単語番号開始1.
                    If Not String.IsNullOrEmpty(Me.単語番号開始1) Then
                        ipw = Integer.Parse(Me.単語番号開始1)
                        If 0 < ipw Then
                            selectCnt = 1
                        End If
                    End If


                    '  単語番号2の場合
                Case conditionWay_range.ByDrillNumber
                    ' Same rule again, for the slot 1 start of the second word-number set.
                    If Not String.IsNullOrEmpty(Me.単語番号２開始1) Then
                        idp = Integer.Parse(Me.単語番号２開始1)
                        If 0 < idp Then
                            selectCnt = 1
                        End If
                    End If


                    'ツリーの場合
                Case conditionWay_range.ByTree
                    ' Same early-stop scan and the same parse failures as the ByIndex branch, over
                    ' ツリー.
                    For Each item In Me.ツリー
                        Console.WriteLine(item.Key & ":" & item.Value)
                        wkAryStr = Split(item.Value, ",")
                        ' 選択されているか
                        If Boolean.Parse(wkAryStr(1)) Then
                            selectCnt += 1
                            Exit For
                        End If
                    Next


                ' NoSelect and any method not listed fall through with selectCnt at 0, so the
                ' result is False.
                Case Else
                    ' 指定なし
            End Select

            If 0 < selectCnt Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    '************************************************************************************
    ' 出題数指定方法が選択されているか
    '************************************************************************************
    Public ReadOnly Property 出題数指定方法が選択されているか As Boolean
        Get
            ' Like the range check, this only tests that a method other than NoSelect is stored.
            If Me.出題数指定方法 = conditionWay_volume.NoSelect Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    '************************************************************************************
    ' 出題数条件が選択されているか
    '------------------------------------------------------------------------------------
    ' 簡単モードか否かで処理が異なる
    '************************************************************************************
    Public ReadOnly Property 出題数条件が選択されているか As Boolean
        Get
            Dim selectCnt As Integer
            Dim item As DictionaryEntry
            selectCnt = 0

            ' The purpose chooses which pair of count entries is read; any 目的 not named in either
            ' Case leaves selectCnt at 0.
            Select Case Me.目的

                ' 診断テスト、基礎学力テスト、入試模試の場合
                Case TestType.Id.diagnosis, TestType.Id.fundamental, TestType.Id.entryExamination

                    Select Case Me.出題数指定方法
                        ' setAll takes the total as it is, so 20 gives True and 0 gives False.
                        Case conditionWay_volume.setAll
                            selectCnt = Me.総出題数
                        Case conditionWay_volume.setPerAll, conditionWay_volume.setPerNeed
                            ' Per-item sums: {a:0, b:4} gives 4 and passes, while counts that add
                            ' up to zero or less fail. A missing 出題数指定 throws
                            ' NullReferenceException.
                            For Each item In Me.出題数指定
                                selectCnt += item.Value
                            Next

                        Case Else
                    End Select

                    ' 学習テスト、定期テスト、実力判定テスト
                Case TestType.Id.study, TestType.Id.regular, TestType.Id.strength
                    Select Case Me.出題数指定方法
                        Case conditionWay_volume.setAll
                            ' Easy-mode counterpart of the branch above, reading 簡単モード総出題数 and
                            ' 簡単モード出題数指定.
                            selectCnt = Me.簡単モード総出題数
                        Case conditionWay_volume.setPerAll, conditionWay_volume.setPerNeed
                            For Each item In Me.簡単モード出題数指定
                                selectCnt += item.Value
                            Next

                        Case Else
                    End Select

            End Select

            If 0 < selectCnt Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    '************************************************************************************
    ' オプションが設定されているか
    '************************************************************************************
    Public ReadOnly Property オプションが設定されているか As Boolean
        Get

            ' Only クラス数 is examined; the Boolean options have no effect on the result.
            If 0 < クラス数 Then
                Return True
            End If
            Return False
        End Get
    End Property

    '************************************************************************************
    ' ノード選択数取得
    '************************************************************************************
    Private Function getSelectNodeCount(ByVal nodeTable As Hashtable) As Integer
        ' Counts every entry whose second comma-separated field parses as True, without stopping
        ' early, so values x,True, y,False and z,True give 2. Each entry is written to the
        ' console, and the same parse failures as the ByIndex check apply.
        Dim selectCount As Integer = 0
        Dim item As DictionaryEntry
        Dim wkAryStr As String()
        Console.WriteLine("uctlOption:getSelectNodeCount")
        For Each item In nodeTable
            Console.WriteLine(item.Key & ":" & item.Value)
            wkAryStr = Split(item.Value, ",")
            ' 選択されているか
            If Boolean.Parse(wkAryStr(1)) Then
                selectCount += 1
            End If
        Next
        Return selectCount
    End Function

    '************************************************************************************
    ' 出題範囲の表示
    '(Save画面)
    '************************************************************************************
    Public Function GetRangeText_Option() As String
        ' Builds the range summary for the current 出題範囲指定方法, taking labels from the
        ' TSMiniTestFiles instance. The function name doubles as the result variable, so NoSelect
        ' or an unlisted method returns String.Empty.
        Dim tsfl As TSMiniTestFiles
        Dim selectCount As Integer

        tsfl = TSMiniTestFiles.GetInstance()
        GetRangeText_Option = String.Empty

        Select Case Me.出題範囲指定方法
            ' 目次の場合
            Case conditionWay_range.ByIndex
                selectCount = getSelectNodeCount(Me.目次)
                ' Counts every selected entry of 目次, so three selected entries produce the Index
                ' label followed by で3項目を設定.
                GetRangeText_Option = String.Format("{0}で{1}項目を設定", tsfl.Index, selectCount)
            ' 範囲1の場合
            Case conditionWay_range.ByRange1
                ' Range methods report only which label was used, not which entries were chosen.
                GetRangeText_Option = String.Format("{0}で設定", tsfl.Range1)
            ' 範囲2の場合
            Case conditionWay_range.ByRange2
                GetRangeText_Option = String.Format("{0}で設定", tsfl.Range2)
            ' 範囲3の場合
            Case conditionWay_range.ByRange3
                GetRangeText_Option = String.Format("{0}で設定", tsfl.Range3)
            ' 範囲4の場合
            Case conditionWay_range.ByRange4
                GetRangeText_Option = String.Format("{0}で設定", tsfl.Range4)
            ' 範囲5の場合
            Case conditionWay_range.ByRange5
                GetRangeText_Option = String.Format("{0}で設定", tsfl.Range5)
            ' ページの場合   
            Case conditionWay_range.ByPage
                ' With pages 3～5 in slot 1 and 10～12 in slot 2, EditRangeText_Page returns the
                ' pairs with a leading space. The result is ページ範囲 followed by two spaces, then
                ' p.3～5, p.10～12を設定.
                GetRangeText_Option = "ページ範囲 " & EditRangeText_Page() & "を設定"
            ' 単語番号の場合
            Case conditionWay_range.ByWordNumber
                GetRangeText_Option = tsfl.WordNumber & " " & EditRangeText_WordNo1() & "を設定"
            ' 単語番号2の場合
            Case conditionWay_range.ByDrillNumber
                GetRangeText_Option = tsfl.WordNumber2 & " " & EditRangeText_WordNo2() & "を設定"
            ' ツリーの場合
            Case conditionWay_range.ByTree
                selectCount = getSelectNodeCount(Me.ツリー)
                ' Same full count as the index branch, over ツリー, with the fixed ツリーで label.
                GetRangeText_Option = String.Format("ツリーで{0}項目を設定", selectCount)
        End Select

        Return GetRangeText_Option
    End Function

    '************************************************************************************
    ' 出題範囲の表示
    '(Preview画面)
    '************************************************************************************
    Public Function GetRangeText_Preview() As String
        ' Builds the shorter preview text. Only the page and word-number methods produce anything;
        ' index, range, tree and every other method leave it empty.
        Dim tsfl As TSMiniTestFiles
        Dim selectCount As Integer

        tsfl = TSMiniTestFiles.GetInstance()
        GetRangeText_Preview = String.Empty

        Select Case Me.出題範囲指定方法
            ' 目次の場合
            Case conditionWay_range.ByIndex
                ' 範囲1の場合
            Case conditionWay_range.ByRange1
                ' 範囲2の場合
            Case conditionWay_range.ByRange2
                ' 範囲3の場合
            Case conditionWay_range.ByRange3
                ' 範囲4の場合
            Case conditionWay_range.ByRange4
                ' 範囲5の場合
            Case conditionWay_range.ByRange5
                ' ページの場合   
            Case conditionWay_range.ByPage
                ' Pages appear without a label here, unlike the word-number branches.
                GetRangeText_Preview = EditRangeText_Page()
            ' 単語番号の場合
            Case conditionWay_range.ByWordNumber
                ' The label is followed by a space, and EditRangeText_WordNo1 adds its own leading
                ' space, so two spaces separate label and numbers.
                GetRangeText_Preview = tsfl.WordNumber & " " & EditRangeText_WordNo1()
            ' 単語番号2の場合
            Case conditionWay_range.ByDrillNumber
                GetRangeText_Preview = tsfl.WordNumber2 & " " & EditRangeText_WordNo2()
            ' ツリーの場合
            Case conditionWay_range.ByTree
        End Select
        ' The 出題範囲： prefix is added only to non-empty text, so methods without a preview stay
        ' blank. Pages 3～5 give 出題範囲：, a space, then p.3～5.
        If GetRangeText_Preview.Length > 0 Then
            GetRangeText_Preview = "出題範囲：" & GetRangeText_Preview
        End If
        Return GetRangeText_Preview
    End Function


    '************************************************************************************
    ' 出題範囲の表示
    '(Save画面付随内テストファイル保存用)
    '************************************************************************************
    Public Function GetRangeText_Save() As String
        ' Returns the same text as GetRangeText_Option, so changes there change both outputs.
        GetRangeText_Save = GetRangeText_Option()

        Return GetRangeText_Save
    End Function

    '************************************************************************************
    ' ページ設定の範囲文字列
    '************************************************************************************
    Private Function EditRangeText_Page() As String
        ' Appends each of the five page pairs in order, and each kept pair brings its own leading
        ' comma and space.
        EditRangeText_Page = String.Empty

        EditRangeText_Page &= EditRangeText_PageSub(Me.ページ開始1, Me.ページ終了1)

        EditRangeText_Page &= EditRangeText_PageSub(Me.ページ開始2, Me.ページ終了2)

        EditRangeText_Page &= EditRangeText_PageSub(Me.ページ開始3, Me.ページ終了3)

        EditRangeText_Page &= EditRangeText_PageSub(Me.ページ開始4, Me.ページ終了4)

        EditRangeText_Page &= EditRangeText_PageSub(Me.ページ開始5, Me.ページ終了5)

        ' Replace with start 1 and count 1 removes only the first comma, the one in front of the
        ' first kept pair, but leaves its space. So , p.3～5, p.10～12 becomes a space followed by
        ' p.3～5, p.10～12. With no kept pairs the result stays empty.
        EditRangeText_Page = Replace(EditRangeText_Page, ",", "", 1, 1)

        Return EditRangeText_Page
    End Function

    '************************************************************************************
    ' ページ設定の範囲 １項目の処理
    '************************************************************************************
    Private Function EditRangeText_PageSub(ByVal fromWord As String, _
                                           ByVal toWord As String) As String
        ' AndAlso keeps NullToZero from running on an empty start. A pair is dropped when its
        ' start is empty or NullToZero of it is not above zero, and its end is then ignored.
        ' Skipped slots leave no gap, so slots 1 and 3 alone give two entries.
        If Not String.IsNullOrEmpty(fromWord) AndAlso NullToZero(fromWord) > 0 Then
            ' The end is used as given, so an empty end yields text such as , p.5～.
            EditRangeText_PageSub = ", p." & fromWord & "～" & toWord
        Else
            EditRangeText_PageSub = String.Empty
        End If
        Return EditRangeText_PageSub
    End Function

    '************************************************************************************
    ' 単語番号１の範囲文字列
    '************************************************************************************
    Private Function EditRangeText_WordNo1() As String
        ' Same assembly as EditRangeText_Page for the first word-number set, without the p.
        ' prefix.
        EditRangeText_WordNo1 = String.Empty

        EditRangeText_WordNo1 &= EditRangeText_WordNoSub(Me.単語番号開始1, Me.単語番号終了1)

        EditRangeText_WordNo1 &= EditRangeText_WordNoSub(Me.単語番号開始2, Me.単語番号終了2)

        EditRangeText_WordNo1 &= EditRangeText_WordNoSub(Me.単語番号開始3, Me.単語番号終了3)

        EditRangeText_WordNo1 &= EditRangeText_WordNoSub(Me.単語番号開始4, Me.単語番号終了4)

        EditRangeText_WordNo1 &= EditRangeText_WordNoSub(Me.単語番号開始5, Me.単語番号終了5)

        ' Removes only the first comma, as in EditRangeText_Page, so , 1～50, 101～150 becomes a
        ' space followed by 1～50, 101～150.
        EditRangeText_WordNo1 = Replace(EditRangeText_WordNo1, ",", "", 1, 1)

        Return EditRangeText_WordNo1
    End Function

    '************************************************************************************
    ' 単語番号２の範囲文字列
    '************************************************************************************
    Private Function EditRangeText_WordNo2() As String
        ' Same assembly for the second word-number set, with the same first-comma removal at the
        ' end.
        EditRangeText_WordNo2 = String.Empty
        EditRangeText_WordNo2 &= EditRangeText_WordNoSub(Me.単語番号２開始1, Me.単語番号２終了1)

        EditRangeText_WordNo2 &= EditRangeText_WordNoSub(Me.単語番号２開始2, Me.単語番号２終了2)

        EditRangeText_WordNo2 &= EditRangeText_WordNoSub(Me.単語番号２開始3, Me.単語番号２終了3)

        EditRangeText_WordNo2 &= EditRangeText_WordNoSub(Me.単語番号２開始4, Me.単語番号２終了4)

        EditRangeText_WordNo2 &= EditRangeText_WordNoSub(Me.単語番号２開始5, Me.単語番号２終了5)

        EditRangeText_WordNo2 = Replace(EditRangeText_WordNo2, ",", "", 1, 1)

        Return EditRangeText_WordNo2
    End Function

    '************************************************************************************
    ' 単語番号の範囲 １項目の処理
    '************************************************************************************
    Private Function EditRangeText_WordNoSub(ByVal fromWord As String, _
                                           ByVal toWord As String) As String
        ' Same keep-or-drop rule as EditRangeText_PageSub. The pair text is a comma, a space, the
        ' start, ～ and the end.
        If Not String.IsNullOrEmpty(fromWord) AndAlso NullToZero(fromWord) > 0 Then
            EditRangeText_WordNoSub = ", " & fromWord & "～" & toWord
        Else
            EditRangeText_WordNoSub = String.Empty
        End If
        Return EditRangeText_WordNoSub
    End Function

End Class
