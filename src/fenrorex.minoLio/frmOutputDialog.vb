' Builds a printable or saveable test document from question data and sends it to Word,
' IchitaroLib or a RichTextBox-based fallback. One of the four Show* functions stores the caller's
' data in fields, sets _mode and opens the form modally. btnOK_Click then checks for the word
' processor and asks for a save path in output mode. For each chosen pattern it calls
' GetRtfString, which builds a RichTextBox through CreateRichTextBox or
' CreateRichTextBoxLongSentenceFilling and converts it with OutPutRTF. The result is written as a
' Shift_JIS temp .rtf and passed to ProcWord, ProcIchitaro or ProcNoWordProcesser. Order matters
' because of shared fields: _noWordProcessor_action must be set before the RichTextBox is built,
' and _subjectId is set by the builder and read later by ProcWord. The per-pattern arrays are
' walked from index 1, and the fallback print path keeps temp paths in _listTempPath until
' ProcNoWordProcesserPrint has printed them.
Imports System.Data
Imports fenrorex.telmeRa
Imports System.IO
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.Text

Public Class frmOutputDialog

    ''' <summary>
    ''' Passed as a plain integer to the late-bound Paragraphs.LineSpacingRule in ProcWord, so each
    ''' number must be the one Word itself uses for that rule. Only wdLineSpaceExactly (4) is
    ''' assigned here.
    ''' </summary>
    Private Enum WdLineSpacing
        wdLineSpace1pt5 = 1
        wdLineSpaceAtLeast = 2
        wdLineSpaceDouble = 3
        wdLineSpaceExactly = 4
        wdLineSpaceMultiple = 5
        wdLineSpaceSingle = 6
    End Enum

    ''' <summary>
    ''' Chosen by which Show* function opened the dialog. print sends the result to a printer with
    ''' no save dialog. output saves to a user-chosen file and then opens it with the processor.
    ''' </summary>
    Public Enum mode
        print = 1
        output = 2
    End Enum

    '１行の間隔
    Private Structure PARAFORMAT
        ''' <summary>
        ''' Layout must match the native paragraph-format structure that EM_SETPARAFORMAT reads
        ''' through the lParam pointer. Field order and widths decide the byte offsets, and cbSize
        ''' is filled from Marshal.SizeOf in SetLineFormat so the control knows how large a
        ''' structure it received.
        ''' </summary>
        Dim cbSize As Integer
        Dim dwMask As UInt32
        Dim wNumbering As Int16
        Dim wReserved As Int16
        Dim dxStartIndent As Int32
        Dim dxRightIndent As Int32
        Dim dxOffset As Int32
        Dim wAlignment As Int16
        Dim cTabCount As Int16
        ''' <summary>
        ''' Marshalled inline as exactly 32 Int32 slots, so the spacing fields after it sit at the
        ''' offsets the control expects; a different SizeConst would shift dyLineSpacing and
        ''' bLineSpacingRule.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Dim rgxTabs As Int32()
        Dim dySpaceBefore As Int32
        Dim dySpaceAfter As Int32
        Dim dyLineSpacing As Int32
        Dim sStyle As Int16
        Dim bLineSpacingRule As Byte
        Dim bOutlineLevel As Byte
        Dim wShadingWeight As Int16
        Dim wShadingStyle As Int16
        Dim wNumberingStart As Int16
        Dim wNumberingStyle As Int16
        Dim wNumberingTab As Int16
        Dim wBorderSpace As Int16
        Dim wBorderWidth As Int16
        Dim wBorders As Int16
    End Structure
    ''' <summary>
    ''' Mask bits for PARAFORMAT.dwMask; the control applies only the fields whose bit is set.
    ''' SetLineFormat uses only PFM_LINESPACING, so spacing before and after paragraphs is left as
    ''' it was.
    ''' </summary>
    Private Const PFM_SPACEBEFORE As Integer = &H40
    Private Const PFM_SPACEAFTER As Integer = &H80
    Private Const PFM_LINESPACING As Integer = &H100
    ''' <summary>
    ''' Passed as wParam so the format applies to the current selection, which SetLineFormat first
    ''' sets to the whole text.
    ''' </summary>
    Private Const SCF_SELECTION As Integer = &H1
    ''' <summary>
    ''' 1095 is WM_USER (1024) + 71, the rich edit message that sets paragraph formatting.
    ''' </summary>
    Private Const EM_SETPARAFORMAT As Integer = 1095

    ''' <summary>
    ''' lParam is ByRef so the structure is marshalled as a pointer; the IntPtr result is ignored by
    ''' SetLineFormat.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Auto)> _
    Private Shared Function SendMessage(ByVal hWnd As HandleRef, _
    ByVal msg As Integer, ByVal wParam As Integer, _
    ByRef lParam As PARAFORMAT) As IntPtr
    End Function

    ''' <summary>
    ''' Arrays are indexed by pattern number and walked from 1 by btnOK_Click, CreateRichTextBox and
    ''' SaveUseHistory. Rows of _mondaiData(i) are joined to rows of _setsumonData(i) by equal 大問番号
    ''' values.
    ''' </summary>
    Private _mondaiData() As DataTable
    Private _setsumonData() As DataTable
    ''' <summary>
    ''' Indexed like the data arrays. Entry 0 is also read by the fallback print setup when "all
    ''' patterns" is chosen, because page_index is 0 then.
    ''' </summary>
    Private _pageSetting() As TSPageSetting_CurrentPattern
    ''' <summary>
    ''' Pattern shown by the caller. It becomes page_index when rbnOne is checked, and only the loop
    ''' pass with that index is processed.
    ''' </summary>
    Private _selectedIndex As Integer
    ''' <summary>
    ''' Assigned only inside the two RichTextBox builders and read by ProcWord and the builders.
    ''' GetRtfString must therefore run before ProcWord in the same click, and btnOK_Click keeps
    ''' that order.
    ''' </summary>
    Private _subjectId As fenrorex.telmeRa.TSConstants.Subject.Id
    Private _className() As String
    ''' <summary>
    ''' Created fresh by ProcNoWordProcesserPrint and read by PrintDocument1_PrintPage while each
    ''' temp file is printed.
    ''' </summary>
    Private _richTextBoxCtrl As RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
    Private _longSentenceFillingQuestion As QuestionResult
    Private _longSentenceFillingFrames As Frames
    ''' <summary>
    ''' One entry per step of CreateRichTextBoxLongSentenceFilling, read by setNewLine at indexes 0
    ''' to 2, and at 3 when the answer box is shown.
    ''' </summary>
    Private _longSentenceFillingNewLine As List(Of LongSentenceNewLines)
    Private _mode As mode
    ''' <summary>
    ''' Returned by the Show* functions after ShowDialog closes. btnOK_Click sets it to True at its
    ''' end, even after a caught error; Cancel, Escape and every early Exit Sub leave it False.
    ''' </summary>
    Private _ret As Boolean

    ''' <summary>
    ''' Becomes True only after the user accepts the fallback for a missing word processor. It must
    ''' be set before GetRtfString, because CreateRichTextBox and setNewLine use it to decide
    ''' B4_double form feeds. It also selects ProcNoWordProcesser and the final PrintDocument1 step.
    ''' </summary>
    Private _noWordProcessor_action As Boolean = False
    ''' <summary>
    ''' Temp .rtf paths collected by ProcNoWordProcesser in print mode. They are printed one by one
    ''' by ProcNoWordProcesserPrint and deleted at the end of btnOK_Click.
    ''' </summary>
    Private _listTempPath As New List(Of String)

    ''' <summary>
    ''' Print entry point for table-based tests. chkAllInOne is hidden and unchecked, so "all
    ''' patterns" always means one pass per pattern in btnOK_Click. Any exception while setting up
    ''' or showing the form returns False.
    ''' </summary>
    Public Function ShowPrinDialog(ByVal outputMondaiData() As DataTable _
    , ByVal outputSetsumonData() As DataTable _
    , ByVal className() As String _
    , ByVal selectedIndex As Integer _
    , ByVal pageSetting() As TSPageSetting_CurrentPattern) As Boolean
        Try
            Me.Text = "印刷対象の設定"
            rbnOne.Text = "現在表示中のパターンのみ印刷する"
            rbnAll.Text = "全てのパターンを印刷する"
            rbnOne.Checked = True
            chkAllInOne.Visible = False
            chkAllInOne.Checked = False
            lblWorn1.Visible = False
            ' For the long-sentence types the pattern choice is disabled, because btnOK_Click
            ' handles those types as one document built from pattern 1.
            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
            OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                Me.GroupBox1.Enabled = False
            Else
                Me.GroupBox1.Enabled = True
            End If
            _mondaiData = outputMondaiData
            _setsumonData = outputSetsumonData
            _pageSetting = pageSetting
            _className = className
            _mode = mode.print
            _selectedIndex = selectedIndex
            ' Blocks until btnOK_Click, btnCancel_Click or Escape closes the form; _ret is read
            ' only after that.
            ShowDialog()
            Return _ret
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Print entry point for long-sentence tests: the question and frame objects are stored instead
    ''' of DataTables. btnOK_Click reaches these fields only through its branch keyed on
    ''' TSCommon.purposeType, so that value must name a long-sentence type when this overload is
    ''' used.
    ''' </summary>
    Public Function ShowPrinDialog(ByVal OutputLongSentenceFillingQuestion As QuestionResult _
        , ByVal OutputLongSentenceFillingFrames As Frames _
        , ByVal LongSentenceFillingNewLine As List(Of LongSentenceNewLines) _
        , ByVal className() As String _
        , ByVal selectedIndex As Integer _
        , ByVal pageSetting() As TSPageSetting_CurrentPattern) As Boolean
        Try
            Me.Text = "印刷対象の設定"
            rbnOne.Text = "現在表示中のパターンのみ印刷する"
            rbnAll.Text = "全てのパターンを印刷する"
            rbnOne.Checked = True
            chkAllInOne.Visible = False
            chkAllInOne.Checked = False
            lblWorn1.Visible = False
            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
            OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                Me.GroupBox1.Enabled = False
            Else
                Me.GroupBox1.Enabled = True
            End If
            _longSentenceFillingQuestion = OutputLongSentenceFillingQuestion
            _longSentenceFillingFrames = OutputLongSentenceFillingFrames
            _longSentenceFillingNewLine = LongSentenceFillingNewLine
            _pageSetting = pageSetting
            _className = className
            _mode = mode.print
            _selectedIndex = selectedIndex
            ShowDialog()
            Return _ret
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Output entry point for table-based tests. chkAllInOne is shown but starts disabled;
    ''' rbnAll_CheckedChanged enables it only while rbnAll is checked, so a combined file needs both
    ''' choices.
    ''' </summary>
    Public Function ShowOutpuDialog(ByVal outputMondaiData() As DataTable _
   , ByVal outputSetsumonData() As DataTable _
   , ByVal className() As String _
   , ByVal selectedIndex As Integer _
   , ByVal pageSetting() As TSPageSetting_CurrentPattern) As Boolean
        Try
            Me.Text = "出力対象の設定"
            rbnOne.Text = "現在表示中のパターンのみ出力する"
            rbnAll.Text = "全てのパターンを出力する"
            rbnOne.Checked = True
            chkAllInOne.Enabled = False
            chkAllInOne.Visible = True
            lblWorn1.Visible = True
            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
            OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                Me.GroupBox1.Enabled = False
            Else
                Me.GroupBox1.Enabled = True
            End If
            _mondaiData = outputMondaiData
            _setsumonData = outputSetsumonData
            _pageSetting = pageSetting
            _className = className
            _mode = mode.output
            _selectedIndex = selectedIndex
            ShowDialog()
            Return _ret
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Output entry point for long-sentence tests; the setup is the same as the print overload
    ''' apart from the captions and the visible chkAllInOne and lblWorn1.
    ''' </summary>
    Public Function ShowOutpuDialog(ByVal OutputLongSentenceFillingQuestion As QuestionResult _
        , ByVal OutputLongSentenceFillingFrames As Frames _
        , ByVal LongSentenceFillingNewLine As List(Of LongSentenceNewLines) _
        , ByVal className() As String _
        , ByVal selectedIndex As Integer _
        , ByVal pageSetting() As TSPageSetting_CurrentPattern) As Boolean
        Try
            Me.Text = "出力対象の設定"
            rbnOne.Text = "現在表示中のパターンのみ出力する"
            rbnAll.Text = "全てのパターンを出力する"
            rbnOne.Checked = True
            chkAllInOne.Enabled = False
            chkAllInOne.Visible = True
            lblWorn1.Visible = True
            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
            OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                Me.GroupBox1.Enabled = False
            Else
                Me.GroupBox1.Enabled = True
            End If
            _longSentenceFillingQuestion = OutputLongSentenceFillingQuestion
            _longSentenceFillingFrames = OutputLongSentenceFillingFrames
            _longSentenceFillingNewLine = LongSentenceFillingNewLine
            _pageSetting = pageSetting
            _className = className
            _mode = mode.output
            _selectedIndex = selectedIndex
            ShowDialog()
            Return _ret
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Escape goes through btnCancel, so it closes and disposes the form the same way and leaves
    ''' _ret False.
    ''' </summary>
    Private Sub frmOutputDialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Runs the whole job: an optional warning, the processor check with fallback choice, the save
    ''' dialog, building and writing RTF per pattern, dispatch to a processor, and for fallback
    ''' printing the printer setup and print. Errors from any step are caught once at the end; the
    ''' form is then closed with _ret True.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim tssetting As TSConditionData = TSConditionData.GetInstance
            ' Applies only to table-based tests in output mode with at least two patterns. Slot 0
            ' is not a pattern, so a Length of 3 gives 2 > 1 and shows the warning, while a Length
            ' of 2 (one pattern) does not.
            If TSCommon.purposeType <> TSConstants.TestType.Id.LongSentenceFilling And _
               TSCommon.purposeType <> TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                If _mode = mode.output AndAlso _setsumonData.Length - 1 > 1 Then
                    If rbnAll.Checked And chkAllInOne.Checked Then
                        If tssetting.テストを１ページに収める Then
                            ' Cancel here returns without closing the form, so the user can change
                            ' the choices and press OK again.
                            If MsgBoxOKCancel("「1つのファイルに出力する」が選択されています。" & vbCrLf & _
                               "プレビュー画面と異なる書式で出力される可能性があります。" & vbCrLf & _
                               "よろしいですか？" _
                            ) = System.Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            ' An empty or missing path makes File.Exists return False and starts the fallback
            ' questions below.
            Dim wordProcessorPath As String = GetRtfExePath()
            If File.Exists(wordProcessorPath) = False Then
                If _mode = mode.print Then
                    ' In print mode, KOKUGO has no fallback: the form closes with an error. Other
                    ' subjects may continue with the preview-based printing path.
                    If tssetting.科目 = TSConstants.Subject.Id.KOKUGO Then
                        MsgBoxErr("各種設定画面で選択されたワープロソフトがインストールされていません。" & vbCrLf & _
                           "本ソフトは，Word，もしくは一太郎がインストールされたPCでのご利用を前提に作成しています。いずれかのワープロソフトをインストールしてください。")
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    Else
                        If MsgBoxYesNo("各種設定画面で選択されたワープロソフトがインストールされていません。" & vbCrLf & _
                           "ワープロソフトがインストールされていない場合に用いる回避手段で，プレビュー画面の表示情報を印刷します。" & vbCrLf & _
                           "※本ソフトは，Word，もしくは一太郎がインストールされたPCでのご利用を" & vbCrLf & _
                           "前提に作成しています。回避手段で印刷する場合は，レイアウトが崩れたり，" & vbCrLf & _
                           "文字化けが発生したりすることがありますので，予めご了承ください。" & vbCrLf & vbCrLf & _
                           "よろしいですか？") = Windows.Forms.DialogResult.No Then
                            Me.Close()
                            Me.Dispose()
                            Exit Sub
                        End If
                    End If
                End If
                ' In output mode the fallback saves RTF and opens it with WordPad.
                ' wordProcessorPath is replaced here because the later Process.Start uses it to
                ' open each saved file.
                If _mode = mode.output Then
                    If MsgBoxYesNo("各種設定画面で選択されたワープロソフトがインストールされていません。" & vbCrLf & _
                       "回避手段として，プレビュー画面の表示データをWordPadで開きます。" & vbCrLf & _
                       "※本ソフトは，Word，もしくは一太郎がインストールされたPCでのご利用を" & vbCrLf & _
                       "前提に作成しています。WordPadでデータを開く場合は，レイアウトが崩れたり，" & vbCrLf & _
                       "文字化けが発生したりすることがありますので，予めご了承ください。" & vbCrLf & vbCrLf & _
                       "よろしいですか？") = Windows.Forms.DialogResult.No Then
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    End If
                    wordProcessorPath = CStr(TSCommon.WordPadPath("WordPad.Document.1"))
                    If File.Exists(wordProcessorPath) = False Then
                        MsgBoxErr("WordPadが存在しません。処理を中止します。")
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    End If
                End If
                ' Reached only when the user accepted a fallback in either mode; every refusal
                ' above has already exited.
                _noWordProcessor_action = True
            End If
            Dim tscs As TSCommonSetting = TSCommonSetting.GetInstance
            Dim isIchitaro As Boolean
            ' Decides between ProcIchitaro and ProcWord when a processor exists; ignored once
            ' _noWordProcessor_action is True.
            If tscs._obj_WordProcessor = TSConstants.wordProcessorType.JXW Then
                isIchitaro = True
            Else
                isIchitaro = False
            End If

            Dim kana_bookname As String = tssetting.書籍名
            Dim sfd As New SaveFileDialog
            ' A save dialog appears only in output mode. In print mode sfd.FileName stays empty,
            ' and the paths built from it are never read, because every Proc* routine returns in
            ' print mode before using outputPath.
            If _mode = mode.output Then
                If _noWordProcessor_action = True Then
                    sfd.DefaultExt = "rtf"
                    sfd.Filter = "リッチ テキスト形式 (RTF)|*.rtf"
                    ' The suggested name is the current date as yyyyMMdd, an underscore, then 書籍名.
                    ' Cancelling leaves the form open with _ret False.
                    sfd.FileName = Format(Now(), "yyyyMMdd") & "_" & kana_bookname & ""
                    If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                ElseIf isIchitaro Then
                    sfd.DefaultExt = "jtd"
                    sfd.Filter = "一太郎 ﾌｧｲﾙ|*.jtd"
                    sfd.FileName = Format(Now(), "yyyyMMdd") & "_" & kana_bookname & ""
                    If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                ElseIf Not isIchitaro Then
                    sfd.DefaultExt = "docx"
                    ' FilterIndex 2 preselects the .docx entry. ProcWord later picks the save
                    ' format from the last four characters of the chosen name.
                    sfd.Filter = "Word 文書 (*.doc)|*.doc|Word 文書 (*.docx)|*.docx"
                    sfd.FilterIndex = 2
                    sfd.FileName = Format(Now(), "yyyyMMdd") & "_" & kana_bookname & ""
                    If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End If
            End If

            ' 0 means all patterns in one build; GetRtfString passes it on as classNo, and
            ' CreateRichTextBox then writes every pattern into one box separated by form feeds.
            ' Any other value is a single pattern index.
            Dim page_index As Integer
            If rbnAll.Checked = True Then
                page_index = 0
            Else
                page_index = _selectedIndex
            End If

            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
                OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
                ' Long-sentence tests always use pattern 1's settings and produce one file,
                ' whatever the radio buttons say; page_index only changes which entry supplies the
                ' font when it is not 0.
                Dim i As Integer = 1
                Dim rs As TSPageSetting_CurrentPattern = _pageSetting(i)
                Dim rtfstr As String
                rtfstr = GetRtfString(rs, page_index)
                ' GetTempFileName creates an empty .tmp file. It is deleted and the name given an
                ' .rtf extension, so the processor opens the file as RTF; Replace changes every
                ' ".tmp" in the path.
                Dim tmpPath_ As String = System.IO.Path.GetTempFileName '一時ファイルのパス
                IO.File.Delete(tmpPath_)
                tmpPath_ = Replace(tmpPath_, ".tmp", ".rtf")
                ' Written as Shift_JIS, the same encoding ProcNoWordProcesser uses when it
                ' rewrites or saves the RTF.
                Using writer As New StreamWriter(tmpPath_, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    writer.Write(rtfstr)
                End Using
                Dim outputPath_ As String
                Dim extension_ As String = System.IO.Path.GetExtension(sfd.FileName) '拡張子の取得
                outputPath_ = sfd.FileName
                If _noWordProcessor_action Then
                    ProcNoWordProcesser(rtfstr, tmpPath_, outputPath_, 1)
                ElseIf isIchitaro And Not _noWordProcessor_action Then
                    ProcIchitaro(tmpPath_, outputPath_, 1)
                ElseIf Not isIchitaro And Not _noWordProcessor_action Then
                    ProcWord(tmpPath_, outputPath_, 1)
                End If
                ' In fallback print mode the temp file must survive, because ProcNoWordProcesser
                ' has queued it in _listTempPath for printing after the loop. In every other case
                ' it is deleted here, and a failed delete is ignored.
                If _noWordProcessor_action And _mode = mode.print Then

                Else
                    Try
                        If File.Exists(tmpPath_) Then
                            File.Delete(tmpPath_)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                If _mode = mode.output Then
                    ' The saved file is opened with the processor or WordPad, passing the path
                    ' through TSCommon.GetShortPath.
                    Dim shortpath As String = TSCommon.GetShortPath(outputPath_)
                    Process.Start(wordProcessorPath, shortpath)
                End If
            Else
                ' Three selection cases. Separate files: every i runs and page_index follows i.
                ' Current pattern only: passes with i other than the selected index are skipped.
                ' One combined file: only i = 1 runs with page_index still 0, so the single build
                ' already holds all patterns and the loop exits at i = 2.
                For i As Integer = 1 To _setsumonData.Length - 1

                    If rbnAll.Checked = True And chkAllInOne.Checked = False Then
                        page_index = i
                    Else
                        If rbnOne.Checked = True Then
                            If i = page_index Then
                            Else
                                Continue For
                            End If
                        Else
                            If i > 1 Then
                                Exit For
                            End If
                        End If
                    End If

                    ' In combined mode this is always _pageSetting(1), so pattern 1's layout
                    ' settings apply to the whole file.
                    Dim rs As TSPageSetting_CurrentPattern = _pageSetting(i)
                    Dim rtfstr As String
                    rtfstr = GetRtfString(rs, page_index)

                    ' Recorded per build; page_index 0 marks the questions of every pattern in one
                    ' call.
                    SaveUseHistory(_mondaiData, page_index)

                    Dim tmpPath_ As String = System.IO.Path.GetTempFileName    '一時ファイルのパス
                    IO.File.Delete(tmpPath_)
                    tmpPath_ = Replace(tmpPath_, ".tmp", ".rtf")
                    Using writer As New StreamWriter(tmpPath_, False, System.Text.Encoding.GetEncoding("shift_jis"))
                        writer.Write(rtfstr)
                    End Using
                    Dim extension_ As String = System.IO.Path.GetExtension(sfd.FileName)    '拡張子の取得
                    Dim outputPath_ As String
                    ' Only "all patterns as separate files" changes the name. Example: a chosen
                    ' "C:\out\test.docx" with i = 2 gives "C:\out\test(2).docx". Replace removes
                    ' every occurrence of the extension text, not only the last one.
                    If rbnAll.Checked = True AndAlso chkAllInOne.Checked = True Then
                        outputPath_ = sfd.FileName
                    ElseIf rbnOne.Checked = True Then
                        outputPath_ = sfd.FileName
                    Else
                        outputPath_ = Replace(sfd.FileName, extension_, "") & "(" & i & ")" & extension_
                    End If

                    ' Exactly one branch runs: the fallback first, otherwise the processor from
                    ' the common setting.
                    If _noWordProcessor_action Then
                        ProcNoWordProcesser(rtfstr, tmpPath_, outputPath_, i)
                    ElseIf isIchitaro And Not _noWordProcessor_action Then
                        ProcIchitaro(tmpPath_, outputPath_, i)
                    ElseIf Not isIchitaro And Not _noWordProcessor_action Then
                        ProcWord(tmpPath_, outputPath_, i)
                    End If
                    If _noWordProcessor_action And _mode = mode.print Then

                    Else
                        Try
                            If File.Exists(tmpPath_) Then
                                File.Delete(tmpPath_)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If _mode = mode.output Then
                        Dim shortpath As String = TSCommon.GetShortPath(outputPath_)
                        Process.Start(wordProcessorPath, shortpath)
                    End If
                Next
            End If

            ' Runs once after all passes. page_index is whatever the loop left: the selected
            ' pattern, 0 for a combined build, or the last pattern printed when each was built
            ' separately; paper size and margins come from that entry.
            If _noWordProcessor_action And _mode = mode.print Then
                Dim ppaperKind As Printing.PaperKind

                ' A size id with no Case leaves ppaperKind at its default of 0, which is
                ' PaperKind.Custom.
                Select Case _pageSetting(page_index)._obj_PageSize
                    Case TSConstants.Layout.PaperSize.Id.A4
                        ppaperKind = Printing.PaperKind.A4
                    Case TSConstants.Layout.PaperSize.Id.B5
                        ppaperKind = Printing.PaperKind.B5
                    Case TSConstants.Layout.PaperSize.Id.B4
                        ppaperKind = Printing.PaperKind.B4
                    Case TSConstants.Layout.PaperSize.Id.B4_double
                        ppaperKind = Printing.PaperKind.B5
                End Select

                ' When a match exists, FoundPaperSize also sets it as PrintDocument1's default
                ' paper size.
                Dim isfound_papersize As Boolean = FoundPaperSize(ppaperKind)

                If isfound_papersize = False Then
                    ' If the printer lacks the size, OK continues to the print dialog so the user
                    ' can pick paper there; Cancel closes the form.
                    If MsgBoxOKCancel("各種設定画面で選択された用紙サイズがプリンタで設定できません。" & vbCrLf & _
                        "印刷ダイアログから用紙サイズの設定を変更して印刷を行いますか？") _
                        = System.Windows.Forms.DialogResult.Cancel Then
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    End If
                End If

                If tssetting.科目 = TSConstants.Subject.Id.KOKUGO Then
                    PrintDocument1.DefaultPageSettings.Landscape = True
                Else
                    PrintDocument1.DefaultPageSettings.Landscape = False
                End If

                ' Margins are in hundredths of an inch. Example: NORMAL on all sides gives top and
                ' left 20 (0.2 in) and bottom and right 60 (0.6 in).
                PrintDocument1.DefaultPageSettings.Margins.Top = GetMarginSize(False, _pageSetting(page_index)._obj_UnfilledSp_Top)
                PrintDocument1.DefaultPageSettings.Margins.Left = GetMarginSize(False, _pageSetting(page_index)._obj_UnfilledSp_Left)
                PrintDocument1.DefaultPageSettings.Margins.Bottom = GetMarginSize(True, _pageSetting(page_index)._obj_UnfilledSp_bottom)
                PrintDocument1.DefaultPageSettings.Margins.Right = GetMarginSize(True, _pageSetting(page_index)._obj_UnfilledSp_Right)
                Dim res As DialogResult = PrintDialog1.ShowDialog()
                ' Only OK prints and only Cancel closes early; any other result goes straight to
                ' temp-file cleanup.
                If res = Windows.Forms.DialogResult.OK Then
                    ProcNoWordProcesserPrint(page_index)
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
                ' Deletes every queued temp file after printing; failures are ignored, so some
                ' files may stay in the temp folder.
                Try
                    For Each tempPath_ As String In _listTempPath
                        If File.Exists(tempPath_) = True Then
                            File.Delete(tempPath_)
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' ProcWord and ProcNoWordProcesser show their own message before rethrowing, so a
            ' failure there shows two messages. ProcIchitaro does not rethrow, so its failures
            ' never reach this handler.
            Console.WriteLine("出力・印刷でエラー：" + ex.Message)
            If _mode = mode.output Then
                MsgBoxErr("テストの出力に失敗しました。")
            Else
                MsgBoxErr("テストの印刷に失敗しました。")
            End If
        End Try
        ' Set on every path that reaches this point, including after the error message above.
        _ret = True
        ' Mono re-enables the other windows only when a modal form is closed, not when it is only disposed
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Leaves _ret False, so the Show* function returns False.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    '--WORDへの出力
    Private Sub ProcWord(ByVal tempPath As String, ByVal outputPath As String, ByVal classNo As Integer)
        ' Drives Word through late binding: it opens the temp RTF hidden and sets exact line
        ' spacing for all paragraphs. In print mode it saves a .doc copy, prints it and deletes
        ' it; in output mode it saves to outputPath. classNo selects the _pageSetting entry for
        ' font and line space.
        Dim wordApp As Object = Nothing
        Dim wordDocument As Object = Nothing
        Try
            wordApp = CreateObject("Word.Application")
            wordApp.Visible = False
            wordDocument = wordApp.Documents.Open(tempPath)
            wordDocument.Paragraphs.LineSpacingRule = WdLineSpacing.wdLineSpaceExactly
            ' Example: if GetFontSize returned 10 and GetLineSpacePixcel 1.5, KOKUGO gets 10 × 1.5
            ' × 1.05 = 15.75 and other subjects 10 × 1.5 × 1.01 = 15.15 as the exact spacing.
            ' _subjectId was set by the RichTextBox build earlier in the same click.
            If _subjectId = TSConstants.Subject.Id.KOKUGO Then
                wordDocument.Paragraphs.LineSpacing = TSCommon.GetFontSize(_pageSetting(classNo)._obj_Font) * TSCommon.GetLineSpacePixcel(_pageSetting(classNo)._obj_LineSp) * 1.05
            Else
                wordDocument.Paragraphs.LineSpacing = TSCommon.GetFontSize(_pageSetting(classNo)._obj_Font) * TSCommon.GetLineSpacePixcel(_pageSetting(classNo)._obj_LineSp) * 1.01
            End If
            Console.WriteLine("行間=" & wordDocument.Paragraphs.LineSpacing)

            ' 0 is Word's .doc format and 16 its default .docx format. The value stays 0 in print
            ' mode and for any name not ending in "docx".
            Dim fileFormat As Integer = 0
            Dim wrapFilename As String

            '印刷の場合
            If _mode = mode.print Then
                wrapFilename = Replace(tempPath, ".rtf", ".doc")
                wordDocument.SaveAs(FileName:=wrapFilename, FileFormat:=fileFormat)
                ' Background:=False makes PrintOut return only after the job is handed off, so
                ' Close and Quit below do not cut the print short.
                wordDocument.PrintOut(Background:=False)
                wordDocument.Close()
                wordApp.Quit()
                Try
                    If File.Exists(wrapFilename) Then
                        File.Delete(wrapFilename)
                    End If
                Catch ex As Exception
                    Console.WriteLine(Now.ToString + "--削除できませんでした：" + wrapFilename)
                End Try
                Exit Sub
            End If
            ' The comparison is case-sensitive: only a name ending in lowercase "docx" is saved as
            ' .docx.
            If Microsoft.VisualBasic.Right(outputPath, 4) = "docx" Then
                fileFormat = 16
            End If
            wordDocument.SaveAs(FileName:=outputPath, FileFormat:=fileFormat)

            wordDocument.Close()
            wordApp.Quit()
        Catch ex As Exception
            Console.WriteLine("エラー：" + ex.Message)
            ' Quits without saving so a failed run does not leave a hidden Word instance behind,
            ' then rethrows to btnOK_Click after the message.
            If wordApp IsNot Nothing Then
                Try
                    wordApp.Quit(SaveChanges:=0)
                Catch
                End Try
            End If
            If _mode = mode.output Then
                MsgBoxErr("Wordへの出力に失敗しました。")
            Else
                MsgBoxErr("印刷に失敗しました。")
            End If
            Throw ex
        Finally
            wordDocument = Nothing
            wordApp = Nothing
        End Try
    End Sub

    '--一太郎への出力
    Private Sub ProcIchitaro(ByVal tempPath As String, ByVal outputPath As String, ByVal classNo As Integer)
        ' Same role as ProcWord for IchitaroLib. It opens the temp RTF hidden, sets paper, page
        ' numbering and margins, applies character and line spacing to the whole text, then prints
        ' a .jtd copy or saves to outputPath. DoEvents lets pending window messages run before the
        ' document is opened.
        Dim ichitaro As New IchitaroLib
        ichitaro.Visible = False
        System.Windows.Forms.Application.DoEvents()
        Try
            ichitaro.Open(tempPath)

            'テストの属性を変えて用紙サイズ設定
            Dim tssetting As TSConditionData = TSConditionData.GetInstance
            Dim paper_type As IchitaroLib.PaperType
            Dim lineSpace As Single

            ' KOKUGO uses the Horizonal paper types and other subjects the Virtical ones;
            ' B4_double takes the opposite orientation in each case. A size with no Case leaves
            ' paper_type at its default value.
            If tssetting.科目 = TSConstants.Subject.Id.KOKUGO Then

                Select Case _pageSetting(classNo)._obj_PageSize
                    Case TSConstants.Layout.PaperSize.Id.A4
                        paper_type = IchitaroLib.PaperType.A4_Horizonal
                    Case TSConstants.Layout.PaperSize.Id.B5
                        paper_type = IchitaroLib.PaperType.B5_Horizonal
                    Case TSConstants.Layout.PaperSize.Id.B4
                        paper_type = IchitaroLib.PaperType.B4_Horizonal
                    Case TSConstants.Layout.PaperSize.Id.B4_double
                        paper_type = IchitaroLib.PaperType.B4_Virtical
                End Select

            Else

                Select Case _pageSetting(classNo)._obj_PageSize
                    Case TSConstants.Layout.PaperSize.Id.A4
                        paper_type = IchitaroLib.PaperType.A4_Virtical
                    Case TSConstants.Layout.PaperSize.Id.B5
                        paper_type = IchitaroLib.PaperType.B5_Virtical
                    Case TSConstants.Layout.PaperSize.Id.B4
                        paper_type = IchitaroLib.PaperType.B4_Virtical
                    Case TSConstants.Layout.PaperSize.Id.B4_double
                        paper_type = IchitaroLib.PaperType.B4_Horizonal
                End Select

            End If

            ' Each DocumentStyle* setter is followed by SetDocumentStyle, and that pairing is kept
            ' for paper, page numbering (none, 0 mm) and margins.
            ichitaro.DocumentStylePaper(paper_type)
            ichitaro.SetDocumentStyle()
            ichitaro.DocumentStylePage(IchitaroLib.PageNumberPosition.None, 0, IchitaroLib.MarginUnit.mm)
            ichitaro.SetDocumentStyle()

            ichitaro.DocumentStyleMargin(TSCommon.GetMarginMillimeter(_pageSetting(classNo)._obj_UnfilledSp_Top), TSCommon.GetMarginMillimeter(_pageSetting(classNo)._obj_UnfilledSp_Top), TSCommon.GetMarginMillimeter(_pageSetting(classNo)._obj_UnfilledSp_Top), TSCommon.GetMarginMillimeter(_pageSetting(classNo)._obj_UnfilledSp_Top), IchitaroLib.MarginUnit.mm)

            ichitaro.SetDocumentStyle()

            ' B4_double documents are laid out in two columns.
            If _pageSetting(classNo)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                ichitaro.Columns(2)
            End If

            ' Spacing applies to the selection, so everything is selected first and the selection
            ' is cleared afterwards.
            ichitaro.SelectAll(IchitaroLib.SelectionUnit.All)

            '文字間隔
            ichitaro.CharacterSpace(IchitaroLib.RunMode.Run, 0, IchitaroLib.MarginUnit.mm)
            '行間隔
            lineSpace = 0.3528 * TSCommon.GetFontSize(_pageSetting(classNo)._obj_Font) * TSCommon.GetLineSpacePixcel(_pageSetting(classNo)._obj_LineSp) * 1.3
            ichitaro.LineSpacing(IchitaroLib.LineSpacingType.mm, lineSpace, IchitaroLib.SettingBasis.one)
            ichitaro.CancelSelectRange()

            If _mode = mode.print Then
                ' Printing goes through a .jtd copy next to the temp file, which is deleted
                ' afterwards; the document itself is closed without saving.
                Dim wrapFilename As String = Replace(tempPath, ".rtf", ".jtd")
                ichitaro.SaveAs(wrapFilename, "", "", "", IchitaroLib.FileType.TaroV8, IchitaroLib.TextCodeSet.ShiftJis, True, False, 1)
                ichitaro.PrintDocument()
                ichitaro.Close(IchitaroLib.SaveChanges.NotSave)
                ichitaro.Quit()
                Try
                    If File.Exists(wrapFilename) = True Then
                        File.Delete(wrapFilename)
                    End If
                Catch ex As Exception
                    Console.WriteLine(Now.ToString + "--削除できませんでした：" + wrapFilename)
                End Try
                Exit Sub
            End If

            ichitaro.SaveAs(outputPath, "", "", "", IchitaroLib.FileType.TaroV8, IchitaroLib.TextCodeSet.ShiftJis, True, False, 1)
            ichitaro.Close(IchitaroLib.SaveChanges.NotSave)
            ichitaro.Quit()
        Catch ex As Exception
            If _mode = mode.output Then
                Console.WriteLine("エラー：" + ex.Message)
                MsgBoxErr("一太郎への出力に失敗しました。")
            Else
                MsgBoxErr("印刷に失敗しました。")
            End If
        Finally
            ichitaro.Close(IchitaroLib.SaveChanges.NotSave)
            ichitaro.Quit()
            ichitaro = Nothing
        End Try
    End Sub

    '--WordPadへの出力
    Private Sub ProcNoWordProcesser(ByVal rtfString As String, ByVal tempPath As String, ByVal outputPath As String, ByVal classNo As Integer)
        ' Adds exact line spacing to the RTF text: every "\pard\fi-<fs>\li<fs>" becomes the same
        ' text followed by "\sl<ls>\slmult0". A negative \sl with \slmult0 means exact spacing in
        ' twips. Example: a non-KOKUGO NORMAL font with NORMAL spacing turns "\pard\fi-375\li375"
        ' into "\pard\fi-375\li375\sl-242\slmult0", which is exactly 242 twips.
        Try
            Dim before As String
            Dim after As String
            Dim tssetting As TSConditionData = TSConditionData.GetInstance
            Dim fs As Integer = GetFontSize(classNo, tssetting.科目)
            Dim ls As Integer = GetLineSpace(classNo, tssetting.科目)
            before = "\pard\fi-" & fs & "\li" & fs
            after = "\pard\fi-" & fs & "\li" & fs & "\sl" & ls & "\slmult0"
            ' If no paragraph matches, the text is left unchanged and keeps the single spacing set
            ' by SetLineFormat.
            rtfString = rtfString.Replace(before, after)
            '印刷の場合
            If _mode = mode.print Then
                If tssetting.科目 <> TSConstants.Subject.Id.KOKUGO Then '国語Kは横なので、一時ファイルは生成しない
                    Using writer As New StreamWriter(tempPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
                        writer.Write(rtfString)
                    End Using
                End If
                _listTempPath.Add(tempPath)
                Exit Sub
            End If
            ' Output mode saves the rewritten RTF directly as the user's file; btnOK_Click then
            ' opens it with WordPad.
            Using writer As New StreamWriter(outputPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
                writer.Write(rtfString)
            End Using
        Catch ex As Exception
            Console.WriteLine("エラー：" + ex.Message)
            If _mode = mode.output Then
                MsgBoxErr("WordPadへの出力に失敗しました。")
            Else
                MsgBoxErr("印刷に失敗しました。")
            End If
            Throw ex
        End Try
    End Sub

    '--WordPadへの印刷
    Private Sub ProcNoWordProcesserPrint(ByVal classNo As Integer)
        ' Uses a new control and prints each queued temp file as its own PrintDocument1 job;
        ' PrintDocument1_BeginPrint resets checkPrint for each, so every file starts at its first
        ' character.
        _richTextBoxCtrl = New RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
        For Each tempPath As String In _listTempPath
            _richTextBoxCtrl.LoadFile(tempPath, RichTextBoxStreamType.RichText)
            PrintDocument1.Print()
        Next
    End Sub

    ''' <summary>
    ''' Picks the builder from TSCommon.purposeType and turns the filled RichTextBox into RTF with
    ''' an OutPutRTF made from pageSetting. classNo keeps its meaning: 0 for all patterns, otherwise
    ''' one pattern.
    ''' </summary>
    Private Function GetRtfString(ByVal pageSetting As TSPageSetting_CurrentPattern, ByVal classNo As Integer) As String

        Dim richtextbox As RichTextBox
        If TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFilling _
            OrElse TSCommon.purposeType = TSConstants.TestType.Id.LongSentenceFillingAnswer Then
            richtextbox = CreateRichTextBoxLongSentenceFilling(classNo)
        Else
            richtextbox = CreateRichTextBox(classNo)
        End If

        Dim setting As TSCommonSetting = TSCommonSetting.GetInstance
        Dim isIchitaro As Boolean

        If setting._obj_WordProcessor = TSConstants.wordProcessorType.JXW Then
            isIchitaro = True
        Else
            isIchitaro = False
        End If
        Return New OutPutRTF(pageSetting).CreateRTF(richtextbox)

    End Function

    ''' <summary>
    ''' Fills a RichTextBoxWithMenu with the test, one pattern or all of them. Each pattern gets a
    ''' header block, then for each row of _setsumonData(i) its instruction line and the matching
    ''' _mondaiData(i) rows (question line, blank line, right-aligned answer box). An answer section
    ''' follows if enabled. Form feeds mark page breaks, and at the end the line format and hanging
    ''' indent are applied to the whole text.
    ''' </summary>
    Private Function CreateRichTextBox(ByVal classNo As Integer) As RichTextBox

        '出力内容でサイズ有りのものを基本とする
        Try

            Dim fontsize As Integer
            Dim linesp As Single
            Dim font As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
            ' With classNo 0 the combined document uses pattern 1's font size and line space for
            ' every pattern.
            If classNo = 0 Then
                fontsize = TSCommon.GetFontSize(_pageSetting(1)._obj_Font)
                linesp = TSCommon.GetLineSpacePixcel(_pageSetting(1)._obj_LineSp)
                font = _pageSetting(1)._obj_Font
            Else
                fontsize = TSCommon.GetFontSize(_pageSetting(classNo)._obj_Font)
                linesp = TSCommon.GetLineSpacePixcel(_pageSetting(classNo)._obj_LineSp)
                font = _pageSetting(classNo)._obj_Font
            End If

            Dim setting As TSConditionData = TSConditionData.GetInstance
            Dim setting2 As TSCommonSetting = TSCommonSetting.GetInstance

            Dim kana_bookname As String = setting.書籍名
            Dim kana_nameClass As String = setting2._obj_NameClass
            ' Stored in the field, not a local, because ProcWord reads it after this build.
            _subjectId = setting.科目
            Dim problemcolor As Color
            If setting2._obj_AnswerColor = fenrorex.telmeRa.TSConstants.AnswerColor.RED Then
                problemcolor = Color.Red
            Else
                problemcolor = Color.Black
            End If
            Dim ms As TSMiniTestFiles = TSMiniTestFiles.GetInstance
            Dim blackets As Boolean = ms.Brackets

            Dim richtextbox As New RichTextBoxWithMenu
            With richtextbox
                ' Both fonts share the pattern's size: gothic for headers and instruction lines,
                ' mincho for question and answer text.
                Dim gothicFont As New Font("ＭＳ ゴシック", fontsize)  'gothicFont gothicFont 設定値
                Dim mincyoFont As New Font("ＭＳ Ｐ明朝", fontsize)  'mincyoFont mincyoFont 設定値

                .Font = gothicFont

                Dim buffer As String
                '------ヘッダー
                '----問題
                For i As Integer = 1 To _setsumonData.Length - 1
                    ' classNo 0 keeps every pattern; any other value keeps only that index.
                    If classNo > 0 Then
                        If i <> classNo Then
                            Continue For
                        End If
                    End If
                    If setting2._obj_DisplayBook Then
                        buffer = kana_bookname & "　" & "（サンプル塾）"
                    Else
                        buffer = String.Empty
                    End If
                    .AppendTextWithTag(buffer, gothicFont)
                    If _
                    setting.出題範囲を表示する Then
                        buffer = setting.GetRangeText_Preview
                    Else
                        buffer = String.Empty
                    End If
                    .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)
                    If setting2._obj_DisplayName Then
                        ' _className is indexed by the same pattern number as the data arrays.
                        buffer = _className(i)
                    Else
                        buffer = String.Empty
                    End If
                    .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)
                    buffer = String.Empty
                    .AppendTextWithTag(buffer, gothicFont)

                    ' setsumon_num is checked before it is incremented, so the test below holds
                    ' for every row, the last included, and a blank line follows each block.
                    ' kaiPageNum counts flagged page breaks within this pattern, starting at 1.
                    Dim setsumon_num As Integer = 0
                    Dim kaiPageNum As Integer = 1
                    For Each setsumon_row As DataRow In _setsumonData(i).Rows
                        '大問指示文
                        If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then
                            ' KOKUGO numbers are written in kanji digits with no space after the
                            ' bracket. Example: 大問番号 12 gives "【一二】" followed by the 問題指示文.
                            buffer = "【" & ConvertToKanjiNum(setsumon_row("大問番号")) & "】" & setsumon_row("問題指示文")
                        Else
                            buffer = "【" & setsumon_row("大問番号") & "】 " & setsumon_row("問題指示文")
                        End If
                        .AppendTextWithTag(buffer, gothicFont)
                        Console.WriteLine(buffer)
                        '小問
                        For Each mondaiRow As DataRow In Me._mondaiData(i).Rows
                            ' Every mondai row is scanned once per instruction row. Equals
                            ' compares the boxed cell values, so both 大問番号 columns must hold the
                            ' same type as well as the same number.
                            If setsumon_row("大問番号").Equals(mondaiRow("大問番号")) Then

                                Dim tanango_bango As String = String.Empty
                                ' The suffix comes from 単語番号 or 単語番号2 depending on the ms flags,
                                ' and stays empty when neither flag is set or 見出し番号表示 is off.
                                If setting.見出し番号表示 Then
                                    If ms.RangeWord1 Then
                                        tanango_bango = "  【" & mondaiRow("単語番号") & "】"
                                    ElseIf ms.RangeWord2 Then
                                        tanango_bango = "  【" & mondaiRow("単語番号2") & "】"
                                    End If
                                End If
                                If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then
                                    buffer = "　問" & ConvertToKanjiNum(mondaiRow("小問番号")).PadRight(3, "　"c) & "　" & mondaiRow("表示用問題文") & tanango_bango
                                    buffer = Replace(buffer, vbCrLf, vbLf)
                                    buffer = Replace(buffer, vbLf, vbLf & "　　　　　　")
                                Else
                                    buffer = "   " & mondaiRow("小問番号") & ". " & mondaiRow("表示用問題文") & tanango_bango

                                    ' CRLF and lone CR become LF first, so each line break
                                    ' receives the eight-space continuation indent once.
                                    buffer = Replace(buffer, vbCrLf, vbLf)
                                    buffer = Replace(buffer, vbCr, vbLf)
                                    buffer = Replace(buffer, vbLf, vbLf & "        ")
                                End If
                                '問題文
                                Console.WriteLine(buffer)
                                .AppendTextWithTag(buffer, mincyoFont)
                                buffer = String.Empty
                                .AppendTextWithTag(buffer, gothicFont)
                                '解答欄
                                If setting.解答欄不要 Then
                                    buffer = String.Empty
                                Else
                                    If blackets Then
                                        buffer = TSConstants.VirticalAnswerLength.Name(mondaiRow("解答欄の長さ"))
                                    Else
                                        buffer = TSConstants.HorizonAnswerLength.Name(mondaiRow("解答欄の長さ"))
                                    End If
                                End If

                                '改ページ追加
                                .AppendTextWithTag(buffer, mincyoFont, HorizontalAlignment.Right)

                                If mondaiRow("改ページフラグ") = 1 Then
                                    Console.WriteLine("改ページFLG")
                                    ' For B4_double with a processor, a form feed is added only
                                    ' when the count is even. The first flag (kaiPageNum 1) adds
                                    ' none and the second (2) adds one, so every second flag
                                    ' breaks. The fallback path breaks at every flag; other paper
                                    ' sizes always break.
                                    If _pageSetting(i)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                                        If _noWordProcessor_action Then
                                            .AppendText(vbFormFeed)
                                        Else
                                            If kaiPageNum Mod 2 = 0 Then
                                                .AppendText(vbFormFeed)
                                                Console.WriteLine("---------------------改ページ---------------------")
                                            End If
                                        End If
                                    Else
                                        .AppendText(vbFormFeed)
                                    End If
                                    kaiPageNum += 1
                                End If
                            End If
                        Next
                        '次の大問があれば（小問境界で）空白行を追加
                        If setsumon_num < _setsumonData(i).Rows.Count Then
                            .AppendTextWithTag(String.Empty, gothicFont)
                        End If
                        setsumon_num += 1
                    Next

                    ' kaiPageNum is even here after an odd number of flagged breaks (one flag
                    ' leaves it at 2). An extra form feed is then added before the answers; this
                    ' check ignores _noWordProcessor_action.
                    If _pageSetting(i)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                        If kaiPageNum Mod 2 = 0 Then
                            .AppendText(vbFormFeed)
                        End If
                    End If

                    ' Reset so the answer section counts its own flagged breaks from 1. The
                    ' section below is built only when _obj_DisplayAnswer is True.
                    kaiPageNum = 1

                    '----解答---------------------------

                    If setting2._obj_DisplayAnswer = True Then

                        If setting2._obj_DisplayBook Then
                            buffer = "■■　解答　■■　" & kana_bookname & "　" & "（サンプル塾）"
                        Else
                            buffer = String.Empty
                        End If

                        .AppendTextWithTag(buffer, gothicFont)

                        If setting.出題範囲を表示する Then
                            buffer = setting.GetRangeText_Preview
                        Else
                            buffer = String.Empty
                        End If
                        ' Unlike the question header, the range line here is appended without
                        ' right alignment.
                        .AppendTextWithTag(buffer, gothicFont)

                        If setting2._obj_DisplayName Then
                            buffer = _className(i)
                        Else
                            buffer = String.Empty
                        End If

                        .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)

                        buffer = String.Empty
                        .AppendTextWithTag(buffer, gothicFont)

                        ' mondai_num_ans counts matched mondai rows across the whole pattern, and
                        ' is compared with the total row count to find the last question.
                        Dim setsumon_num_ans As Integer = 0
                        Dim mondai_num_ans As Integer = 0

                        For Each setsumon_row As DataRow In _setsumonData(i).Rows
                            '大問指示文
                            If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then
                                buffer = "【" & ConvertToKanjiNum(setsumon_row("大問番号")) & "】" & setsumon_row("問題指示文")
                            Else
                                buffer = "【" & setsumon_row("大問番号") & "】 " & setsumon_row("問題指示文")
                            End If
                            .AppendTextWithTag(buffer, gothicFont)

                            For Each mondaiRow As DataRow In Me._mondaiData(i).Rows
                                If setsumon_row("大問番号").Equals(mondaiRow("大問番号")) Then

                                    Dim tanango_bango As String = String.Empty
                                    If setting.見出し番号表示 Then
                                        If ms.RangeWord1 Then
                                            tanango_bango = "  【" & mondaiRow("単語番号") & "】"
                                        ElseIf ms.RangeWord2 Then
                                            tanango_bango = "  【" & mondaiRow("単語番号2") & "】"
                                        End If
                                    End If

                                    ' In Answer mode each question is repeated and its answer
                                    ' appended right-aligned in problemcolor. Otherwise only a
                                    ' compact left-aligned line of number, 正解番号 and 正解 is written.
                                    If setting2._obj_ProblemAnswer = fenrorex.telmeRa.TSConstants.ProblemAnswer.Answer Then
                                        If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then
                                            buffer = "　問" & ConvertToKanjiNum(mondaiRow("小問番号")).PadRight(3, "　"c) & "　" & mondaiRow("表示用問題文") & tanango_bango
                                            buffer = Replace(buffer, vbCrLf, vbLf)
                                            buffer = Replace(buffer, vbCr, vbLf)
                                            buffer = Replace(buffer, vbLf, vbLf & "　　　　　　")
                                        Else
                                            buffer = "   " & mondaiRow("小問番号") & ". " & mondaiRow("表示用問題文") & tanango_bango
                                            buffer = Replace(buffer, vbCrLf, vbLf)
                                            buffer = Replace(buffer, vbCr, vbLf)
                                            buffer = Replace(buffer, vbLf, vbLf & "        ")
                                        End If

                                        '問題文
                                        .AppendTextWithTag(buffer, mincyoFont)
                                        buffer = String.Empty
                                        .AppendTextWithTag(buffer, gothicFont)

                                        '解答欄
                                        Dim seikai_num As String = String.Empty
                                        ' A non-blank 正解番号 is trimmed and followed by one space.
                                        ' Example: "ア" and 正解 "x" give "ア x"; a blank number gives
                                        ' just "x".
                                        If mondaiRow("正解番号").ToString.Trim.Equals(String.Empty) Then
                                            seikai_num = String.Empty
                                        Else
                                            seikai_num = mondaiRow("正解番号").ToString.Trim & " "
                                        End If
                                        buffer = seikai_num & mondaiRow("正解")

                                        .AppendTextWithTag(buffer, mincyoFont, HorizontalAlignment.Right, problemcolor)
                                    Else
                                        Dim seikai_num As String = String.Empty
                                        If mondaiRow("正解番号").ToString.Trim.Equals(String.Empty) Then
                                            seikai_num = String.Empty
                                        Else
                                            seikai_num = mondaiRow("正解番号").ToString.Trim & " "
                                        End If
                                        If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then
                                            buffer = "　問" & ConvertToKanjiNum(mondaiRow("小問番号")).PadRight(3, "　"c) & "　" & seikai_num & mondaiRow("正解")
                                            .AppendTextWithTag(buffer, mincyoFont, HorizontalAlignment.Left, problemcolor)
                                        Else
                                            buffer = "   " & mondaiRow("小問番号") & ". " & seikai_num & mondaiRow("正解")
                                            .AppendTextWithTag(buffer, mincyoFont, HorizontalAlignment.Left, problemcolor)
                                        End If

                                    End If

                                    '改ページ追加
                                    If mondaiRow("改ページフラグ答え") = 1 Then
                                        If mondai_num_ans <> _mondaiData(i).Rows.Count - 1 Then
                                            ' Unlike the question side, B4_double here uses the
                                            ' every-second-flag rule even in the fallback path.
                                            If _pageSetting(i)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                                                If kaiPageNum Mod 2 = 0 Then
                                                    .AppendText(vbFormFeed)
                                                End If
                                            Else
                                                .AppendText(vbFormFeed) '最後の小問のときは改ページ入れない

                                            End If

                                            kaiPageNum += 1
                                        End If
                                    End If
                                    mondai_num_ans += 1
                                End If
                            Next
                            If setsumon_num_ans < _setsumonData(i).Rows.Count Then
                                .AppendTextWithTag(String.Empty, gothicFont)
                            End If
                            setsumon_num_ans += 1

                        Next

                    End If
                    ' In a combined build each pattern except the last ends with a form feed, so
                    ' every pattern starts on a new page.
                    If classNo = 0 Then
                        If i <> _setsumonData.Length - 1 Then
                            .AppendText(vbFormFeed)
                        End If
                    End If
                Next

                ' Rule 0 resets every paragraph to single spacing. Exact spacing is applied later
                ' by ProcWord, ProcIchitaro or the \sl rewrite in ProcNoWordProcesser.
                SetLineFormat(richtextbox, 0, 0)

                .SelectAll()

                ' Hanging indent in pixels for the whole text. KOKUGO uses 60, 50 or 40 and other
                ' subjects 30, 25 or 20 for BIG, NORMAL and SMALL; an unmatched font leaves the
                ' indent unchanged.
                If Me._subjectId = TSConstants.Subject.Id.KOKUGO Then

                    Select Case font
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                            .SelectionHangingIndent = 60
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                            .SelectionHangingIndent = 50
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                            .SelectionHangingIndent = 40
                    End Select

                Else
                    Select Case font
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                            .SelectionHangingIndent = 30
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                            .SelectionHangingIndent = 25
                        Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                            .SelectionHangingIndent = 20
                    End Select
                End If

            End With

            Return richtextbox
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the long-sentence layout for pattern 1 only. It writes the header, the question, a
    ''' "＜解答候補＞" label, the candidate frame, the answer frame as raw RTF unless 解答欄不要 is set, and
    ''' then an answer section on a new page. Before each block, setNewLine may insert a page break
    ''' according to _longSentenceFillingNewLine.
    ''' </summary>
    Private Function CreateRichTextBoxLongSentenceFilling(ByVal classNo As Integer) As RichTextBox

        '出力内容でサイズ有りのものを基本とする
        Try

            Dim fontsize As Integer
            Dim linesp As Single
            Dim font As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
            ' classNo only decides whose font and line space are used; the content always comes
            ' from the stored long-sentence objects and _className(1).
            If classNo = 0 Then
                fontsize = TSCommon.GetFontSize(_pageSetting(1)._obj_Font)
                linesp = TSCommon.GetLineSpacePixcel(_pageSetting(1)._obj_LineSp)
                font = _pageSetting(1)._obj_Font
            Else
                fontsize = TSCommon.GetFontSize(_pageSetting(classNo)._obj_Font)
                linesp = TSCommon.GetLineSpacePixcel(_pageSetting(classNo)._obj_LineSp)
                font = _pageSetting(classNo)._obj_Font
            End If

            Dim setting As TSConditionData = TSConditionData.GetInstance
            Dim setting2 As TSCommonSetting = TSCommonSetting.GetInstance

            Dim kana_bookname As String = setting.書籍名
            Dim kana_nameClass As String = setting2._obj_NameClass
            _subjectId = setting.科目
            Dim problemcolor As Color
            If setting2._obj_AnswerColor = fenrorex.telmeRa.TSConstants.AnswerColor.RED Then
                problemcolor = Color.Red
            Else
                problemcolor = Color.Black
            End If
            Dim ms As TSMiniTestFiles = TSMiniTestFiles.GetInstance
            Dim blackets As Boolean = ms.Brackets

            Dim richtextbox As New RichTextBoxWithMenu
            With richtextbox
                Dim gothicFont As New Font("ＭＳ ゴシック", fontsize)  'gothicFont gothicFont 設定値
                Dim mincyoFont As New Font("ＭＳ Ｐ明朝", fontsize)  'mincyoFont mincyoFont 設定値

                .Font = gothicFont

                Dim buffer As String
                '------ヘッダー
                '----問題
                Dim i As Integer = 1
                If setting2._obj_DisplayBook Then
                    buffer = kana_bookname & "　" & "（サンプル塾）"
                Else
                    buffer = String.Empty
                End If
                .AppendTextWithTag(buffer, gothicFont)
                If _
                setting.出題範囲を表示する Then
                    buffer = setting.GetRangeText_Preview
                Else
                    buffer = String.Empty
                End If
                .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)
                If setting2._obj_DisplayName Then
                    buffer = _className(i)
                Else
                    buffer = String.Empty
                End If
                .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)
                buffer = String.Empty
                .AppendTextWithTag(buffer, gothicFont)

                Dim kaiPageNum As Integer = 1
                ' newline_count is the index into _longSentenceFillingNewLine. It reaches 2 before
                ' the candidate frame, and 3 only when the answer box is added, so the list needs
                ' three entries, or four with the answer box.
                Dim newline_count As Integer = 0

                setNewLine(richtextbox, i, newline_count, kaiPageNum, setting2, gothicFont)
                '大問指示文
                .AppendTextWithTag(_longSentenceFillingQuestion.question, mincyoFont)
                buffer = String.Empty
                .AppendTextWithTag(buffer, gothicFont)
                newline_count += 1

                setNewLine(richtextbox, i, newline_count, kaiPageNum, setting2, gothicFont)
                '解答候補
                buffer = "＜解答候補＞"
                .AppendTextWithTag(buffer, mincyoFont)
                newline_count += 1

                setNewLine(richtextbox, i, newline_count, kaiPageNum, setting2, gothicFont)
                '解答候補
                .AppendTextWithTag(_longSentenceFillingFrames.candidateFrame, mincyoFont)
                buffer = String.Empty
                .AppendTextWithTag(buffer, gothicFont)

                '解答欄
                If setting.解答欄不要 Then
                    buffer = String.Empty
                Else
                    newline_count += 1
                    setNewLine(richtextbox, i, newline_count, kaiPageNum, setting2, gothicFont)
                    ' AppendRtf inserts the stored frame as formatted RTF instead of plain text.
                    .AppendRtf(_longSentenceFillingFrames.answerFrame)
                End If

                ' Same tail rule as CreateRichTextBox: after an odd number of flagged breaks
                ' kaiPageNum is even, and a form feed is added.
                If _pageSetting(i)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                    If kaiPageNum Mod 2 = 0 Then
                        .AppendText(vbFormFeed)
                    End If
                End If

                kaiPageNum = 1

                '----解答---------------------------

                If setting2._obj_DisplayAnswer = True Then

                    ' The answer section always starts on a new page, unlike CreateRichTextBox,
                    ' which relies on page-break flags.
                    .AppendText(vbFormFeed)
                    If setting2._obj_DisplayBook Then
                        buffer = "■■　解答　■■　" & kana_bookname & "　" & "（サンプル塾）"
                    Else
                        buffer = String.Empty
                    End If

                    .AppendTextWithTag(buffer, gothicFont)

                    If setting.出題範囲を表示する Then
                        buffer = setting.GetRangeText_Preview
                    Else
                        buffer = String.Empty
                    End If
                    .AppendTextWithTag(buffer, gothicFont)

                    If setting2._obj_DisplayName Then
                        buffer = _className(i)
                    Else
                        buffer = String.Empty
                    End If

                    .AppendTextWithTag(buffer, gothicFont, HorizontalAlignment.Right)

                    buffer = String.Empty
                    .AppendTextWithTag(buffer, gothicFont)

                    .AppendRtf(_longSentenceFillingFrames.correctAnswerFrame)
                    buffer = String.Empty
                    .AppendTextWithTag(buffer, gothicFont)

                End If
                ' Only single spacing is applied here; no hanging indent is set, unlike in
                ' CreateRichTextBox.
                SetLineFormat(richtextbox, 0, 0)
            End With

            Return richtextbox
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' When entry l is flagged it inserts a page break, then repeats the class name (or an empty
    ''' line) right-aligned plus a blank line, and increments the caller's counter through ByRef.
    ''' The B4_double rule matches the question side of CreateRichTextBox. The class-name lines are
    ''' added even when the B4_double rule adds no form feed.
    ''' </summary>
    Private Sub setNewLine(ByRef richtextbox As RichTextBoxWithMenu, ByVal i As Integer, ByVal l As Integer, ByRef kaiPageCount As Integer, ByVal setting As TSCommonSetting, ByVal gothicFont As Font)
        If _longSentenceFillingNewLine(l).isNewLine Then
            Console.WriteLine("改ページFLG")
            If _pageSetting(i)._obj_PageSize = TSConstants.Layout.PaperSize.Id.B4_double Then
                If _noWordProcessor_action Then
                    richtextbox.AppendText(vbFormFeed)
                Else
                    If kaiPageCount Mod 2 = 0 Then
                        richtextbox.AppendText(vbFormFeed)
                        Console.WriteLine("---------------------改ページ---------------------")
                    End If
                End If
            Else
                richtextbox.AppendText(vbFormFeed)
            End If
            Dim bufferString As String
            If setting._obj_DisplayName Then
                bufferString = _className(i)
            Else
                bufferString = String.Empty
            End If
            richtextbox.AppendTextWithTag(bufferString, gothicFont, HorizontalAlignment.Right)
            bufferString = String.Empty
            richtextbox.AppendTextWithTag(bufferString, gothicFont)
            kaiPageCount += 1
        End If
    End Sub

    ''' <summary>
    ''' A MicroSoft setting looks up the Word.Application program path and any other setting looks
    ''' up JXW.Application. btnOK_Click only checks that the result names an existing file.
    ''' </summary>
    Private Function GetRtfExePath() As String

        Dim ts As TSCommonSetting = TSCommonSetting.GetInstance
        Dim wordApplication As String
        If ts._obj_WordProcessor = fenrorex.telmeRa.TSConstants.wordProcessorType.MicroSoft Then
            wordApplication = CStr(TSCommon.WordApplicasionPath("Word.Application"))
        Else
            wordApplication = CStr(TSCommon.WordApplicasionPath("JXW.Application"))
        End If
        Return wordApplication

    End Function

    ''' <summary>
    ''' Runs only when インストール状況 is SASIKAE_ON. It sets the use-history flag for every 問題番号 of the
    ''' chosen pattern, or of all patterns when classNo is 0, then saves once. A 問題番号 that CInt
    ''' cannot convert throws to btnOK_Click and stops the remaining passes.
    ''' </summary>
    Private Sub SaveUseHistory(ByVal mondaiData() As DataTable, ByVal classNo As Integer)

        Try

            If TSSysCondition.GetInstance.インストール状況 <> fenrorex.telmeRa.TSConstants.runMode.SASIKAE_ON Then
                Return
            End If

            Dim tsuseHistory As TSUseHistoryCtrl = TSUseHistoryCtrl.GetInstance
            For ij As Integer = 1 To mondaiData.Length - 1
                If classNo > 0 Then
                    If ij <> classNo Then
                        Continue For
                    End If
                End If
                ' The loop reads a copy of the table, so the caller's DataTable is only read,
                ' never changed.
                Dim tabledata As DataTable = mondaiData(ij).Copy
                For Each row2 As DataRow In tabledata.Rows
                    tsuseHistory.UseHistory(CInt(row2("問題番号"))) = True
                    Console.Write("Save-" & row2("問題番号"))
                Next
            Next

            tsuseHistory.SaveUseHistory()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Applies one line-spacing rule to the whole text through EM_SETPARAFORMAT. Only
    ''' PFM_LINESPACING is in the mask, so indents and other paragraph fields are untouched. space
    ''' is rounded by CInt into dyLineSpacing; callers pass rule 0 and space 0.
    ''' </summary>
    Private Sub SetLineFormat(ByVal richTextBox As RichTextBox, ByVal rule As Byte, ByVal space As Double)

        Dim pfa As New PARAFORMAT

        pfa.cbSize = Marshal.SizeOf(pfa)
        pfa.dwMask = PFM_LINESPACING
        pfa.dyLineSpacing = CInt(space)
        pfa.bLineSpacingRule = rule

        '文字列を選択する
        richTextBox.SelectAll()
        '選択されたテキストに対して、行間隔を設定する
        Dim hWnd As New HandleRef(Me, richTextBox.Handle)
        SendMessage(hWnd, EM_SETPARAFORMAT, SCF_SELECTION, pfa)

    End Sub

    Private Sub rbnAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnAll.CheckedChanged

        ' chkAllInOne keeps its checked state when disabled; btnOK_Click uses it only together
        ' with rbnAll, so a stale check has no effect.
        If Me.rbnAll.Checked Then
            Me.chkAllInOne.Enabled = True
        Else
            Me.chkAllInOne.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Converts digit by digit, not positionally. Example: 12 gives "一二" and 10 gives "一〇".
    ''' Characters other than 0 to 9, such as a minus sign, are dropped, so -3 gives "三".
    ''' </summary>
    Private Function ConvertToKanjiNum(ByVal num As Integer) As String

        Dim moziretu As String = num.ToString
        Dim ret As String = String.Empty
        Dim ch As Char

        For i As Integer = 0 To moziretu.Length - 1
            ch = moziretu(i)
            Select Case ch
                Case "0"c
                    ret = ret & "〇"
                Case "1"c
                    ret = ret & "一"
                Case "2"c
                    ret = ret & "二"
                Case "3"c
                    ret = ret & "三"
                Case "4"c
                    ret = ret & "四"
                Case "5"c
                    ret = ret & "五"
                Case "6"c
                    ret = ret & "六"
                Case "7"c
                    ret = ret & "七"
                Case "8"c
                    ret = ret & "八"
                Case "9"c
                    ret = ret & "九"
            End Select
        Next

        Return ret

    End Function

    '--------- ワープロを用いないときの為の設定値 発起のプログラムを参照

    Private Function GetFontSize(ByVal classNo As Integer, ByVal subjectId As fenrorex.telmeRa.TSConstants.Subject.Id) As Integer
        ' Returns the hanging indent in twips that ProcNoWordProcesser searches for. Each value is
        ' 15 times the SelectionHangingIndent set in CreateRichTextBox for the same subject and
        ' font, for example 25 × 15 = 375. An unmatched font returns 0.
        Dim font As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id = _pageSetting(classNo)._obj_Font
        Dim ret As Integer
        If subjectId = TSConstants.Subject.Id.KOKUGO Then
            Select Case font
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                    ret = 900
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                    ret = 750
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                    ret = 600
            End Select
        Else
            Select Case font
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                    ret = 450
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                    ret = 375
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                    ret = 300
            End Select
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns negative \sl values for ProcNoWordProcesser, read as exact spacing in twips. The
    ''' value is chosen by subject, then font, then line space. Example: KOKUGO, BIG font, NORMAL
    ''' spacing gives -302, which is exactly 302 twips. An unmatched combination returns 0.
    ''' </summary>
    Private Function GetLineSpace(ByVal classNo As Integer, ByVal subjectId As fenrorex.telmeRa.TSConstants.Subject.Id) As Integer
        Dim lineSp As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id = _pageSetting(classNo)._obj_LineSp
        Dim font As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id = _pageSetting(classNo)._obj_Font
        Dim ret As Integer
        If subjectId = TSConstants.Subject.Id.KOKUGO Then
            Select Case font
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -168
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -202
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -235
                    End Select
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -210
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -252
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -294
                    End Select
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -252
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -302
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -353
                    End Select
            End Select
        Else
            Select Case font
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.SMALL
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -162
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -194
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -226
                    End Select
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.NORMAL
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -202
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -242
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -283
                    End Select
                Case fenrorex.telmeRa.TSConstants.Layout.FontSize.Id.BIG
                    Select Case lineSp
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.SMALL
                            ret = -242
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.NORMAL
                            ret = -291
                        Case fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id.BIG
                            ret = -339
                    End Select
            End Select
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns margins in hundredths of an inch for PrintDocument1. Right and bottom use the larger
    ''' table (80, 60, 40) and top and left the smaller one (40, 20, 1); an unmatched id returns 0.
    ''' </summary>
    Private Function GetMarginSize(ByVal isRghtOrBtm As Boolean, ByVal paperMargin As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id) As Integer
        Dim margin As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id = paperMargin
        Dim ret As Integer
        If isRghtOrBtm Then
            Select Case margin
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.BIG
                    ret = 80
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.NORMAL
                    ret = 60
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.SMALL
                    ret = 40
            End Select
        Else
            Select Case margin
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.BIG
                    ret = 40
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.NORMAL
                    ret = 20
                Case fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id.SMALL
                    ret = 1
            End Select
        End If
        Return ret
    End Function

    '--------------------------

    Private Function FoundPaperSize(ByVal paperSz As Printing.PaperKind) As Boolean
        ' The first paper size whose Kind matches becomes PrintDocument1's default as a side
        ' effect. False leaves the current paper size unchanged.
        For Each size As Drawing.Printing.PaperSize In PrintDocument1.PrinterSettings.PaperSizes
            If size.Kind = paperSz Then
                PrintDocument1.DefaultPageSettings.PaperSize = size
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Character offset where the next page starts, shared by BeginPrint and PrintPage for the
    ''' current job.
    ''' </summary>
    Private checkPrint As Integer
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
                                         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                         Handles PrintDocument1.PrintPage

        ' Print the content of the RichTextBox. Store the last character printed.
        checkPrint = _
            _richTextBoxCtrl.Print(checkPrint, _richTextBoxCtrl.TextLength, e)

        ' Check for more pages
        If checkPrint < _richTextBoxCtrl.TextLength Then
            ' HasMorePages stays True while the returned offset is short of TextLength, so
            ' PrintDocument1 raises PrintPage again for the next page.
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintEventArgs) _
    Handles PrintDocument1.BeginPrint

        ' Start at the beginning of the text
        checkPrint = 0

    End Sub

    ''' <summary>
    ''' Empty: all setup happens in the Show* functions before ShowDialog raises Load.
    ''' </summary>
    Private Sub frmOutputDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
