' Loads everything a mini test needs for one subject, book code and book version into a single
' shared instance. It reads the 教材定義.ini settings first, then uses TSMiniTestFileLoader to load
' the range, condition, question-type, cue-text, edited-question, question, index and tree tables.
' LoadFiles runs the sequence while a progress form is shown: Init clears the state,
' GetTextDefinition reads the file names and flags, and GetMiniTestData loads each named table and
' derives page, word-number and question-number bounds from the question table. The range files
' and the condition files are each merged into one DataTable, and every row is tagged with its
' source name, slot number and representative-condition number. Callers read the results
' afterwards through read-only properties, some of which turn ini text into flags or strip a .asc
' suffix.
Imports System.IO

''' <summary>
''' ミニテストファイル情報クラス
''' </summary>
''' <remarks></remarks>
Public Class TSMiniTestFiles
    ''' <summary>「使用する」定数
    ''' </summary>
    ''' <remarks></remarks>
    Private Const flgOn As String = "使用する"

#Region "member"
    ''' <summary>範囲ページ。教材定義.iniから取得</summary>
    Private _rangePage As String
    ''' <summary>範囲単語番号１。教材定義.iniから取得</summary>
    Private _rangeWord1 As String
    ''' <summary>範囲単語番号２。教材定義.iniから取得</summary>
    Private _rangeWord2 As String
    ''' <summary>範囲１。教材定義.iniから取得</summary>
    Private _range1 As String
    ''' <summary>範囲２。教材定義.iniから取得</summary>
    Private _range2 As String
    ''' <summary>範囲３。教材定義.iniから取得</summary>
    Private _range3 As String
    ''' <summary>範囲４。教材定義.iniから取得</summary>
    Private _range4 As String
    ''' <summary>範囲５。教材定義.iniから取得</summary>
    Private _range5 As String
    ''' <summary>目次。教材定義.iniから取得</summary>
    Private _index As String
    ''' <summary>ツリー。教材定義.iniから取得</summary>
    Private _tree As String
    ''' <summary>条件使用履歴。教材定義.iniから取得</summary>
    Private _useHistory As String
    ''' <summary>条件１。教材定義.iniから取得</summary>
    Private _condition1 As String
    ''' <summary>条件２。教材定義.iniから取得</summary>
    Private _condition2 As String
    ''' <summary>条件３。教材定義.iniから取得</summary>
    Private _condition3 As String
    ''' <summary>条件４。教材定義.iniから取得</summary>
    Private _condition4 As String
    ''' <summary>条件５。教材定義.iniから取得</summary>
    Private _condition5 As String
    ''' <summary>条件６。教材定義.iniから取得</summary>
    Private _condition6 As String
    ''' <summary>条件７。教材定義.iniから取得</summary>
    Private _condition7 As String
    ''' <summary>条件８。教材定義.iniから取得</summary>
    Private _condition8 As String
    ''' <summary>重複チェック１。教材定義.iniから取得</summary>
    Private _duplicate1 As String
    ''' <summary>重複チェック２。教材定義.iniから取得</summary>
    Private _duplicate2 As String
    ''' <summary>ソート。教材定義.iniから取得</summary>
    Private _doSort As String
    ''' <summary>括弧。教材定義.iniから取得</summary>
    Private _brackets As String
    ''' <summary>章名。教材定義.iniから取得</summary>
    Private _chaptername As String
    ''' <summary>節名。教材定義.iniから取得</summary>
    Private _sctionname As String
    ''' <summary>項名。教材定義.iniから取得</summary>
    Private _paragraphname As String
    ''' <summary>単語番号名。教材定義.iniから取得</summary>
    Private _wordnumber As String
    ''' <summary>単語番号２名。教材定義.iniから取得</summary>
    Private _wordnumber2 As String
    ''' <summary>代表条件１。教材定義.iniから取得</summary>
    Private _dispconditions1 As Integer
    ''' <summary>代表条件２。教材定義.iniから取得</summary>
    Private _dispconditions2 As Integer
    ''' <summary>代表条件３。教材定義.iniから取得</summary>
    Private _dispconditions3 As Integer
    ''' <summary>代表条件４。教材定義.iniから取得</summary>
    Private _dispconditions4 As Integer
    ''' <summary>代表条件５。教材定義.iniから取得</summary>
    Private _dispconditions5 As Integer
    ''' <summary>代表条件６。教材定義.iniから取得</summary>
    Private _dispconditions6 As Integer
    ''' <summary>代表条件７。教材定義.iniから取得</summary>
    Private _dispconditions7 As Integer
    ''' <summary>代表条件８。教材定義.iniから取得</summary>
    Private _dispconditions8 As Integer
    ''' <summary>範囲１データ</summary>
    Private _rangeData1 As RangeData
    ''' <summary>範囲２データ</summary>
    Private _rangeData2 As RangeData
    ''' <summary>範囲３データ</summary>
    Private _rangeData3 As RangeData
    ''' <summary>範囲４データ</summary>
    Private _rangeData4 As RangeData
    ''' <summary>範囲５データ</summary>
    Private _rangeData5 As RangeData
    ''' <summary>範囲データ全てのデータテーブル</summary>
    Private _dtRangeDataAll As DataTable
    ''' <summary>最大ページ番号 教材定義.iniの(ページ1,ページ2)と対象とする書籍データの最大値を比較し，大きい方</summary>
    Private _maximumPageNo As Integer
    ''' <summary>最小ページ番号 教材定義.iniの(ページ1,ページ2)と対象とする書籍データの最小値を比較し，小さい方</summary>
    Private _minimumPageNo As Integer
    ''' <summary>最大単語番号 対象とする書籍データの単語番号１のデータの最大値</summary>
    Private _maximumWordNo As Integer
    ''' <summary>最小単語番号 対象とする書籍データの単語番号１のデータの最小値</summary>
    Private _minimumWordNo As Integer
    ''' <summary>最大単語番号２ 対象とする書籍データの単語番号２のデータの最大値</summary>
    Private _maximumWordNo2 As Integer
    ''' <summary>最小単語番号２ 対象とする書籍データの単語番号２のデータの最小値</summary>
    Private _minimumWordNo2 As Integer
    ''' <summary>条件1データ</summary>
    Private _conditionData1 As ConditionData
    ''' <summary>条件2データ</summary>
    Private _conditionData2 As ConditionData
    ''' <summary>条件3データ</summary>
    Private _conditionData3 As ConditionData
    ''' <summary>条件4データ</summary>
    Private _conditionData4 As ConditionData
    ''' <summary>条件5データ</summary>
    Private _conditionData5 As ConditionData
    ''' <summary>条件6データ</summary>
    Private _conditionData6 As ConditionData
    ''' <summary>条件7データ</summary>
    Private _conditionData7 As ConditionData
    ''' <summary>条件8データ</summary>
    Private _conditionData8 As ConditionData
    ''' <summary>条件使用履歴データ</summary>
    Private _conditionData9 As ConditionData
    ''' <summary>条件データ全てのデータテーブル</summary>
    Private _dtConditionDataAll As DataTable
    ''' <summary>問題形式データ</summary>
    Private _questionTypeData As QuestionTypeData
    ''' <summary>問題指示文データ</summary>
    Private _questionCueTextData As QuestionCueTextData
    ''' <summary>使用履歴データ</summary>
    Private _history As BitArray
    ''' <summary>目次データ</summary>
    Private _indexData As TreeData
    ''' <summary>ツリーデータ</summary>
    Private _treeData As TreeData
    ''' <summary>問題データ</summary>
    Private _mondaiData As MondaiData
    ''' <summary>問題データの最大の問題番号</summary>
    Private _maxMondaiNo As Integer
    ''' <summary>編集問題データ</summary>
    Private _editedMondaiData As MondaiData
    ''' <summary>教科のID</summary>
    Private _subjectId As fenrorex.telmeRa.TSConstants.Subject.Id
    ''' <summary>書籍コード</summary>
    Private _bookCd As String
    ''' <summary>書籍のバージョン</summary>
    Private _bookVersion As String
    ''' <summary>インストール対象フォルダかのフラグ</summary>
    Private _isInstalled As Boolean
    ''' <summary>プログレスバー(ドットの表示)</summary>
    Private _progressBar As New frmProgressBar
