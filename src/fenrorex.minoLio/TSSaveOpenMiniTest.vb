' Keeps a per-subject, per-purpose list of saved mini tests in an XML file, and writes, reopens
' and deletes the test data that each list row points to. A single shared instance holds the list
' and the last opened tables, so GetSaveList must run first to set the subject used for the list
' file path. Save appends a row stamped with the current time and rewrites the list. It then
' records the condition and writes either a DataSet of per-class tables or, for long-sentence
' tests, one serialized object, both named by a 14-digit time stamp. Open and Delete rebuild that
' stamp from the row's save time to find the same files.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.MsgBox
Imports fenrorex.telmeRa.TSConstants
Imports System.IO
Imports System.Xml.Serialization

Public Class TSSaveOpenMiniTest

#Region "定数"

    ''' <summary>
    ''' Mirrors the ten list columns in the order InitializedListData creates them and Save supplies
    ''' row values.
    ''' </summary>
    Private Enum Column
        saveName = 0
        subjectId = 1
        subjectName = 2
        bookCd = 3
        bookVersion = 4
        bookName = 5
        range = 6
        questionCount = 7
        classCount = 8
        saveDate = 9
    End Enum

    ''' <summary>
    ''' Selects the file CreateFilePath builds: the save list lives in the subject folder, while the
    ''' other three sit in a book-specific question folder and carry a time stamp in their names.
    ''' </summary>
    Private Enum FileType
        saveList
        condition
        mondai
        longSentence
    End Enum

#End Region

    '----------------メンバ変数-------------------

    Private _className() As String
    ''' <summary>
    ''' Indexed from 1, as ReadMondaiDataXml fills them, so slot 0 stays Nothing; set only when a
    ''' non-long-sentence save is opened.
    ''' </summary>
    Private _mondaiData() As DataTable
    Private _daimonData() As DataTable
    ''' <summary>
    ''' Replaced with an empty ten-column table whenever the list file is missing or unreadable, so
    ''' it is a usable table after GetSaveList.
    ''' </summary>
    Private _saveList As DataTable

    Private _creator As TSMiniTestCreator
    Private _sysCond As TSSysCondition
    Private _condition As TSConditionData
    Private _conditionCtrl As TSConditionDataCtrl_Save
    ''' <summary>
    ''' Set only by GetSaveList and used for every save list path, including the list rewritten by
    ''' Save and Delete.
    ''' </summary>
    Private _subjectId As Subject.Id

    ''' <summary>
    ''' Written as one XML document for long-sentence tests; XmlSerializer writes only public
    ''' members, so the data is held in public fields.
    ''' </summary>
    <Serializable()> _
    Public Class saveLongSentenseData
        Public QuestionData As QuestionResult
        Public FramesData As Frames
        Public NewLineData As List(Of LongSentenceNewLines)
        Public className() As String
    End Class

    '--------------プロパティ----------------------

#Region "プロパティ"

    Public ReadOnly Property ClassName() As String()
        Get
            Return _className
        End Get
    End Property

    Public ReadOnly Property MondaiData() As System.Data.DataTable()
        Get
            Return _mondaiData
        End Get
    End Property

    Public ReadOnly Property DaimonData() As System.Data.DataTable()
        Get
            Return _daimonData
        End Get
    End Property

    Public ReadOnly Property SaveList() As DataTable
        Get
            Return _saveList
        End Get
    End Property

#End Region

#Region "シングルトン処理"

    ''' <summary>
    ''' Created once, when the type is first used; every caller shares its fields, so a later Open
    ''' replaces tables read by an earlier one.
    ''' </summary>
    Private Shared ReadOnly _instance As New TSSaveOpenMiniTest

    Public Shared Function GetInstance() As TSSaveOpenMiniTest
        Return _instance
    End Function

    Private Sub New()
        '処理なし
    End Sub

#End Region

#Region "メソッド"

