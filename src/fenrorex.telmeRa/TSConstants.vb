''' <summary>
''' Gathers the program's shared constants: limits, file and folder names, list colors, and
''' enumerations for editions, subjects, test purposes, layout choices, wizard steps and
''' setting-file roles. Most enums give a canonical value several aliases, so each screen can use
''' its own name while a comparison or Select Case still sees one number. The shared Name, Omission
''' and FullName properties map an enum value back to display text and return an empty string for
''' any value they do not list. The color fields are the only members that can change at run time.
''' </summary>
Public Class TSConstants

    ''' <summary>
    ''' A Const is copied into calling code when it compiles, so code in another assembly that reads
    ''' it keeps the old limit until it is rebuilt.
    ''' </summary>
    Public Const MaxTestQNum As Integer = 200 '問題の数の上限値

    ''' <summary>
    ''' Includes the leading dot, so it can be appended directly to a base file name.
    ''' </summary>
    Public Const rftExtension As String = ".rtf"

    Public Const ApplicationName_Word As String = "Word.Application"
    Public Const ApplicationName_Ichitaro As String = "JXW.Application"

    '-----------------------------------------------------------------------------
    'リストボックスの選択された行の色を設定する
    '-----------------------------------------------------------------------------
    Public Shared ListSelectionBackColor As Color = ColorTranslator.FromOle(RGB(203, 242, 102))
    ''' <summary>
    ''' These color fields are Shared but not ReadOnly, so an assignment anywhere changes them for
    ''' every later reader.
    ''' </summary>
    Public Shared ListSelectionForeColor As Color = Color.Black

    ''' <summary>
    ''' Built from the same RGB as ListAlternatingRowsBackColor1 further down; RGB packs red into
    ''' the low byte as OLE colors expect, so FromOle returns the same red, green and blue.
    ''' </summary>
    Public Shared ListSelectionBackColor2 As Color = ColorTranslator.FromOle(RGB(255, 209, 209))
    Public Shared ListSelectionForeColor2 As Color = Color.Black

    Public Shared ListAlternatingRowsBackColor0 As Color = Color.White
    Public Shared ListAlternatingRowsBackColor1 As Color = ColorTranslator.FromOle(RGB(255, 209, 209))

    ''' <summary>
    ''' Identity strings: the install root folder and, for each edition, an id, a display name and
    ''' version text.
    ''' </summary>
    Class ApplicationInfo

        ''' <summary>
        ''' First segment of FolderPath.programFolder, which is joined to it at compile time.
        ''' </summary>
        Public Const AppInstallRoot As String = "FENROREX"
        '----------------------------------------------------------------------------
        ' アプリケーションID
        '----------------------------------------------------------------------------
        Class Id
            ''' <summary>
            ''' Each member name matches an Edition.Id member name.
            ''' </summary>
            Public Const english As String = "brilaVelEditor_Eng"
            Public Const jpnSoc As String = "brilaVelEditor_Jpn"
            Public Const nt As String = "brilaVelEditor_Nt"
            Public Const nt3rd As String = "brilaVelEditor_Nt3rd"
        End Class

        '----------------------------------------------------------------------------
        ' アプリケーション名
        '----------------------------------------------------------------------------
        Class Name
            ''' <summary>
            ''' common has no edition suffix; the other names add the edition in full-width
            ''' parentheses.
            ''' </summary>
            Public Const common As String = "Ｚ会テストエディター"
            Public Const english As String = "Ｚ会テストエディター（英語版）"
            Public Const jpnSoc As String = "Ｚ会テストエディター（国社版）"
            Public Const nt As String = "Ｚ会テストエディター（NEW TREASURE 対応版）"
        End Class

        '----------------------------------------------------------------------------
        ' アプリケーションバージョン番号
        '----------------------------------------------------------------------------
        Class Version
            ''' <summary>
            ''' Includes the ver. prefix, so the text can be shown as it stands.
            ''' </summary>
            Public Const english As String = "ver.1.0.0"
            Public Const jpnSoc As String = "ver.1.0.0"
            Public Const nt As String = "ver.1.0.0"
        End Class

    End Class

    Class FolderPath
        ''' <summary>
        ''' The constants are joined at compile time, so this is FENROREX/brilaVelEditor, with a
        ''' forward slash.
        ''' </summary>
        Public Const programFolder As String = ApplicationInfo.AppInstallRoot + "/brilaVelEditor"
    End Class

    ''' <summary>
    ''' Numbered 0 to 5 with no aliases, so each value names exactly one kind of folder.
    ''' </summary>
    Enum folderType
        program = 0
        appConfig = 1
        subject = 2
        book = 3
        setting = 4
        save = 5
    End Enum

    ''' <summary>
    ''' An uninitialised runMode field holds 0, which equals cd and its alias notInstall.
    ''' </summary>
    Enum runMode
        pc = 1
        cd = 0
        ' インストール状態（TSSysCondition.インストール状況 には pc か cd だけが入る）
        インストール状況 = pc
        運用 = pc                 ' AppData 側の書籍一覧の行
        未インストール = cd
        準備 = cd                 ' StartupPath 側の書籍一覧の行
        notInstall = cd
        ' 以下は別の配布形態の値。この製品ではどれも設定されない
        portable = 2
        MSI = 3
        release = 4
        Dev = 5
        SASIKAE_ON = 6
        Standard = 7
    End Enum

    Class TSApplicationName
        Public Const bookInstaller As String = ""
        Public Const downloader As String = ""
        Public Const mainInstaller As String = ""
    End Class

    ''' <summary>
    ''' Bare file names with no folder; settingFile and settingFile_usr are the same text, as are
    ''' pageSettingFile and pageSettingFile_usr, so each pair can only coexist in different folders.
    ''' </summary>
    Class ConfigFileName

        Public Const appConfig As String = "brilaVelEditor.exe.config"

        Public Const settingFile As String = "setting.xml"
        Public Const settingFile_usr As String = "setting.xml"

        Public Const pageSettingFile As String = "pageSetting.xml"
        Public Const pageSettingFile_usr As String = "pageSetting.xml"

        Public Const condition As String = "condition.xml"

        Public Const saveList As String = "saveList.xml"

        ''' <summary>
        ''' The leading yyyymmddhhmmss is literal text in the constant; nothing here puts a
        ''' timestamp in its place.
        ''' </summary>
        Public Const saveMiniTestData As String = "yyyymmddhhmmss_saveData.xml"
        Public Const saveConditionData As String = "yyyymmddhhmmss_saveCondition.xml"

        Public Const history As String = "hist.dat"
        Public Const bookHistory As String = "bookhist.xml"

        Public Const theme As String = "theme.xml"

        Public Const saveLongSentenceData As String = "yyyymmddhhmmss_saveLongSentenceData.xml"
    End Class

    ''' <summary>
    ''' Edition numbers start at 1, so 0 matches no member and Name returns empty text for it.
    ''' </summary>
    Class Edition

        Enum Id
            english = 1
            jpnSoc = 2
            nt = 3
            nt3rd = 4
            ' 別名（教科一覧・起動時の教科フォルダ作成で同じ版を指す名前）
            英語 = english
            中学 = english
            小英 = english
            ''' <summary>
            ''' Because Secondary equals english, Name(Edition.Id.Secondary) returns the same text
            ''' as Name(Edition.Id.english).
            ''' </summary>
            Secondary = english
            未介護 = english
            国語社会 = jpnSoc
            国語 = jpnSoc
            高校 = jpnSoc
            Elementary = jpnSoc
            Web振り分け = jpnSoc
            NT対応 = nt
            特支中等部 = nt
            elementaryEng = nt
            小論文 = nt
            NT3rd対応 = nt3rd
        End Enum

        ''' <summary>
        ''' No As clause is given, so the property's type is Object even though each branch returns
        ''' a String.
        ''' </summary>
        Shared ReadOnly Property Name(ByVal id As Edition.Id)
            Get
                Select Case id
                    Case Edition.Id.english
                        Return "英語版"
                    Case Edition.Id.jpnSoc
                        Return "国社版"
                    Case Edition.Id.nt
                        Return "NEW TREASURE 対応版"
                    Case Edition.Id.nt3rd
                        Return "NEW TREASURE 3rd 対応版"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Canonical subjects run 1 to 5; 選択式 is 6, outside them, so Name returns empty text for it.
    ''' </summary>
    Class Subject

        Enum Id
            english = 1
            japanese = 2
            society = 3
            ntEng = 4
            nt3RD = 5
            ' 別名
            英語 = english
            未介護 = english
            国語 = japanese
            KOKUGO = japanese
            少人数対面 = japanese     ' 縦書きプレビューの教科
            KokugoBungo = japanese
            社会 = society
            少人数小論文 = society
            TeachigakaI = society
            NT = ntEng
            NT対応 = ntEng
            英System = ntEng
            小論文 = ntEng
            TeachigakaII = ntEng
            NT3rd対応 = nt3RD
            未選択 = nt3RD
            Math = nt3RD
            ' この製品にない教科
            選択式 = 6
        End Enum

        ''' <summary>
        ''' Select Case compares numbers, so Math, which equals nt3RD, returns "NT3RD"; ntEng
        ''' returns a label with a space between its two characters, unlike english.
        ''' </summary>
        Shared ReadOnly Property Name(ByVal id As Subject.Id)
            Get
                Select Case id
                    Case Subject.Id.english
                        Return "英語"
                    Case Subject.Id.japanese
                        Return "国語"
                    Case Subject.Id.society
                        Return "社会"
                    ' Names in Visual Basic ignore case, so subject here is the same Subject
                    ' class.
                    Case subject.Id.ntEng
                        Return "英 語"
                    Case subject.Id.nt3RD
                        Return "NT3RD"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Names are joined with + on constants at compile time, so mondaiData is 問題.asc, while
    ''' mondaiDataRTF is the same base name with no extension and kyozaiDef ends in .ini instead of
    ''' dataExtension.
    ''' </summary>
    Class DataName
        Public Const dataExtension As String = ".asc"
        Public Const materialList As String = "教材一覧.asc"
        Public Const kyozaiDef As String = "教材定義.ini"
        Public Const mondaiType As String = "問題形式" + dataExtension
        Public Const setsumonText As String = "問題指示文" + dataExtension
        Public Const setsumonType As String = "設問形式" + dataExtension
        Public Const mondaiData As String = "問題" + dataExtension
        Public Const editedMondaiData As String = "編集問題" + dataExtension
        Public Const mondaiDataRTF As String = "問題"
    End Class

    ''' <summary>
    ''' Takes its text from DataName.mondaiDataRTF, so changing that constant also renames this
    ''' folder.
    ''' </summary>
    Class FolderName
        ''' <summary>
        ''' 問題フォルダ直下の、既成データ・本文データ・長文穴埋めの文書を置くフォルダ。
        ''' </summary>
        Public Const Mondai As String = DataName.mondaiDataRTF
    End Class

    ''' <summary>
    ''' Eight canonical kinds numbered 1 to 8: easy and normal pairs for mini, long-sentence and
    ''' listening tests, plus existing at 3 and sentence at 4. Every alias resolves to one of these;
    ''' 0, 9, 10 and 11 stand apart.
    ''' </summary>
    Class TestType

        Enum Id
            miniTestEasy = 1
            miniTestNomal = 2
            existing = 3
            sentence = 4
            longSentenceEasy = 5
            longSentenceNormal = 6
            listeningEasy = 7
            listeningNormal = 8

            '-----------------------------------------------------------------
            ' 別名：各画面・処理が目的を判定するときの名前
            '-----------------------------------------------------------------
            ' ミニテスト らくらく作成
            ミニテスト_らくらく作成 = miniTestEasy
            MiniTestDRT = miniTestEasy
            easyTest = miniTestEasy
            聴解_ミニテスト = miniTestEasy
            記述問題１ = miniTestEasy
            KantanRTS = miniTestEasy
            簡単な問題 = miniTestEasy
            study = miniTestEasy
            EigoEitan = miniTestEasy
            ' 問題フォルダ指定用（QuestionFolderPath は purposeType で決まる）
            M = miniTestEasy
            MINI = miniTestEasy
            MiniTest = miniTestEasy
            テスト = miniTestEasy

            ' ミニテスト こだわり作成
            ミニテスト_こだわり作成 = miniTestNomal
            DRT = miniTestNomal
            freeTest = miniTestNomal
            単語_ミニテスト = miniTestNomal
            記述問題２ = miniTestNomal
            理解度テスト = miniTestNomal
            diagnosis = miniTestNomal
            MondaiInsatsu = miniTestNomal
            EnglishWordEsper = miniTestNomal

            ' 既成データ／本文データ（uctlRange2）
            existingTest = existing
            Kisei = existing
            sentenceTest = sentence
            Honbun = sentence

            ' 長文テスト らくらく作成
            長文テスト_らくらく作成 = longSentenceEasy
            MiniLongMondai = longSentenceEasy
            longSentenceEasyTest = longSentenceEasy
            記述_確認テスト_２問１セット = longSentenceEasy
            長文テスト１ = longSentenceEasy
            簡単モード = longSentenceEasy
            regular = longSentenceEasy
            LongSentenceFillingEitango = longSentenceEasy
            LongSentence = longSentenceEasy
            LongSentenceFillingAnswer = longSentenceEasy
            長文穴埋め = longSentenceEasy
            POST = longSentenceEasy
            ORIGINAL_TEST = longSentenceEasy
            TaitoTest = longSentenceEasy
            トレーニング = longSentenceEasy

            ' 長文テスト こだわり作成
            長文テスト_こだわり作成 = longSentenceNormal
            LongMondai = longSentenceNormal
            longSentenceFreeTest = longSentenceNormal
            自由英作_確認テスト = longSentenceNormal
            長文テスト２ = longSentenceNormal
            fundamental = longSentenceNormal
            LongSentenceFillingEsper = longSentenceNormal
            LongSentenceFilling = longSentenceNormal
            CombinationLongSentence = longSentenceNormal
            戦国大名 = longSentenceNormal
            発問 = longSentenceNormal
            ADDITIONAL = longSentenceNormal
            BRANCH_TEST = longSentenceNormal
            ShukanTest_RenshuTest = longSentenceNormal
            誤答選択肢避けテスト = longSentenceNormal

            ' リスニングテスト らくらく作成
            リスニングテスト_らくらく作成 = listeningEasy
            MiniListeningDRT = listeningEasy
            listeningEasyTest = listeningEasy
            聴解_確認テスト = listeningEasy
            聞き取りテスト１ = listeningEasy
            MarukakiRTS = listeningEasy
            strength = listeningEasy
            BothEsperEitango = listeningEasy
            S = listeningEasy
            ReadAloud = listeningEasy

            ' リスニングテスト こだわり作成
            リスニングテスト_こだわり作成 = listeningNormal
            ListeningDRT = listeningNormal
            listeningFreeTest = listeningNormal
            リスニング_確認テスト = listeningNormal
            聞き取りテスト２ = listeningNormal
            アンケート = listeningNormal
            ShinchokuCheck = listeningNormal
            entryExamination = listeningNormal
            DS = listeningNormal
            ObjectListening = listeningNormal
            応援苦手分野復習たし算アルファテスト = listeningNormal

            '-----------------------------------------------------------------
            ' 既存の目的にあたらない値
            '-----------------------------------------------------------------
            未定義 = 0                ' 目的・作成方法が未選択
            保存済みテスト = 9        ' 目的を選ばずに保存済みテストを開く
            補助ツール = 10
            下見 = 11
        End Enum

        ''' <summary>
        ''' Easy and normal variants share one letter, existing and sentence each have their own,
        ''' and an alias is already its canonical number, so Omission(Id.Honbun) equals
        ''' Omission(Id.sentence); 0, 9, 10 and 11 return empty text.
        ''' </summary>
        Shared ReadOnly Property Omission(ByVal type As Id) As String
            Get
                Select Case type
                    Case Id.miniTestEasy, Id.miniTestNomal
                        Return "単"
                    Case Id.existing
                        Return "長"
                    Case Id.sentence
                        Return "テ"
                    Case Id.longSentenceEasy, Id.longSentenceNormal
                        Return "穴"
                    Case Id.listeningEasy, Id.listeningNormal
                        Return "リ"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Covers only the three easy/normal pairs, returning the same strings as the nested
        ''' DataName constants; existing, sentence and the values 0, 9, 10 and 11 give empty text.
        ''' </summary>
        Shared ReadOnly Property FullName(ByVal type As Id) As String
            Get
                Select Case type
                    Case Id.miniTestEasy, Id.miniTestNomal
                        Return "単文問題"
                    Case Id.longSentenceEasy, Id.longSentenceNormal
                        Return "長文穴埋め問題"
                    Case Id.listeningEasy, Id.listeningNormal
                        Return "リスニング問題"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Inside TestType this nested class hides the outer TSConstants.DataName, so an
        ''' unqualified DataName in this class means this one.
        ''' </summary>
        Class DataName
            Public Const minitest As String = "単文問題"
            Public Const longSentence As String = "長文穴埋め問題"
            Public Const listening As String = "リスニング問題"
        End Class

    End Class

    Class Layout

        ''' <summary>
        ''' 96 pixels per inch divided by 25.4 mm is about 3.7795, rounded here to 3.78.
        ''' </summary>
        Public Const PixcelPerMiliMeter As Double = 3.78

        Class PaperSize

            Enum Id
                B5 = 1
                B4 = 2
                A4 = 3
                B42 = 4
                ' 別名
                Ｂ５ = B5
                Ｂ4 = B4
                Ａ４ = A4
                Ｂ4二段 = B42
                B4_double = B42
                A3横二つ折り = B42     ' 二段組みの用紙
                T然社A3 = B42          ' 二段組みの用紙
            End Enum

            ''' <summary>
            ''' Numbered the opposite way to Orientation.Id, where Hrizonal is 1 and Vertical is 2,
            ''' so casting a value between the two swaps its meaning.
            ''' </summary>
            Enum Direction
                Vertical = 1
                Horizonal = 2
            End Enum

            Class B5
                Public Const long_ As Integer = 971
                Public Const short_ As Integer = 688
            End Class

            ''' <summary>
            ''' A4 is 297 by 210 mm; times 3.78 that is 1122.66 and 793.8, rounded to 1123 and 794.
            ''' </summary>
            Class A4
                Public Const long_ As Integer = 1123
                Public Const short_ As Integer = 794
            End Class

            ''' <summary>
            ''' The short side, 971, equals B5's long side, since B5 is B4 folded in half.
            ''' </summary>
            Class B4
                Public Const long_ As Integer = 1376
                Public Const short_ As Integer = 971
            End Class

        End Class

        Class FontSize

            Enum Id
                small = 0
                midium = 1
                big = 2
                ' 別名
                小さい = small
                小 = small
                最小 = small
                標準 = midium
                中 = midium
                NORMAL = midium
                大きい = big
                大 = big
            End Enum

            ''' <summary>
            ''' Members share names with FontSize.Id but not values: Id.midium is 1 while
            ''' Point.midium is 10, so a conversion has to go by name, not by cast.
            ''' </summary>
            Enum Point
                small = 8
                midium = 10
                big = 12
            End Enum

        End Class

        Class MarginSize

            Enum Id
                narrow = 0
                midium = 1
                loose = 2
                ' 別名
                狭い = narrow
                最小 = narrow
                SMALL = narrow
                標準 = midium
                NORMAL = midium
                広い = loose
                BIG = loose
            End Enum

            Enum pixcel
                narrow = 5
                midium = 10
                loose = 15
            End Enum

            ''' <summary>
            ''' Holds the same numbers as pixcel; at PixcelPerMiliMeter, a 10 mm margin would be
            ''' 37.8 pixels.
            ''' </summary>
            Enum mm
                narrow = 5
                midium = 10
                loose = 15
            End Enum
        End Class

        Class LineSpace

            Enum Id
                narrow = 0
                midium = 1
                loose = 2
                ' 別名
                狭い = narrow
                小 = narrow
                最小 = narrow
                SMALL = narrow
                標準 = midium
                中 = midium
                NORMAL = midium
                広い = loose
                大 = loose
                BIG = loose
            End Enum

            Class Percent
                ''' <summary>
                ''' Multipliers rather than percentages: midium at 1.2 means 120 percent.
                ''' </summary>
                Public Const narrow As Double = 1
                Public Const midium As Double = 1.2
                Public Const loose As Double = 1.4
            End Class

            ''' <summary>
            ''' Same three names as Id, with point values 0, 2 and 4.
            ''' </summary>
            Enum Point
                narrow = 0
                midium = 2
                loose = 4
            End Enum

        End Class

        Class Orientation

            Enum Id
                Hrizonal = 1
                Vertical = 2
                ' 別名
                横 = Hrizonal
                縦 = Vertical
            End Enum

        End Class

    End Class

    Class MiniTestFont

        ''' <summary>
        ''' black is 0 and red is 1 here, the reverse of AnswerColor, where red is 0 and black is 1.
        ''' </summary>
        Enum color
            black = 0
            red = 1
        End Enum

        Class Name
            ''' <summary>
            ''' The full-width letters and the space are part of these face names and have to be
            ''' kept exactly for a font lookup by name to match.
            ''' </summary>
            Public Const Gothic As String = "ＭＳ ゴシック"
            Public Const Mincho As String = "ＭＳ Ｐ明朝"
            Public Const Century As String = "Century"
        End Class

    End Class


    Class Answer
        '-----------------------------------------------------------------------------
        '解答(答え・解説)選択可能数 
        '-----------------------------------------------------------------------------
        Enum Num
            ''' <summary>
            ''' An uninitialised field holds 0, which is Nomal.
            ''' </summary>
            Nomal = 0
            MondaiOnly = 1
            MondaiAndAnswer = 2
            AnswerOnly = 3
        End Enum
    End Class

    Class HorizonAnswerLength

        ''' <summary>
        ''' Values skip 3, so len100 is 4; Name returns empty text for 3 as well as for nasi.
        ''' </summary>
        Enum num
            nasi = 0
            len30 = 1
            len40 = 2
            len100 = 4
        End Enum

        Shared ReadOnly Property Name(ByVal num As num)
            Get
                ' The parameter shares its name with the enum, so num.nasi here is reached through
                ' the parameter; the constant value is the same either way.
                Select Case num
                    Case num.nasi
                        Return String.Empty
                    Case num.len30
                        Return "_________________"
                    Case num.len40
                        Return "__________________________________"
                    Case num.len100
                        Return "____________________________________________________________________"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

    End Class

    Class VirticalAnswerLength

        Enum num
            nasi = 0
            len30 = 1
            len40 = 2
            len100 = 4
        End Enum

        ''' <summary>
        ''' Same numbering and mapping as HorizonAnswerLength, but returns bracketed runs of spaces
        ''' instead of underscores.
        ''' </summary>
        Shared ReadOnly Property Name(ByVal num As num)
            Get
                Select Case num
                    Case num.nasi
                        Return String.Empty
                    Case num.len30
                        Return "〔             〕"
                    Case num.len40
                        Return "〔                              〕"
                    Case num.len100
                        Return "〔                                                                〕"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Numbered from 1, so a default-initialised value of 0 matches no member.
    ''' </summary>
    Public Enum wordProcessorType
        msWord = 1
        ichitaro = 2

        ' 別名
        WORD = msWord
        MicroSoft = msWord
        JXW = ichitaro
        Ititaroh = ichitaro
    End Enum

    Public Enum createMode
        easy = 1
        detail = 2
    End Enum

    Public Enum previewMode
        create = 1
        refresh = 2
    End Enum

    Class BookInstaller
        Public Const ApplicationName As String = "zkTEBookInstaller.exe"
    End Class

    Class Downloader
        Public Const key As String = "PLACEHOLDER_KEY_32_CHARACTERS___"
        Public Const vec As String = "PLACEHOLDER_IV16"
    End Class


    Public Enum 方向
        タテ = 0
        ヨコ = 1
        ' 別名
        縦書き = タテ
        ' 横書きエディタ（uctlEditor）が縦向きの用紙に渡す値。文字は横書きで描く
        縦 = ヨコ
    End Enum

    Public Enum 出題数指定方法
        総出題数指定 = 0
        目次問題種類別指定 = 1
        問題形式別指定 = 2
    End Enum

    ''' <summary>
    ''' mondaiData.Chapter is 1 because MondaiNo comes first there, so these column numbers sit one
    ''' below the matching mondaiData members.
    ''' </summary>
    Public Enum selectedIndexListColumn
        chapter = 0
        section = 1
        paragraph = 2
    End Enum

    ''' <summary>
    ''' Together with editorColumnIndex this indexes a three-by-three layout with text in the middle
    ''' row and middle column and a margin on each side.
    ''' </summary>
    Public Enum editorRowIndex
        marginTop = 0
        text = 1
        marginButtom = 2
    End Enum

    Public Enum editorColumnIndex
        marginLeft = 0
        text = 1
        marginRight = 2
    End Enum

    Class EditMenu

        Public Enum Type
            NotSelect = 0
            Add = 1
            Edit = 2
            Swich = 3
            Delete = 4
        End Enum

    End Class

    Class Updater


        ''' <summary>
        ''' Each prefix ends in an equals sign, so its value follows directly with no space.
        ''' </summary>
        Public Const ApplicationName As String = "zkTEUpdater.exe"
        Public Const AppCmdLine_Edition As String = "EDIT="
        Public Const AppCmdLine_PGM As String = "PGM="
        Public Const AppCmdLine_Version As String = "VER="

        Enum DialogRet
            ''' <summary>
            ''' err is 99, well apart from the 0 and 1 of the other results.
            ''' </summary>
            err = 99
            updagteNewVer = 1
            none = 0
        End Enum

    End Class


    ''' <summary>
    ''' Starts at 1, so 0 matches no member; back and キャンセル both equal none, so a test for none also
    ''' catches them.
    ''' </summary>
    Enum wizardEndStatus
        none = 1
        preview = 2
        addBook = 3
        open = 4
        ' 別名（frmWizard が返す名前／frmMainMDI が判定する名前）
        back = none
        キャンセル = none
        make = preview
        プレビュー表示 = preview
        BookAdd = addBook
        テストエディターの再起動 = addBook
        PrevTest = open
        ファイルオープン = open
    End Enum

    ''' <summary>
    ''' Numbering differs from wizardStep: volume is 2 here but 6 there, so a value from one enum
    ''' cannot stand in for the other.
    ''' </summary>
    Enum wizardTabIndex
        book = 0
        range = 1
        volume = 2
        opt = 3
        range2 = 4
        range3 = 5
        easy = 6
        ' 別名
        目的選択タブ = book
        [Option] = opt
        問題数指定タブ = volume   ' こだわり作成の出題数ページ
        問題作成タブ = easy       ' らくらく作成ページ
        misell = easy
    End Enum

    ''' <summary>
    ''' step1 to step5 map to book, range, volume, opt and edit, skipping easy, range2 and text, so
    ''' stepN is not the value N: step3 is 6.
    ''' </summary>
    Enum wizardStep
        none = 0
        easy = 1
        book = 2
        range = 3
        range2 = 4
        text = 5
        volume = 6
        opt = 7
        edit = 8
        ' 別名（こだわり作成の手順番号）
        step1 = book
        step2 = range
        step3 = volume
        step4 = opt
        step5 = edit
    End Enum

    ''' <summary>
    ''' No explicit values, so members count up from 0: setting_original 0, setting_user 1,
    ''' pageSetting_original 2, pageSetting_user 3.
    ''' </summary>
    Enum settingFileType
        setting_original
        setting_user
        pageSetting_original
        pageSetting_user
        ' 別名
        システム設定 = setting_original
        original = setting_original
        ログイン情報 = setting_user
        user = setting_user
        ページ設定 = pageSetting_original
        Layout初期値 = pageSetting_original
        プリンタ設定 = pageSetting_user
        Layout保存用 = pageSetting_user
    End Enum

    Enum SettingFilePathType
        Load = 1
        Save = 2
        ' 別名（どちらも利用者用の pageSetting.xml を指す）
        印刷設定 = Load
        通常処理_UserPath = Load
        ユーザ = Load
        設定_UserPath = Save
    End Enum

    Enum CommonSettingFilePathType
        Load = 1
        Save = 2
        Clear = 3
        ' 別名（Load・Save は利用者用、Clear は初期値の setting.xml）
        利用者設定 = Load
        user = Load
        userTemp = Save
        originalTemp = Clear
    End Enum

    ''' <summary>
    ''' IMG_ON is 0 here, but in naviBtnIndex IMG_ON is 1 and 0 is IMG_OFF, so the same name picks a
    ''' different index in the two enums.
    ''' </summary>
    Enum wizardBtnIndex
        IMG_ON = 0
        IMG_OVER = 1
        ' 別名（通常時の画像）
        off = IMG_ON
        btnRange = IMG_ON
    End Enum

    Enum naviBtnIndex

        IMG_OFF = 0 ' tool.png 
        IMG_ON = 1 ' tool_down.png
        IMG_OVER = 2 ' tool_in.png
        IMG_ACTIVE = 3
        ' 別名
        off = IMG_OFF
        [on] = IMG_ON
        Selected = IMG_ACTIVE
    End Enum

    ''' <summary>
    ''' tree is 3 here but 10 in conditionWay_range.
    ''' </summary>
    Enum conditionMode_range

        index = 1
        fromTo = 2
        tree = 3
    End Enum

    ''' <summary>
    ''' Range is an alias of notselect, value 0, not of range1, which is 2; CONDWAY_PAGE1 to
    ''' CONDWAY_PAGE5 follow range1 to range5, while CONDWAY_PAGE is pageRange, 7.
    ''' </summary>
    Enum conditionWay_range

        notselect = 0
        index = 1
        range1 = 2
        range2 = 3
        range3 = 4
        range4 = 5
        range5 = 6
        pageRange = 7
        wordIndex = 8
        subtitleIndex = 9
        tree = 10
        ' 別名
        none = notselect
        NoSelect = notselect
        Range = notselect
        ByIndex = index
        目次指定 = index
        CONDWAY_INDEX = index
        SelectRange = index       ' らくらく作成は目次で範囲を選ぶ
        ByRange1 = range1
        範囲1指定 = range1
        CONDWAY_PAGE1 = range1
        ByRange2 = range2
        範囲2指定 = range2
        CONDWAY_PAGE2 = range2
        ByRange3 = range3
        範囲3指定 = range3
        CONDWAY_PAGE3 = range3
        ByRange4 = range4
        範囲4指定 = range4
        CONDWAY_PAGE4 = range4
        ByRange5 = range5
        範囲5指定 = range5
        CONDWAY_PAGE5 = range5
        ByPage = pageRange
        ページ指定 = pageRange
        CONDWAY_PAGE = pageRange
        WordNoRange = wordIndex
        ByWordNumber = wordIndex
        単語番号指定 = wordIndex
        CONDWAY_WORD = wordIndex
        WordNoRange2 = subtitleIndex
        ByDrillNumber = subtitleIndex
        単語番号２指定 = subtitleIndex
        CONDWAY_WORD2 = subtitleIndex
        ByTree = tree
        ツリー指定 = tree
        CONDWAY_TREE = tree
    End Enum

    Enum conditionVolumeMode
        all = 1
        part = 2
        ' 別名（part は表示条件を一覧の列に出すので、絞込み画面では隠す）
        編集 = all
        TestVolume = all
        参照 = part
        NARROWS = part
    End Enum

    ''' <summary>
    ''' Total and page equal notselect, 0, while All, SelectAll and numbered equal totalNum, 1;
    ''' CONDWAY_TREE here is index, 3, unlike conditionWay_range.CONDWAY_TREE, which is 10.
    ''' </summary>
    Enum conditionWay_volume
        notselect = 0
        totalNum = 1
        qtype = 2
        index = 3
        easy = 4
        ' 別名（こだわり作成・らくらく作成で同じ値を使う）
        None = notselect
        NoSelect = notselect
        NULL = notselect
        Total = notselect
        page = notselect
        WAY_VOLUME_TOTALCOUNT = totalNum
        SelectAll = totalNum
        All = totalNum
        setAll = totalNum
        numbered = totalNum
        CONDWAY_NUM = totalNum
        WAY_VOLUME_QUESTIONCOUNT = qtype
        SelectSpread = qtype
        MANY = qtype
        同じ比率 = qtype
        setPerAll = qtype
        timer = qtype
        FiveOver = qtype
        CONDWAY_RANGE = qtype
        WAY_VOLUME_INDEXQUESTIONCOUNT = index
        SelectDetail = index
        原則一定数指定 = index
        setPerNeed = index
        indivisual = index
        FiveUnder = index
        CONDWAY_TREE = index
        ' 画面からは設定されない試験用の方式
        問題数指定 = 5
    End Enum

    ''' <summary>
    ''' Eight conditions numbered 1 to 8, so 0 matches none of them.
    ''' </summary>
    Enum conditionVolumeJyoken
        jyoken1 = 1
        jyoken2 = 2
        jyoken3 = 3
        jyoken4 = 4
        jyoken5 = 5
        jyoken6 = 6
        jyoken7 = 7
        jyoken8 = 8
    End Enum


    ''' <summary>
    ''' No explicit values, so members count from 0: MondaiNo 0, Chapter 1, and so on to Reduce6 at
    ''' 33. Inserting a member shifts every later value.
    ''' </summary>
    Enum mondaiData

        MondaiNo '問題No
        '構成ツリー
        Chapter '章
        Section '節
        Paragraph '項
        Word '定期対策語句
        Mondai '設問形式
        Answer '解答
        Wrong '間違い
        SelFlg '選択フラグ
        MondaiType '問題形式
        MondaiText '問題文
        Kaidai '解答欄
        WordNo '番号
        WordNo2 '番号2
        Page1 'ページ
        Page2 'ページ２
        No '問題数
        Duplicate1 '重複
        Duplicate2 '重複２
        Frequency '頻出度
        Difficulty '難易度
        SelRange1 '抽出範囲１
        SelRange2 '抽出範囲２
        SelRange3 '抽出範囲３
        SelRange4 '抽出範囲４
        Tree1 '構成ツリー
        Tree2 '構成ツリー２
        Tree3 '構成ツリー３
        Reduce1 '簡単選択
        Reduce2 '簡単選択２
        Reduce3 '簡単選択３
        Reduce4 '簡単選択４
        Reduce5 '簡単選択５
        Reduce6 '簡単選択６
    End Enum

    ''' <summary>
    ''' true_ is 1, whereas a Visual Basic Boolean True converts to the integer -1, so the two
    ''' cannot be compared as numbers.
    ''' </summary>
    Enum bool
        true_ = 1
        false_ = 0
    End Enum

    Enum ProblemAnswer
        OnlyAnswer = 0
        ProbleAndmAnswer = 1
        ' 別名
        答案のみ = OnlyAnswer
        Answer = ProbleAndmAnswer   ' 問題文と解答を表示する
    End Enum

    Enum AnswerColor
        red = 0
        black = 1
        ' 別名
        赤 = red
    End Enum


End Class
