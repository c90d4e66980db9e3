' Builds the path of a timestamped condition XML file for one book and test purpose, and saves or
' loads conditions through the inherited savedata and loaddata routines. CreateFilePath is the
' single place that turns subject, book code, version, timestamp and the current
' TSCommon.purposeType into that path, so a save and a later load with the same arguments meet at
' the same file. SaveCondition creates the target folder first and reports failure only through
' its Boolean result. LoadCondition resets the inherited condition state before anything else,
' loads only for certain subjects with a book selected, and then stamps the shared TSConditionData
' singleton with the book identity.
Imports System.IO
Imports fenrorex.telmeRa.TSConstants

''' <summary>
''' mini-test/単語テスト　条件名の保存、読み込み
''' </summary>
Partial Public Class TSConditionDataCtrl_Save
    Inherits TSConditionDataCtrl

    ''' <summary>
    ''' Shared condition singleton; LoadCondition writes the subject, book code and version into it
    ''' after a load, so every holder of the same instance sees them.
    ''' </summary>
    Private _tsConditionData As TSConditionData = TSConditionData.GetInstance()
    Private _xmlData As TSConditionFileData



    ''' <summary>条件の保存</summary>
    Public Overloads Function SaveCondition(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, timeStamp As String) As Boolean
        ' Any exception, including one from folder creation or from savedata, is caught and turned
        ' into False; nothing propagates to the caller.
        Try
            Dim savePath As String
            savePath = CreateFilePath(subjectId, bookCd, bookVersion, timeStamp)
            ' The folder is created on demand so savedata always has an existing target directory;
            ' CreateDirectory also creates any missing parent folders.
            If Directory.Exists(Path.GetDirectoryName(savePath)) = False Then
                Directory.CreateDirectory(Path.GetDirectoryName(savePath))
            End If

            ' The computed path is the only caller-specific argument; the other two arguments are
            ' fixed for every save.
            Call savedata(savePath, Nothing, -2)

        Catch ex As Exception
            Return False
        End Try

        ' Reached only when no exception was raised on the path above.
        Return True

    End Function

    ''' <summary>条件名の読み込み</summary>
    ''' <remarks></remarks>
    Public Function LoadCondition(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, timeStamp As String) As Boolean

        Dim savePath As String
        savePath = CreateFilePath(subjectId, bookCd, bookVersion, timeStamp)

        Dim _daiInfo As TSSysCondition = TSSysCondition.GetInstance()

        'XMLファイル初期化
        Call clearCondition()
        '項目を初期化
        Call initCondition()

        '科目チェック(書籍保存のない科目をチェックする)
        Select Case subjectId
            ' Only these five subjects go on to load a file; clearCondition and initCondition have
            ' already run, so every other subject ends with freshly reset conditions and a True
            ' result.
            Case Subject.Id.English, Subject.Id.KokugoBungo, Subject.Id.TeachigakaI, Subject.Id.TeachigakaII, Subject.Id.Math
            Case Else
                ' True is also returned when nothing was loaded, so the result cannot tell a
                ' skipped load from a completed one.
                Return True
        End Select

        '書籍あるかチェック
        If bookCd Is Nothing OrElse String.IsNullOrEmpty(bookCd) Then
            ' A missing book code (Nothing or empty) skips the load but still reports success,
            ' leaving the reset conditions in place.
            Return True
        End If
        If bookVersion Is Nothing OrElse String.IsNullOrEmpty(bookVersion) Then
            Return True
        End If

        ' Loads from the same path that SaveCondition would write for identical arguments and the
        ' same purposeType.
        Call loaddata(savePath, -2)


        With _xmlData
            ' Recorded only after loaddata returns, and only on the path that actually loaded, so
            ' the singleton names the book the loaded conditions belong to.
            _tsConditionData.科目 = subjectId
            _tsConditionData.書籍コード = bookCd
            _tsConditionData.書籍バージョン = bookVersion
        End With

        Return True
    End Function

    ''' <summary>
    ''' Example: timestamp "X" under a DRT purpose gives &lt;book
    ''' folder&gt;\単文問題\X_saveCondition.xml. Replace substitutes every occurrence of the
    ''' placeholder, and the template holds exactly one.
    ''' </summary>
    Private Function CreateFilePath(subjectId As Subject.Id, bookCd As String, bookVersion As String, timeStamp As String) As String
        '書籍フォルダのパス
        Dim bookFolder = TSCommon.BookFolderPath(True, subjectId, bookCd, bookVersion)

        'テンプレートXML名
        Dim strFileName As String = "yyyymmddhhmmss_saveCondition.xml"
        strFileName = Replace(strFileName, "yyyymmddhhmmss", timeStamp)

        '目的によってフォルダを選択
        Select Case TSCommon.purposeType
            ' DRT and MiniTestDRT share a subfolder with the Case Else branch, so any purpose not
            ' listed here also lands in 単文問題.
            Case TestType.Id.DRT, TestType.Id.MiniTestDRT
                bookFolder = Path.Combine(bookFolder, "単文問題")
            Case TestType.Id.MiniListeningDRT, TestType.Id.ListeningDRT
                bookFolder = Path.Combine(bookFolder, "リスニング問題")
            Case TestType.Id.MiniLongMondai, TestType.Id.LongMondai
                bookFolder = Path.Combine(bookFolder, "長文穴埋め問題")
            Case Else
                bookFolder = Path.Combine(bookFolder, "単文問題")
        End Select

        '保存パス
        bookFolder = Path.Combine(bookFolder, strFileName)

        ' Returns the full file path, not the folder, even though the variable was built up from
        ' the book folder.
        Return bookFolder
    End Function

End Class
