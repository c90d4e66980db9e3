''' <summary>
''' Wraps a late-bound COM automation object for a word processor and exposes its document, save,
''' print, range and formatting commands as typed .NET members. The constructor starts the
''' application, and Open, Close and Quit manage one document reference and one application
''' reference. Most other methods pass their arguments unchanged to the application's TaroLibrary
''' object. Enum values are sent as integers, except the save format, text encoding and paper size,
''' which private Select Case helpers turn into strings first. The class holds no range or
''' formatting state of its own, so the application enforces any order of calls.
''' </summary>
Public Class IchitaroLib

#Region "Properties"
    ''' <summary>
    ''' Typed as Object, so every member call on it is late-bound and resolved only at run time.
    ''' Every member except Open's document call and Close reaches the application through this
    ''' field.
    ''' </summary>
    Private _objApp As Object
    ''' <summary>
    ''' Only Open sets this field and only Close clears it. SaveAs and the TaroLibrary calls never
    ''' read it.
    ''' </summary>
    Private _objDoc As Object
    Public Property Visible() As Boolean
        Get
            ' Reads the application's own Visible property, so it throws if the application was
            ' never created or Quit has released it.
            Return _objApp.Visible
        End Get
        Set(ByVal value As Boolean)
            _objApp.Visible = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' アプリケーションの起動
    ''' </summary>
    Public Sub New()
        ' CreateObject starts or attaches to the COM server registered under this ProgID and
        ' throws if none is registered. No document is open after construction.
        _objApp = CreateObject("JXW.Application")
    End Sub

    ''' <summary>
    ''' アプリケーションの終了
    ''' </summary>
    Public Sub Quit()
        ' All exceptions are swallowed. A second Quit finds _objApp set to Nothing, and the
        ' resulting failure is ignored too.
        Try
            _objApp.Quit()
            ' Dropping the reference before GC.Collect makes the runtime wrapper unreachable, so
            ' the collection can reclaim it.
            _objApp = Nothing
            System.GC.Collect()
        Catch ex As Exception
            '例外を無視する
        End Try
    End Sub

    ''' <summary>
    ''' ドキュメントの閉じる
    ''' </summary>
    Public Enum SaveChanges
        Confirm = 1
        Save = 2
        NotSave = 3
    End Enum

    ''' <summary>
    ''' Closes only the document remembered by Open. If Open was never called, _objDoc is Nothing
    ''' and the failure is ignored, as in Quit.
    ''' </summary>
    Public Sub Close(Optional ByVal mode As SaveChanges = SaveChanges.NotSave)
        Try
            _objDoc.Close()
            _objDoc = Nothing
            System.GC.Collect()
        Catch ex As Exception
            '例外を無視する
        End Try
    End Sub

    ''' <summary>
    ''' ドキュメントの開く
    ''' </summary>
    Public Sub Open(ByVal fileName As String)
        ' There is no Try block, so a failed open propagates to the caller. A document already
        ' held is replaced without being closed.
        _objDoc = _objApp.Documents.Open(fileName)
    End Sub

    ''' <summary>
    ''' 名前を付けて保存
    ''' </summary>
    Public Enum TextCodeSet
        ''' <summary>
        ''' These numbers never reach the application. GetTextCodeSetName converts each member to
        ''' the name SaveAs sends.
        ''' </summary>
        ShiftJis = 0
        Jis = 1
        EUC = 2
        Unicode = 3
    End Enum

    ''' <summary>
    ''' These numbers are only keys for GetFileTypeName. SaveAs sends the returned string, not the
    ''' integer.
    ''' </summary>
    Public Enum FileType
        TaroV8 = 0
        TaroV8_Template = 1
        TaroV8_CompressDocument = 2
        TaroV8_CompressDocumentTemplate = 3
        TaroV7 = 4
        TaroV7_Template = 5
        TaroV6 = 6
        TaroV6_Template = 7
        TaroV5 = 8
        TaroV5_Template = 9
        TaroV4 = 10
        Text = 11
        TaroLink1 = 12
        TaroLink2 = 13
        TaroFootnote = 14
        RTFV1 = 15
        UnicodeText = 16
        HTML = 17
        HTMLforPatent = 18
    End Enum

    ''' <summary>
    ''' For example, FileType.RTFV1 (15) returns "RTFV1.0". An out-of-range cast such as CType(99,
    ''' FileType) falls to Case Else and returns "TaroV8.0", the same as the SaveAs default.
    ''' </summary>
    Private Function GetFileTypeName(ByVal type As FileType) As String
        Select Case type
            Case FileType.TaroV8
                Return "TaroV8.0"
            Case FileType.TaroV8_Template
                Return "TaroV8.0Template"
            Case FileType.TaroV8_CompressDocument
                Return "TaroV8.0CompressDocument"
            Case FileType.TaroV8_CompressDocumentTemplate
                Return "TaroV8.0CompressDocumentTemplate"
            Case FileType.TaroV7
                Return "TaroV7.0"
            Case FileType.TaroV7_Template
                Return "TaroV7.0Template"
            Case FileType.TaroV6
                Return "TaroV6.0"
            Case FileType.TaroV6_Template
                Return "TaroV6.0Template"
            Case FileType.TaroV5
                Return "TaroV5.0"
            Case FileType.TaroV5_Template
                Return "TaroV5.0Template"
            Case FileType.TaroV4
                Return "TaroV4.0"
            Case FileType.Text
                Return "Text"
            Case FileType.TaroLink1
                Return "TaroLink1"
            Case FileType.TaroLink2
                Return "TaroLink2"
            Case FileType.TaroFootnote
                Return "TaroFootnote"
            Case FileType.RTFV1
                Return "RTFV1.0"
            Case FileType.UnicodeText
                Return "UnicodeText"
            Case FileType.HTML
                Return "HTML"
            Case FileType.HTMLforPatent
                Return "HTMLforPatent"
            Case Else
                Return "TaroV8.0"
        End Select
    End Function

    ''' <summary>
    ''' An undefined value such as CType(7, TextCodeSet) falls to Case Else and returns "ShiftJIS",
    ''' matching the SaveAs default.
    ''' </summary>
    Private Function GetTextCodeSetName(ByVal enc As TextCodeSet) As String
        Select Case enc
            Case TextCodeSet.ShiftJis
                Return "ShiftJIS"
            Case TextCodeSet.Jis
                Return "JIS"
            Case TextCodeSet.EUC
                Return "EUC"
            Case TextCodeSet.Unicode
                Return "Unicode"
            Case Else
                Return "ShiftJIS"
        End Select
    End Function

    Public Sub SaveAs( _
        ByVal fileName As String, _
        Optional ByVal title As String = "", _
        Optional ByVal passWord As String = "", _
        Optional ByVal keyWord As String = "", _
        Optional ByVal fileType As FileType = FileType.TaroV8, _
        Optional ByVal textCodeSet As TextCodeSet = TextCodeSet.ShiftJis, _
        Optional ByVal fast As Boolean = True, _
        Optional ByVal [readOnly] As Boolean = False, _
        Optional ByVal linkItemNumber As Integer = 1)

        ' The arguments are positional, so their order must match the automation method's
        ' parameter list. This call saves the application's active document rather than _objDoc.
        _objApp.ActiveDocument.SaveAs( _
            fileName, _
            title, _
            passWord, _
            keyWord, _
            GetFileTypeName(fileType), _
            GetTextCodeSetName(textCodeSet), _
            fast, _
            [readOnly], _
            linkItemNumber)
    End Sub

    ''' <summary>
    ''' 印刷設定ダイアログ
    ''' </summary>
    Public Function PrintDialog() As Object
        ' Returns whatever the dialog call yields, untyped, so the caller must know its shape.
        Return _objApp.TaroLibrary.PrintDialog()
    End Function

    Public Sub PrintDocument()
        _objApp.TaroLibrary.PrintDocument()
    End Sub

    ''' <summary>
    ''' 範囲操作
    ''' </summary>
    Public Enum RangeUnit
        ''' <summary>
        ''' Unlike FileType, these integers are sent directly, so the numeric values themselves must
        ''' match what the application expects.
        ''' </summary>
        Text = 1
        Row = 2
        Paragraph = 3
        Page = 4
        Block = 5
        Word = 6
        Cell = 7
    End Enum

    ''' <summary>
    ''' 範囲設定の単位の設定
    ''' </summary>
    ''' <param name="unit">範囲の単位</param>
    Public Sub RangeMode(Optional ByVal unit As RangeUnit = RangeUnit.Text)
        ' Called with no argument, this sends 1 (RangeUnit.Text).
        _objApp.TaroLibrary.RangeMode(unit)
    End Sub

    ''' <summary>
    ''' 範囲開始設定
    ''' </summary>
    Public Sub RangeStart()
        ' This class keeps no range state. Each range call is forwarded at once, so the caller has
        ' to issue RangeStart and RangeEnd in the sequence the application expects.
        _objApp.TaroLibrary.RangeStart()
    End Sub

    ''' <summary>
    ''' 範囲終了設定
    ''' </summary>
    Public Enum RunMode
        Run = 1
        [Continue] = 2
    End Enum

    Public Enum FixMode
        Release = 0
        Fix = 1
    End Enum

    Public Sub RangeEnd(Optional ByVal run As RunMode = RunMode.Run, Optional ByVal fix As FixMode = FixMode.Fix)
        ' With the defaults, the application receives 1 and 1 (RunMode.Run, FixMode.Fix).
        _objApp.TaroLibrary.RangeEnd(run, fix)
    End Sub

    ''' <summary>
    ''' 全ての選択（全て）
    ''' </summary>
    Public Enum SelectionUnit
        All = 1
        After = 2
    End Enum

    Public Sub SelectAll(Optional ByVal unit As SelectionUnit = SelectionUnit.All)
        ' With the default, this sends 1 (SelectionUnit.All).
        _objApp.TaroLibrary.SelectAll(unit)
    End Sub

    ''' <summary>
    ''' 範囲選択の解除
    ''' </summary>
    Public Sub CancelSelectRange()
        _objApp.TaroLibrary.CancelSelectRange()
    End Sub

    ''' <summary>
    ''' 行間設定
    ''' </summary>
    Public Enum LineSpacingType
        none = 0
        ThreeQuarter = 1
        TwoThirds = 2
        Half = 3
        ThirdPart = 4
        Quarter = 5
        Zero = 6
        Ruby = 7
        mm = 8
        percent = 9
    End Enum

    ''' <summary>
    ''' 行間設定
    ''' </summary>
    Public Enum SettingBasis
        one = 1
        all = 2
    End Enum

    Public Sub LineSpacing( _
        Optional ByVal type As LineSpacingType = LineSpacingType.none, _
        Optional ByVal size As Single = 8, _
        Optional ByVal basis As SettingBasis = SettingBasis.one)

        ' The size is always sent, whatever the type, so with the defaults the call is (0, 8, 1).
        _objApp.TaroLibrary.LineSpacing(type, size, basis)
    End Sub

    ''' <summary>
    ''' ヘッダーフッター（それぞれ）
    ''' </summary>
    Public Enum HeaderFooterPosition
        ''' <summary>
        ''' The position parameter has no default, so the caller must choose one of these twelve
        ''' values.
        ''' </summary>
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        Top_Odd = 5
        Top_Even = 6
        Bottom_Odd = 7
        Bottom_Even = 8
        Left_Odd = 9
        Left_Even = 10
        Right_Odd = 11
        Right_Even = 12
    End Enum

    Public Enum MarginUnit
        mm = 1
        inch = 2
    End Enum

    Public Sub HeaderFooterEach( _
        ByVal position As HeaderFooterPosition, _
        Optional ByVal check As Boolean = False, _
        Optional ByVal margin As Integer = 0, _
        Optional ByVal unit As MarginUnit = MarginUnit.mm, _
        Optional ByVal TextLeft As String = "", _
        Optional ByVal TextCenter As String = "", _
        Optional ByVal TextRight As String = "")

        ' The three text strings default to empty and are forwarded as given, together with the
        ' margin and unit.
        _objApp.TaroLibrary.HeaderFooterEach( _
            position, _
            check, _
            margin, _
            unit, _
            TextLeft, _
            TextCenter, _
            TextRight)

    End Sub

    ''' <summary>
    ''' ヘッダーフッターのページ設定
    ''' </summary>
    Public Sub SetHeaderFooter()
        ' Takes no arguments. It is a separate forwarding call from HeaderFooterEach.
        _objApp.TaroLibrary.SetHeaderFooter()
    End Sub

    ''' <summary>
    ''' 書式設定の余白
    ''' </summary>
    Public Sub DocumentStyleMargin(ByVal Top As Integer, ByVal Bottom As Integer, ByVal Left As Integer, ByVal Right As Integer, ByVal unit As MarginUnit)
        ' All five arguments are required. The four margins are integers measured in the given
        ' unit, where mm is 1 and inch is 2.
        _objApp.TaroLibrary.DocumentStyleMargin(Top, Bottom, Left, Right, unit)
    End Sub

    ''' <summary>
    ''' 書式設定のページ番号（位置）
    ''' </summary>
    Public Enum PageNumberPosition
        None = 0
        LeftBottom = 1
        CenterBottom = 2
        RightBottom = 3
        LeftTop = 4
        CenterTop = 5
        RightTop = 6
    End Enum

    Public Sub DocumentStylePage( _
        ByVal pos As PageNumberPosition, _
        ByVal margin As Integer, _
        ByVal unit As MarginUnit)
        ' PageNumberPosition.None sends 0. The margin and unit are still forwarded.
        _objApp.TaroLibrary.DocumentStylePage(pos, margin, unit)
    End Sub

    ''' <summary>
    ''' 書類設定の用紙設定
    ''' </summary>
    Public Enum PaperType
        B5_Horizonal = 1
        B5_Virtical = 2
        B4_Horizonal = 3
        B4_Virtical = 4
        A5_Horizonal = 5
        A5_Virtical = 6
        A4_Horizonal = 7
        A4_Virtical = 8
    End Enum

    ''' <summary>
    ''' For example, A4_Virtical (8) returns "A4 単票・縦方向". PaperType has no member 0, so an
    ''' uninitialized value reaches Case Else and returns B5 portrait.
    ''' </summary>
    Private Function GetPaperName(ByVal type As PaperType) As String
        Select Case type
            Case PaperType.B5_Horizonal
                Return "B5 単票・横方向"
            Case PaperType.B5_Virtical
                Return "B5 単票・縦方向"
            Case PaperType.B4_Horizonal
                Return "B4 単票・横方向"
            Case PaperType.B4_Virtical
                Return "B4 単票・縦方向"
            Case PaperType.A5_Horizonal
                Return "A5 単票・横方向"
            Case PaperType.A5_Virtical
                Return "A5 単票・縦方向"
            Case PaperType.A4_Horizonal
                Return "A4 単票・横方向"
            Case PaperType.A4_Virtical
                Return "A4 単票・縦方向"
            Case Else
                Return "B5 単票・縦方向"
        End Select

    End Function

    Public Sub DocumentStylePaper(ByVal paperType As PaperType)
        ' The application receives the paper name string from GetPaperName, not the enum integer.
        _objApp.TaroLibrary.DocumentStylePaper(GetPaperName(paperType))
    End Sub

    ''' <summary>
    ''' 書式設定の設定
    ''' </summary>
    Public Sub SetDocumentStyle()
        _objApp.TaroLibrary.SetDocumentStyle()
    End Sub

    ''' <summary>
    ''' 文字間隔
    ''' </summary>
    Public Sub CharacterSpace( _
        ByVal mode As RunMode, _
        ByVal space As Single, _
        ByVal unit As MarginUnit)
        ' Reuses RunMode and MarginUnit. The space value is a Single, so fractional spacing passes
        ' through unchanged.
        _objApp.TaroLibrary.CharacterSpace(mode, space, unit)
    End Sub

    ''' <summary>
    ''' 段組（段組数）
    ''' </summary>
    Public Sub Columns(Optional ByVal count As Integer = 2)
        ' The count is forwarded without any range check. Calling with no argument requests 2.
        _objApp.TaroLibrary.Columns(count)
    End Sub

    ''' <summary>
    ''' 段組を挿入（改段）
    ''' </summary>
    Public Sub InsertColumns()
        _objApp.TaroLibrary.InsertColumns()
    End Sub

#End Region

End Class
