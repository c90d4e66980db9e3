Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' 出題条件（TSConditionData）の保存、読み込み
''' 条件ファイルは書籍フォルダ（TSCommon.BookFolderPath(True, 科目, 書籍コード, 書籍バージョン)）に置く。
'''   目的ID -1（目的なし）：condition.xml（出題条件。書籍と最後の目的を含む）
'''   目的ID 1～8        ：condition_目的ID.xml（目的条件。その目的の条件）
''' 保存したテストの条件（ID -2）は TSConditionDataCtrl_Save がパスを決めて savedata/loaddata を呼ぶ。
''' </summary>
Public Class TSConditionDataCtrl

    ''' <summary>
    ''' Condition object from TSConditionData.GetInstance(); loads, initCondition and clearCondition
    ''' write into it, and savedata reads from it when no data is passed.
    ''' </summary>
    Private _conditionData As TSConditionData = TSConditionData.GetInstance()

    ''' <summary>
    ''' ファイル用データ
    ''' </summary>
    Private _xmlData As TSConditionFileData

#Region " 保存・読込み "
    ''' <summary>条件の保存</summary>
    Public Function SaveCondition(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal purposeId As Integer) As Boolean
        ' 書籍が決まっていない場合は保存しない
        If String.IsNullOrEmpty(bookCd) OrElse String.IsNullOrEmpty(bookVersion) Then Return False
        ' Any exception from building the path, creating the folder or serializing is caught, so
        ' the caller sees only False; True means the file was written.
        Try
            ' purposeId above 0 selects that purpose's file; 0 and below select the plain
            ' book-level file name.
            Dim savePath As String = conditionFilePath(subjectId, bookCd, bookVersion, purposeId)
            ' The book folder may not exist before the first save, and FileStream with
            ' FileMode.Create would fail on a missing directory.
            If Directory.Exists(Path.GetDirectoryName(savePath)) = False Then
                Directory.CreateDirectory(Path.GetDirectoryName(savePath))
            End If

            Call savedata(savePath, Nothing, purposeId)
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 条件の読み込み。条件を初期化してから読む。ファイルがなければ初期値のまま。
    ''' 目的なし（-1）のファイルの有無を履歴有無とする（uctlBook が前回の目的を再現する）。
    ''' </summary>
    Public Function LoadCondition(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal purposeId As Integer) As Boolean
        '項目を初期化
        Call initCondition()

        '書籍あるかチェック
        If String.IsNullOrEmpty(bookCd) OrElse String.IsNullOrEmpty(bookVersion) Then
            ' Without a book the conditions stay at the defaults initCondition just set, yet True
            ' is returned; every path that does not throw returns True, so the result never tells
            ' whether a file was read.
            Return True
        End If

        ' loaddata returns False for a missing file and leaves the defaults in place; a malformed
        ' file makes XmlSerializer or CInt throw, and nothing here catches it.
        Dim isRead As Boolean = loaddata(conditionFilePath(subjectId, bookCd, bookVersion, purposeId), purposeId)

        ' Subject, book code and version are assigned after loading, so they match the request
        ' even if a book-level file (read with withBook True) held other values.
        With _conditionData
            .科目 = subjectId
            .書籍コード = bookCd
            .書籍バージョン = bookVersion
            ' Only book-level loads (purposeId below 0) record whether the file existed; a purpose
            ' load leaves 履歴有無 as it was.
            If purposeId < 0 Then
                .履歴有無 = isRead
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' 条件をクリアする。選択中の書籍と目的は残す。
    ''' </summary>
    Public Sub clearCondition()
        ' Saves each of the six keys that is present before RemoveAll wipes everything; a key that
        ' was absent stays absent afterwards.
        Dim keep As New Hashtable
        For Each key As String In New String() {"科目", "書籍コード", "書籍バージョン", "書籍名", "書籍インストール先", "目的"}
            If _conditionData.Items.ContainsKey(key) Then keep(key) = _conditionData(key)
        Next

        ' After the kept keys are restored, every other item is gone until initCondition or a load
        ' sets it again.
        _conditionData.RemoveAll()
        For Each item As DictionaryEntry In keep
            _conditionData(item.Key) = item.Value
        Next
        _xmlData = Nothing
    End Sub

    ''' <summary>
    ''' 条件を初期値にする（範囲・条件の表は空の Hashtable）。書籍と目的は変えない。
    ''' </summary>
    Public Sub initCondition()
        ' Tables become new empty Hashtables and each page and word bound an empty string, so
        ' copyMemoryToFile writes an untouched bound pair as ","; subject, book, purpose and 履歴有無
        ' are not touched here.
        With _conditionData
            .出題範囲指定方法 = Nothing
            .目次 = New Hashtable
            .範囲1 = New Hashtable
            .範囲2 = New Hashtable
            .範囲3 = New Hashtable
            .範囲4 = New Hashtable
            .範囲5 = New Hashtable
            .ページ開始1 = String.Empty : .ページ終了1 = String.Empty
            .ページ開始2 = String.Empty : .ページ終了2 = String.Empty
            .ページ開始3 = String.Empty : .ページ終了3 = String.Empty
            .ページ開始4 = String.Empty : .ページ終了4 = String.Empty
            .ページ開始5 = String.Empty : .ページ終了5 = String.Empty
            .単語番号開始1 = String.Empty : .単語番号終了1 = String.Empty
            .単語番号開始2 = String.Empty : .単語番号終了2 = String.Empty
            .単語番号開始3 = String.Empty : .単語番号終了3 = String.Empty
            .単語番号開始4 = String.Empty : .単語番号終了4 = String.Empty
            .単語番号開始5 = String.Empty : .単語番号終了5 = String.Empty
            .単語番号２開始1 = String.Empty : .単語番号２終了1 = String.Empty
            .単語番号２開始2 = String.Empty : .単語番号２終了2 = String.Empty
            .単語番号２開始3 = String.Empty : .単語番号２終了3 = String.Empty
            .単語番号２開始4 = String.Empty : .単語番号２終了4 = String.Empty
            .単語番号２開始5 = String.Empty : .単語番号２終了5 = String.Empty
            .ツリー = New Hashtable

            .出題数指定方法 = Nothing
            .総出題数 = 0
            .目次章 = False
            .目次節 = False
            .目次項 = False
            .条件使用履歴 = New Hashtable
            .絞込み条件１ = New Hashtable
            .絞込み条件２ = New Hashtable
            .絞込み条件３ = New Hashtable
            .絞込み条件４ = New Hashtable
            .絞込み条件５ = New Hashtable
            .絞込み条件６ = New Hashtable
            .絞込み条件７ = New Hashtable
            .絞込み条件８ = New Hashtable
            .出題数指定 = New Hashtable
            ' One bit per index from 0 through MaxMondaiDataNo, all False; with a maximum of 120
            ' the array holds 121 bits.
            .個別に設定 = New BitArray(TSMiniTestFiles.GetInstance.MaxMondaiDataNo + 1, False)
            .簡単モード総出題数 = 0
            .簡単モード出題数指定 = New Hashtable

            .クラス数 = 1
            .テスト間の重複 = False
            .テストを１ページに収める = False
            .見出し番号表示 = False
            .問題を掲載順に並べる = False
            .出題範囲を表示する = False
            .解答欄不要 = False
        End With
    End Sub

    ''' <summary>
    ''' 条件をファイルへ書き出す
    ''' </summary>
    ''' <param name="filename">ファイル名</param>
    ''' <param name="data">書き出すデータ（Nothing の場合は現在の条件）</param>
    ''' <param name="id">目的ID（1以上は目的条件、-1・-2は書籍を含む出題条件）</param>
    Protected Sub savedata(ByVal filename As String, ByVal data As Object, ByVal id As Integer)
        ' With no data given, the current conditions are copied into a fresh TSConditionFileData,
        ' which stays in _xmlData after the save.
        If data Is Nothing Then
            Me._xmlData = New TSConditionFileData()
            ' メモリからコピー
            Call Me.copyMemoryToFile()
            data = Me._xmlData
        End If
        ' For purpose ids (1 and above) public fields with matching names are copied into a
        ' TSPurposeConditionFileData, so the purpose file has that type's shape; ids -1 and -2
        ' write the full type.
        If id > 0 AndAlso TypeOf data Is TSConditionFileData Then
            Dim purposeData As New TSPurposeConditionFileData()
            copyFields(data, purposeData)
            data = purposeData
        End If

        ' The serializer is built from the runtime type, so the XML root follows whichever type is
        ' written; loaddata picks the type by the same id rule.
        Dim xs As New XmlSerializer(data.GetType())
        Using fs As New FileStream(filename, FileMode.Create)
            ' シリアライズ
            xs.Serialize(fs, data)
        End Using
    End Sub

    ''' <summary>
    ''' 条件をファイルから読み込む。目的条件（id 1以上）は書籍と目的を変えない。
    ''' </summary>
    ''' <returns>ファイルがない場合は False</returns>
    Protected Function loaddata(ByVal filename As String, ByVal id As Integer) As Boolean
        ' A missing file returns False before _xmlData or the in-memory conditions change.
        If File.Exists(filename) = False Then Return False

        ' Starts from a fresh full object, so for purpose files the fields the purpose type lacks
        ' keep this object's initial values.
        Me._xmlData = New TSConditionFileData()
        Using fs As New FileStream(filename, FileMode.Open)
            ' デシリアライズ
            If id > 0 Then
                ' Purpose files are read as their own type, then copied by field name into the
                ' full object.
                Dim xs As New XmlSerializer(GetType(TSPurposeConditionFileData))
                copyFields(xs.Deserialize(fs), Me._xmlData)
            Else
                Dim xs As New XmlSerializer(GetType(TSConditionFileData))
                ' Ids below 0 read the full type directly; after this block copyFileToMemory
                ' restores book and purpose only for those ids, never for purpose files.
                Me._xmlData = DirectCast(xs.Deserialize(fs), TSConditionFileData)
            End If
        End Using

        ' メモリにコピー
        Call Me.copyFileToMemory(id < 0)
        ' True means the file existed and was read; a deserialization error throws instead of
        ' returning False.
        Return True
    End Function
#End Region

#Region " private methods "
    ''' <summary>条件ファイルのパス</summary>
    Private Function conditionFilePath(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal purposeId As Integer) As String
        ' For a base name of condition.xml, purposeId 3 gives condition_3.xml, while 0, -1 and -2
        ' keep condition.xml.
        Dim fileName As String = ConfigFileName.condition
        If purposeId > 0 Then
            fileName = Path.GetFileNameWithoutExtension(fileName) & "_" & purposeId & Path.GetExtension(fileName)
        End If
        Return Path.Combine(TSCommon.BookFolderPath(True, subjectId, bookCd, bookVersion), fileName)
    End Function

    ''' <summary>
    ''' メモリからファイル用へコピー
    ''' </summary>
    Private Sub copyMemoryToFile()
        With _conditionData
            _xmlData.kamoku = CInt(.科目).ToString
            _xmlData.bookCd = .書籍コード
            _xmlData.bookVersion = .書籍バージョン
            _xmlData.bookName = .書籍名
            _xmlData.installState = CInt(.書籍インストール先).ToString
            _xmlData.purpose = CInt(.目的).ToString

            _xmlData.rangetype = CInt(.出題範囲指定方法).ToString
            ' toFile leaves out entries whose value is Nothing, so such keys vanish after a save
            ' and reload.
            _xmlData.index = toFile(.目次)
            _xmlData.range1 = toFile(.範囲1)
            _xmlData.range2 = toFile(.範囲2)
            _xmlData.range3 = toFile(.範囲3)
            _xmlData.range4 = toFile(.範囲4)
            _xmlData.range5 = toFile(.範囲5)
            ' Each start and end are joined with a comma, e.g. "12" and "30" give "12,30";
            ' splitPair keeps only the first two pieces on load, so a bound containing a comma
            ' does not come back intact.
            _xmlData.page1 = .ページ開始1 & "," & .ページ終了1
            _xmlData.page2 = .ページ開始2 & "," & .ページ終了2
            _xmlData.page3 = .ページ開始3 & "," & .ページ終了3
            _xmlData.page4 = .ページ開始4 & "," & .ページ終了4
            _xmlData.page5 = .ページ開始5 & "," & .ページ終了5
            _xmlData.wordNo1_1 = .単語番号開始1 & "," & .単語番号終了1
            _xmlData.wordNo1_2 = .単語番号開始2 & "," & .単語番号終了2
            _xmlData.wordNo1_3 = .単語番号開始3 & "," & .単語番号終了3
            _xmlData.wordNo1_4 = .単語番号開始4 & "," & .単語番号終了4
            _xmlData.wordNo1_5 = .単語番号開始5 & "," & .単語番号終了5
            _xmlData.wordNo2_1 = .単語番号２開始1 & "," & .単語番号２終了1
            _xmlData.wordNo2_2 = .単語番号２開始2 & "," & .単語番号２終了2
            _xmlData.wordNo2_3 = .単語番号２開始3 & "," & .単語番号２終了3
            _xmlData.wordNo2_4 = .単語番号２開始4 & "," & .単語番号２終了4
            _xmlData.wordNo2_5 = .単語番号２開始5 & "," & .単語番号２終了5
            _xmlData.tree = toFile(.ツリー)

            _xmlData.numtype = CInt(.出題数指定方法).ToString
            _xmlData.totalnum = .総出題数.ToString
            _xmlData.chapter = .目次章.ToString
            _xmlData.sction = .目次節.ToString
            _xmlData.paragraph = .目次項.ToString
            _xmlData.usehistory = toFile(.条件使用履歴)
            _xmlData.condition1 = toFile(.絞込み条件１)
            _xmlData.condition2 = toFile(.絞込み条件２)
            _xmlData.condition3 = toFile(.絞込み条件３)
            _xmlData.condition4 = toFile(.絞込み条件４)
            _xmlData.condition5 = toFile(.絞込み条件５)
            _xmlData.condition6 = toFile(.絞込み条件６)
            _xmlData.condition7 = toFile(.絞込み条件７)
            _xmlData.condition8 = toFile(.絞込み条件８)
            _xmlData.individualnum = toFile(.出題数指定)
            _xmlData.easytotalnum = .簡単モード総出題数.ToString
            _xmlData.easyindividualnum = toFile(.簡単モード出題数指定)

            _xmlData.classnum = .クラス数.ToString
            _xmlData.classduplicate = .テスト間の重複.ToString
            _xmlData.fitpage = .テストを１ページに収める.ToString
            _xmlData.printsubtitle = .見出し番号表示.ToString
            _xmlData.sortstatement = .問題を掲載順に並べる.ToString
            _xmlData.dispRange = .出題範囲を表示する.ToString
            _xmlData.answerSpace = .解答欄不要.ToString

            ' 個別に設定した問題：問題番号ごとに 1/0
            Dim qno As New System.Text.StringBuilder
            ' Each bit becomes one character in index order, e.g. False, True, True gives "011"; a
            ' Nothing array writes an empty string, which leaves the initial array on load.
            If .個別に設定 IsNot Nothing Then
                For Each b As Boolean In .個別に設定
                    qno.Append(If(b, "1", "0"))
                Next
            End If
            _xmlData.qnoOrder = qno.ToString
        End With
    End Sub

    ''' <summary>
    ''' ファイル用からメモリへコピー。ファイルにない項目は初期値のまま。
    ''' </summary>
    ''' <param name="withBook">書籍と目的もコピーする</param>
    Private Sub copyFileToMemory(ByVal withBook As Boolean)
        With _conditionData
            ' Book, subject and purpose are copied only when withBook is True, which loaddata
            ' passes for ids below 0.
            If withBook Then
                ' VB's <> treats Nothing as an empty string, so a field that is Nothing or empty
                ' skips the assignment and the initCondition value stays.
                If _xmlData.kamoku <> "" Then .科目 = CType(CInt(_xmlData.kamoku), Subject.Id)
                ' Text fields are assigned without that check, so an empty value replaces what was
                ' there; LoadCondition then resets the code and version but not 書籍名.
                .書籍コード = _xmlData.bookCd
                .書籍バージョン = _xmlData.bookVersion
                .書籍名 = _xmlData.bookName
                If _xmlData.installState <> "" Then .書籍インストール先 = CType(CInt(_xmlData.installState), runMode)
                If _xmlData.purpose <> "" Then .目的 = CType(CInt(_xmlData.purpose), TestType.Id)
            End If

            If _xmlData.rangetype <> "" Then .出題範囲指定方法 = CType(CInt(_xmlData.rangetype), conditionWay_range)
            ' Every table is replaced; toMemory turns a missing table into an empty Hashtable.
            .目次 = toMemory(_xmlData.index)
            .範囲1 = toMemory(_xmlData.range1)
            .範囲2 = toMemory(_xmlData.range2)
            .範囲3 = toMemory(_xmlData.range3)
            .範囲4 = toMemory(_xmlData.range4)
            .範囲5 = toMemory(_xmlData.range5)
            ' splitPair leaves both targets unchanged when the field is Nothing, so the empty
            ' strings from initCondition remain.
            splitPair(_xmlData.page1, .ページ開始1, .ページ終了1)
            splitPair(_xmlData.page2, .ページ開始2, .ページ終了2)
            splitPair(_xmlData.page3, .ページ開始3, .ページ終了3)
            splitPair(_xmlData.page4, .ページ開始4, .ページ終了4)
            splitPair(_xmlData.page5, .ページ開始5, .ページ終了5)
            splitPair(_xmlData.wordNo1_1, .単語番号開始1, .単語番号終了1)
            splitPair(_xmlData.wordNo1_2, .単語番号開始2, .単語番号終了2)
            splitPair(_xmlData.wordNo1_3, .単語番号開始3, .単語番号終了3)
            splitPair(_xmlData.wordNo1_4, .単語番号開始4, .単語番号終了4)
            splitPair(_xmlData.wordNo1_5, .単語番号開始5, .単語番号終了5)
            splitPair(_xmlData.wordNo2_1, .単語番号２開始1, .単語番号２終了1)
            splitPair(_xmlData.wordNo2_2, .単語番号２開始2, .単語番号２終了2)
            splitPair(_xmlData.wordNo2_3, .単語番号２開始3, .単語番号２終了3)
            splitPair(_xmlData.wordNo2_4, .単語番号２開始4, .単語番号２終了4)
            splitPair(_xmlData.wordNo2_5, .単語番号２開始5, .単語番号２終了5)
            .ツリー = toMemory(_xmlData.tree)

            If _xmlData.numtype <> "" Then .出題数指定方法 = CType(CInt(_xmlData.numtype), conditionWay_volume)
            ' CInt and CBool throw on text they cannot convert, and nothing in this class catches
            ' it.
            If _xmlData.totalnum <> "" Then .総出題数 = CInt(_xmlData.totalnum)
            If _xmlData.chapter <> "" Then .目次章 = CBool(_xmlData.chapter)
            If _xmlData.sction <> "" Then .目次節 = CBool(_xmlData.sction)
            If _xmlData.paragraph <> "" Then .目次項 = CBool(_xmlData.paragraph)
            .条件使用履歴 = toMemory(_xmlData.usehistory)
            .絞込み条件１ = toMemory(_xmlData.condition1)
            .絞込み条件２ = toMemory(_xmlData.condition2)
            .絞込み条件３ = toMemory(_xmlData.condition3)
            .絞込み条件４ = toMemory(_xmlData.condition4)
            .絞込み条件５ = toMemory(_xmlData.condition5)
            .絞込み条件６ = toMemory(_xmlData.condition6)
            .絞込み条件７ = toMemory(_xmlData.condition7)
            .絞込み条件８ = toMemory(_xmlData.condition8)
            .出題数指定 = toMemory(_xmlData.individualnum)
            If _xmlData.easytotalnum <> "" Then .簡単モード総出題数 = CInt(_xmlData.easytotalnum)
            .簡単モード出題数指定 = toMemory(_xmlData.easyindividualnum)

            If _xmlData.classnum <> "" Then .クラス数 = CInt(_xmlData.classnum)
            If _xmlData.classduplicate <> "" Then .テスト間の重複 = CBool(_xmlData.classduplicate)
            If _xmlData.fitpage <> "" Then .テストを１ページに収める = CBool(_xmlData.fitpage)
            If _xmlData.printsubtitle <> "" Then .見出し番号表示 = CBool(_xmlData.printsubtitle)
            If _xmlData.sortstatement <> "" Then .問題を掲載順に並べる = CBool(_xmlData.sortstatement)
            If _xmlData.dispRange <> "" Then .出題範囲を表示する = CBool(_xmlData.dispRange)
            If _xmlData.answerSpace <> "" Then .解答欄不要 = CBool(_xmlData.answerSpace)

            ' The bit array's length comes from the stored text, not from MaxMondaiDataNo; "011"
            ' yields three bits with indexes 1 and 2 set, and any character other than 1 reads as
            ' False.
            If _xmlData.qnoOrder <> "" Then
                Dim ba As New BitArray(_xmlData.qnoOrder.Length, False)
                For i As Integer = 0 To ba.Length - 1
                    ba(i) = (_xmlData.qnoOrder.Chars(i) = "1"c)
                Next
                .個別に設定 = ba
            End If
        End With
    End Sub

    ''' <summary>Hashtable → ファイル用（値のない項目は書けないので除く）</summary>
    Private Function toFile(ByVal ht As Hashtable) As SerializableHashtable
        Dim sht As New SerializableHashtable
        If ht Is Nothing Then Return sht
        For Each item As DictionaryEntry In ht
            If item.Value IsNot Nothing Then sht.Add(item.Key, item.Value)
        Next
        Return sht
    End Function

    ''' <summary>ファイル用 → Hashtable（ファイルにない表は空）</summary>
    Private Function toMemory(ByVal sht As SerializableHashtable) As Hashtable
        If sht Is Nothing Then Return New Hashtable
        ' A new Hashtable holding the same entries, so adding or removing keys in memory does not
        ' change the file-side table.
        Return New Hashtable(sht)
    End Function

    ''' <summary>"開始,終了" を分ける</summary>
    Private Sub splitPair(ByVal pair As String, ByRef fromValue As String, ByRef toValue As String)
        If pair Is Nothing Then Exit Sub
        ' Only the first two pieces are used: "5,9" gives 5 and 9, "5" gives 5 and an empty end,
        ' and "" gives two empty strings.
        Dim values() As String = pair.Split(","c)
        fromValue = values(0)
        toValue = If(values.Length > 1, values(1), String.Empty)
    End Sub

    ''' <summary>同じ名前のフィールドをコピーする（出題条件 ⇔ 目的条件）</summary>
    Private Shared Sub copyFields(ByVal source As Object, ByVal destination As Object)
        ' GetFields with no flags returns public fields only, so properties are not copied;
        ' destination fields with no same-named source field keep their value, and a type mismatch
        ' makes SetValue throw.
        For Each f As Reflection.FieldInfo In destination.GetType().GetFields()
            Dim sf As Reflection.FieldInfo = source.GetType().GetField(f.Name)
            If sf IsNot Nothing Then f.SetValue(destination, sf.GetValue(source))
        Next
    End Sub
#End Region

End Class