#End Region

#Region "property"
    ''' <summary>教科コード</summary>
    Public ReadOnly Property SubjectId() As fenrorex.telmeRa.TSConstants.Subject.Id
        Get
            ' Set only by Init, and blanked by its parameterless overload. Because the instance is
            ' shared, this getter and the others reflect whatever the most recent LoadFiles or
            ' Init call stored.
            Return _subjectId
        End Get
    End Property
    ''' <summary>書籍コード</summary>
    Public ReadOnly Property BookCd() As String
        Get
            Return _bookCd
        End Get
    End Property
    ''' <summary>書籍バージョン</summary>
    Public ReadOnly Property BookVersion() As String
        Get
            Return _bookVersion
        End Get
    End Property
    ''' <summary>範囲ページ。教材定義.iniから取得／最大ページ番号から最小ページ番号の間の数値をカンマ区切りにした文字列</summary>
    Public ReadOnly Property RangePage() As Boolean
        Get
            ' True only when the ini text equals 使用する exactly; String.Equals compares ordinally,
            ' so extra spaces or other spellings give False. A missing key comes back as the
            ' empty-string default and gives False. Init must have run first, because before that
            ' the field is Nothing and calling Equals on it throws NullReferenceException.
            If _rangePage.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>範囲単語番号１。教材定義.iniから取得／単語番号１に重複がないもの</summary>
    Public ReadOnly Property RangeWord1() As Boolean
        Get
            ' Follows the same rule as RangePage: any value other than exactly 使用する, including a
            ' blank one, reads as False.
            If _rangeWord1.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>範囲単語番号２。教材定義.iniから取得／単語番号２に重複がないもの</summary>
    Public ReadOnly Property RangeWord2() As Boolean
        Get
            ' Follows the same exact-match rule against 使用する, applied to the 範囲単語番号2 key.
            If _rangeWord2.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>範囲１。教材定義.iniから取得</summary>
    Public ReadOnly Property Range1() As String
        Get
            ' Replace uses binary comparison and removes every occurrence of .asc, not only a
            ' trailing one, so abc.asc becomes abc while abc.ASC is returned unchanged.
            ' GetRangeData does not use this value: it passes the raw setting, suffix included, to
            ' the loader and writes it into the dataName column.
            Return Replace(_range1, ".asc", "")
        End Get
    End Property
    ''' <summary>範囲２。教材定義.iniから取得</summary>
    Public ReadOnly Property Range2() As String
        Get
            ' Strips the suffix the same way as Range1. The unstripped value is the dataName tag
            ' on slot 2 rows in RangeDataALL.
            Return Replace(_range2, ".asc", "")
        End Get
    End Property
    ''' <summary>範囲３。教材定義.iniから取得</summary>
    Public ReadOnly Property Range3() As String
        Get
            Return Replace(_range3, ".asc", "")
        End Get
    End Property
    ''' <summary>範囲４。教材定義.iniから取得</summary>
    Public ReadOnly Property Range4() As String
        Get
            Return Replace(_range4, ".asc", "")
        End Get
    End Property
    ''' <summary>範囲５。教材定義.iniから取得</summary>
    Public ReadOnly Property Range5() As String
        Get
            Return Replace(_range5, ".asc", "")
        End Get
    End Property
    ''' <summary>目次。教材定義.iniから取得</summary>
    Public ReadOnly Property Index() As String
        Get
            ' The raw, unstripped index and tree names are the ones GetTreeData passes to the
            ' loader. Only these getters remove .asc.
            Return Replace(_index, ".asc", "")
        End Get
    End Property
    ''' <summary>ツリー。教材定義.iniから取得</summary>
    Public ReadOnly Property Tree() As String
        Get
            Return Replace(_tree, ".asc", "")
        End Get
    End Property
    ''' <summary>条件使用履歴。教材定義.iniから取得</summary>
    Public ReadOnly Property UseHistory() As String
        Get
            ' The raw value names the file that GetConditionData loads as condition slot 9. Its
            ' rows carry that raw name, with the suffix, in the dataName column.
            Return Replace(_useHistory, ".asc", "")
        End Get
    End Property
    ''' <summary>条件１。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition1() As String
        Get
            ' The raw value with its suffix is the dataName tag on every slot 1 row in
            ' ConditionDataALL, so comparing this stripped name against that column needs the
            ' suffix added back.
            Return Replace(_condition1, ".asc", "")
        End Get
    End Property
    ''' <summary>条件２。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition2() As String
        Get
            Return Replace(_condition2, ".asc", "")
        End Get
    End Property
    ''' <summary>条件３。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition3() As String
        Get
            Return Replace(_condition3, ".asc", "")
        End Get
    End Property
    ''' <summary>条件４。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition4() As String
        Get
            Return Replace(_condition4, ".asc", "")
        End Get
    End Property
    ''' <summary>条件５。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition5() As String
        Get
            Return Replace(_condition5, ".asc", "")
        End Get
    End Property
    ''' <summary>条件６。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition6() As String
        Get
            Return Replace(_condition6, ".asc", "")
        End Get
    End Property
    ''' <summary>条件７。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition7() As String
        Get
            Return Replace(_condition7, ".asc", "")
        End Get
    End Property
    ''' <summary>条件８。教材定義.iniから取得</summary>
    Public ReadOnly Property Condition8() As String
        Get
            Return Replace(_condition8, ".asc", "")
        End Get
    End Property
    ''' <summary>重複チェック１。教材定義.iniから取得</summary>
    Public ReadOnly Property Duplicate1() As Boolean
        Get
            ' Becomes a flag by the same exact match against 使用する, so a blank or missing key
            ' disables it.
            If _duplicate1.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>重複チェック２。教材定義.iniから取得</summary>
    Public ReadOnly Property Duplicate2() As Boolean
        Get
            If _duplicate2.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>ソート。教材定義.iniから取得</summary>
    Public ReadOnly Property DoSort() As Boolean
        Get
            ' Same flag rule: only the exact text 使用する turns sorting on.
            If _doSort.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>括弧。教材定義.iniから取得</summary>
    Public ReadOnly Property Brackets() As Boolean
        Get
            ' Same flag rule: only the exact text 使用する returns True.
            If _brackets.Equals(flgOn) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>章名。教材定義.iniから取得</summary>
    Public ReadOnly Property ChapterName() As String
        Get
            ' Returned unchanged, unlike the file-name properties, so no .asc stripping is applied
            ' here or to the other name settings.
            Return _chaptername
        End Get
    End Property
    ''' <summary>節名。教材定義.iniから取得</summary>
    Public ReadOnly Property SctionName() As String
        Get
            Return _sctionname
        End Get
    End Property
    ''' <summary>項名。教材定義.iniから取得</summary>
    Public ReadOnly Property ParagraphName() As String
        Get
            Return _paragraphname
        End Get
    End Property
    ''' <summary>単語番号名。教材定義.iniから取得</summary>
    Public ReadOnly Property WordNumber() As String
        Get
            Return _wordnumber
        End Get
    End Property
    ''' <summary>単語番号２名。教材定義.iniから取得</summary>
    Public ReadOnly Property WordNumber2() As String
        Get
            Return _wordnumber2
        End Get
    End Property
    ''' <summary>代表条件１。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions1() As Integer
        Get
            ' This raw number from the ini is also copied by GetConditionData into
            ' ConditionData1.DispConditionNo and into the dispConditionNo column of slot 1 rows.
            Return _dispconditions1
        End Get
    End Property
    ''' <summary>代表条件２。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions2() As Integer
        Get
            Return _dispconditions2
        End Get
    End Property
    ''' <summary>代表条件３。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions3() As Integer
        Get
            Return _dispconditions3
        End Get
    End Property
    ''' <summary>代表条件４。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions4() As Integer
        Get
            Return _dispconditions4
        End Get
    End Property
    ''' <summary>代表条件５。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions5() As Integer
        Get
            Return _dispconditions5
        End Get
    End Property
    ''' <summary>代表条件６。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions6() As Integer
        Get
            Return _dispconditions6
        End Get
    End Property
    ''' <summary>代表条件７。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions7() As Integer
        Get
            Return _dispconditions7
        End Get
    End Property
    ''' <summary>代表条件８。教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditions8() As Integer
        Get
            Return _dispconditions8
        End Get
    End Property
    ''' <summary>代表条件番号１（代表条件１～８に設定された数値が1の場合、条件番号１と設定されている）／教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditionsNo1() As Integer
        Get
            ' Answers which condition slot, from 1 to 8, holds the value 1. For example, if 代表条件3
            ' is 1 and 代表条件6 is 2, this returns 3 and DispConditionsNo2 returns 6.
            Return getDispConditonNo(1)
        End Get
    End Property
    ''' <summary>代表条件番号２（代表条件１～８に設定された数値が2の場合、条件番号２と設定されている）／教材定義.iniから取得</summary>
    Public ReadOnly Property DispConditionsNo2() As Integer
        Get
            Return getDispConditonNo(2)
        End Get
    End Property
    ''' <summary>代表条件を探す／教材定義.iniから取得</summary>
    Private Function getDispConditonNo(ByVal indexNo As Integer) As Integer
        ' Select Case True takes the first Case that is true, so slots are checked from 1 to 8 and
        ' the lowest slot wins. If both 代表条件2 and 代表条件5 hold 1, a lookup for 1 returns 2. When no
        ' slot matches, the result is 0, which is not a valid slot number.
        Select Case True
            Case _dispconditions1.Equals(indexNo)
                Return 1
            Case _dispconditions2.Equals(indexNo)
                Return 2
            Case _dispconditions3.Equals(indexNo)
                Return 3
            Case _dispconditions4.Equals(indexNo)
                Return 4
            Case _dispconditions5.Equals(indexNo)
                Return 5
            Case _dispconditions6.Equals(indexNo)
                Return 6
            Case _dispconditions7.Equals(indexNo)
                Return 7
            Case _dispconditions8.Equals(indexNo)
                Return 8
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>範囲１データ</summary>
    Public ReadOnly Property RangeData1() As RangeData
        Get
            ' After GetRangeData, Name holds the raw ini value and Data holds the combined table
            ' shared by all five slots. This slot's own rows are the ones whose dataIndex column
            ' reads 1.
            Return _rangeData1
        End Get
    End Property
    ''' <summary>範囲２データ</summary>
    Public ReadOnly Property RangeData2() As RangeData
        Get
            Return _rangeData2
        End Get
    End Property
    ''' <summary>範囲３データ</summary>
    Public ReadOnly Property RangeData3() As RangeData
        Get
            Return _rangeData3
        End Get
    End Property
    ''' <summary>範囲４データ</summary>
    Public ReadOnly Property RangeData4() As RangeData
        Get
            Return _rangeData4
        End Get
    End Property
    ''' <summary>範囲５データ</summary>
    Public ReadOnly Property RangeData5() As RangeData
        Get
            Return _rangeData5
        End Get
    End Property
    ''' <summary>範囲データすべてのデータテーブル</summary>
    Public ReadOnly Property RangeDataALL() As DataTable
        Get
            ' This is the same DataTable object that each RangeDataN.Data and this property point
            ' to. Its rows come from all range files in slot order 1 to 5.
            Return _dtRangeDataAll
        End Get
    End Property
    ''' <summary>最大ページ番号 教材定義.iniの(ページ1,ページ2)と対象とする書籍データの最大値を比較し，大きい方</summary>
    Public ReadOnly Property MaximumPageNo() As Integer
        Get
            ' Computed by GetMaxMinPageNo from the page columns of the question table. It is 0
            ' when that table has no usable page values or the computation failed.
            Return _maximumPageNo
        End Get
    End Property
    ''' <summary>最小ページ番号 教材定義.iniの(ページ1,ページ2)と対象とする書籍データの最小値を比較し，小さい方</summary>
    Public ReadOnly Property MinimumPageNo() As Integer
        Get
            Return _minimumPageNo
        End Get
    End Property
    ''' <summary>最大単語番号１ 対象とする書籍データの単語番号１のデータの最大値</summary>
    Public ReadOnly Property MaximumWordNo() As Integer
        Get
            ' Holds the largest positive 単語番号 in the question table, or 0 when there is none or
            ' the computation failed.
            Return _maximumWordNo
        End Get
    End Property
    ''' <summary>最小単語番号１ 対象とする書籍データの単語番号１のデータの最小値</summary>
    Public ReadOnly Property MinimumWordNo() As Integer
        Get
            Return _minimumWordNo
        End Get
    End Property
    ''' <summary>最大単語番号２ 対象とする書籍データの単語番号２のデータの最大値</summary>
    Public ReadOnly Property MaximumWordNo2() As Integer
        Get
            ' Computed the same way as MaximumWordNo, but over the 単語番号2 column.
            Return _maximumWordNo2
        End Get
    End Property
    ''' <summary>最小単語番号２ 対象とする書籍データの単語番号２のデータの最小値</summary>
    Public ReadOnly Property MinimumWordNo2() As Integer
        Get
            Return _minimumWordNo2
        End Get
    End Property
    ''' <summary>条件1データ</summary>
    Public ReadOnly Property ConditionData1() As ConditionData
        Get
            ' After GetConditionData, Data is the combined condition table shared by all nine
            ' slots. This slot's rows carry dataIndex 1.
            Return _conditionData1
        End Get
    End Property
    ''' <summary>条件2データ</summary>
    Public ReadOnly Property ConditionData2() As ConditionData
        Get
            Return _conditionData2
        End Get
    End Property
    ''' <summary>条件3データ</summary>
    Public ReadOnly Property ConditionData3() As ConditionData
        Get
            Return _conditionData3
        End Get
    End Property
    ''' <summary>条件4データ</summary>
    Public ReadOnly Property ConditionData4() As ConditionData
        Get
            Return _conditionData4
        End Get
    End Property
    ''' <summary>条件5データ</summary>
    Public ReadOnly Property ConditionData5() As ConditionData
        Get
            Return _conditionData5
        End Get
    End Property
    ''' <summary>条件6データ</summary>
    Public ReadOnly Property ConditionData6() As ConditionData
        Get
            Return _conditionData6
        End Get
    End Property
    ''' <summary>条件7データ</summary>
    Public ReadOnly Property ConditionData7() As ConditionData
        Get
            Return _conditionData7
        End Get
    End Property
    ''' <summary>条件8データ</summary>
    Public ReadOnly Property ConditionData8() As ConditionData
        Get
            Return _conditionData8
        End Get
    End Property
    ''' <summary>条件使用履歴データ</summary>
    Public ReadOnly Property ConditionData9() As ConditionData
        Get
            ' Loaded from the file named by 条件使用履歴, with dataIndex 9 and dispConditionNo fixed at
            ' 0. getDispConditionData only searches slots 1 to 8, so this slot is never returned
            ' as a representative condition.
            Return _conditionData9
        End Get
    End Property

    ''' <summary>条件データすべてのデータテーブル</summary>
    Public ReadOnly Property ConditionDataALL() As DataTable
        Get
            ' Same object as the Data of ConditionData1 through ConditionData9. Its rows appear in
            ' slot order 1 to 9.
            Return _dtConditionDataAll
        End Get
    End Property
    ''' <summary>代表条件データ１／教材定義.iniの代表条件番号１に該当する条件データを返す</summary>
    Public ReadOnly Property DispConditionData1() As ConditionData
        Get
            ' Uses the same search order as getDispConditonNo, so this returns the condition
            ' object whose slot number is DispConditionsNo1. For example, when 代表条件3 is 1, it
            ' returns ConditionData3.
            Return getDispConditionData(1)
        End Get
    End Property
    ''' <summary>代表条件データ２／教材定義.iniの代表条件番号２に該当する条件データを返す</summary>
    Public ReadOnly Property DispConditionData2() As ConditionData
        Get
            Return getDispConditionData(2)
        End Get
    End Property
    ''' <summary>代表条件１～８に設定された数値をインデックス番号（1～）として該当のコンディションデータを検索して返す</summary>
    Private Function getDispConditionData(ByVal selvalue As Integer) As ConditionData
        ' Returns Nothing when no slot from 1 to 8 holds selvalue, for example when no 代表条件 is set
        ' to 2, so callers of DispConditionData2 must handle Nothing. When two slots hold the same
        ' value, the lower-numbered one wins, as in getDispConditonNo.
        Select Case True
            Case _dispconditions1.Equals(selvalue)
                Return _conditionData1
            Case _dispconditions2.Equals(selvalue)
                Return _conditionData2
            Case _dispconditions3.Equals(selvalue)
                Return _conditionData3
            Case _dispconditions4.Equals(selvalue)
                Return _conditionData4
            Case _dispconditions5.Equals(selvalue)
                Return _conditionData5
            Case _dispconditions6.Equals(selvalue)
                Return _conditionData6
            Case _dispconditions7.Equals(selvalue)
                Return _conditionData7
            Case _dispconditions8.Equals(selvalue)
                Return _conditionData8
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>問題形式データ</summary>
    Public ReadOnly Property QuestionTypeData() As QuestionTypeData
        Get
            Return _questionTypeData
        End Get
    End Property
    ''' <summary>問題指示文データ</summary>
    Public ReadOnly Property QuestionCueTextData() As QuestionCueTextData
        Get
            Return _questionCueTextData
        End Get
    End Property
    ''' <summary>使用履歴データ</summary>
    Public ReadOnly Property History() As BitArray
        Get
            Return _history
        End Get
    End Property
    ''' <summary>目次データ</summary>
    Public ReadOnly Property IndexData() As TreeData
        Get
            Return _indexData
        End Get
    End Property
    ''' <summary>ツリーデータ</summary>
    Public ReadOnly Property TreeData() As TreeData
        Get
            Return _treeData
        End Get
    End Property
    ''' <summary>問題データ</summary>
    Public ReadOnly Property MondaiData() As MondaiData
        Get
            Return _mondaiData
        End Get
    End Property
    ''' <summary>問題データの最大の問題番号</summary>
    Public ReadOnly Property MaxMondaiDataNo() As Integer
        Get
            ' Computed by GetMaxMondaiNo over every row of the question table, for every purpose
            ' type. It is 0 when the table has no 問題番号 values or the computation failed.
            Return _maxMondaiNo
        End Get
    End Property
    ''' <summary>編集問題データ</summary>
    Public ReadOnly Property EditedMondaiData() As EditedMondaiData
        Get
            ' The field is declared as MondaiData, but Init stores a New EditedMondaiData in it
            ' and this CType converts it back. After GetEditedMondaiData, its Data holds the rows
            ' of 編集問題.asc.
            Return CType(_editedMondaiData, EditedMondaiData)
        End Get
    End Property
