' Builds randomized question sets for one or more classes (patterns) out of a shared question
' table and exposes them as arrays of DataTables indexed by class number, with element 0 never
' filled. CreateMiniTest narrows the source rows, allocates empty output tables through
' InitOutputData, then lets SelectQuestion shuffle and pick rows for each class in turn, either up
' to one total count or per row of a count table. Picking runs in two passes: the first accepts a
' row only when every duplicate check passes, the second relaxes those checks according to the
' settings. After picking, each class's rows are sorted, given 大問番号/小問番号, and summarized into one
' section row per group. ImportMondaiData replaces the outputs with copies from the caller, and
' because every caller shares one instance, results stay readable until the next run or import.
Imports System.Security.Cryptography
Imports fenrorex.telmeRa

Public Class TSMiniTestCreator
    ''' <summary>
    ''' Created once when the type is first used; with the private constructor, GetInstance is the
    ''' only way to reach an instance, so every caller shares the same output arrays and message.
    ''' </summary>
    Private Shared _instance As New TSMiniTestCreator

    ''' <summary>
    ''' Source data singleton; set in CreateMiniTest and read later for the Duplicate1 setting and
    ''' the instruction text lookup, so selection must not run before CreateMiniTest assigns it.
    ''' </summary>
    Private _getData As TSMiniTestFiles
    Private _condition As TSConditionData
    Private _narrowDownedData As DataTable
    ''' <summary>
    ''' Created at the start of each CreateMiniTest and disposed in its Finally block, so it is only
    ''' valid during a run.
    ''' </summary>
    Private _progressBar As frmProgressBar

    ''' <summary>出力用テストデータテーブル</summary>
    Private _outputMondaiData() As DataTable
    ''' <summary>出力用大問データテーブル</summary>
    Private _outputSetsumonData() As DataTable


    ''' <summary>
    ''' Sized in CreateMiniTest to the length of _outputMondaiData so that class names and output
    ''' tables share the same index; element 0 is left empty.
    ''' </summary>
    Private _classsName() As String
    ''' <summary>
    ''' Only the duplicate checks overwrite this text. CreateMiniTest resets it at the start
    ''' of each run.
    ''' </summary>
    Private _message As String = "テストの作成に失敗しました。"
    Private _checkErrorType As CheckErrorType

    Private Enum CheckErrorType
        duplicate1 = 0
        duplicate2 = 1
        otherClass = 2
    End Enum
    ''' <summary>
    ''' Selects which branch DuplicateCheck runs.
    ''' </summary>
    Private Enum CheckType
        duplicate_1 = 0
        duplicate_2 = 1
        duplicate_otherClass = 2
    End Enum

    Public ReadOnly Property ClassName As String()
        Get
            Return _classsName
        End Get
    End Property
    Public ReadOnly Property OutputMondaiData As DataTable()
        Get
            Return _outputMondaiData
        End Get
    End Property
    Public ReadOnly Property OutputSetusmonData As DataTable()
        Get
            Return _outputSetsumonData
        End Get
    End Property

    Public ReadOnly Property Message As String
        Get
            Return _message
        End Get
    End Property


    Private Sub New()

    End Sub
    Public Shared Function GetInstance() As TSMiniTestCreator
        Return _instance
    End Function


#Region "ミニテスト作成処理"
    ''' <summary>
    ''' Returns True only when every class received its full question count; returns False after
    ''' showing a warning when selection falls short or any step throws.
    ''' </summary>
    Public Function CreateMiniTest() As Boolean
        _progressBar = New frmProgressBar
        With _progressBar
            .ProgressValue = 0
            .Message = "テスト作成中..."
            .Show()
        End With

        Try
            Dim dtShutsudaiCount As DataTable
            Dim commonSetting As TSCommonSetting

            Dim dataControler As New TSMiniTestDataControler
            _message = "テストの作成に失敗しました。"
            _condition = TSConditionData.GetInstance

            ' Both of these purposes force a single class, and this must happen before
            ' InitOutputData, which sizes the output arrays from クラス数.
            If _condition.目的 = TSConstants.TestType.Id.ShinchokuCheck Or _
               _condition.目的 = TSConstants.TestType.Id.MarukakiRTS Then
                _condition.クラス数 = 1
            End If

            _getData = TSMiniTestFiles.GetInstance

            _narrowDownedData = _getData.MondaiData.Data

            ' Range narrowing runs first and condition narrowing works on its result, so the
            ' selection below only ever sees rows that pass both.
            _narrowDownedData = dataControler.NarrowDownToRangesData(_narrowDownedData)

            _narrowDownedData = dataControler.NarrowDownToConditionsData(_narrowDownedData)

            _progressBar.ProgressValue = 10

            ' Output tables must exist before SelectQuestion, because the selection and duplicate
            ' checks read and append to them by class number.
            InitOutputData()

            _progressBar.ProgressValue = 40

            dtShutsudaiCount = dataControler.GetShutsudaiCount(_narrowDownedData)

            _progressBar.ProgressValue = 60

            _progressBar.ProgressValue = 70

            ' A False result means some class could not reach its count; _message then holds
            ' either the default text or the text set by the last failing duplicate check.
            If Not SelectQuestion(_narrowDownedData, dtShutsudaiCount) = True Then
                MsgBoxWrn(_message)
                Return False
            End If

            ' The marked array returned by SetDuplicateFlag replaces the current one, so callers
            ' reading OutputMondaiData see the flagged tables.
            _outputMondaiData = TSMiniTestDataControler.SetDuplicateFlag(_outputMondaiData)
            commonSetting = TSCommonSetting.GetInstance()
            ' Every class from 1 upward gets the same name from the common setting; with 3 classes
            ' the array has 4 elements and elements 1 to 3 hold that name.
            ReDim _classsName(_outputMondaiData.Length - 1)
            For i = 1 To _classsName.Length - 1
                _classsName(i) = commonSetting._obj_NameClass
            Next

            For i = 1 To _outputMondaiData.Length - 1

            Next

            _progressBar.ProgressValue = 100

            Return True

        Catch ex As Exception
            ' An exception shows a warning and returns False.
            MsgBoxWrn("テストの作成に失敗しました。" & vbCrLf & ex.Message)
            Return False

        Finally
            ' Runs on every exit path, including the early Return False and the exception path, so
            ' the progress window never stays open.
            _progressBar.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' 乱数をDataTableに格納
    ''' </summary>
    Private Function ShuffleData(ByVal sourceTable As DataTable) As DataTable
        Console.WriteLine("乱数設定開始：" & Now.ToString)

        Dim dv As DataView = sourceTable.DefaultView

        ' Writes a fresh random key into the "random" column of the source table itself, so the
        ' table must have that column and each call re-randomizes the same rows.
        For Each r As DataRow In sourceTable.Rows
            r("random") = GetRandomNumber()
        Next

        dv.Sort = "random asc"

        Console.WriteLine("乱数設定終了：" & Now.ToString)

        ' ToTable copies the rows in the sorted view order, so the caller gets a separate table
        ' whose physical row order is the shuffled order.
        Return dv.ToTable

    End Function


    ''' <summary>
    ''' 乱数を生成する
    ''' </summary>
    Private Function GetRandomNumber() As Integer
        ' Four random bytes are read as one Int32, so keys cover the whole signed range, negatives
        ' included; only their relative order matters for the sort.
        Dim bytes(3) As Byte
        Dim n As Integer
        Dim rng As New RNGCryptoServiceProvider()
        rng.GetBytes(bytes)
        n = BitConverter.ToInt32(bytes, 0)
        Return n

    End Function


    ''' <summary>
    ''' Handles classes in ascending order and stops at the first class that falls short, so later
    ''' classes keep empty output tables; the other-class duplicate check depends on this order
    ''' because only earlier classes have rows yet.
    ''' </summary>
    Private Function SelectQuestion(ByVal mondaiData As DataTable, ByVal shutsudaiCountData As DataTable) As Boolean
        Try
            Dim tbTemp As DataTable
            Dim dv As DataView
            Dim dr As DataRow
            Console.WriteLine("問題作成開始：" & Now.ToString)

            Dim dataControler As New TSMiniTestDataControler

            Dim shutsudaiNo As Integer = 0

            For classNo As Integer = 1 To _condition.クラス数
                Dim sortList As List(Of String)
                Dim dtGroped As DataTable
                ' Each class shuffles the same narrowed table again, so classes draw questions in
                ' different orders.
                tbTemp = ShuffleData(mondaiData)

                Console.WriteLine("" & classNo & "クラス目開始：" & Now.ToString)

                ' The All setting uses one overall maximum; any other setting uses the per-row
                ' counts in shutsudaiCountData.
                If _condition.出題数指定方法 = TSConstants.conditionWay_volume.All Then
                    If SelectQuestion_Total(tbTemp, classNo) = False Then
                        Return False
                    End If
                Else
                    If SelectQuestion_List(tbTemp, shutsudaiCountData, classNo) = False Then
                        Return False
                    End If
                End If

                Console.WriteLine("" & classNo & "クラス目終了：" & Now.ToString)

                ' Sort choice: 章番号 and 節番号 when DoSort is set, otherwise 設問形式番号 and 問題番号; without
                ' the display-order option only 設問形式番号 is used, which keeps rows of one 設問形式番号
                ' together.
                If _condition.問題を掲載順に並べる = True Then
                    dv = _outputMondaiData(classNo).DefaultView
                    Dim _println As TSMiniTestFiles = TSMiniTestFiles.GetInstance
                    With _println
                        If .DoSort = True Then
                            dv.Sort = "章番号 asc, 節番号 asc"
                        Else
                            dv.Sort = "設問形式番号 asc, 問題番号 asc"
                        End If
                    End With
                    _outputMondaiData(classNo) = dv.ToTable.Copy
                Else
                    dv = _outputMondaiData(classNo).DefaultView
                    dv.Sort = "設問形式番号 asc"
                    _outputMondaiData(classNo) = dv.ToTable.Copy
                End If

                Dim setumonCnt As Integer = 0 '設問番号
                Dim daimonCnt As Integer = 0 '大問番号
                Dim setumonKeishikiCntTemp As Integer = 0 '設問形式番号
                ' A new 大問 starts whenever 設問形式番号 differs from the previous row; for sorted values
                ' 3, 3, 5 this gives 大問番号 1, 1, 2 and 小問番号 1, 2, 1. A first row whose 設問形式番号 is 0
                ' does not start a group and gets 大問番号 0.
                For Each dr In _outputMondaiData(classNo).Rows '大問番号と設問番号をつける
                    If setumonKeishikiCntTemp <> dr("設問形式番号") Then
                        daimonCnt += 1
                        setumonCnt = 0
                    End If
                    dr("大問番号") = daimonCnt
                    setumonCnt += 1
                    dr("小問番号") = setumonCnt
                    setumonKeishikiCntTemp = CInt(dr("設問形式番号"))
                Next

                sortList = New List(Of String)
                sortList.Add("大問番号")
                sortList.Add("設問形式番号")
                ' Grouping by 大問番号 and 設問形式番号 yields one row per distinct pair, and each becomes
                ' one section row for this class.
                dtGroped = dataControler.GroupBy(sortList, "単語番号", _outputMondaiData(classNo), False)
                For Each dr In dtGroped.Rows
                    Dim drSetsumonData As DataRow = _outputSetsumonData(classNo).NewRow
                    With drSetsumonData
                        .Item("大問番号") = dr("大問番号")
                        .Item("設問番号") = dr("設問形式番号")
                        ' Instruction text is the 文章 column of the master row found by 設問形式番号 in
                        ' the question cue text data.
                        .Item("問題指示文") = TSMiniTestDataControler.LookupMasterData(_getData.QuestionCueTextData.Data, CStr(dr("設問形式番号")))("文章")
                        ' Each new section row starts with 編集フラグ 0 and 大問削除フラグ False.
                        .Item("編集フラグ") = 0
                        .Item("大問削除フラグ") = False
                    End With
                    _outputSetsumonData(classNo).Rows.Add(drSetsumonData)

                Next


            Next

            Console.WriteLine("問題作成終了：" & Now.ToString)

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 問題の出題数を指定せず出題する
    ''' </summary>
    ''' <returns></returns>
    Private Function SelectQuestion_Total(ByVal mondaiData As DataTable, ByVal classNo As Integer) As Boolean
        Try
            Dim shutsudaiCnt As Integer = 0

            Dim shutsudaiCntMAX As Integer = 0

            ' Both RTS purposes take their maximum from 簡単モード総出題数; every other purpose uses 総出題数.
            If _condition.目的 = TSConstants.TestType.Id.KantanRTS Or _
                _condition.目的 = TSConstants.TestType.Id.MarukakiRTS Then
                shutsudaiCntMAX = _condition.簡単モード総出題数
            Else
                shutsudaiCntMAX = _condition.総出題数
            End If

            ' Pass 1 adds a row only when all three checks pass. Pass 2 skips the 重複2 check, skips
            ' a 重複1 conflict only when Duplicate1 is set, and accepts a row used by another class
            ' when テスト間の重複 is True, passing that fact on as otherClassResult. Rows added in pass 1
            ' are skipped in pass 2 by the 問題番号 check below.
            For j As Integer = 1 To 2
                For i As Integer = 0 To mondaiData.Rows.Count - 1
                    ' Leaves only the inner loop; the check after the inner loop ends the outer
                    ' pass loop.
                    If shutsudaiCnt >= shutsudaiCntMAX Then
                        Exit For
                    End If
                    Dim isExist As Boolean = False
                    '既に出力されている問題かをチェック
                    For Each drTemp As DataRow In _outputMondaiData(classNo).Rows
                        ' Rows are matched by 問題番号 compared as text, so one question can never
                        ' appear twice in a class.
                        If drTemp("問題番号").ToString.Equals(mondaiData.Rows(i)("問題番号").ToString) Then
                            isExist = True
                            Exit For
                        End If
                    Next

                    If isExist Then
                    Else

                        Dim duplicate2Result As Boolean = False
                        Dim otherClassResult As Boolean = False

                        If j = 1 Then

                            ' Check order matters for the message: the 重複1 and other-class checks
                            ' overwrite _message on failure, so the last failing one decides what
                            ' the user sees.
                            If DuplicateCheck(CheckType.duplicate_1, mondaiData.Rows(i), classNo) = False Then
                                Continue For
                            End If

                            If DuplicateCheck(CheckType.duplicate_otherClass, mondaiData.Rows(i), classNo) = False Then
                                Continue For
                            End If

                            If DuplicateCheck(CheckType.duplicate_2, mondaiData.Rows(i), classNo) = False Then
                                Continue For
                            End If
                        ElseIf j = 2 Then

                            If DuplicateCheck(CheckType.duplicate_1, mondaiData.Rows(i), classNo) = False Then
                                If _getData.Duplicate1 = True Then
                                    Continue For
                                End If
                            End If

                            If DuplicateCheck(CheckType.duplicate_otherClass, mondaiData.Rows(i), classNo) = False Then
                                If _condition.テスト間の重複 = True Then
                                    otherClassResult = True
                                Else
                                    Continue For
                                End If

                            End If

                        End If

                        '出題
                        AddShutsudaiData(mondaiData.Rows(i), classNo, duplicate2Result, otherClassResult)
                        shutsudaiCnt += 1

                    End If

                Next
                If shutsudaiCnt >= shutsudaiCntMAX Then
                    Exit For
                End If
                '指定数に達しない場合、2度目のループを行う
            Next
            '抽出された数が指定数に不足している場合
            If shutsudaiCnt < shutsudaiCntMAX Then
                ' Example: a maximum of 10 with 7 rows from pass 1 and 2 more from pass 2 leaves
                ' 9, so the class fails.
                Return False
            End If


            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 問題の出題数を指定してテストを作成する
    ''' </summary>
    Private Function SelectQuestion_List(ByVal mondaiData As DataTable, ByVal shutsudaiCountData As DataTable, ByVal classNo As Integer) As Boolean

        Try
            ' Each row of the count table defines one filter and its own 出題数; all rows must be
            ' satisfied for the class to succeed.
            For Each drShutsudaiCount As DataRow In shutsudaiCountData.Rows
                'クラスを実行する前に出題数をリセットする
                Dim shutsudaiCnt As Integer = 0
                Console.WriteLine("問題形式=" & drShutsudaiCount(0) & "：" & Now.ToString)

                Dim condition As String = String.Empty
                Dim conditionColumn As String = String.Empty

                conditionColumn = "章番号"
                ' Only columns with a value greater than 0 add a clause, so 0 or null means no
                ' restriction on that column; values are inserted into the filter text as written.
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If

                conditionColumn = "節番号"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If

                conditionColumn = "項番号"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "問題形式"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件1"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件2"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件3"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件4"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件5"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件6"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件7"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "絞込条件8"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If


                conditionColumn = "useHistory"
                If NullToZero(drShutsudaiCount.Item(conditionColumn)) > 0 Then
                    condition = condition & " and " & conditionColumn & " = " & drShutsudaiCount.Item(conditionColumn) & " "
                End If

                ' Without テスト間の重複, rows whose finished value is 1 are excluded, with null treated
                ' as 0.
                If _condition.テスト間の重複 = False Then
                    condition = condition & " and isnull(finished, 0) <> 1 "
                End If

                ' Removes only the first "and", turning " and 章番号 = 2  and 問題形式 = 3 " into a valid
                ' expression; with no clauses the filter is empty and every row passes.
                condition = Replace(condition, "and", "", 1, 1)

                ' The filter is set on the view of the shuffled table, whose rows are unsorted, so
                ' ToTable below returns the filtered rows in shuffled order.
                Dim dv As DataView = mondaiData.DefaultView
                dv.RowFilter = condition

                '±5の場合
                If _condition.出題数指定方法 = TSConstants.conditionWay_volume.FiveOver OrElse _
                _condition.出題数指定方法 = TSConstants.conditionWay_volume.FiveUnder Then
                    For Each drTemp As DataRow In dv.ToTable.Rows
                        If _condition.個別に設定.Item(CInt(drTemp("問題番号"))) = True Then
                            AddShutsudaiData(drTemp, classNo, False, False)
                            shutsudaiCnt += 1
                        End If
                    Next
                End If


                ' Same two-pass rule as the total selection, applied to the filtered rows of this
                ' count row.
                For j As Integer = 1 To 2
                    For Each drMondai As DataRow In dv.ToTable.Rows
                        If shutsudaiCnt >= drShutsudaiCount("出題数") Then
                            Exit For
                        End If
                        Dim isExist As Boolean = False
                        '既に出力されている問題かをチェック
                        For Each drTemp As DataRow In _outputMondaiData(classNo).Rows
                            If drTemp("問題番号").ToString.Equals(drMondai("問題番号").ToString) Then
                                isExist = True
                                Exit For
                            End If
                        Next

                        '既に出力されていた場合
                        If isExist Then
                        Else
                            Dim duplicate2Result As Boolean = False
                            Dim otherClassResult As Boolean = False

                            If j = 1 Then

                                If DuplicateCheck(CheckType.duplicate_1, drMondai, classNo) = False Then
                                    Continue For
                                End If

                                If DuplicateCheck(CheckType.duplicate_otherClass, drMondai, classNo) = False Then
                                    Continue For
                                End If

                                If DuplicateCheck(CheckType.duplicate_2, drMondai, classNo) = False Then
                                    Continue For
                                End If
                            ElseIf j = 2 Then

                                If DuplicateCheck(CheckType.duplicate_1, drMondai, classNo) = False Then
                                    If _getData.Duplicate1 = True Then
                                        Continue For
                                    End If
                                End If

                                If DuplicateCheck(CheckType.duplicate_otherClass, drMondai, classNo) = False Then
                                    If _condition.テスト間の重複 = True Then
                                        otherClassResult = True
                                    Else
                                        Continue For
                                    End If

                                End If

                            End If

                            '出題
                            AddShutsudaiData(drMondai, classNo, duplicate2Result, otherClassResult)
                            shutsudaiCnt += 1

                        End If

                    Next
                    If shutsudaiCnt >= drShutsudaiCount("出題数") Then
                        Exit For
                    End If
                    '指定数に達しない場合、2度目のループを行う

                Next

                '抽出された数が指定数に不足している場合
                If shutsudaiCnt < drShutsudaiCount("出題数") Then
                    Return False
                End If

            Next

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the row may be added under the requested check and False when it conflicts
    ''' with rows already output.
    ''' </summary>
    Private Function DuplicateCheck(ByVal checkKind As CheckType, ByVal currentRow As DataRow, ByVal classNo As Integer) As Boolean
        Select Case checkKind
            Case CheckType.duplicate_1
                ' A 単語番号 of 0 is exempt from the 重複1 check.
                If currentRow("単語番号") = 0 Then
                    Return True
                End If
                For Each dr As DataRow In _outputMondaiData(classNo).Rows
                    ' Fails when any row already in this class has a 重複1 value equal to the
                    ' candidate's 単語番号, both compared as text.
                    If currentRow("単語番号").ToString.Equals(dr("重複1").ToString) Then '出題されない

                        _message = "同じ単語が使用される問題が出題されないようにするため、" & vbCrLf &
                            "出題条件または出題数を変更してください。" & vbCrLf &
                            "パターン" & classNo

                        Return False
                    End If
                Next

                Return True

            Case CheckType.duplicate_2
                Dim word As String = currentRow("重複2").ToString

                ' With a leading ★, the "/"-separated numbers in 重複2 are compared to 単語番号2 of
                ' output rows; without it they are compared to 単語番号. Example: "★12/15" fails if
                ' any output row has 単語番号2 12 or 15.
                If word.StartsWith("★") Then

                    word = Replace(word, "★", "")

                    For Each drTemp As DataRow In _outputMondaiData(classNo).Rows
                        Dim wordNoList() As String = Split(word, "/")
                        For Each i As String In wordNoList
                            If i.Equals(drTemp("単語番号2").ToString) Then
                                Return False
                            End If
                        Next
                    Next
                Else
                    '既に出力されている単語は出力されないようにする
                    For Each drTemp As DataRow In _outputMondaiData(classNo).Rows
                        Dim wordNoList() As String = Split(currentRow("重複2").ToString, "/")
                        For Each i As String In wordNoList
                            If i.Equals(drTemp("単語番号").ToString) Then
                                Return False
                            End If
                        Next
                    Next

                End If
                Return True

            Case CheckType.duplicate_otherClass
                ' Scans every other class's output table by 問題番号; classes not yet processed are
                ' still empty, so in effect only earlier classes are checked.
                For otherClassNo As Integer = 1 To _condition.クラス数
                    If otherClassNo <> classNo Then

                        For Each dr As DataRow In _outputMondaiData(otherClassNo).Rows
                            If currentRow("問題番号").ToString.Equals(dr("問題番号").ToString) Then

                                _message = "パターン間で同一の問題が出題されないようにするため、" & vbCrLf &
                                "出題条件または出題数を変更してください。" & vbCrLf &
                                "パターン" & classNo

                                Return False
                            End If
                        Next
                    End If

                Next
                Return True

            Case Else
                Return True

        End Select

    End Function


    ''' <summary>
    ''' The new row takes its columns from the class's output table, so CreateShutsudaiDataRow fills
    ''' it with that schema before it is appended.
    ''' </summary>
    Private Sub AddShutsudaiData(ByVal mondaiRow As DataRow, ByVal classNo As Integer, ByVal isDuplicate2 As Boolean, ByVal isDuplicateOther As Boolean)

        Try
            Dim drShutsudai As DataRow = _outputMondaiData(classNo).NewRow

            TSMiniTestDataControler.CreateShutsudaiDataRow(mondaiRow, drShutsudai, isDuplicate2, isDuplicateOther)

            _outputMondaiData(classNo).Rows.Add(drShutsudai)

            Console.WriteLine(drShutsudai("問題番号") & ":" & drShutsudai("問題"))
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "出力用データテーブルの初期処理"
    ''' <summary>
    ''' 出力用データテーブルの初期設定
    ''' </summary>
    Private Sub InitOutputData()
        ' Arrays are sized クラス数 + 1 so a class number is used directly as the index, and names
        ' such as Class2_MondaiData follow that number.
        ReDim _outputMondaiData(_condition.クラス数)
        For i As Integer = 1 To _condition.クラス数
            _outputMondaiData(i) = TSMiniTestDataControler.AddColumnToOutputMondaiData
            _outputMondaiData(i).TableName = Replace("Classxx_MondaiData", "xx", CStr(i))
        Next

        ReDim _outputSetsumonData(_condition.クラス数)
        For i As Integer = 1 To _condition.クラス数
            _outputSetsumonData(i) = New DataTable
            With _outputSetsumonData(i)
                .TableName = Replace("Classxx_DaimonData", "xx", CStr(i))
                .Rows.Clear()
                .Columns.Clear()
                ' These columns match what SelectQuestion writes into each section row.
                .Columns.Add("大問番号", GetType(Integer))
                .Columns.Add("設問番号", GetType(Integer))
                .Columns.Add("問題指示文", GetType(String))
                .Columns.Add("編集フラグ", GetType(Integer))
                .Columns.Add("大問削除フラグ", GetType(Boolean))
            End With
        Next
    End Sub
