' Builds long-sentence fill-in-the-blank tests from an RTF question file whose text carries <Q>
' markup for each blank. CreateTest reads the file choice and filter words from the shared
' condition data. getRandamBlanks chooses the blanks to ask, createQuestionText numbers them, and
' createFrame renders the question, candidate list, blank answer sheet and answer key from RTF
' templates. createPreview splits those frames into fixed-size RichTextBox pages on a tab, and
' createRichTextForOutput joins the accumulated pages into one file. The class is a singleton, so
' its page list and last results are shared by every caller, and CreateTest must succeed before
' the output properties hold anything.
Imports System.IO
Imports System.Xml
Imports FarPoint.Win.SpreadJ
Imports fenrorex.telmeRa.TSCommonDefine
Imports fenrorex.minoLio.TSMiniTestFiles
Imports System.Data
Imports fenrorex.telmeRa


Public Class LongSentenceFillingPreviwe
    ''' <summary>
    ''' Read once from application settings when the shared properties initialize.
    ''' MAX_QUESTION_COLUMN is the number of answer cells per answer-sheet row and is used as a
    ''' divisor, so it must be positive. The two replace strings are markers searched for in the
    ''' answer template.
    ''' </summary>
    Shared Property MAX_QUESTION_COLUMN As Integer = My.Settings.long_sentence_question_column
    Shared Property NUMBER_REPLACE_CHAR As String = My.Settings.long_sentence_replace_number
    Shared Property CORRECT_ANSWER_REPLACE_CHAR As String = My.Settings.long_sentence_replace_answer
    ''' <summary>
    ''' Template file names, combined with Application.StartupPath in createFrame.
    ''' </summary>
    Shared Property TEMPLATE_CANDIDATE As String = My.Settings.long_sentence_template_candidate
    Shared Property TEMPLATE_ANSWER As String = My.Settings.long_sentence_template_answer
    Private _progressBar As frmProgressBar
    ''' <summary>
    ''' Labels are assigned by position: the nth entry of the shuffled candidate list gets the nth
    ''' label, so a test can have at most 46 candidates.
    ''' </summary>
    Private answerNumberStyle() As String = {"ア", "イ", "ウ", "エ", "オ", "カ", "キ", "ク", "ケ", "コ", "サ", "シ", "ス", "セ", "ソ", "タ", "チ", "ツ", "テ", "ト", "ナ", "ニ", "ヌ", "ネ", "ノ", "ハ", "ヒ", "フ", "ヘ", "ホ", "マ", "ミ", "ム", "メ", "モ", "ヤ", "ユ", "ヨ", "ラ", "リ", "ル", "レ", "ロ", "ワ", "ヲ", "ン"}
    ''' <summary>
    ''' Every preview page made by createPreviewPages is added here, and nothing in this class
    ''' removes them. Later previews therefore stack below earlier ones, and createRichTextForOutput
    ''' writes all of them.
    ''' </summary>
    Private ctlRTextsPrev As List(Of RichTextBox) = New List(Of RichTextBox)
    ''' <summary>
    ''' Created when the class initializes. With the private constructor, GetInstance hands every
    ''' caller this one object.
    ''' </summary>
    Private Shared _instance As New LongSentenceFillingPreviwe

    Private _outputLongSentenceFillingQuestion As QuestionResult
    Private _condition As TSConditionData
    Private _getData As TSMiniTestFiles
    ''' <summary>
    ''' CreateTest sets this to a two-element array in which only index 1 is filled.
    ''' </summary>
    Private _classsName() As String
    Private _outputLongSentenceFillingFrames As Frames

    Private ReadOnly Property defaultCorrectAnswerColor As Color
        Get
            Return Color.Red
        End Get
    End Property

    Public ReadOnly Property OutputLongSentenceFillingQuestion As QuestionResult
        Get
            Return _outputLongSentenceFillingQuestion
        End Get
    End Property

    Public ReadOnly Property OutputLongSentenceFillingFrames As Frames
        Get
            Return _outputLongSentenceFillingFrames
        End Get
    End Property

    Public ReadOnly Property ClassName As String()
        Get
            Return _classsName
        End Get
    End Property

    Private Sub New()
    End Sub

    Public Shared Function GetInstance() As LongSentenceFillingPreviwe
        Return _instance
    End Function

    ''' <summary>
    ''' Returns the RTF column of the first index row whose "章.節.項" key matches a hashtable entry
    ''' whose value has "1" as its first comma field. Returns Nothing when no entry is flagged or
    ''' none matches. When several entries are flagged, Hashtable enumeration order decides which
    ''' one wins.
    ''' </summary>
    Private Function getMondaiFileName(pHashTable As Hashtable) As String
        For Each prop As DictionaryEntry In pHashTable
            Dim keyWords() As String = Split(prop.Key, ".", , CompareMethod.Binary)
            Dim InputFlg() As String = Split(prop.Value, ",", , CompareMethod.Binary)
            If InputFlg(0) = "1" Then
                '入力値あり
                Dim data As TSMiniTestFiles = TSMiniTestFiles.GetInstance
                Dim dt As DataTable = data.IndexData.Data
                For rowidx As Integer = 0 To data.IndexData.Data.Rows.Count - 1
                    Dim row = dt(rowidx)
                    If prop.Key = String.Format("{0}.{1}.{2}", row("章番号"), row("節番号"), row("項番号")) Then
                        Return row("RTF")
                    End If
                Next
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Collects the comma-separated 属性値 words of every ConditionData1 row whose 番号 equals a flagged
    ''' key, keeping duplicates. An empty result means getRandamBlanks applies no word filter.
    ''' </summary>
    Private Function getWordConditions(pHashTable As Hashtable)
        Dim wordList = New List(Of String)

        For Each prop As DictionaryEntry In pHashTable
            Dim keyWords() As String = Split(prop.Key, ".", , CompareMethod.Binary)
            Dim InputFlg() As String = Split(prop.Value, ",", , CompareMethod.Binary)
            If InputFlg(0) = "1" Then
                '入力値あり
                Dim data As TSMiniTestFiles = TSMiniTestFiles.GetInstance
                Dim dt As DataTable = data.ConditionData1.Data
                For rowidx As Integer = 0 To data.ConditionData1.Data.Rows.Count - 1
                    Dim row = dt(rowidx)
                    If prop.Key = row("番号") Then
                        If Not IsDBNull(row("属性値")) Then
                            wordList.AddRange(Split(row("属性値"), ",", , CompareMethod.Binary))
                        End If
                    End If
                Next
            End If
        Next

        Return wordList.ToArray
    End Function

    ''' <summary>
    ''' The template holds row blocks separated by blank lines (vbLf &amp; vbLf in Text); pRow picks the
    ''' block, counted from 1, and it is appended pCopyingNumber times into pDelegateRTF, or a new
    ''' box when none is given.
    ''' </summary>
    Private Overloads Function getAnswerFrameFromTemplate(ByRef pTmpRText As RichTextBox, ByVal pRow As Integer, ByVal pCopyingNumber As Integer, _
                                              Optional ByRef pDelegateRTF As RichTextBox = Nothing) As String
        Dim i As Integer
        Dim length As Integer
        Dim StartPosition As Integer
        Dim tmpPosition As Integer
        Dim ChkPosition As Integer
        Dim nexposition As Integer
        Dim findex As Integer

        Dim destRText As RichTextBox = If(IsNothing(pDelegateRTF), New RichTextBox, pDelegateRTF)
        StartPosition = 0
        length = 0
        tmpPosition = 0
        nexposition = 0
        ' Skips pRow-1 separators. For example, pRow 3 finds the first pair, resumes two
        ' characters later, finds the second, and the block starts after it. If separators run
        ' out, tmpPosition is -1 and the first block is used. pRow 1 or 0 runs no loop and also
        ' starts at 0.
        For index As Integer = 1 To pRow - 1
            tmpPosition = pTmpRText.Text.IndexOf(vbLf & vbLf, nexposition)
            If (tmpPosition = -1) Then
                Exit For
            End If
            nexposition = tmpPosition + 2
        Next
        If (tmpPosition > 0) Then StartPosition = tmpPosition + 2

        ChkPosition = 0
        findex = StartPosition
        ChkPosition = pTmpRText.Text.IndexOf(vbLf & vbLf, findex)
        ' The block ends at the next separator. With none left, length stays 0 and the selection
        ' is empty.
        If (ChkPosition > 0) Then length = ChkPosition - StartPosition

        ' The start moves back one character onto the separator's second line feed while the
        ' length is kept, so the copy begins with that line break.
        If (StartPosition > 0) Then StartPosition = StartPosition - 1
        pTmpRText.Select(StartPosition, length)

        ' With pCopyingNumber 0 nothing is appended; createAnswerFramePlain relies on this when
        ' the count divides evenly.
        For i = 0 To pCopyingNumber - 1
            destRText.SelectionStart = destRText.TextLength
            destRText.SelectedRtf = OutPutRTF.MonoRtf(pTmpRText.SelectedRtf)
        Next
        ' Returns the whole destination text, not just the copies. Callers that pass pDelegateRTF
        ' read that box instead.
        Return destRText.Rtf
    End Function


    ''' <summary>
    ''' Pages are new RichTextBoxes sized like pOriginalCntlRText and stacked down pPageTab 25
    ''' pixels apart. They continue below the last control already in pCtlRTextsPrev, so a second
    ''' call (the answer key) follows the first. pOriginalCntlRText is shown while pages are built
    ''' and hidden at the end. An empty source adds no page.
    ''' </summary>
    Sub createPreviewPages(pSourceCntlRText As RichTextBox, _
                                       ByRef pCtlRTextsPrev As List(Of RichTextBox), _
                                       ByRef pOriginalCntlRText As RichTextBox, _
                                       ByRef pPageTab As TabPage, _
                                        pHeaderTitle As String, pHeaderClass As String)
        '予約のためFontサイズ（14）で計算
        Dim textAddLen As Integer
        Dim textAddLine As Integer

        Dim maxTextLen As Integer = 30
        Dim maxTextLine As Integer = 60

        textAddLen = 0
        textAddLine = 0

        Dim i As Integer
        Dim ctlNo As Integer
        Dim spos As Integer
        Dim pageNo As Integer = 0

        pOriginalCntlRText.Visible = True

        '第１問目のY位置
        ctlNo = If(pCtlRTextsPrev.Count = 0, 0, pCtlRTextsPrev.Count - 1)

        pageNo = 0

        ' The first page ever starts at Y 0; otherwise the first new page goes below the last
        ' existing one.
        Dim ctlDefaultPosY As Integer = If(pCtlRTextsPrev.Count = 0, 0, pCtlRTextsPrev.Item(ctlNo).Top + pOriginalCntlRText.Height + 25)

        i = 0
        Do While i < pSourceCntlRText.Text.Length

            textAddLen = 0
            textAddLine = 0
            pageNo = pageNo + 1

            Dim newCtl As New RichTextBox
            newCtl.Location = New Point(pOriginalCntlRText.Left, ctlDefaultPosY)
            newCtl.Size = New System.Drawing.Size(pOriginalCntlRText.Width, pOriginalCntlRText.Height)
            pPageTab.Controls.Add(newCtl)
            newCtl.Text = ""
            pCtlRTextsPrev.Add(newCtl)
            ctlNo = pCtlRTextsPrev.Count - 1
            ' Numbering runs across all calls, so names continue as rtfLongSentence_0, _1 and so
            ' on.
            newCtl.Name = "rtfLongSentence_" & ctlNo
            ' Only the first page of each call gets the title line, while every page gets the
            ' class line.
            If pageNo = 1 Then
                pCtlRTextsPrev.Item(ctlNo).SelectionStart = pSourceCntlRText.TextLength
                pCtlRTextsPrev.Item(ctlNo).SelectedText = pHeaderTitle + vbLf
            End If
            pCtlRTextsPrev.Item(ctlNo).SelectionStart = pSourceCntlRText.TextLength
            pCtlRTextsPrev.Item(ctlNo).SelectedText = pHeaderClass + vbLf

            '1問
            spos = i

            ' Lines are counted, not measured. A line feed ends a line, and a run without one
            ' counts as a line once 31 characters have accumulated; the next character is consumed
            ' as the break, so 32 characters make a line. A page closes after 60 lines, about
            ' 1,920 characters of unbroken text.
            Do While i < pSourceCntlRText.Text.Length And textAddLine < maxTextLine
                If pSourceCntlRText.Text.Substring(i, 1) = vbLf Or (textAddLen > maxTextLen) Then
                    textAddLen = 0
                    textAddLine = textAddLine + 1
                Else
                    textAddLen = textAddLen + 1
                End If
                i = i + 1
            Loop

            ' The counted range is copied as RTF so its formatting carries into the page.
            pSourceCntlRText.SelectionStart = spos
            pSourceCntlRText.SelectionLength = i - pSourceCntlRText.SelectionStart

            pCtlRTextsPrev.Item(ctlNo).SelectionStart = pSourceCntlRText.TextLength
            pCtlRTextsPrev.Item(ctlNo).SelectedRtf = pSourceCntlRText.SelectedRtf

            ctlDefaultPosY = pCtlRTextsPrev.Item(ctlNo).Top + pOriginalCntlRText.Height + 25

        Loop
        pOriginalCntlRText.Visible = False

    End Sub

    ''' <summary>
    ''' Treats the question text as XML by wrapping it in an &lt;rtf&gt; root, so it must be
    ''' well-formed or Load throws. Each &lt;Q&gt; element is one blank. Its seq is the
    ''' document-order index, its word is the inner text lower-cased unless noConvert parses as
    ''' true, and its candidate is the comma-separated words attribute.
    ''' </summary>
    Function getRandamBlanks(pQuestionStr As String, _
                            pCandidate() As String, inNum As Integer) As List(Of BlanksList)
        Dim voidList As List(Of BlanksList) = New List(Of BlanksList)
        Dim output As List(Of BlanksList) = New List(Of BlanksList)
        Dim xml As XmlDocument = New XmlDocument
        ' With no resolver set, DTDs and external entities referenced by the text are not fetched.
        xml.XmlResolver = Nothing
        ' Use an StringReader to create a TextReader.
        xml.Load(New IO.StringReader("<rtf>" & pQuestionStr & "</rtf>"))
        Dim nodes As XmlNodeList = xml.GetElementsByTagName("Q")

        'Questionノードからblankリストを作成
        For index As Integer = 0 To nodes.Count - 1
            Dim bl As BlanksList = New BlanksList
            Dim noConvert As Boolean

            bl.seq = index
            Dim elem As XmlElement = CType(nodes.Item(index), XmlElement)
            Boolean.TryParse(If(elem.HasAttribute("noConvert"), elem.GetAttribute("noConvert"), String.Empty), noConvert)
            If Not noConvert Then
                bl.word = nodes.Item(index).InnerText.ToLower
            Else
                bl.word = nodes.Item(index).InnerText
            End If
            bl.candidate = If(elem.HasAttribute("words"), elem.GetAttribute("words"), "")
            voidList.Add(bl)
        Next

        '候補からランダムに選択
        If pCandidate.Length = 0 Then
            output = voidList
        Else
            For index As Integer = 0 To pCandidate.Length - 1
                For Each obj As BlanksList In voidList
                    Dim candidate() As String = Split(obj.candidate, ",", , CompareMethod.Binary)
                    For num As Integer = 0 To candidate.Length - 1
                        If pCandidate(index) = candidate(num) AndAlso output.IndexOf(obj) = -1 Then
                            output.Add(obj)
                        End If
                    Next
                Next
            Next
        End If

        '指定数分（inNum）をランダムに選択
        If inNum <> -1 Then
            'inNum分以上でないとエラー
            If output.Count < inNum Then
                ' The shortage is raised as an exception, which CreateTest's handler turns into an
                ' error message and False. inNum -1 skips the whole selection and keeps every
                ' match.
                Throw New Exception("指定数分、穴埋め問題がありません")
            End If

            'outputの内inNum分をランダムに残す
            Dim randamResult As List(Of BlanksList)
            ' Ordering by a fresh GUID per element shuffles the list. The first inNum blanks are
            ' kept and re-sorted by seq; for example, matches with seq 0 to 4 and inNum 3 might
            ' give 1, 3, 4 in text order.
            Dim randomList As List(Of BlanksList) = output.OrderBy(Function(bl) System.Guid.NewGuid()).ToList
            randamResult = randomList.GetRange(0, inNum)
            output = randamResult.OrderBy(Function(bl) bl.seq).ToList
        End If
        Return output
    End Function

    ''' <summary>
    ''' Returns the chosen blanks in random order. This order fixes which label each word gets in
    ''' the candidate frame, and createCorrectAnswerFrame decodes it again.
    ''' </summary>
    Function getCadidateList(pCandidate As List(Of BlanksList)) As List(Of BlanksList)
        Return pCandidate.OrderBy(Function(bl) System.Guid.NewGuid()).ToList
    End Function

    Function createQuestionText(pQuestionStr As String, _
                            pBlanksCandidate As List(Of BlanksList)) As String
        Dim l As Integer
        Dim blcand As New List(Of BlanksList)
        Dim nodes As XmlNodeList
        Dim randamList As New List(Of BlanksList)

        l = 0
        Dim xmlDoc = New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(New IO.StringReader("<rtf>" & pQuestionStr & "</rtf>"))
        nodes = xmlDoc.GetElementsByTagName("Q")
        Dim n As Integer = 0

        ' GetElementsByTagName returns a live list, so replacing item 0 shrinks it, and the loop
        ' ends once every <Q> is gone.
        Do While (nodes.Count > 0)

            Dim repstr As String
            If (pBlanksCandidate.Exists(Function(o) o.seq = n)) Then
                l = l + 1
                repstr = String.Format("(　{0}　)", StrConv(l, VbStrConv.Wide))
            Else
                repstr = nodes.Item(0).InnerText
            End If

            nodes.Item(0).ParentNode.ReplaceChild(xmlDoc.CreateTextNode(repstr), nodes.Item(0))

            n = n + 1
        Loop
        Dim objStringWriter As New Text.StringBuilder
        Dim settings As Xml.XmlWriterSettings = New Xml.XmlWriterSettings
        settings.OmitXmlDeclaration = True
        Dim writer As XmlWriter = XmlWriter.Create(objStringWriter, settings)

        xmlDoc.Save(writer)

        Return xmlDoc.DocumentElement.InnerText

    End Function

    Function createQuestionFrame(pQuestionText As String) As String
        Dim outputRtfBox As New RichTextBox

        outputRtfBox.Text = pQuestionText

        Return outputRtfBox.Rtf
    End Function

    Overloads Function createCandidateFrame(pCandidateList As List(Of BlanksList), pTemplatePath As String, Optional pNoFrame As Boolean = True) As String
        Dim outputRtfBox As New RichTextBox
        Dim tmpRTextBox As New RichTextBox
        tmpRTextBox.LoadFile(pTemplatePath)
        outputRtfBox.Rtf = tmpRTextBox.Rtf
        outputRtfBox.SelectionStart = 0

        Dim n As Integer = 0
        Dim candidateArray As List(Of String) = New List(Of String)

        For Each obj In pCandidateList
            candidateArray.Add(String.Format("{0}　{1}", answerNumberStyle(n), obj.word))
            n += 1
        Next

        outputRtfBox.SelectedText = String.Join(" 　 ", candidateArray)
        outputRtfBox.SelectionStart = 0
        outputRtfBox.SelectAll()
        If Not pNoFrame Then
            Return outputRtfBox.SelectedRtf()
        Else
            Return outputRtfBox.SelectedText
        End If

    End Function

    ''' <summary>
    ''' Builds an answer sheet with pQuestionCount numbered cells. Template block
    ''' MAX_QUESTION_COLUMN is copied once per full row, and the block for the remainder is copied
    ''' once. For example, 12 questions with 5 columns give basicRowNumber 2 and separateNumber 2:
    ''' two 5-cell rows and one 2-cell row. With 10 questions separateNumber is 0, so the second
    ''' call copies nothing. A count of 0 returns an empty box's RTF.
    ''' </summary>
    Function createAnswerFramePlain(pQuestionCount As String, pTemplatePath As String) As String
        Dim i As Integer
        Dim findPos As Integer
        Dim srchIndex As Integer

        Dim tmpRTextBox As New RichTextBox
        Dim answerRTextBox As New RichTextBox

        If pQuestionCount = 0 Then
            Return tmpRTextBox.Rtf
        End If

        answerRTextBox.LoadFile(pTemplatePath)
        Dim basicRowNumber As Integer = Int(pQuestionCount / MAX_QUESTION_COLUMN)
        Dim separateNumber As Integer = If(pQuestionCount Mod MAX_QUESTION_COLUMN = 0, 0, pQuestionCount - (basicRowNumber * MAX_QUESTION_COLUMN))
        getAnswerFrameFromTemplate(answerRTextBox, MAX_QUESTION_COLUMN, basicRowNumber, tmpRTextBox)
        getAnswerFrameFromTemplate(answerRTextBox, separateNumber, If(separateNumber = 0, 0, 1), tmpRTextBox)

        i = 0
        Do
            ' Each NUMBER_REPLACE_CHAR is replaced by the running number 1, 2, 3 and so on. A
            ' replaced marker no longer matches, so advancing the search start by only one still
            ' reaches the next marker.
            findPos = tmpRTextBox.Find(NUMBER_REPLACE_CHAR, srchIndex, RichTextBoxFinds.MatchCase)
            If (findPos = -1) Then Exit Do

            i = i + 1
            tmpRTextBox.Select(findPos, Len(NUMBER_REPLACE_CHAR))
            tmpRTextBox.SelectedText = i

            srchIndex = srchIndex + 1
        Loop

        Return OutPutRTF.MonoRtf(tmpRTextBox.Rtf)

    End Function


    ''' <summary>
    ''' Produces the blank answer sheet: the numbered frame with every CORRECT_ANSWER_REPLACE_CHAR
    ''' marker deleted.
    ''' </summary>
    Function createAnswerFrame(pQuestionCount As String, pTemplatePath As String) As String
        Dim i As Integer
        Dim answerNum As Integer
        Dim answerRTextBox As New RichTextBox
        Dim srchIndex As Integer

        answerRTextBox.Rtf = createAnswerFramePlain(pQuestionCount, pTemplatePath)

        answerNum = 0
        Do
            i = answerRTextBox.Find(CORRECT_ANSWER_REPLACE_CHAR, srchIndex, RichTextBoxFinds.MatchCase)
            If (i = -1) Then Exit Do

            answerRTextBox.Select(i, Len(CORRECT_ANSWER_REPLACE_CHAR))
            answerRTextBox.SelectedText = ""
            answerNum = answerNum + 1
            srchIndex = srchIndex + 1
        Loop

        Return OutPutRTF.MonoRtf(answerRTextBox.Rtf)
    End Function

    ''' <summary>
    ''' Produces the answer key: the numbered frame with each answer marker, in order, replaced by
    ''' the label of the correct word and coloured red. Sorting by seq gives the card-th blank of
    ''' the text, and its index in the shuffled pCandidateList is the label position
    ''' createCandidateFrame used. For example, shuffled seqs [7, 2, 5] sort to [2, 5, 7] and give
    ''' the markers イ, ウ, ア.
    ''' </summary>
    Function createCorrectAnswerFrame(pCandidateList As List(Of BlanksList), pTemplatePath As String) As String
        Dim i As Integer

        Dim answerRTextBox As New RichTextBox
        answerRTextBox.Rtf = createAnswerFramePlain(pCandidateList.Count, pTemplatePath)

        Dim card As Integer = 0
        Dim srchIndex As Integer

        Dim randamCandidate = pCandidateList.OrderBy(Function(bl) bl.seq).ToList
        Do
            i = answerRTextBox.Find(CORRECT_ANSWER_REPLACE_CHAR, srchIndex, RichTextBoxFinds.MatchCase)
            If (i = -1) Then Exit Do

            Dim fingNum As Integer = pCandidateList.FindIndex(Function(n) n.seq = randamCandidate(card).seq)

            answerRTextBox.Select(i, Len(CORRECT_ANSWER_REPLACE_CHAR))
            answerRTextBox.SelectedText = answerNumberStyle(fingNum)
            ' Reselects the inserted label so that only it is coloured.
            answerRTextBox.Select(i, Len(answerNumberStyle(fingNum)))
            answerRTextBox.SelectionColor = defaultCorrectAnswerColor

            card = card + 1
            srchIndex = srchIndex + 1
        Loop
        Return OutPutRTF.MonoRtf(answerRTextBox.Rtf)
    End Function


    ''' <summary>
    ''' voidList holds the chosen blanks in text order, candidateList holds the same blanks
    ''' shuffled, and question holds the numbered text.
    ''' </summary>
    Function createQuestion(pQuestion As String, pCandidate() As String, pInNum As Integer) As QuestionResult
        Dim QuestionResult As New QuestionResult

        QuestionResult.voidList = getRandamBlanks(pQuestion, pCandidate, pInNum)
        QuestionResult.candidateList = getCadidateList(QuestionResult.voidList)
        QuestionResult.question = createQuestionText(pQuestion, QuestionResult.voidList)

        Return QuestionResult

    End Function
    ''' <summary>
    ''' pQuestionCount is the number of chosen blanks. The candidate frame and the answer key
    ''' receive the same shuffled list, so their labels agree.
    ''' </summary>
    Function createFrame(pQuestion As String, pQuestionCount As Integer, pCandidateList As List(Of BlanksList)) As Frames
        Dim Frames As New Frames

        Frames.questionFrame = createQuestionFrame(pQuestion)
        Frames.candidateFrame = createCandidateFrame(pCandidateList, Path.Combine(Application.StartupPath, TEMPLATE_CANDIDATE))
        Frames.answerFrame = createAnswerFrame(pQuestionCount, Path.Combine(Application.StartupPath, TEMPLATE_ANSWER))
        Frames.correctAnswerFrame = createCorrectAnswerFrame(pCandidateList, Path.Combine(Application.StartupPath, TEMPLATE_ANSWER))

        Return Frames
    End Function

    ''' <summary>
    ''' Question, candidates and blank answer sheet are concatenated and paged first. The answer key
    ''' is paged separately with a prefixed title, so its pages start on new controls below them.
    ''' </summary>
    Sub createPreview(pFrames As Frames, ByRef pOriginalCntlRText As RichTextBox, ByRef pPageTab As TabPage, pHeaderTitle As String, pHeaderClass As String)

        Dim rtbzenbun As New RichTextBox
        Dim rtbAnswerFrame As New RichTextBox

        rtbzenbun.SelectionStart = rtbzenbun.TextLength()
        rtbzenbun.SelectedRtf = pFrames.questionFrame
        rtbzenbun.SelectionStart = rtbzenbun.TextLength()
        rtbzenbun.SelectedRtf = pFrames.candidateFrame
        rtbzenbun.SelectionStart = rtbzenbun.TextLength()
        rtbzenbun.SelectedRtf = pFrames.answerFrame

        createPreviewPages(rtbzenbun, ctlRTextsPrev, pOriginalCntlRText, pPageTab, pHeaderTitle, pHeaderClass)

        rtbAnswerFrame.SelectionStart = rtbAnswerFrame.TextLength()
        rtbAnswerFrame.SelectedRtf = pFrames.correctAnswerFrame

        createPreviewPages(rtbAnswerFrame, ctlRTextsPrev, pOriginalCntlRText, pPageTab, "■■　解答　■■　" & pHeaderTitle, pHeaderClass)

    End Sub

    ''' <summary>
    ''' Performs the same file lookup as CreateTest and counts the blanks that match the word filter
    ''' with no limit (inNum -1). Returns 0 when no file is selected.
    ''' </summary>
    Public Function getQuestionCount() As Integer

        _condition = TSConditionData.GetInstance
        _getData = TSMiniTestFiles.GetInstance

        Dim mondaiFName As String
        Dim mondaiFolderPath As String
        Dim candidate() As String = getWordConditions(_condition.絞込み条件１)

        mondaiFolderPath = TSCommon.QuestionFolderPath(_condition.書籍インストール状況, _
                                                           _condition.科目, _
                                                           _condition.書籍コード, _
                                                           _condition.書籍バージョン, _
                                                           TSConstants.TestType.Id.トレーニング)

        mondaiFName = getMondaiFileName(_condition.目次)
        If IsNothing(mondaiFName) Then Return 0

        Dim templatePath As String = Path.Combine(mondaiFolderPath, "問題", mondaiFName)
        Dim srcRTextBox As New RichTextBox

        srcRTextBox.LoadFile(templatePath)

        Dim candidateList As List(Of BlanksList)

        candidateList = getRandamBlanks(srcRTextBox.Text, candidate, -1)

        Return candidateList.Count

    End Function

    ''' <summary>
    ''' Concatenates every preview page, each followed by a form feed character (Chr(12)), and saves
    ''' the result as RTF. It returns True whenever it finishes; errors from saving reach the
    ''' caller.
    ''' </summary>
    Public Function createRichTextForOutput(pSavePath As String) As Boolean
        Dim outPutRtextBox As New RichTextBox
        For Each tmpRText In ctlRTextsPrev
            tmpRText.SelectionStart = 0
            tmpRText.SelectionLength = tmpRText.TextLength
            outPutRtextBox.SelectionStart = outPutRtextBox.TextLength
            outPutRtextBox.SelectedRtf = tmpRText.SelectedRtf
            outPutRtextBox.SelectionStart = outPutRtextBox.TextLength
            outPutRtextBox.SelectedText = Chr(12)
        Next
        outPutRtextBox.SaveFile(pSavePath)
        Return True
    End Function

    ''' <summary>
    ''' Runs the whole build under a progress window. Returns False without a message when no file
    ''' is selected. Any exception, including too few matching blanks, shows an error and returns
    ''' False. Finally disposes the progress window on every path, including early returns.
    ''' </summary>
    Public Function CreateTest() As Boolean

        _progressBar = New frmProgressBar
        _progressBar.ProgressValue = 0
        _progressBar.Message = "テスト作成中..."
        _progressBar.Show()
        Try
            _progressBar.ProgressValue = 20

            _condition = TSConditionData.GetInstance
            _progressBar.ProgressValue = 40
            _getData = TSMiniTestFiles.GetInstance

            Dim mondaiFName As String
            Dim mondaiFolderPath As String
            Dim cardNum As Integer
            Dim candidate() As String = getWordConditions(_condition.絞込み条件１)

            '出題数
            cardNum = _condition.総出題数
            ' The easy-mode total is used when the purpose is easy mode; otherwise the overall
            ' total applies.
            If _condition.目的 = TSConstants.TestType.Id.簡単モード Then
                cardNum = _condition.簡単モード総出題数
            Else
                cardNum = _condition.総出題数
            End If

            mondaiFolderPath = TSCommon.QuestionFolderPath(_condition.書籍インストール状況, _
                                                               _condition.科目, _
                                                               _condition.書籍コード, _
                                                               _condition.書籍バージョン, _
                                                               TSConstants.TestType.Id.トレーニング)

            mondaiFName = getMondaiFileName(_condition.目次)
            If IsNothing(mondaiFName) Then Return False

            Dim templatePath As String = Path.Combine(mondaiFolderPath, "問題", mondaiFName)
            Dim srcRTextBox As New RichTextBox

            srcRTextBox.LoadFile(templatePath)
            _progressBar.ProgressValue = 60
            ' The loaded box's Text, not its RTF, is parsed, so the <Q> markup must appear as
            ' literal text in the file.
            _outputLongSentenceFillingQuestion = createQuestion(srcRTextBox.Text, candidate, cardNum)
            _progressBar.ProgressValue = 80
            _outputLongSentenceFillingFrames = createFrame(_outputLongSentenceFillingQuestion.question, _outputLongSentenceFillingQuestion.voidList.Count, _outputLongSentenceFillingQuestion.candidateList)
            _progressBar.ProgressValue = 90

            Dim formerCommonsetting As TSCommonSetting = TSCommonSetting.GetInstance
            ' ReDim(1) makes two slots; only slot 1 is filled, and slot 0 stays Nothing.
            ReDim _classsName(1)
            _classsName(1) = formerCommonsetting._obj_NameClass


            Return True
        Catch ex As Exception
            MsgBox.MsgBoxErr("テストの作成に失敗しました。")
            Return False
        Finally
            _progressBar.Dispose()
        End Try

    End Function

End Class