#End Region

#Region "共通"

    ''' <summary>コンストラクタ</summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The private constructor and this shared read-only instance mean every caller of GetInstance
    ''' works with the same fields. Each LoadFiles call therefore overwrites what an earlier caller
    ''' loaded.
    ''' </summary>
    Private Shared ReadOnly _instance As New TSMiniTestFiles

    ''' <summary>インスタンスを取得する</summary>
    Public Shared Function GetInstance() As TSMiniTestFiles
        Return _instance
    End Function

    ''' <summary>
    ''' ミニテストに必要なファイルを読み込む
    ''' </summary>
    ''' <param name="subjectId">教科コード</param>
    ''' <param name="bookCd">書籍コード</param>
    ''' <param name="bookVersion">書籍バージョン</param>
    ''' <param name="isInstalled">インストール対象フォルダかのフラグ</param>
    ''' <returns></returns>
    ''' <remarks>呼び出される処理</remarks>
    Public Function LoadFiles(ByVal subjectId As fenrorex.telmeRa.TSConstants.Subject.Id, _
                            ByVal bookCd As String, ByVal bookVersion As String, _
                            ByVal isInstalled As Boolean) As Boolean

        '別ウィンドウがでるので要注意、ドットも表示できない？
        _progressBar = New frmProgressBar
        ' A new progress form replaces the one in the field on every call. The Finally block
        ' disposes it on every exit from the Try, whether through either Return False, an
        ' exception, or normal completion. GetTextDefinition and GetMiniTestData update this same
        ' form while it is shown.
        Try
            _progressBar.Show()
            _progressBar.Message = "書籍データを検索しています．．．"
            _progressBar.ProgressValue = 0

            ' Clears the previous book's names, flags and tables before the ini is read. Without
            ' it, keys missing from the new ini or files not named there would leave earlier data
            ' in place.
            Init(subjectId, bookCd, bookVersion, isInstalled)

            Console.WriteLine("ini読み取り開始:" & Now.ToString)
            ' False means 教材定義.ini was not found in the question folder. LoadFiles then returns
            ' False without loading any table, and the fields keep the blank values Init gave
            ' them.
            If GetTextDefinition(isInstalled) = False Then
                Return False
            End If
            Console.WriteLine("ini読み取り終了:" & Now.ToString)

            Console.WriteLine("csv読み取り開始:" & Now.ToString)
            ' GetMiniTestData either returns True or throws. An exception from any loading step
            ' passes out of LoadFiles after the Finally block has disposed the form.
            If GetMiniTestData() = False Then
                Return False
            End If
            ' Lets the form process pending window messages, such as repaints, before the Finally
            ' block disposes it.
            Application.DoEvents()
            Console.WriteLine("csv読み取り終了:" & Now.ToString)

        Finally
            _progressBar.Dispose()
        End Try
        ' Reached only when the ini was found and every loading step finished without an
        ' exception.
        Return True

    End Function

    ''' <summary>
    '''  ミニテストに必要なデータを読み込む
    ''' </summary>
    ''' <remarks>呼び出される処理</remarks>
    Public Function GetMiniTestData() As Boolean
        Try
            ' The loader is built from the identity fields that Init stored. GetMiniTestData
            ' therefore needs Init(subjectId, …) to have run first, or it loads with blank values.
            Dim loader As New TSMiniTestFileLoader(_subjectId, _bookCd, _bookVersion, _isInstalled)

            ' Progress continues from the 10 that GetTextDefinition set, rising to 20, 30, 40, 80,
            ' 90 and 100 as each group of steps finishes.
            Call GetRangeData(loader)
            _progressBar.ProgressValue = 20

            Call GetConditionData(loader)
            _progressBar.ProgressValue = 30

            Call GetQuestionTypeData(loader)
            _progressBar.ProgressValue = 40

            ' This order is required: GetMondaiData reads _editedMondaiData.Data to overlay edited
            ' questions, so the edited file must already be loaded.
            Call GetEditedMondaiData(loader)
            Call GetMondaiData(loader)
            _progressBar.ProgressValue = 80

            Call GetTreeData(loader)
            _progressBar.ProgressValue = 90

            ' These four steps compute on _mondaiData.Data, so they must follow GetMondaiData.
            ' Their Boolean results are not checked, so a failure only leaves that bound at 0 and
            ' loading continues.
            Call GetMaxMinPageNo()
            Call GetMaxMinWordNo()
            Call GetMaxMinWordNo2()
            Call GetMaxMondaiNo()
            _progressBar.ProgressValue = 100

            Return True

        Catch ex As Exception
            ' Rethrows, so any exception from a loader or tagging step reaches LoadFiles and then
            ' its caller.
            Throw ex
        End Try

    End Function

    ''' <summary>
    '''  範囲ファイルを取り込む
    ''' </summary>
    ''' <param name="loader"></param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetRangeData(ByVal loader As TSMiniTestFileLoader)

        ' Each slot starts with an empty DataTable that is replaced only when the ini names a
        ' file. An unnamed slot still goes through AddColumns, gaining the default columns, and
        ' contributes no rows.
        Dim dt1 As New DataTable
        With _rangeData1
            .Name = _range1
            If Not .Name.Equals(String.Empty) Then
                dt1 = loader.LoadJpgFiles(_range1)
            End If
            ' Tags every loaded row with the raw file name and slot number 1. dispConditionNo
            ' takes its default of 0 for range rows.
            Call AddColumns(.Name, 1, dt1)
        End With

        Dim dt2 As New DataTable
        With _rangeData2
            .Name = _range2
            If Not .Name.Equals(String.Empty) Then
                dt2 = loader.LoadJpgFiles(_range2)
            End If
            Call AddColumns(.Name, 2, dt2)
        End With

        Dim dt3 As New DataTable
        With _rangeData3
            .Name = _range3
            If Not .Name.Equals(String.Empty) Then
                dt3 = loader.LoadJpgFiles(_range3)
            End If
            Call AddColumns(.Name, 3, dt3)
        End With

        Dim dt4 As New DataTable
        With _rangeData4
            .Name = _range4
            If Not .Name.Equals(String.Empty) Then
                dt4 = loader.LoadJpgFiles(_range4)
            End If
            Call AddColumns(.Name, 4, dt4)
        End With

        Dim dt5 As New DataTable
        With _rangeData5
            .Name = _range5
            If Not .Name.Equals(String.Empty) Then
                dt5 = loader.LoadJpgFiles(_range5)
            End If
            Call AddColumns(.Name, 5, dt5)
        End With

        ' The combined table arrives from Init with no columns, so this call gives it 番号, 階層1,
        ' 既定値, 属性値 when the purpose type requires it, plus the three tag columns. It has no rows
        ' yet, so the -1 is never written anywhere.
        Call AddColumns(String.Empty, 0, _dtRangeDataAll, -1)

        With _dtRangeDataAll

            ' ImportRow copies values into the combined table's columns by name, so only columns
            ' that exist in both tables carry over. Rows are appended in slot order: for example,
            ' 12 rows from range 1, none from range 2 and 8 from range 3 give 20 rows, with the
            ' first 12 tagged dataIndex 1.
            For Each drow1 In dt1.Rows
                .ImportRow(drow1)
            Next
            For Each drow2 In dt2.Rows
                .ImportRow(drow2)
            Next
            For Each drow3 In dt3.Rows
                .ImportRow(drow3)
            Next
            For Each drow4 In dt4.Rows
                .ImportRow(drow4)
            Next
            For Each drow5 In dt5.Rows
                .ImportRow(drow5)
            Next
        End With

        ' All five slots and RangeDataALL point to one DataTable, so a change made through any of
        ' them is visible through all the others.
        RangeData1.Data = _dtRangeDataAll
        RangeData2.Data = _dtRangeDataAll
        RangeData3.Data = _dtRangeDataAll
        RangeData4.Data = _dtRangeDataAll
        RangeData5.Data = _dtRangeDataAll

    End Sub

    ''' <summary>
    ''' 条件ファイルを取り込む
    ''' </summary>
    ''' <param name="loader"></param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetConditionData(ByVal loader As TSMiniTestFileLoader)

        ' DispConditionNo is copied from the ini value before AddColumns, so the dispConditionNo
        ' column on these rows matches that slot's 代表条件 number.
        Dim dt1 As New DataTable
        With _conditionData1
            .Name = _condition1
            .DispConditionNo = _dispconditions1
            If Not .Name.Equals(String.Empty) Then
                dt1 = loader.LoadJpgFiles(_condition1)
            End If
            Call AddColumns(.Name, 1, dt1, .DispConditionNo)
        End With

        Dim dt2 As New DataTable
        With _conditionData2
            .Name = _condition2
            .DispConditionNo = _dispconditions2
            If Not .Name.Equals(String.Empty) Then
                dt2 = loader.LoadJpgFiles(_condition2)
            End If
            Call AddColumns(.Name, 2, dt2, .DispConditionNo)
        End With

        Dim dt3 As New DataTable
        With _conditionData3
            .Name = _condition3
            .DispConditionNo = _dispconditions3
            If Not .Name.Equals(String.Empty) Then
                dt3 = loader.LoadJpgFiles(_condition3)
            End If
            Call AddColumns(.Name, 3, dt3, .DispConditionNo)
        End With

        Dim dt4 As New DataTable
        With _conditionData4
            .Name = _condition4
            .DispConditionNo = _dispconditions4
            If Not .Name.Equals(String.Empty) Then
                dt4 = loader.LoadJpgFiles(_condition4)
            End If
            Call AddColumns(.Name, 4, dt4, .DispConditionNo)
        End With

        Dim dt5 As New DataTable
        With _conditionData5
            .Name = _condition5
            .DispConditionNo = _dispconditions5
            If Not .Name.Equals(String.Empty) Then
                dt5 = loader.LoadJpgFiles(_condition5)
            End If
            Call AddColumns(.Name, 5, dt5, .DispConditionNo)
        End With

        Dim dt6 As New DataTable
        With _conditionData6
            .Name = _condition6
            .DispConditionNo = _dispconditions6
            If Not .Name.Equals(String.Empty) Then
                dt6 = loader.LoadJpgFiles(_condition6)
            End If
            Call AddColumns(.Name, 6, dt6, .DispConditionNo)
        End With

        Dim dt7 As New DataTable
        With _conditionData7
            .Name = _condition7
            .DispConditionNo = _dispconditions7
            If Not .Name.Equals(String.Empty) Then
                dt7 = loader.LoadJpgFiles(_condition7)
            End If
            Call AddColumns(.Name, 7, dt7, .DispConditionNo)
        End With

        Dim dt8 As New DataTable
        With _conditionData8
            .Name = _condition8
            .DispConditionNo = _dispconditions8
            If Not .Name.Equals(String.Empty) Then
                dt8 = loader.LoadJpgFiles(_condition8)
            End If
            Call AddColumns(.Name, 8, dt8, .DispConditionNo)
        End With

        ' Slot 9 is filled from the 条件使用履歴 setting, and its dispConditionNo is forced to 0
        ' regardless of any 代表条件 value.
        Dim dt9 As New DataTable
        With _conditionData9
            .Name = _useHistory
            .DispConditionNo = 0
            If Not .Name.Equals(String.Empty) Then
                dt9 = loader.LoadJpgFiles(_useHistory)
            End If
            Call AddColumns(.Name, 9, dt9, .DispConditionNo)
        End With

        ' Builds the combined condition table's schema in the same way as for ranges; with no rows
        ' present, the -1 tag is not written.
        Call AddColumns(String.Empty, 0, _dtConditionDataAll, -1)

        With _dtConditionDataAll

            ' Rows are appended in slot order 1 to 9, and only columns that the combined table
            ' also has carry over through ImportRow.
            For Each drow1 In dt1.Rows
                .ImportRow(drow1)
            Next
            For Each drow2 In dt2.Rows
                .ImportRow(drow2)
            Next
            For Each drow3 In dt3.Rows
                .ImportRow(drow3)
            Next
            For Each drow4 In dt4.Rows
                .ImportRow(drow4)
            Next
            For Each drow5 In dt5.Rows
                .ImportRow(drow5)
            Next
            For Each drow6 In dt6.Rows
                .ImportRow(drow6)
            Next
            For Each drow7 In dt7.Rows
                .ImportRow(drow7)
            Next
            For Each drow8 In dt8.Rows
                .ImportRow(drow8)
            Next
            For Each drow9 In dt9.Rows
                .ImportRow(drow9)
            Next
        End With

        ' Every condition slot, including slot 9, shares this one table. A slot's own rows are
        ' identified by its dataIndex tag.
        ConditionData1.Data = _dtConditionDataAll
        ConditionData2.Data = _dtConditionDataAll
        ConditionData3.Data = _dtConditionDataAll
        ConditionData4.Data = _dtConditionDataAll
        ConditionData5.Data = _dtConditionDataAll
        ConditionData6.Data = _dtConditionDataAll
        ConditionData7.Data = _dtConditionDataAll
        ConditionData8.Data = _dtConditionDataAll
        ConditionData9.Data = _dtConditionDataAll

    End Sub

    ''' <summary>
    ''' 問題形式ファイル，問題指示文を取り込む
    ''' </summary>
    ''' <param name="loader"></param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetQuestionTypeData(ByVal loader As TSMiniTestFileLoader)

        ' Both files use fixed names rather than ini entries. Their loaded tables are stored as
        ' they are, with no AddColumns tagging.
        With _questionTypeData
            .Name = "問題形式.asc"
            If Not .Name.Equals(String.Empty) Then
                .Data = loader.LoadJpgFiles("問題形式.asc")
            End If
        End With

        With _questionCueTextData
            .Name = "問題指示文.asc"
            If Not .Name.Equals(String.Empty) Then
                .Data = loader.LoadJpgFiles("問題指示文.asc")
            End If
        End With

    End Sub

    ''' <summary>
    ''' 問題ファイル等を取り込む
    ''' </summary>
    ''' <param name="loader">問題ファイルのローダー</param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetMondaiData(ByVal loader As TSMiniTestFileLoader)
        Try
            Dim dt As New DataTable
            Dim editedRows() As DataRow
            ' Timing output to the console only; it does not affect the data.
            Console.WriteLine("問題データ読み込み開始 --- " & Format(Now, "HH:mm:ss.fff"))
            With _mondaiData
                .Name = "問題.asc"
                ' For POST and ADDITIONAL purposes, the file is requested as 問題 without a suffix.
                ' The edited-question overlay and the use-history marks are skipped, and the rows
                ' go straight into Data. The progress form is passed so the loader can use it
                ' while reading.
                If TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.POST _
                    OrElse TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.ADDITIONAL Then
                    If Not .Name.Equals(String.Empty) Then
                        dt = loader.LoadJpgFiles("問題", _progressBar)
                    End If
                Else
                    If Not .Name.Equals(String.Empty) Then
                        dt = loader.LoadJpgFiles("問題.asc", _progressBar)
                    End If
                    ' The maximum question number sizes the use-history request and bounds the
                    ' loop below; for example, 150 means numbers 1 to 150 are checked. No
                    ' NullToZero wraps this value, so the loaded table needs at least one 問題番号
                    ' value for the conversion to Integer to succeed.
                    Dim maxMondaiNo As Integer = dt.Compute("max(問題番号)", Nothing)
                    Dim usedHistory As BitArray
                    ' The shared use-history controller is given this book's subject, book code
                    ' and version before GetUseHistoryData(maxMondaiNo) runs. Its UseHistory bits
                    ' are then read for the marking step.
                    Dim useHistoryCtrl As TSUseHistoryCtrl = TSUseHistoryCtrl.GetInstance
                    With useHistoryCtrl
                        .SubjectId = CStr(_subjectId) '教科
                        .BookCd = _bookCd '書籍コード
                        .BookVersion = _bookVersion '書籍ﾊﾞｰｼﾞｮﾝ
                        .GetUseHistoryData(maxMondaiNo)
                        usedHistory = .UseHistory
                    End With

                    'edited項目を設定
                    If _isInstalled Then
                        ' Runs only for installed folders. Each edited row is matched by 問題番号, and
                        ' only the first matching question row is updated; edited rows with no
                        ' matching number are ignored. For example, an edited row numbered 12
                        ' copies its 問題, 正解 and 誤答群 onto question 12 and sets edited to 1.
                        For Each editedRow As DataRow In _editedMondaiData.Data.Rows
                            editedRows = dt.Select("問題番号 = " & editedRow("問題番号"))
                            If editedRows.Length > 0 Then
                                ' Each assignment runs the Select filter again and writes to its
                                ' first hit. The loaded question table must already have an edited
                                ' column for the final assignment.
                                dt.Select("問題番号 = " & editedRow("問題番号"))(0)("問題") = editedRow("問題")
                                dt.Select("問題番号 = " & editedRow("問題番号"))(0)("正解") = editedRow("正解")
                                dt.Select("問題番号 = " & editedRow("問題番号"))(0)("誤答群") = editedRow("誤答群")
                                dt.Select("問題番号 = " & editedRow("問題番号"))(0)("edited") = 1
                            End If
                        Next
                    End If

                    '使用履歴を設定
                    For i As Integer = 1 To maxMondaiNo
                        ' The bit array is indexed from 1, so it needs at least maxMondaiNo + 1
                        ' bits. AndAlso skips the Select when a bit is off. A set bit whose number
                        ' has no question row, such as a gap in the numbering, changes nothing;
                        ' otherwise that row's useHistory column becomes 1.
                        If usedHistory(i) AndAlso dt.Select("問題番号 = " & i).Length > 0 Then
                            dt.Select("問題番号 = " & i)(0)("useHistory") = 1
                        End If
                    Next
                End If
                Console.WriteLine("問題データ読み込み終了 --- " & Format(Now, "HH:mm:ss.fff"))
                ' Data is assigned only after all marking is done. If anything above throws,
                ' _mondaiData.Data keeps the value left by Init.
                .Data = dt
            End With

        Catch ex As Exception
            ' Rethrows to GetMiniTestData, which rethrows to LoadFiles.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 編集問題ファイルを取り込む
    ''' </summary>
    ''' <param name="loader">ファイルローダー</param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetEditedMondaiData(ByVal loader As TSMiniTestFileLoader)
        ' 編集問題.asc is loaded whatever the installed flag is, but GetMondaiData uses its rows only
        ' for installed folders outside the POST and ADDITIONAL purposes.
        Dim dt As New DataTable()
        With _editedMondaiData
            .Name = "編集問題.asc"
            If Not .Name.Equals(String.Empty) Then
                dt = loader.LoadJpgFiles("編集問題.asc")
            End If
            .Data = dt
        End With
    End Sub

    ''' <summary>
    ''' 目次ファイルを取り込む
    ''' </summary>
    ''' <param name="loader">ファイルローダー</param>
    ''' <remarks>呼び出される処理</remarks>
    Private Sub GetTreeData(ByVal loader As TSMiniTestFileLoader)
        ' Each file is loaded only when the ini names it; otherwise Data becomes an empty
        ' DataTable rather than Nothing.
        Dim dt1 As New DataTable()
        With _indexData
            .Name = _index
            If Not .Name.Equals(String.Empty) Then
                dt1 = loader.LoadJpgFiles(_index)
            End If
            .Data = dt1
        End With

        Dim dt2 As New DataTable()
        With _treeData
            .Name = _tree
            If Not .Name.Equals(String.Empty) Then
                dt2 = loader.LoadJpgFiles(_tree)
            End If
            .Data = dt2
        End With
    End Sub

    ''' <summary>
    ''' 正規のページ範囲の検出
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMaxMinPageNo() As Boolean

        ' The bounds are reset first, so a failure in any Compute below leaves both at 0 when the
        ' function returns False.
        Try
            ' 初期化
            _minimumPageNo = 0
            _maximumPageNo = 0

            ' 問題データから最大・最小のデータを洗い出す
            Dim minpage1 As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("Min(ページ1)", _
                                    "問題番号 > 0 and ページ1 > 0"))
            ' The minimums skip rows whose page or 問題番号 is 0 or less, so unset pages do not pull
            ' the lower bound to 0. The maximums use every row.
            Dim minpage2 As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("Min(ページ2)", _
                                    "問題番号 > 0 and ページ2 > 0"))
            Dim maxpage1 As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("Max(ページ1)", _
                                    Nothing))
            ' Nothing as the filter means all rows are considered. Each result passes through
            ' NullToZero, which handles the DBNull that Compute returns when there are no values.
            Dim maxpage2 As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("Max(ページ2)", _
                                    Nothing))

            ' 最大・最小の候補からそれぞれ正解を洗い出す
            If minpage2 > 0 AndAlso (minpage1 = 0 OrElse minpage1 > minpage2) Then
                ' Page 2 wins when it is set and page 1 is either absent or larger. For example,
                ' minpage1 0 with minpage2 5 gives 5, and 7 with 5 gives 5. Pairs such as 3 with 5
                ' go to Else and give 3, and when both are 0 the result is 0.
                _minimumPageNo = minpage2
            Else
                _minimumPageNo = minpage1
            End If
            ' Takes the larger of the two maximums: 40 and 42 give 42. On a tie the Else branch
            ' stores maxpage2, which is the same number.
            If maxpage1 > maxpage2 Then
                _maximumPageNo = maxpage1
            Else
                _maximumPageNo = maxpage2
            End If
            Return True

        Catch ex As Exception
            ' The caller does not check this result, so a failed computation just leaves the page
            ' bounds at 0.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' 単語番号範囲の検出
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMaxMinWordNo() As Boolean

        Try
            ' 単語番号の初期化
            _minimumWordNo = 0
            _maximumWordNo = 0

            ' 問題データから最大・最小の単語番号を洗い出す
            Dim minword As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("min(単語番号)", _
                                        "単語番号 > 0"))
            ' Only positive word numbers count. For values 0, 3 and 9, the minimum is 3 and the
            ' maximum is 9. If the column is missing, Compute throws and the catch returns False
            ' with both bounds left at 0.
            Dim maxword As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("max(単語番号)", _
                                        "単語番号 > 0"))
            _minimumWordNo = minword
            _maximumWordNo = maxword
            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' 単語番号2範囲の検出
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMaxMinWordNo2() As Boolean

        Try
            ' 単語番号2の初期化
            _minimumWordNo2 = 0
            _maximumWordNo2 = 0

            ' 問題データから最大・最小の単語番号を洗い出す
            Dim minword As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("min(単語番号2)", _
                                        "単語番号2 > 0"))
            ' Works like GetMaxMinWordNo, but over the 単語番号2 column, so a book without second word
            ' numbers ends with both bounds at 0.
            Dim maxword As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("max(単語番号2)", _
                                        "単語番号2 > 0"))
            _minimumWordNo2 = minword
            _maximumWordNo2 = maxword
            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function


    ''' <summary>
    ''' 最大問題番号の検出
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMaxMondaiNo() As Boolean

        ' Unlike the local maximum in GetMondaiData, this runs for every purpose type, uses no
        ' filter, and wraps the result in NullToZero, so an empty table yields 0.
        Try
            ' 問題番号の初期化
            _maxMondaiNo = 0

            ' 問題データから最大の問題番号を洗い出す
            Dim maxMondaiNo As Integer = TSCommon.NullToZero(_mondaiData.Data.Compute("max(問題番号)", Nothing))
            ' 最大の問題番号を取得
            _maxMondaiNo = maxMondaiNo
            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' コラム追加
    ''' </summary>
    ''' <param name="dataName"></param>
    ''' <param name="dataIndex"></param>
    ''' <param name="dataTable"></param>
    ''' <remarks></remarks>
    Private Sub AddColumns(ByVal dataName As String, ByVal dataIndex As Integer, _
                        ByVal dataTable As DataTable, Optional ByVal dispConditionNo As Integer = 0)
        Try
            With dataTable
                ' Tables with fewer than three columns, meaning empty placeholders for unnamed
                ' files and the new combined tables, get the default columns so that every table
                ' has a shared schema for ImportRow. Loaded tables that already have three or more
                ' columns are left as they are.
                If .Columns.Count < 3 Then
                    If Not .Columns.Contains("番号") Then
                        .Columns.Add("番号")
                    End If
                    If Not .Columns.Contains("階層1") Then
                        .Columns.Add("階層1")
                    End If
                    If Not .Columns.Contains("既定値") Then
                        .Columns.Add("既定値")
                    End If

                    ' The purpose type is read at call time. Per-file tables and the combined
                    ' table get the same 属性値 decision within one load.
                    If TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.POST _
                        OrElse TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.ADDITIONAL Then
                        If Not .Columns.Contains("属性値") Then
                            .Columns.Add("属性値")
                        End If
                    End If
                End If
                ' The three tag columns are added without a check, and DataColumnCollection.Add
                ' throws on a duplicate name. Each table may therefore pass through here only
                ' once, which is why Init supplies fresh combined tables. Columns added by name
                ' alone hold strings, so dataIndex 3 is stored as the text 3.
                .Columns.Add("dataName")
                .Columns.Add("dataIndex")
                .Columns.Add("dispConditionNo")
                Dim dr As DataRow
                ' Writes the same three values to every row. A table with no rows is left with
                ' only its new columns.
                For Each dr In dataTable.Rows
                    dr.Item("dataName") = dataName
                    dr.Item("dataIndex") = dataIndex
                    dr.Item("dispConditionNo") = dispConditionNo
                Next
            End With

        Catch ex As Exception
            ' Rethrows to the Get…Data method that called it, and on up to LoadFiles.
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' 変数初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init()
        ' Blanks the ini fields and identity values, and replaces every data object and both
        ' combined tables with new instances. Objects that callers obtained from an earlier load
        ' therefore keep their old contents and are no longer the ones this instance exposes.
        Try
            _subjectId = Nothing
            _bookCd = String.Empty
            _bookVersion = String.Empty
            _isInstalled = False
            _rangePage = String.Empty
            _rangeWord1 = String.Empty
            _rangeWord2 = String.Empty
            _range1 = String.Empty
            _range2 = String.Empty
            _range3 = String.Empty
            _range4 = String.Empty
            _range5 = String.Empty
            _index = String.Empty
            _tree = String.Empty
            _useHistory = String.Empty
            _condition1 = String.Empty
            _condition2 = String.Empty
            _condition3 = String.Empty
            _condition4 = String.Empty
            _condition5 = String.Empty
            _condition6 = String.Empty
            _condition7 = String.Empty
            _condition8 = String.Empty
            _duplicate1 = String.Empty
            _duplicate2 = String.Empty
            _doSort = String.Empty
            _brackets = String.Empty
            _chaptername = String.Empty
            _sctionname = String.Empty
            _paragraphname = String.Empty
            _wordnumber = String.Empty
            _wordnumber2 = String.Empty
            _dispconditions1 = 0
            _dispconditions2 = 0
            _dispconditions3 = 0
            _dispconditions4 = 0
            _dispconditions5 = 0
            _dispconditions6 = 0
            _dispconditions7 = 0
            _dispconditions8 = 0
            ' Fresh RangeData and ConditionData objects mean GetRangeData and GetConditionData
            ' never see a Name or Data left over from a previous book.
            _rangeData1 = New RangeData
            _rangeData2 = New RangeData
            _rangeData3 = New RangeData
            _rangeData4 = New RangeData
            _rangeData5 = New RangeData
            _conditionData1 = New ConditionData
            _conditionData2 = New ConditionData
            _conditionData3 = New ConditionData
            _conditionData4 = New ConditionData
            _conditionData5 = New ConditionData
            _conditionData6 = New ConditionData
            _conditionData7 = New ConditionData
            _conditionData8 = New ConditionData
            _conditionData9 = New ConditionData
            _indexData = New TreeData
            _treeData = New TreeData
            _mondaiData = New MondaiData
            _editedMondaiData = New EditedMondaiData
            _questionTypeData = New QuestionTypeData
            _questionCueTextData = New QuestionCueTextData
            ' The combined tables must start with no columns, so that AddColumns takes its
            ' default-column branch and adds the tag columns without name collisions.
            _dtRangeDataAll = New DataTable
            _dtConditionDataAll = New DataTable
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 変数初期化
    ''' </summary>
    ''' <param name="subjectId">教科のID </param>
    ''' <param name="bookCd">書籍CD </param>
    ''' <param name="bookVersion">書籍のバージョン </param>
    ''' <param name="isInstalled">インストール対象フォルダかのフラグ </param>
    ''' <remarks></remarks>
    Public Sub Init(ByVal subjectId As fenrorex.telmeRa.TSConstants.Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal isInstalled As Boolean)
        ' Init() has to run first because it blanks the identity fields. Storing the parameters
        ' before it would have them erased.
        Try
            Init()
            _subjectId = subjectId
            _bookCd = bookCd
            _bookVersion = bookVersion
            _isInstalled = isInstalled
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ミニテストに必要なファイルの情報をiniファイルから取得し設定する
    ''' </summary>
    ''' <returns>正常に読み込めればTrue、そうでなければFalse</returns>
    ''' <remarks>呼び出される処理</remarks>
    Public Function GetTextDefinition(ByVal isInstalled As Boolean) As Boolean

        ' The folder is resolved with the MINI test type and the isInstalled argument, which
        ' LoadFiles passes with the same value it gave to Init.
        Dim folder As String = TSCommon.QuestionFolderPath(isInstalled, _subjectId, _bookCd, _bookVersion, fenrorex.telmeRa.TSConstants.TestType.Id.MINI)

        Dim ini As New IniFile

        ' 教材定義.iniチェック
        ini.FileName = Path.Combine(folder, "教材定義.ini")
        ' Returns before any key is read, so a missing ini leaves every setting blank from Init
        ' and the progress stays at 0.
        If Not File.Exists(ini.FileName) Then
            Return False
        End If

        Try
            'Section・・・[Setting]
            '  Key・・・[範囲ページ],[範囲単語番号],[範囲単語番号2],[範囲1]～[範囲5],
            '          [目次],[ツリー],[条件使用履歴],[条件1]～[条件8] ,[重複チェック1],[重複チェック2],
            '          [ソート],[括弧],[章名],[節名],[項名],[単語番号名],[単語番号2名],[代表条件1]～[代表条件8]
            _rangePage = ini.GetIni(Constants.Section.setting, Constants.Key.rangePage, "")
            ' Each key missing from the Setting section falls back to the empty-string default. A
            ' blank file name then makes the loading steps skip that slot.
            _rangeWord1 = ini.GetIni(Constants.Section.setting, Constants.Key.rangeWord1, "")
            _rangeWord2 = ini.GetIni(Constants.Section.setting, Constants.Key.rangeWord2, "")
            ' The names are stored raw, suffix included, because the loader receives them exactly
            ' as written and the dataName tags copy them.
            _range1 = ini.GetIni(Constants.Section.setting, Constants.Key.range1, "")
            _range2 = ini.GetIni(Constants.Section.setting, Constants.Key.range2, "")
            _range3 = ini.GetIni(Constants.Section.setting, Constants.Key.range3, "")
            _range4 = ini.GetIni(Constants.Section.setting, Constants.Key.range4, "")
            _range5 = ini.GetIni(Constants.Section.setting, Constants.Key.range5, "")
            _index = ini.GetIni(Constants.Section.setting, Constants.Key.index, "")
            _tree = ini.GetIni(Constants.Section.setting, Constants.Key.tree, "")
            _useHistory = ini.GetIni(Constants.Section.setting, Constants.Key.useHistory, "")
            _condition1 = ini.GetIni(Constants.Section.setting, Constants.Key.condition1, "")
            _condition2 = ini.GetIni(Constants.Section.setting, Constants.Key.condition2, "")
            _condition3 = ini.GetIni(Constants.Section.setting, Constants.Key.condition3, "")
            _condition4 = ini.GetIni(Constants.Section.setting, Constants.Key.condition4, "")
            _condition5 = ini.GetIni(Constants.Section.setting, Constants.Key.condition5, "")
            _condition6 = ini.GetIni(Constants.Section.setting, Constants.Key.condition6, "")
            _condition7 = ini.GetIni(Constants.Section.setting, Constants.Key.condition7, "")
            _condition8 = ini.GetIni(Constants.Section.setting, Constants.Key.condition8, "")
            _duplicate1 = ini.GetIni(Constants.Section.setting, Constants.Key.duplicate1, "")
            _duplicate2 = ini.GetIni(Constants.Section.setting, Constants.Key.duplicate2, "")
            _doSort = ini.GetIni(Constants.Section.setting, Constants.Key.sort, "")
            _brackets = ini.GetIni(Constants.Section.setting, Constants.Key.brackets, "")
            _chaptername = ini.GetIni(Constants.Section.setting, Constants.Key.chaptername, "")
            _sctionname = ini.GetIni(Constants.Section.setting, Constants.Key.sctionname, "")
            _paragraphname = ini.GetIni(Constants.Section.setting, Constants.Key.paragraphname, "")
            _wordnumber = ini.GetIni(Constants.Section.setting, Constants.Key.wordnumber, "")
            _wordnumber2 = ini.GetIni(Constants.Section.setting, Constants.Key.wordnumber2, "")
            ' Each 代表条件 value is read as text, passed through NullToZero and stored as an Integer.
            ' getDispConditonNo and getDispConditionData compare these numbers against 1 and 2.
            _dispconditions1 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions1, ""))
            _dispconditions2 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions2, ""))
            _dispconditions3 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions3, ""))
            _dispconditions4 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions4, ""))
            _dispconditions5 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions5, ""))
            _dispconditions6 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions6, ""))
            _dispconditions7 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions7, ""))
            _dispconditions8 = TSCommon.NullToZero(ini.GetIni(Constants.Section.setting, Constants.Key.dispconditions8, ""))

            ' Marks the ini stage as done on the form that LoadFiles showed; GetMiniTestData
            ' continues from this value.
            _progressBar.ProgressValue = 10
            Return True
        Catch ex As Exception
            ' Exceptions from reading the ini pass straight through to LoadFiles, whose Finally
            ' block disposes the progress form.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 以下を定数クラスとして定義
    ''' 教材定義ファイルの中で参照する、section,key,columnNameについて定義する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Constants
        ''' <summary>教材定義.iniのSection定義</summary>
        Public Class Section
            ''' <summary>Setting</summary>
            Public Const setting As String = "Setting"
        End Class

        ''' <summary>教材定義.iniのKey定義</summary>
        Public Class Key
            ''' <summary>範囲ページ</summary>
            Public Const rangePage As String = "範囲ページ"
            ''' <summary>範囲単語番号</summary>
            Public Const rangeWord1 As String = "範囲単語番号"
            ''' <summary>範囲単語番号2</summary>
            Public Const rangeWord2 As String = "範囲単語番号2"
            ''' <summary>範囲1</summary>
            Public Const range1 As String = "範囲1"
            ''' <summary>範囲2</summary>
            Public Const range2 As String = "範囲2"
            ''' <summary>範囲3</summary>
            Public Const range3 As String = "範囲3"
            ''' <summary>範囲4</summary>
            Public Const range4 As String = "範囲4"
            ''' <summary>範囲5</summary>
            Public Const range5 As String = "範囲5"
            ''' <summary>目次</summary>
            Public Const index As String = "目次"
            ''' <summary>ツリー</summary>
            Public Const tree As String = "ツリー"
            ''' <summary>条件使用履歴</summary>
            Public Const useHistory As String = "条件使用履歴"
            ''' <summary>条件1</summary>
            Public Const condition1 As String = "条件1"
            ''' <summary>条件2</summary>
            Public Const condition2 As String = "条件2"
            ''' <summary>条件3</summary>
            Public Const condition3 As String = "条件3"
            ''' <summary>条件4</summary>
            Public Const condition4 As String = "条件4"
            ''' <summary>条件5</summary>
            Public Const condition5 As String = "条件5"
            ''' <summary>条件6</summary>
            Public Const condition6 As String = "条件6"
            ''' <summary>条件7</summary>
            Public Const condition7 As String = "条件7"
            ''' <summary>条件8</summary>
            Public Const condition8 As String = "条件8"
            ''' <summary>重複チェック1</summary>
            Public Const duplicate1 As String = "重複チェック1"
            ''' <summary>重複チェック2</summary>
            Public Const duplicate2 As String = "重複チェック2"
            ''' <summary>ソート</summary>
            Public Const sort As String = "ソート"
            ''' <summary>括弧</summary>
            Public Const brackets As String = "括弧"
            ''' <summary>章名</summary>
            Public Const chaptername As String = "章名"
            ''' <summary>節名</summary>
            Public Const sctionname As String = "節名"
            ''' <summary>項名</summary>
            Public Const paragraphname As String = "項名"
            ''' <summary>単語番号名</summary>
            Public Const wordnumber As String = "単語番号名"
            ''' <summary>単語番号2名</summary>
            Public Const wordnumber2 As String = "単語番号2名"
            ''' <summary>代表条件1</summary>
            Public Const dispconditions1 As String = "代表条件1"
            ''' <summary>代表条件2</summary>
            Public Const dispconditions2 As String = "代表条件2"
            ''' <summary>代表条件3</summary>
            Public Const dispconditions3 As String = "代表条件3"
            ''' <summary>代表条件4</summary>
            Public Const dispconditions4 As String = "代表条件4"
            ''' <summary>代表条件5</summary>
            Public Const dispconditions5 As String = "代表条件5"
            ''' <summary>代表条件6</summary>
            Public Const dispconditions6 As String = "代表条件6"
            ''' <summary>代表条件7</summary>
            Public Const dispconditions7 As String = "代表条件7"
            ''' <summary>代表条件8</summary>
            Public Const dispconditions8 As String = "代表条件8"
        End Class

        ''' <summary>属性値定義</summary>
        Public Class ColumnName
            ''' <summary>目次</summary>
            Public Const index As String = "index"
            ''' <summary>ツリー</summary>
            Public Const tree As String = "tree"
            ''' <summary>使用履歴</summary>
            Public Const useHistory As String = "useHistory"
            ''' <summary>ランダム</summary>
            Public Const random As String = "random"
            ''' <summary>終了</summary>
            Public Const finished As String = "finished"
            ''' <summary>編集情報</summary>
            Public Const edited As String = "edited"
        End Class
    End Class

#End Region

End Class