#Region "保存リスト作成"

    ''' <summary>
    ''' Returns False only when reading fails for a reason other than a missing file; SaveList is
    ''' then an empty ten-column table, so callers can still bind to it.
    ''' </summary>
    Public Function GetSaveList(ByVal subjectId As Subject.Id) As Boolean
        Try
            '保存されているデータを読み込む
            _sysCond = TSSysCondition.GetInstance()
            _subjectId = subjectId
            _saveList = New DataTable
            ReadSaveListXml()
            Return True
        Catch ex As Exception
            _saveList = InitializedListData()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A missing file yields an empty list; any other error, such as malformed XML, propagates to
    ''' the caller.
    ''' </summary>
    Private Sub ReadSaveListXml()
        Dim dt As DataTable

        Try
            Dim filePath As String = CreateFilePath(FileType.saveList, _subjectId)

            Dim xs As New XmlSerializer(GetType(DataTable))

            Using fs As New FileStream(filePath, FileMode.Open)
                dt = CType(xs.Deserialize(fs), DataTable)
            End Using

            ' Guards against Deserialize returning Nothing, so _saveList is never left unset by a
            ' successful read.
            If dt Is Nothing Then
                dt = InitializedListData()
            End If

            _saveList = dt
        Catch ex As System.IO.FileNotFoundException
            _saveList = InitializedListData()
        End Try
    End Sub

    Private Function CreateFilePath(ByVal type As FileType, ByVal subjectId As Subject.Id, Optional ByVal bookCd As String = "", Optional ByVal bookVersion As String = "", Optional ByVal timeStamp As String = "") As String
        Dim path As String = String.Empty
        Dim tmpName As String
        Dim ext As String

        tmpName = String.Empty
        ext = String.Empty

        Select Case type
            Case FileType.saveList
                path = TSCommon.SubjectFolderPath(True, subjectId)
                ' The list name carries the current purpose ("saveList_" +
                ' TestType.FullName(purposeType) + ".xml"), so each purpose keeps its own list
                ' within a subject.
                tmpName = System.IO.Path.GetFileNameWithoutExtension("saveList.xml") & "_" & TestType.FullName(TSCommon.purposeType)
                ext = System.IO.Path.GetExtension("saveList.xml")
                path = System.IO.Path.Combine(path, tmpName & ext)

            Case FileType.mondai
                ' Example: stamp S gives "S_saveData.xml" in the MondaiInsatsu question folder for
                ' that subject, book code and version. Condition files share this folder whatever
                ' the purpose, while long-sentence files use the LongSentenceFillingEsper folder.
                path = TSCommon.QuestionFolderPath(True, subjectId, bookCd, bookVersion, TestType.Id.MondaiInsatsu)
                tmpName = "yyyymmddhhmmss_saveData.xml"
                tmpName = Replace(tmpName, "yyyymmddhhmmss", timeStamp)
                path = System.IO.Path.Combine(path, tmpName)
            Case FileType.condition
                path = TSCommon.QuestionFolderPath(True, subjectId, bookCd, bookVersion, TestType.Id.MondaiInsatsu)
                tmpName = "yyyymmddhhmmss_saveCondition.xml"
                tmpName = Replace(tmpName, "yyyymmddhhmmss", timeStamp)
                path = System.IO.Path.Combine(path, tmpName)
            Case FileType.longSentence
                path = TSCommon.QuestionFolderPath(True, subjectId, bookCd, bookVersion, TestType.Id.LongSentenceFillingEsper)
                tmpName = "yyyymmddhhmmss_saveLongSentenceData.xml"
                tmpName = Replace(tmpName, "yyyymmddhhmmss", timeStamp)
                path = System.IO.Path.Combine(path, tmpName)
        End Select

        '新しくパスを作成
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(path)) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
        End If

        Return path
    End Function

    ''' <summary>
    ''' Every column is String; Save passes an integer subject, a count and a DateTime, which the
    ''' table stores as their string forms. Open and Delete parse the save time back from that
    ''' string.
    ''' </summary>
    Private Function InitializedListData() As DataTable
        Dim dt As DataTable
        dt = New DataTable
        With dt
            .Columns.Add("保存名", GetType(String))
            .Columns.Add("教科", GetType(String))
            .Columns.Add("教科名", GetType(String))
            .Columns.Add("書籍コード", GetType(String))
            .Columns.Add("書籍バージョン", GetType(String))
            .Columns.Add("書籍名", GetType(String))
            .Columns.Add("範囲", GetType(String))
            .Columns.Add("出題数", GetType(String))
            .Columns.Add("クラス数", GetType(String))
            .Columns.Add("保存日時", GetType(String))
        End With
        Return dt
    End Function

#End Region

#Region "セーブ"

    ''' <summary>
    ''' Same list and condition steps as the DataTable overload, but writes a saveLongSentenseData
    ''' file and records no use history.
    ''' </summary>
    Public Function Save(ByVal saveName As String, ByVal QuestionData As QuestionResult, ByVal FramesData As Frames, ByVal NewLineData As List(Of LongSentenceNewLines), className() As String) As Boolean

        Dim dt As DataTable
        Dim questionNumber As Integer
        Dim rangeText As String
        Dim timeStamp As DateTime
        Dim strTimeStamp As String

        Try
            ' Reloads the list so the new row is appended to the file's current contents rather
            ' than a stale copy; the path depends on _subjectId set by GetSaveList.
            ReadSaveListXml()

            dt = _saveList
            ' One time value both labels the list row and names the files, which is how Open and
            ' Delete later find the files from a row; saves within the same second map to the same
            ' file names.
            timeStamp = DateTime.Now()
            strTimeStamp = Format(timeStamp, "yyyyMMddHHmmss")

            '保存リストに新行追加
            _condition = TSConditionData.GetInstance
            rangeText = _condition.GetRangeText_Save

            questionNumber = 0
            ' Numbered mode stores the total count and timer or individual mode the per-unit
            ' count; the Eitan-style purposes read the easy-mode fields instead. Any other mode or
            ' purpose stores 0.
            Select Case _condition.出題数指定方法
                Case TSConstants.conditionWay_volume.numbered
                    Select Case _condition.目的
                        Case TestType.Id.MondaiInsatsu, TestType.Id.LongSentenceFillingEsper, TestType.Id.EnglishWordEsper
                            questionNumber = _condition.総出題数
                        Case TestType.Id.EigoEitan, TestType.Id.LongSentenceFillingEitango, TestType.Id.BothEsperEitango
                            questionNumber = _condition.簡単モード総出題数
                        Case Else
                            questionNumber = 0
                    End Select
                Case TSConstants.conditionWay_volume.timer, TSConstants.conditionWay_volume.indivisual
                    Select Case _condition.目的
                        Case TestType.Id.MondaiInsatsu, TestType.Id.LongSentenceFillingEsper, TestType.Id.EnglishWordEsper
                            questionNumber = _condition.出題数
                        Case TestType.Id.EigoEitan, TestType.Id.LongSentenceFillingEitango, TestType.Id.BothEsperEitango
                            questionNumber = _condition.簡単モード出題数
                        Case Else
                            questionNumber = 0
                    End Select
            End Select

            'ここから下で行を追加
            With dt.Rows
                ' Values follow the column order of InitializedListData; the subject goes in as
                ' its integer ID, which Open and Delete read back from the 教科 column.
                .Add( _
                    saveName, _
                    CInt(_condition.科目), _
                    TSCommon.GetSubjectName(_condition.科目), _
                    _condition.書籍コード, _
                    _condition.書籍バージョン, _
                    _condition.書籍名, _
                    rangeText, _
                    questionNumber, _
                    _condition.クラス数, _
                    timeStamp _
                )
            End With

            ' The list is written before the data files, so if a later step throws, the list keeps
            ' a row whose files may not exist; Open then removes such a row through Delete.
            WriteSaveListXml(dt)

            '状況設定の記録
            _condition = TSConditionData.GetInstance
            _conditionCtrl = New TSConditionDataCtrl_Save
            ' The condition is keyed by the same subject, book code, version and stamp, so
            ' LoadCondition in Open can find it from the list row.
            _conditionCtrl.SaveCondition(_condition.科目, _condition.書籍コード, _condition.書籍バージョン, strTimeStamp)
            WriteMiniTestData(QuestionData, FramesData, NewLineData, className, strTimeStamp)

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The mondai and setsumon arrays are read from index 1, so slot 0 is never written.
    ''' </summary>
    Public Function Save(ByVal saveName As String, ByVal outputMondaiData() As DataTable _
                                                , ByVal outputSetsumonData() As DataTable _
                                                , ByVal className() As String) As Boolean
        Dim dt As DataTable
        Dim questionNumber As Integer
        Dim rangeText As String
        Dim timeStamp As DateTime
        Dim strTimeStamp As String

        Try
            '保存されているデータを読み込む
            ReadSaveListXml()

            dt = _saveList
            timeStamp = DateTime.Now()
            strTimeStamp = Format(timeStamp, "yyyyMMddHHmmss")

            '保存リストに新行追加
            _condition = TSConditionData.GetInstance
            rangeText = _condition.GetRangeText_Save

            questionNumber = 0
            Select Case _condition.出題数指定方法
                Case TSConstants.conditionWay_volume.numbered
                    Select Case _condition.目的
                        Case TestType.Id.MondaiInsatsu, TestType.Id.LongSentenceFillingEsper, TestType.Id.EnglishWordEsper
                            questionNumber = _condition.総出題数
                        Case TestType.Id.EigoEitan, TestType.Id.LongSentenceFillingEitango, TestType.Id.BothEsperEitango
                            questionNumber = _condition.簡単モード総出題数
                        Case Else
                            questionNumber = 0
                    End Select
                Case TSConstants.conditionWay_volume.timer, TSConstants.conditionWay_volume.indivisual
                    Select Case _condition.目的
                        Case TestType.Id.MondaiInsatsu, TestType.Id.LongSentenceFillingEsper, TestType.Id.EnglishWordEsper
                            questionNumber = _condition.出題数
                        Case TestType.Id.EigoEitan, TestType.Id.LongSentenceFillingEitango, TestType.Id.BothEsperEitango
                            questionNumber = _condition.簡単モード出題数
                        Case Else
                            questionNumber = 0
                    End Select
            End Select

            'ここから下で行を追加
            With dt.Rows
                .Add( _
                    saveName, _
                    CInt(_condition.科目), _
                    TSCommon.GetSubjectName(_condition.科目), _
                    _condition.書籍コード, _
                    _condition.書籍バージョン, _
                    _condition.書籍名, _
                    rangeText, _
                    questionNumber, _
                    _condition.クラス数, _
                    timeStamp _
                )
            End With

            WriteSaveListXml(dt)

            '状況設定の記録
            _condition = TSConditionData.GetInstance
            _conditionCtrl = New TSConditionDataCtrl_Save
            _conditionCtrl.SaveCondition(_condition.科目, _condition.書籍コード, _condition.書籍バージョン, strTimeStamp)

            '出力されたデータを記録
            _creator = TSMiniTestCreator.GetInstance
            WriteMiniTestData(outputMondaiData, outputSetsumonData, className, strTimeStamp)

            '通常起動時は利用履歴を保存
            _sysCond = TSSysCondition.GetInstance()
            ' Use history is recorded only in Standard install mode, and from the creator's
            ' current output tables rather than the arrays passed in.
            If _sysCond.インストール状況 = runMode.Standard Then
                SaveUseHistory(_creator.OutputMondaiData)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A DataTable needs a name before it can be serialized, so one is set here; FileMode.Create
    ''' replaces the whole file, so data must already hold every row to keep.
    ''' </summary>
    Private Sub WriteSaveListXml(ByVal data As DataTable)

        data.TableName = "saveList"
        Dim filePath As String = CreateFilePath(FileType.saveList, _subjectId)

        Dim xs As New XmlSerializer(GetType(DataTable))

        Using fs As New FileStream(filePath, FileMode.Create)
            xs.Serialize(fs, data)
        End Using
    End Sub

    ''' <summary>
    ''' Book code and version come from _condition, so the caller must have fetched it first, as
    ''' Save does, or the path cannot be built.
    ''' </summary>
    Private Sub WriteMiniTestData(ByVal QuestionData As QuestionResult, ByVal FramesData As Frames, ByVal NewLineData As List(Of LongSentenceNewLines), ByVal className() As String, ByVal timeStamp As String)

        Try
            Dim saveMondaiset As New saveLongSentenseData
            With saveMondaiset
                .QuestionData = QuestionData
                .FramesData = FramesData
                .NewLineData = NewLineData
                .className = className
            End With

            Dim filePath As String = CreateFilePath(FileType.longSentence, _subjectId, _condition.書籍コード, _condition.書籍バージョン, timeStamp)

            '新しくパスを作成
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(filePath)) Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(filePath))
            End If

            Dim xs As New XmlSerializer(GetType(saveLongSentenseData))

            Using fs As New FileStream(filePath, FileMode.Create)
                xs.Serialize(fs, saveMondaiset)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Copies tables 1 to n of each array into one DataSet, since a table can belong to only one
    ''' DataSet. It also adds a one-row table per class name, named "Class_&lt;i&gt;_ClassName" (a
    ''' className of length 3 gives Class_1 and Class_2). ReadMondaiDataXml sorts tables back by
    ''' name, so mondai and daimon tables must already be named "Class…_MondaiData" and
    ''' "Class…_DaimonData". Names must be unique, or Tables.Add throws.
    ''' </summary>
    Private Sub WriteMiniTestData(ByVal mondaiData() As DataTable, ByVal daimonData() As DataTable, ByVal className() As String, ByVal timeStamp As String)

        Try
            Dim saveDataSet As DataSet
            saveDataSet = New DataSet("MiniTestData")

            With saveDataSet
                Dim i As Integer
                Dim dtClone As DataTable

                For i = 1 To mondaiData.Length - 1
                    dtClone = mondaiData(i).Copy
                    .Tables.Add(dtClone)
                Next

                For i = 1 To daimonData.Length - 1
                    dtClone = daimonData(i).Copy
                    .Tables.Add(dtClone)
                Next

                Dim dr As DataRow
                Dim dt As DataTable

                For i = 1 To className.Length - 1
                    dt = New DataTable("Class_" & i & "_ClassName")

                    dt.Columns.Add("className")

                    dr = dt.NewRow
                    dr("className") = className(i)
                    dt.Rows.Add(dr)

                    .Tables.Add(dt)

                Next

            End With

            Dim filePath As String = CreateFilePath(FileType.mondai, _subjectId, _condition.書籍コード, _condition.書籍バージョン, timeStamp)

            '新しくパスを作成
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(filePath)) Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(filePath))
            End If

            Dim xs As New XmlSerializer(GetType(DataSet))

            Using fs As New FileStream(filePath, FileMode.Create)
                xs.Serialize(fs, saveDataSet)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '利用履歴保存
    Private Sub SaveUseHistory(ByVal mondaiData As DataTable())
        ' Marks every 問題番号 found in tables 1 to n as used, then writes the history once after all
        ' tables are processed.
        Try
            Dim useHistoryCtrl As TSUseHistoryCtrl = TSUseHistoryCtrl.GetInstance()
            With useHistoryCtrl
                Dim i As Integer
                Dim dtClone As DataTable

                For i = 1 To mondaiData.Length - 1
                    dtClone = mondaiData(i).Copy

                    For Each dr As DataRow In dtClone.Rows
                        .UseHistory(CInt(dr("問題番号"))) = True
                        Console.Write("Save-" & dr("問題番号"))
                    Next
                Next

                'ファイル出力
                .SaveUseHistory()

            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "オープン"

    ''' <summary>
    ''' Takes a row of SaveList. On success the tables and class names are in MondaiData, DaimonData
    ''' and ClassName, or on the editor form for long-sentence purposes; any failure shows a message
    ''' and returns False.
    ''' </summary>
    Public Function Open(ByVal selectData As DataRow) As Boolean

        Dim subjectId As Subject.Id
        Dim bookCd As String
        Dim bookVer As String
        Dim timeStamp As DateTime
        Dim filePath As String
        Dim strTimeStamp As String

        Try
            subjectId = selectData("教科")
            bookCd = selectData("書籍コード")
            bookVer = selectData("書籍バージョン")
            ' The stored save time is parsed back and reformatted to the same 14-digit stamp that
            ' named the files at save time.
            timeStamp = DateTime.Parse(selectData("保存日時"))
            strTimeStamp = Format(timeStamp, "yyyyMMddHHmmss")

            '問題データ読み込み     
            '   ファイルパス作成
            If TSCommon.purposeType = TestType.Id.LongSentenceFillingEitango OrElse TSCommon.purposeType = TestType.Id.LongSentenceFillingEsper Then
                filePath = CreateFilePath(FileType.longSentence, subjectId, bookCd, bookVer, strTimeStamp)
            Else
                filePath = CreateFilePath(FileType.mondai, subjectId, bookCd, bookVer, strTimeStamp)
            End If

            '   ファイルの実在チェック
            If Not File.Exists(filePath) Then
                MsgBoxErr("指定されたファイルが見つかりませんでした。" & vbCrLf & "一覧からデータを削除します。")
                Delete(selectData)
                Return False
            End If

            '   開く
            _conditionCtrl = New TSConditionDataCtrl_Save
            ' The condition is loaded first, then the shared condition object is fetched again so
            ' _condition reflects the opened save.
            _conditionCtrl.LoadCondition(subjectId, bookCd, bookVer, strTimeStamp)
            _condition = TSConditionData.GetInstance

            ReadMondaiDataXml(subjectId, bookCd, bookVer, strTimeStamp)

            ' Saved tables with fewer columns than the current output layout receive the missing
            ' columns by name, as empty string columns, so later code can address them.
            ' Long-sentence purposes skip this because their load leaves _mondaiData unchanged.
            If TSCommon.purposeType <> TestType.Id.LongSentenceFillingEitango AndAlso TSCommon.purposeType <> TestType.Id.LongSentenceFillingEsper Then    '内蔵データで使用（全体改革）
                Dim outputMondaiDataInit As DataTable = TSMiniTestDataControler.AddColumnToOutputMondaiData()
                For i As Integer = 1 To _mondaiData.Length - 1
                    If _mondaiData(i).Columns.Count < outputMondaiDataInit.Columns.Count Then
                        For Each dc As DataColumn In outputMondaiDataInit.Columns
                            If Not _mondaiData(i).Columns.Contains(dc.ColumnName) Then
                                _mondaiData(i).Columns.Add(dc.ColumnName)
                            End If
                        Next
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            MsgBoxErr("保存したテストを開くことができませんでした。")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Errors propagate to Open, which reports them; the file kind is chosen by the same purpose
    ''' test Open uses.
    ''' </summary>
    Private Sub ReadMondaiDataXml(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal timeStamp As String)
        Try
            Dim filePath As String
            If TSCommon.purposeType = TestType.Id.LongSentenceFillingEitango OrElse TSCommon.purposeType = TestType.Id.LongSentenceFillingEsper Then
                filePath = CreateFilePath(FileType.longSentence, subjectId, bookCd, bookVersion, timeStamp)
            Else
                filePath = CreateFilePath(FileType.mondai, subjectId, bookCd, bookVersion, timeStamp)
            End If

            Dim oMondai() As DataTable = {}
            Dim oDaimon() As DataTable = {}
            Dim oClassName() As String = {}

            If TSCommon.purposeType = TestType.Id.LongSentenceFillingEitango OrElse TSCommon.purposeType = TestType.Id.LongSentenceFillingEsper Then

                Dim saveMondaiset As New saveLongSentenseData

                Dim xs As New XmlSerializer(GetType(saveLongSentenseData))

                Using fs As New FileStream(filePath, FileMode.Open)
                    ' Long-sentence data goes straight to the editor form's shared instance,
                    ' flagged as opened data; only the class names are kept in this class.
                    saveMondaiset = xs.Deserialize(fs)

                    Dim _frmMainEsper As frmTestEditor = frmTestEditor.GetInstance
                    With _frmMainEsper
                        .OutputLongSentenceFillingQuestionData = saveMondaiset.QuestionData
                        .OutputLongSentenceFillingFramesData = saveMondaiset.FramesData
                        .OutputLongSentenceFillingNewLineData = saveMondaiset.NewLineData
                        .ClassName = saveMondaiset.className
                        .isOpenData = True
                    End With

                End Using

                _className = saveMondaiset.className
                Return
            Else
                Dim saveDataSet As New DataSet
                Dim mondaiSerializer As New XmlSerializer(GetType(DataSet))

                Using mondaifs As New FileStream(filePath, FileMode.Open)
                    saveDataSet = mondaiSerializer.Deserialize(mondaifs)

                    Dim ctrMondai, ctrDaimon, ctrClass As Integer
                    ctrMondai = 0
                    ctrDaimon = 0
                    ctrClass = 0

                    ' Tables are sorted by name in DataSet order; each ReDim Preserve grows an
                    ' array by one, so entries start at 1 to match the writer. Example:
                    ' Class1_MondaiData, Class1_DaimonData and Class_1_ClassName fill oMondai(1),
                    ' oDaimon(1) and oClassName(1).
                    For Each dt As DataTable In saveDataSet.Tables

                        If dt.TableName.StartsWith("Class") AndAlso dt.TableName.EndsWith("_MondaiData") Then
                            ctrMondai = ctrMondai + 1
                            ReDim Preserve oMondai(ctrMondai)
                            oMondai(ctrMondai) = dt

                        ElseIf dt.TableName.StartsWith("Class") AndAlso dt.TableName.EndsWith("_DaimonData") Then
                            ctrDaimon = ctrDaimon + 1
                            ReDim Preserve oDaimon(ctrDaimon)
                            oDaimon(ctrDaimon) = dt

                        ElseIf dt.TableName.StartsWith("Class_") AndAlso dt.TableName.EndsWith("_ClassName") Then
                            ctrClass = ctrClass + 1
                            ReDim Preserve oClassName(ctrClass)
                            oClassName(ctrClass) = dt.Rows(0)("className")

                        End If

                    Next

                    ' Without class name tables, the array gets ctrDaimon + 1 slots and slots 1
                    ' onward take _obj_NameClass from the common settings; for example, three
                    ' daimon tables give slots 1 to 3.
                    If oClassName.Length = 0 Then
                        ReDim oClassName(ctrDaimon)
                        Dim cc As TSCommonSetting = TSCommonSetting.GetInstance
                        For i As Integer = 1 To oClassName.Length - 1
                            oClassName(i) = cc._obj_NameClass
                        Next
                    Else
                        _className = oClassName
                    End If

                    '取得できなかった場合はエラー
                    If ctrMondai = 0 Or ctrDaimon = 0 Then
                        Throw New Exception("保存データの取得に失敗しました。")
                    End If
                End Using

                _mondaiData = oMondai
                _daimonData = oDaimon
                _className = oClassName

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "データ削除"

    ''' <summary>
    ''' Each of the three steps has its own Try, so a failure in one still lets the next run, and no
    ''' error reaches the caller.
    ''' </summary>
    Public Sub Delete(ByVal deleteData As DataRow)
        Dim timeStamp As String
        Dim subjectId As Subject.Id
        Dim bookCd As String
        Dim bookVer As String
        Dim filePath As String

        'ファイルパス作成
        timeStamp = Format((CDate(deleteData("保存日時"))), "yyyyMMddHHmmss")
        subjectId = deleteData("教科")
        bookCd = deleteData("書籍コード")
        bookVer = deleteData("書籍バージョン")

        '状況ファイルを削除
        Try
            filePath = CreateFilePath(FileType.condition, subjectId, bookCd, bookVer, timeStamp)
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
        Catch ex As Exception
            '処理なし
        End Try

        'ファイルを削除
        '問題データ読み込み     
        '   ファイルパス作成
        Try
            filePath = CreateFilePath(FileType.mondai, subjectId, bookCd, bookVer, timeStamp)
            '   削除
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
            ' Both data kinds are tried because the row does not record which one was written.
            filePath = CreateFilePath(FileType.longSentence, subjectId, bookCd, bookVer, timeStamp)
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
        Catch ex As Exception
            '処理なし
        End Try

        '保存リストに載っている行を削除
        Try
            Dim dt As DataTable
            ' Only the file is rewritten; SaveList in memory keeps the row until the list is read
            ' again by GetSaveList or Save.
            dt = SaveList.Copy

            ' Rows are matched by save name and save time, so only the selected save is removed. Row
            ' i of the copy is the same row as row i of SaveList.
            For i As Integer = 0 To SaveList.Rows.Count - 1
                If SaveList.Rows(i)("保存名") = deleteData("保存名") AndAlso SaveList.Rows(i)("保存日時") = deleteData("保存日時") Then
                    dt.Rows(i).Delete()
                End If
            Next

            ' Written to the list path for the subject set by GetSaveList and the current purpose,
            ' not the row's subject.
            WriteSaveListXml(dt)

        Catch ex As Exception
            '処理なし
        End Try

    End Sub

#End Region

#End Region

End Class
