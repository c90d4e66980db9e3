' Saves the last-used book selections held by the TSBookHist singleton to bookhist.xml in the
' application data folder, and loads them back. WriteCondition copies the singleton's four edition
' subjects and five per-subject book records into a TSBookHistFileData object and serializes it
' with XmlSerializer. ReadCondition clears the singleton, deserializes the file and copies the
' values back into it. Each book's code and version travel as one comma-joined string that is
' split again on load. When TSSysCondition reports the portable run mode, both directions skip the
' file: a read leaves the history cleared and a write leaves the file untouched.
Imports System.IO
Imports System.Xml.Serialization
Imports fenrorex.telmeRa
''' <summary>
''' TSBookHist制御クラス
''' </summary>
Public Class TSBookHistCtrl
    ''' <summary>
    ''' 前回書籍
    ''' </summary>
    Private _tsBookHist As TSBookHist
    ''' <summary>
    ''' ファイル用データ
    ''' </summary>
    Private _xmlData As TSBookHistFileData
#Region " コンストラクタ "
    ''' <summary>
    ''' インスタンスを生成
    ''' </summary>
    Public Sub New()
        ' インスタンスを取得
        Me._tsBookHist = TSBookHist.GetInstance()
    End Sub
#End Region
#Region " 書込み "
    ''' <summary>前回書籍をファイルへ書き出す</summary>
    Public Function WriteCondition() As Boolean
        ' Every exception raised in this block, including ones from opening the file or
        ' serializing, becomes a False result instead of reaching the caller.
        Try
            ' ファイル名
            Dim filename As String
            filename = createFilePath()
            Dim tsInifile As TSSysCondition
            tsInifile = TSSysCondition.GetInstance()
            ' In portable mode, Exit Try skips the write and falls through to Return True, so the
            ' caller sees success although no file was touched.
            If tsInifile.インストール状況.Equals(TSConstants.runMode.portable) Then
                Exit Try
            End If
            ' ファイルへ保存
            Call Me.writeData(filename)
        Catch ex As Exception
            Return False
        End Try

        ' True covers both a completed write and the portable-mode skip.
        Return True
    End Function
#End Region
#Region " 読込み "
    ''' <summary>前回書籍をファイルから読み込む</summary>
    Public Function ReadCondition() As Boolean
        ' ファイル名
        Dim filename As String
        filename = createFilePath()
        Dim tsInifile As TSSysCondition
        tsInifile = TSSysCondition.GetInstance()
        ' クリア
        Call Me._tsBookHist.Clear()
        ' Clear has already run, so the empty Then branch leaves the history cleared in portable
        ' mode.
        If tsInifile.インストール状況.Equals(TSConstants.runMode.portable) Then
        Else
            ' ファイルから取得
            Try
                ' A missing file or folder, as on a first run, is swallowed below and the cleared
                ' history stays in place. Any other error, such as malformed XML, is rethrown to
                ' the caller.
                Call Me.readData(filename)
            Catch ex As FileNotFoundException
                ' ファイルが見つかりません
            Catch ex As DirectoryNotFoundException
                ' ディレクトリが見つかりません
            Catch ex As Exception
                Throw ex
            End Try
        End If

        ' True is returned whether or not a file was found. Failures other than a missing file or
        ' folder surface as exceptions, not as False.
        Return True
    End Function
