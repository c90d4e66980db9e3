' Reads the Setting section of 教材定義.ini from the DRT question folder of one book and exposes the
' values as properties on a shared singleton. GetTextDefinition must run before any property is
' read: it fills every backing field, using an empty string for each missing key. The properties
' then interpret the stored strings in three ways. Flag properties are True only for the exact
' text "使用する"; file-style properties return the value with ".asc" removed; label properties return
' it unchanged. Flag getters call Equals on their field, so reading one before a load throws
' NullReferenceException.
Imports System.IO
Imports fenrorex.telmeRa.TSConstants

'=== 教材定義.ini =============================================================
'処理概要    「教材定義.ini」ファイルを解析する。
'              解析したデータをプロパティに設定する。
'
'機能説明    現在のBookのバージョンに合わせて
'              ファイルから教材定義情報を読み込む
'
'注意説明    なし
'
'備考        なし
''' <summary>
''' mini-test/単語テスト　XMLテンプレート初期設定の更新
''' </summary>
Public Class TSTextDefinitionMiniTest

    ''' <summary>
    ''' Section and key names exactly as they appear in the ini file; GetTextDefinition reads every
    ''' key from the single Setting section.
    ''' </summary>
    Public Class Constants
        Public Class Section
            Public Const setting As String = "Setting"
        End Class
        Public Class Key
        ''' <summary>
        ''' These three keys, together with 目次, 重複チェック, ソート and 括弧, are read as on/off flags
        ''' compared against flgOn.
        ''' </summary>
        Public Const rangePage As String = "範囲ページ"
        Public Const rangeWord1 As String = "範囲単語番号"
        Public Const rangeWord2 As String = "範囲単語番号2"
        ''' <summary>
        ''' The 範囲, ツリー, 条件使用履歴 and 条件 keys hold file-style values whose ".asc" suffix the
        ''' properties strip.
        ''' </summary>
        Public Const range1 As String = "範囲1"
        Public Const range2 As String = "範囲2"
        Public Const range3 As String = "範囲3"
        Public Const range4 As String = "範囲4"
        Public Const range5 As String = "範囲5"
        Public Const index As String = "目次"
        Public Const tree As String = "ツリー"
        Public Const useHistory As String = "条件使用履歴"
        Public Const condition1 As String = "条件1"
        Public Const condition2 As String = "条件2"
        Public Const condition3 As String = "条件3"
        Public Const condition4 As String = "条件4"
        Public Const condition5 As String = "条件5"
        Public Const condition6 As String = "条件6"
        Public Const condition7 As String = "条件7"
        Public Const condition8 As String = "条件8"
        Public Const duplicate1 As String = "重複チェック1"
        Public Const duplicate2 As String = "重複チェック2"
        Public Const sort As String = "ソート"
        Public Const brackets As String = "括弧"
        ''' <summary>
        ''' These name keys and the 代表条件 keys are passed through unchanged by their properties.
        ''' </summary>
        Public Const chaptername As String = "章名"
        Public Const sctionname As String = "節名"
        Public Const paragraphname As String = "項名"
        Public Const wordnumber As String = "単語番号名"
        Public Const wordnumber2 As String = "単語番号2名"
        Public Const dispconditions1 As String = "代表条件1"
        Public Const dispconditions2 As String = "代表条件2"
        End Class
    End Class


    ''' <summary>
    ''' Identify the book whose question folder is searched for the ini file.
    ''' </summary>
    Private _subjectId As Subject.Id
    Private _bookCd As String
    Private _bookVersion As String

    ''' <summary>
    ''' Raw strings exactly as read from the ini file; each is interpreted only when its property is
    ''' read.
    ''' </summary>
    Private _rangePage As String
    Private _rangeWord1 As String
    Private _rangeWord2 As String
    Private _range1 As String
    Private _range2 As String
    Private _range3 As String
    Private _range4 As String
    Private _range5 As String
    Private _index As String
    Private _tree As String
    Private _useHistory As String
    Private _condition1 As String
    Private _condition2 As String
    Private _condition3 As String
    Private _condition4 As String
    Private _condition5 As String
    Private _condition6 As String
    Private _condition7 As String
    Private _condition8 As String
    Private _duplicate1 As String
    Private _duplicate2 As String
    Private _sort As String
    Private _brackets As String
    Private _chaptername As String
    Private _sctionname As String
    Private _paragraphname As String
    Private _wordnumber As String
    Private _wordnumber2 As String
    Private _dispconditions1 As String
    Private _dispconditions2 As String

    ''' <summary>
    ''' Single shared instance, so values loaded once are visible to every caller of GetInstance.
    ''' </summary>
    Private Shared ReadOnly _instance As New TSTextDefinitionMiniTest
    ''' <summary>
    ''' A flag is True only when its stored value equals this text exactly, using an ordinal
    ''' comparison with no trimming.
    ''' </summary>
    Private Const flgOn As String = "使用する"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetInstance() As TSTextDefinitionMiniTest
        ' The private constructor keeps this the only instance.
        Return _instance
    End Function

    ''' <summary>
    ''' Returns True after all keys are read; any exception is rethrown, so the function either
    ''' returns True or throws and never returns False. The folder is always the DRT question
    ''' folder, whatever the current purpose, and isInstalled is forwarded to QuestionFolderPath.
    ''' </summary>
    Public Function GetTextDefinition(ByVal isInstalled As Boolean) As Boolean


        '一般問題パスを取得
        Dim strQuestionFile As String = TSCommon.QuestionFolderPath(isInstalled, _subjectId, _bookCd, _bookVersion, TestType.Id.DRT)


        Dim strPath As String = String.Empty
        Dim oIni As New IniFile

        '一般問題パス取得
        oIni.FileName = Path.Combine(strQuestionFile, "教材定義.ini")

        Try
            '教材定義.ini   範囲
            Me._rangePage = oIni.GetIni(Constants.Section.setting, Constants.Key.rangePage, "")
            Me._rangeWord1 = oIni.GetIni(Constants.Section.setting, Constants.Key.rangeWord1, "")
            Me._rangeWord2 = oIni.GetIni(Constants.Section.setting, Constants.Key.rangeWord2, "")
            Me._range1 = oIni.GetIni(Constants.Section.setting, Constants.Key.range1, "")
            Me._range2 = oIni.GetIni(Constants.Section.setting, Constants.Key.range2, "")
            Me._range3 = oIni.GetIni(Constants.Section.setting, Constants.Key.range3, "")
            Me._range4 = oIni.GetIni(Constants.Section.setting, Constants.Key.range4, "")
            Me._range5 = oIni.GetIni(Constants.Section.setting, Constants.Key.range5, "")
            Me._index = oIni.GetIni(Constants.Section.setting, Constants.Key.index, "")
            Me._tree = oIni.GetIni(Constants.Section.setting, Constants.Key.tree, "")
            Me._useHistory = oIni.GetIni(Constants.Section.setting, Constants.Key.useHistory, "")

            '条件を設定
            Me._condition1 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition1, "")
            Me._condition2 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition2, "")
            Me._condition3 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition3, "")
            Me._condition4 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition4, "")
            Me._condition5 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition5, "")
            Me._condition6 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition6, "")
            Me._condition7 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition7, "")
            Me._condition8 = oIni.GetIni(Constants.Section.setting, Constants.Key.condition8, "")

            '重複チェックは使用しない
            Me._duplicate1 = oIni.GetIni(Constants.Section.setting, Constants.Key.duplicate1, "")
            Me._duplicate2 = oIni.GetIni(Constants.Section.setting, Constants.Key.duplicate2, "")

            Me._sort = oIni.GetIni(Constants.Section.setting, Constants.Key.sort, "")
            Me._brackets = oIni.GetIni(Constants.Section.setting, Constants.Key.brackets, "")

            Me._chaptername = oIni.GetIni(Constants.Section.setting, Constants.Key.chaptername, "")
            Me._sctionname = oIni.GetIni(Constants.Section.setting, Constants.Key.sctionname, "")
            Me._paragraphname = oIni.GetIni(Constants.Section.setting, Constants.Key.paragraphname, "")
            Me._wordnumber = oIni.GetIni(Constants.Section.setting, Constants.Key.wordnumber, "")
            Me._wordnumber2 = oIni.GetIni(Constants.Section.setting, Constants.Key.wordnumber2, "")

            Me._dispconditions1 = oIni.GetIni(Constants.Section.setting, Constants.Key.dispconditions1, "")
            Me._dispconditions2 = oIni.GetIni(Constants.Section.setting, Constants.Key.dispconditions2, "")

            ' Assigning to the function name sets the value returned at the end.
            GetTextDefinition = True

        Catch oEx As Exception
            Throw oEx
        End Try

        Return GetTextDefinition
    End Function

    Public ReadOnly Property RangePage() As Boolean
        Get
            ' Example: "使用する" gives True, while "" from a missing key or any other text gives
            ' False.
            If _rangePage.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property RangeWord1() As Boolean
        Get
            ' Same flag test as RangePage, applied to 範囲単語番号.
            If _rangeWord1.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property RangeWord2() As Boolean
        Get
            ' Same flag test, applied to 範囲単語番号2.
            If _rangeWord2.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property Range1() As String
        Get
            ' Example: a stored "abc.asc" returns "abc"; Replace removes every occurrence, with a
            ' case-sensitive comparison by default.
            Return Replace(_range1, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Range2() As String
        Get
            ' Same ".asc" stripping as Range1.
            Return Replace(_range2, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Range3() As String
        Get
            ' Same ".asc" stripping as Range1.
            Return Replace(_range3, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Range4() As String
        Get
            ' Same ".asc" stripping as Range1.
            Return Replace(_range4, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Range5() As String
        Get
            ' Same ".asc" stripping as Range1.
            Return Replace(_range5, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Index() As Boolean
        Get
            ' Index is a flag, unlike Tree and UseHistory, which are file-style values.
            If _index.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property Tree() As String
        Get
            ' Tree is stripped of ".asc" like the range values.
            Return Replace(_tree, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property UseHistory() As String
        Get
            ' The 条件使用履歴 value is also returned without ".asc".
            Return Replace(_useHistory, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition1() As String
        Get
            ' Conditions 1 to 8 all follow the same strip-".asc" pattern.
            Return Replace(_condition1, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition2() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition2, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition3() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition3, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition4() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition4, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition5() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition5, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition6() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition6, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition7() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition7, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Condition8() As String
        Get
            ' Same stripping as Condition1.
            Return Replace(_condition8, ".asc", "")
        End Get
    End Property

    Public ReadOnly Property Duplicate1() As Boolean
        Get
            ' True only for the exact text "使用する" under 重複チェック1.
            If _duplicate1.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property Duplicate2() As Boolean
        Get
            ' True only for the exact text "使用する" under 重複チェック2.
            If _duplicate2.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property Sort() As Boolean
        Get
            ' ソート is read as a flag, not as a sort key.
            If _sort.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property Brackets() As Boolean
        Get
            ' 括弧 is read as a flag.
            If _brackets.Equals(flgOn) Then Return True
            Return False
        End Get
    End Property

    Public ReadOnly Property ChapterName() As String
        Get
            ' The name values are returned verbatim with no ".asc" removal; a missing key yields
            ' "".
            Return _chaptername
        End Get
    End Property

    Public ReadOnly Property SctionName() As String
        Get
            ' Returned verbatim from the 節名 key.
            Return _sctionname
        End Get
    End Property

    Public ReadOnly Property ParagraphName() As String
        Get
            ' Returned verbatim from the 項名 key.
            Return _paragraphname
        End Get
    End Property

    Public ReadOnly Property WordNumber() As String
        Get
            ' Returned verbatim from the 単語番号名 key.
            Return _wordnumber
        End Get
    End Property

    Public ReadOnly Property WordNumber2() As String
        Get
            ' Returned verbatim from the 単語番号2名 key.
            Return _wordnumber2
        End Get
    End Property

    Public ReadOnly Property DispConditions1() As String
        Get
            ' The 代表条件 values are returned verbatim, unlike the 条件 values.
            Return _dispconditions1
        End Get
    End Property

    Public ReadOnly Property DispConditions2() As String
        Get
            ' Returned verbatim from the 代表条件2 key.
            Return _dispconditions2
        End Get
    End Property

End Class