#End Region

    ''' <summary>
    ''' 印刷、Web出力用に問題データをコピー
    ''' </summary>
    ''' <param name="mondaiData">問題データテーブルの配列</param>
    ''' <param name="daimonData">大問データテーブルの配列</param>
    ''' <param name="clasName">クラス名データの配列</param>
    ''' <remarks></remarks>
    Public Sub ImportMondaiData(ByVal mondaiData() As DataTable, ByVal daimonData() As DataTable, ByVal clasName() As String)
        Try
            ' For every purpose except these two, the outputs are replaced by copies of the
            ' incoming tables; for these two, the current outputs are kept and only the class
            ' names change.
            If TSCommon.purposeType <> TSConstants.TestType.Id.ShukanTest_RenshuTest _
                AndAlso TSCommon.purposeType <> TSConstants.TestType.Id.TaitoTest Then
                ' Element 0 of the incoming arrays is skipped, and the array grows one element per
                ' copy, so it ends with the same length as the input.
                ReDim _outputMondaiData(0)
                For i As Integer = 1 To mondaiData.Length - 1
                    ReDim Preserve _outputMondaiData(i)
                    _outputMondaiData(i) = mondaiData(i).Copy()
                Next

                ReDim _outputSetsumonData(0)
                For i As Integer = 1 To daimonData.Length - 1
                    ReDim Preserve _outputSetsumonData(i)
                    _outputSetsumonData(i) = daimonData(i).Copy()
                Next
            End If

            ' Class names are always replaced, using the same rule: element 0 is empty and
            ' elements from 1 up are copied from the input.
            ReDim _classsName(0)

            For i As Integer = 1 To clasName.Length - 1
                ReDim Preserve _classsName(i)
                _classsName(i) = clasName(i)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