#End Region
#Region " private methods "
    ''' <summary>
    ''' ファイルパスを生成する
    ''' </summary>
    ''' <returns>ファイルパス</returns>
    Private Function createFilePath() As String
        ' ファイルパス
        Dim filePath As String
        Dim tsInifile As TSSysCondition
        tsInifile = TSSysCondition.GetInstance()
        ' ファイルパスを設定
        filePath = TSCommon.ApplicationDataFolderPath
        ' Reads and writes both build the path here, so they always target the same file under
        ' TSCommon.ApplicationDataFolderPath.
        Return System.IO.Path.Combine(filePath, "bookhist.xml")
    End Function
    ''' <summary>XMLファイルから項目を読み込む</summary>
    Private Sub readData(ByVal filename As String)
        ' インスタンス
        Me._xmlData = New TSBookHistFileData()

        ' インスタンスの宣言
        Dim xs As New XmlSerializer(GetType(TSBookHistFileData))

        ' FileMode.Open throws FileNotFoundException or DirectoryNotFoundException when the path
        ' is absent, which ReadCondition treats as an empty history. If Deserialize throws,
        ' copyFileToMemory is never reached and the singleton keeps its cleared state.
        Using fs As New FileStream(filename, FileMode.Open)
            ' デシリアライズ
            Me._xmlData = DirectCast( _
                           xs.Deserialize(fs), _
                           TSBookHistFileData)

            ' メモリにコピー
            Call Me.copyFileToMemory()
        End Using
    End Sub
    ''' <summary>
    ''' XMLファイルへ項目を書き込む
    ''' </summary>
    ''' <param name="filename">ファイル名</param>
    Private Sub writeData(ByVal filename As String)
        ' インスタンス
        Me._xmlData = New TSBookHistFileData()

        ' メモリからコピー
        Call Me.copyMemoryToFile()

        ' インスタンスの宣言
        Dim xs As New XmlSerializer(GetType(TSBookHistFileData))

        ' FileMode.Create creates the file or truncates an existing one, so each write replaces
        ' the whole previous history. A missing folder makes this throw, and WriteCondition then
        ' returns False.
        Using fs As New FileStream(filename, FileMode.Create)
            ' シリアライズ
            xs.Serialize(fs, Me._xmlData)
        End Using
    End Sub
    ''' <summary>
    ''' メモリからファイル用へコピー
    ''' </summary>
    Private Sub copyMemoryToFile()
        ' The four subjects are copied as they are, each book's code and version are packed into
        ' one string, and each TestObject goes into its own element.
        With Me._xmlData
            .Subject1 = Me._tsBookHist.エディション別教科英語
            .Subject2 = Me._tsBookHist.エディション別教科国社
            .Subject3 = Me._tsBookHist.エディション別教科NT対応
            .Subject4 = Me._tsBookHist.エディション別教科NT3rd対応
            ' For example, BookCd "A1" and BookVersion "2" are stored as "A1,2", which
            ' copyFileToMemory splits back into the two values.
            .book_english = Me.joinString( _
                Me._tsBookHist.英語.BookCd, _
                Me._tsBookHist.英語.BookVersion)
            .book_japanese = Me.joinString( _
                Me._tsBookHist.国語.BookCd, _
                Me._tsBookHist.国語.BookVersion)
            .book_society = Me.joinString( _
                Me._tsBookHist.社会.BookCd, _
                Me._tsBookHist.社会.BookVersion)
            .book_ntEng = Me.joinString( _
                Me._tsBookHist.NT対応.BookCd, _
                Me._tsBookHist.NT対応.BookVersion)
            .book_nt3rd = Me.joinString( _
                Me._tsBookHist.NT3rd対応.BookCd, _
                Me._tsBookHist.NT3rd対応.BookVersion)
            .object_english = Me._tsBookHist.英語.TestObject
            .object_japanese = Me._tsBookHist.国語.TestObject
            .object_society = Me._tsBookHist.社会.TestObject
            .object_ntEng = Me._tsBookHist.NT対応.TestObject
            .object_nt3rd = Me._tsBookHist.NT3rd対応.TestObject
        End With
    End Sub
    ''' <summary>
    ''' ファイルからメモリへコピー
    ''' </summary>
    Private Sub copyFileToMemory()
        ' A new TSBookHistData is built for each subject and then assigned, which replaces the
        ' singleton's existing objects instead of editing them.
        Dim historyKakotmp As New TSBookHistData()
        Dim historKokugotmp As New TSBookHistData()
        Dim historyShakaitmp As New TSBookHistData()
        Dim historyNtENGtmp As New TSBookHistData()
        Dim historyNt3Rdtmp As New TSBookHistData()
        ' Subject1 to Subject4 map back in the same order copyMemoryToFile stored them and are
        ' converted with CType to TSConstants.Subject.Id.
        Me._tsBookHist.エディション別教科英語 = CType(Me._xmlData.Subject1, TSConstants.Subject.Id)
        Me._tsBookHist.エディション別教科国社 = CType(Me._xmlData.Subject2, TSConstants.Subject.Id)
        Me._tsBookHist.エディション別教科NT対応 = CType(Me._xmlData.Subject3, TSConstants.Subject.Id)
        Me._tsBookHist.エディション別教科NT3rd対応 = CType(Me._xmlData.Subject4, TSConstants.Subject.Id)
        With historyKakotmp
            ' splitString writes both halves directly into BookCd and BookVersion through its
            ' ByRef parameters. An entry with no comma leaves both empty.
            Me.splitString(Me._xmlData.book_english, .BookCd, .BookVersion)
            .TestObject = TSCommon.NullToString(Me._xmlData.object_english)
        End With
        ' 過去の書籍を取得
        Me._tsBookHist.英語 = historyKakotmp

        With historKokugotmp
            Me.splitString(Me._xmlData.book_japanese, .BookCd, .BookVersion)
            .TestObject = TSCommon.NullToString(Me._xmlData.object_japanese)
        End With
        ' 過去の書籍を取得
        Me._tsBookHist.国語 = historKokugotmp

        With historyShakaitmp
            Me.splitString(Me._xmlData.book_society, .BookCd, .BookVersion)
            .TestObject = TSCommon.NullToString(Me._xmlData.object_society)
        End With
        ' 過去の書籍を取得
        Me._tsBookHist.社会 = historyShakaitmp

        With historyNtENGtmp
            Me.splitString(Me._xmlData.book_ntEng, .BookCd, .BookVersion)
            .TestObject = TSCommon.NullToString(Me._xmlData.object_ntEng)
        End With
        ' 過去の書籍を取得
        Me._tsBookHist.NT対応 = historyNtENGtmp

        With historyNt3Rdtmp
            Me.splitString(Me._xmlData.book_nt3rd, .BookCd, .BookVersion)
            .TestObject = TSCommon.NullToString(Me._xmlData.object_nt3rd)
        End With
        ' 過去の書籍を取得
        Me._tsBookHist.NT3rd対応 = historyNt3Rdtmp
    End Sub
    ''' <summary>
    ''' 文字列を結合
    ''' </summary>
    Private Function joinString(ByVal value1 As String, _
                                ByVal value2 As String) As String
        ' Nothing arguments format as empty text, so a record with neither code nor version is
        ' stored as ",", which splitString turns back into two empty strings.
        Return String.Format("{0},{1}", _
                             value1, _
                             value2)
    End Function
    ''' <summary>
    ''' 文字列を分解
    ''' </summary>
    Private Sub splitString(ByVal orgString As String, _
                            ByRef value1 As String, _
                            ByRef value2 As String)
        ' Only text containing a comma is split; anything else takes the Else branch and yields
        ' two empty strings.
        If TSCommon.NullToString(orgString).Contains(",") Then
            Dim value As String()
            ' Split returns every piece, but only the first two are kept: "A1,2,x" gives "A1" and
            ' "2", and "A1," gives "A1" with an empty version.
            value = Split(orgString, ",")
            value1 = value(0)
            value2 = value(1)
        Else
            ' Both outputs are assigned on every path, so the caller's fields never keep earlier
            ' values after this call.
            value1 = String.Empty
            value2 = String.Empty
        End If

    End Sub
#End Region
End Class

''' <summary>
''' TSBookHistファイルデータクラス
''' </summary>
<XmlRootAttribute("前回書籍")> _
Public Class TSBookHistFileData
    ''' <summary>
    ''' 前回教科（英語版）
    ''' </summary>
    <XmlElementAttribute("最終使用教科(英語版)")> _
    Public Subject1 As String
    ''' <summary>
    ''' 前回教科（国社版）
    ''' </summary>
    <XmlElementAttribute("最終使用教科(国社版)")> _
    Public Subject2 As String
    ''' <summary>
    ''' 前回教科（NEW TREASURE対応版）
    ''' </summary>
    <XmlElementAttribute("最終使用教科(NEW TREASURE 対応版)")> _
    Public Subject3 As String
    ''' <summary>
    ''' 前回教科（NEW TREASURE 3rd 対応版）
    ''' </summary>
    <XmlElementAttribute("最終使用教科(NEW TREASURE 3rd 対応版)")> _
    Public Subject4 As String
    ''' <summary>
    ''' 前回使用書籍(英語)
    ''' </summary>
    <XmlElementAttribute("最終使用書籍(英語)")> _
    Public book_english As String
    ''' <summary>
    ''' 前回使用書籍(国語)
    ''' </summary>
    <XmlElementAttribute("最終使用書籍(国語)")> _
    Public book_japanese As String
    ''' <summary>
    ''' 前回使用書籍(社会)
    ''' </summary>
    <XmlElementAttribute("最終使用書籍(社会)")> _
    Public book_society As String
    ''' <summary>
    ''' 前回使用書籍(NT英語)
    ''' </summary>
    <XmlElementAttribute("最終使用書籍(英 語)")> _
    Public book_ntEng As String
    ''' <summary>
    ''' 前回使用書籍(NT3RD)
    ''' </summary>
    <XmlElementAttribute("最終使用書籍(NT3RD)")> _
    Public book_nt3rd As String
    ''' <summary>
    ''' 前回使用目的(英語)
    ''' </summary>
    <XmlElementAttribute("最終使用目的(英語)")> _
    Public object_english As String
    ''' <summary>
    ''' 前回使用目的(国語)
    ''' </summary>
    <XmlElementAttribute("最終使用目的(国語)")> _
    Public object_japanese As String
    ''' <summary>
    ''' 前回使用目的(社会)
    ''' </summary>
    <XmlElementAttribute("最終使用目的(社会)")> _
    Public object_society As String
    ''' <summary>
    ''' 前回使用目的(NT英語)
    ''' </summary>
    <XmlElementAttribute("最終使用目的(英 語)")> _
    Public object_ntEng As String
    ''' <summary>
    ''' 前回使用目的(NT3RD)
    ''' </summary>
    <XmlElementAttribute("最終使用目的(NT3RD)")> _
    Public object_nt3rd As String
End Class
