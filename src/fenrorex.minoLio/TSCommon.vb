' Shared helpers for a Windows Forms application. They resolve where data lives, either the
' per-user roaming folder chosen by edition or the startup folder, combined with subject, book
' code, version and test-type segments. GetSettingFilePath creates that per-user folder and copies
' a missing setting file into it through checkFolder and then checkFile, in that order.
' GetMondaiData reads question rows from 問題.asc through the OLE DB text driver and falls back to
' ReadCSV and a DataView filter. The shared purposeType field names the last folder of the
' five-argument QuestionFolderPath, which GetMondaiData uses. The rest are stateless lookups:
' registry program paths, value conversion, Shift_JIS CSV writing, circled numbers, shuffling, bit
' strings, paper and margin sizes, and tree flattening.
#Region "Imports"
Imports fenrorex.telmeRa
Imports System.Text
Imports Microsoft.Win32
Imports fenrorex.minoLio.TSCommon
Imports System.IO
#End Region

#Region "class TSCommon"
Public Class TSCommon
    ''' <summary>
    ''' Shared state for the whole process. The five-argument QuestionFolderPath appends the folder
    ''' name for this value, so it has to be set before GetMondaiData or that overload is used.
    ''' </summary>
    Public Shared purposeType As fenrorex.telmeRa.TSConstants.TestType.Id

#Region "パス情報取得"
    ''' <summary>データ格納場所（共有フォルダ）</summary>
    ''' <value>String</value>
    ''' <returns>共有データの格納パス</returns>
    Public Shared ReadOnly Property ApplicationDataFolderPath() As String
        Get
            ' Builds a path under the current user's roaming application-data folder with a fixed
            ' company subfolder. Only the string is built here; nothing on disk is created.
            Dim commonAppData As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                                                                 "FENROREX")
            Dim info As TSSysCondition = TSSysCondition.GetInstance

            ' Each known edition gets its own subfolder. The final Else catches every other
            ' edition value, so an unlisted edition shares the "_Nt" folder.
            If info.エディション() = TSConstants.Edition.Id.英語 Then
                Return System.IO.Path.Combine(commonAppData, "brilaVelEditor_Eng")
            ElseIf info.エディション() = TSConstants.Edition.Id.国語 Then
                Return System.IO.Path.Combine(commonAppData, "brilaVelEditor_Jpn")
            ElseIf info.エディション() = TSConstants.Edition.Id.NT3RD Then
                Return System.IO.Path.Combine(commonAppData, "brilaVelEditor_Nt3rd")
            Else
                Return System.IO.Path.Combine(commonAppData, "brilaVelEditor_Nt")
            End If

        End Get
    End Property

    ''' <summary>SETTING.XML格納パス</summary>
    ''' <param name="type">設定ファイルタイプ</param>
    ''' <value>String</value>
    ''' <returns>SETTING.XML格納パス</returns>
    Public Shared ReadOnly Property GetSettingFilePath(ByVal type As TSConstants.settingFileType) As String
        Get
            ' setting is the read-only original next to the executable and localSetting is the
            ' per-user copy. Each recognised type picks one of the two as the return value, but
            ' both are always computed so that the copy step below can seed the local file.
            Dim setting As String = String.Empty
            Dim localSetting As String = String.Empty
            Dim returnSetting As String = String.Empty
            Dim app As String = ApplicationDataFolderPath()

            Select Case type
                Case TSConstants.settingFileType.システム設定
                    setting = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), _
                                                     "setting.xml")
                    localSetting = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                          "setting.xml")
                    ' System settings are read from the startup folder, although the per-user copy
                    ' is still created below.
                    returnSetting = setting
                Case TSConstants.settingFileType.ログイン情報
                    setting = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), _
                                                     "setting.xml")
                    localSetting = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                          "setting.xml")
                    ' Login information is returned from the per-user copy, so it can be written
                    ' without touching the installed original.
                    returnSetting = localSetting
                Case TSConstants.settingFileType.ページ設定
                    setting = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), _
                                                     "pageSetting.xml")
                    localSetting = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                          "pageSetting.xml")
                    returnSetting = setting
                Case TSConstants.settingFileType.プリンタ設定
                    setting = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath(), _
                                                     "pageSetting.xml")
                    localSetting = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                          "pageSetting.xml")
                    ' Printer settings share pageSetting.xml with page settings but return the
                    ' per-user copy, while page settings return the original.
                    returnSetting = localSetting
                ' An unrecognised type returns an empty string, and the folder and copy step below
                ' is skipped.
                Case Else
                    returnSetting = String.Empty
            End Select

            If returnSetting <> String.Empty Then
                ' The folder must exist before checkFile runs, because File.Copy does not create
                ' the destination directory.
                checkFolder(app)
                checkFile(setting, localSetting)
            End If

            Return returnSetting
        End Get

    End Property

#Region "checkFolder"
    ''' <summary>
    ''' フォルダの存在チェック
    ''' </summary>
    ''' <param name="folderPath">チェック制フォルダパス</param>
    Public Shared Sub checkFolder(ByVal folderPath As String)
        ' DirectoryInfo.Create also creates any missing parent folders, so a deep path works in a
        ' single call.
        If Not System.IO.Directory.Exists(folderPath) Then

            ' フォルダの作成
            Dim di As IO.DirectoryInfo = _
                New IO.DirectoryInfo(folderPath)
            di.Create()
        End If
    End Sub
#End Region

#Region "checkFile"
    ''' <summary>
    ''' ファイルの存在チェック（なければ作成）
    ''' </summary>
    ''' <param name="fromFilePath">オリジナル設定ファイルパス</param>
    ''' <param name="toFilePath">ローカル設定ファイルパス</param>
    Public Shared Sub checkFile(ByVal fromFilePath As String, ByVal toFilePath As String)

        ' An existing local file is never overwritten, which keeps the user's edits. If the local
        ' file is missing and the original is also missing, File.Copy throws.
        If Not System.IO.File.Exists(toFilePath) Then
            System.IO.File.Copy(fromFilePath, toFilePath)
        End If

        ' ファイルの属性を取得
        Dim attribute As IO.FileAttributes = IO.File.GetAttributes(toFilePath)
        ' Only the ReadOnly bit is removed and all other attributes are kept. For example,
        ' Archive|ReadOnly becomes Archive. A copied original can carry ReadOnly, which would
        ' block later writes to the local file.
        If (attribute And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
            attribute = attribute And (Not IO.FileAttributes.ReadOnly)
        End If

        ' ファイルの属性を設定
        IO.File.SetAttributes(toFilePath, attribute)

    End Sub
#End Region

    ''' <summary>アプリケーション格納場所</summary>
    ''' <value>String</value>
    ''' <returns>アプリケーション格納パス</returns>
    Public Shared ReadOnly Property ApplicationFolderPath() As String
        Get
            ' This is the same folder that the path properties below use when a book is not
            ' installed.
            Return Application.StartupPath()
        End Get

    End Property


    ''' <summary>科目格納場所</summary>
    ''' <param name="isInstalled">書籍のインストール状況</param>
    ''' <param name="subjectId">科目ID</param>
    ''' <value>String</value>
    ''' <returns>科目格納パス</returns>
    Public Shared ReadOnly Property SubjectFolderPath(ByVal isInstalled As Boolean, ByVal subjectId As TSConstants.Subject.Id) As String
        Get
            ' Installed subjects live under the per-user data folder; otherwise they are read from
            ' beside the executable. The folder name comes from TSConstants.Subject.Name.
            Dim returnPath As String

            If isInstalled Then
                returnPath = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            Else
                returnPath = System.IO.Path.Combine(Application.StartupPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            End If

            Return returnPath
        End Get
    End Property

    ''' <summary>書籍格納場所</summary>
    ''' <param name="isInstalled">書籍のインストール状況</param>
    ''' <param name="subjectId">科目ID</param>
    ''' <param name="bookCd">書籍コード</param>
    ''' <param name="bookVersion">書籍バージョン</param>
    ''' <value>String</value>
    ''' <returns>書籍格納パス</returns>
    Public Shared ReadOnly Property BookFolderPath(ByVal isInstalled As Boolean, ByVal subjectId As TSConstants.Subject.Id, ByVal bookCd As String, ByVal bookVersion As String) As String
        Get
            ' Subject folder plus book code plus version. For example, not installed, with startup
            ' folder C:\App, book "B01" and version "2" gives C:\App\<subject name>\B01\2.
            Dim returnPath As String

            If isInstalled Then
                returnPath = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            Else
                returnPath = System.IO.Path.Combine(Application.StartupPath(), _
                                                    TSConstants.Subject.Name(subjectId))

            End If

            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookCd)

            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookVersion)

            Return returnPath
        End Get
    End Property

    ''' <summary>問題情報格納場所</summary>
    ''' <param name="isInstalled">書籍のインストール状況</param>
    ''' <param name="subjectId">科目ID</param>
    ''' <param name="bookCd">書籍コード</param>
    ''' <param name="bookVersion">書籍バージョン</param>
    ''' <value>String</value>
    ''' <returns>問題情報格納パス</returns>
    Public Shared ReadOnly Property QuestionFolderPath(ByVal isInstalled As Boolean, ByVal subjectId As TSConstants.Subject.Id, ByVal bookCd As String, ByVal bookVersion As String) As String
        Get
            ' The result is the same path that BookFolderPath builds for the same arguments.
            Dim returnPath As String

            If isInstalled Then
                returnPath = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            Else
                returnPath = System.IO.Path.Combine(Application.StartupPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            End If


            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookCd)

            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookVersion)

            Return returnPath
        End Get
    End Property

    ''' <summary>テスト情報格納場所</summary>
    ''' <param name="isInstalled">書籍のインストール状況</param>
    ''' <param name="subjectId">科目ID</param>
    ''' <param name="bookCd">書籍コード</param>
    ''' <param name="bookVersion">書籍バージョン</param>
    ''' <param name="testType">テストタイプ</param>
    ''' <value>String</value>
    ''' <returns>テスト情報格納パス</returns>
    Public Shared ReadOnly Property QuestionFolderPath(ByVal isInstalled As Boolean, ByVal subjectId As TSConstants.Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal testType As TSConstants.TestType.Id) As String
        Get
            Dim returnPath As String

            If isInstalled Then
                returnPath = System.IO.Path.Combine(ApplicationDataFolderPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            Else
                returnPath = System.IO.Path.Combine(Application.StartupPath(), _
                                                    TSConstants.Subject.Name(subjectId))
            End If

            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookCd)

            returnPath = System.IO.Path.Combine(returnPath, _
                                                  bookVersion)

            ' The last segment is the folder name for the shared purposeType field, so the result
            ' follows whatever purposeType holds at call time.
            returnPath = System.IO.Path.Combine(returnPath, _
                                                TSConstants.TestType.FullName(purposeType))

            Return returnPath
        End Get
    End Property
#End Region

#Region "InternetExplorerパス情報取得"
    ''' <summary>InternetExplorerのパスを取得する</summary>
    ''' <param name="sProgID">Microsoft.~</param>
    ''' <value>String</value>
    ''' <returns>InternetExplorerパス</returns>
    Public Shared ReadOnly Property WordApplicasionPath(ByVal sProgId As String)
        Get
            ' Two-step registry lookup under HKLM\Software\Classes: the ProgID's CLSID key gives a
            ' class id, then that class's LocalServer32 default value gives the server command
            ' line. A missing key at either step returns an empty string.
            Dim reg As RegistryKey = _
                         Registry.LocalMachine.OpenSubKey("Software\Classes\" & _
                         sProgId & "\CLSID", False)
            If reg Is Nothing Then
                Return String.Empty
            End If
            ' GetValue(String.Empty) reads the key's default, unnamed value.
            Dim CLSID As String = DirectCast(reg.GetValue(String.Empty), String)
            reg.Close()

            If CLSID.Length.Equals(0) Then
                Return String.Empty
            End If

            reg = Registry.LocalMachine.OpenSubKey("Software\Classes\CLSID\" & _
                  CLSID & "\LocalServer32", False)
            If reg Is Nothing Then
                Return String.Empty
            End If
            Dim s As String = DirectCast(reg.GetValue(String.Empty), String)
            reg.Close()

            '書式は""Copy"" /Activeで得られるのでコピー部分のみ返す
            Dim sPath As String = String.Empty
            Dim iCount As Long
            If Not (s.Length.Equals(0)) Then
                ' The command line may carry switches after the executable, for example
                ' `"C:\A\b.exe" /x`. '/' is at index 13, so Left(s, 12) keeps `"C:\A\b.exe"`,
                ' dropping the space before the switch, and the quotes are then removed to give
                ' C:\A\b.exe. Without '/', LastIndexOf returns -1 and the whole string is kept.
                iCount = s.LastIndexOf("/")
                sPath = If(iCount > 0, Left(s, iCount - 1), s)
                'Windows7のエクスプローラーだとパスを""で囲うので取り除く
                sPath = sPath.Replace("""", "")
            End If
            Return sPath
        End Get
    End Property


    ''' <summary>wordpadのパスを取得する</summary>
    ''' <param name="sProgID">Microsoft.~</param>
    ''' <value>String</value>
    ''' <returns>wordpadのパス</returns>
    Public Shared ReadOnly Property WordPadPath(ByVal sProgId As String)
        Get
            ' Same registry chain as WordApplicasionPath, but the value is not cut at '/'. Only
            ' double quotes are removed, so any trailing arguments stay in the returned string.
            Dim reg As RegistryKey = _
                         Registry.LocalMachine.OpenSubKey("Software\Classes\" & _
                         sProgId & "\CLSID", False)
            If reg Is Nothing Then
                Return String.Empty
            End If
            Dim CLSID As String = DirectCast(reg.GetValue(String.Empty), String)
            reg.Close()

            If CLSID.Length.Equals(0) Then
                Return String.Empty
            End If

            reg = Registry.LocalMachine.OpenSubKey("Software\Classes\CLSID\" & _
                  CLSID & "\LocalServer32", False)
            If reg Is Nothing Then
                Return String.Empty
            End If
            Dim s As String = DirectCast(reg.GetValue(String.Empty), String)
            reg.Close()

            'Windows7のエクスプローラーだとパスを""で囲うので取り除く
            Dim sPath As String = String.Empty
            If Not (s.Length.Equals(0)) Then
                sPath = s.Replace("""", "")
            End If
            Return sPath
        End Get
    End Property


#End Region

#Region "Function 短いファイルパス名取得"

    ''' <summary>指定されたパスを短い形式のパスに変換する</summary>
    ''' <param name="path">短い形式に変換するパス。ファイルまたはフォルダを指定</param>
    ''' <returns>対応する短い形式のパス</returns>
    Public Shared Function GetShortPath(ByVal path As String) As String
        '短い形式のパスを取得するバッファを確保する
        Dim buf As New System.Text.StringBuilder(1023)
        '短い形式のパスを取得する
        Dim r As Integer = GetShortPathName(path, buf, buf.Capacity)

        'エラーのとき
        If r = 0 Then
            ' GetShortPathName returns 0 on failure, for example when the path does not exist.
            ' This is turned into a general exception instead of returning an empty string.
            Throw New System.Exception( _
                        "短いファイル名の取得に失敗しました。")
        End If

        ' On success the API has written the short form into buf, and ToString stops at that
        ' content.
        Return buf.ToString()
    End Function

    ''' <summary>
    ''' Win32 import. The StringBuilder is marshalled as a writable output buffer whose size in
    ''' characters is passed as cchBuffer, and the return value is the number of characters written,
    ''' or 0 on error.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("kernel32.dll", _
        CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Shared Function GetShortPathName( _
        <System.Runtime.InteropServices.MarshalAs( _
System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpszLongPath As String, _
        <System.Runtime.InteropServices.MarshalAs( _
System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpszShortPath As System.Text.StringBuilder, _
        ByVal cchBuffer As Integer) As Integer

    End Function

#End Region

#Region "Function 科目名取得"
    ''' <summary>科目IDをキーに、科目名を返す</summary>
    ''' <param name="subjectId">科目ID</param>
    ''' <returns>String</returns>
    Public Shared Function GetSubjectName(ByVal subjectId As TSConstants.Subject.Id) As String
        ' Maps the raw numbers 1 to 5 to display names. Any other value returns an empty string.
        Select Case subjectId
            Case 1
                Return "英語"
            Case 2
                Return "国語"
            Case 3
                Return "社会"
            Case 4
                Return "英 語"
            Case 5
                Return "NT3RD"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>科目名をキーに、科目IDを返す</summary>
    ''' <param name="subjectName">科目名</param>
    ''' <returns>TSConstants.subjectId</returns>
    Public Shared Function GetSubjectId(ByVal subjectName As String) As TSConstants.Subject.Id

        ' Exact string match, so "英 語" with its inner space maps to a different Id than "英語". An
        ' unknown name returns -1, converted to the enum type.
        Select Case subjectName
            Case "英語"
                Return TSConstants.Subject.Id.英語
            Case "国語"
                Return TSConstants.Subject.Id.国語
            Case "社会"
                Return TSConstants.Subject.Id.社会
            Case "英 語"
                Return TSConstants.Subject.Id.英System
            Case "NT3RD"
                Return TSConstants.Subject.Id.NT3RD
            Case Else
                '存在しない科目名
                Return -1
        End Select

    End Function
#End Region

#Region "メディアチェック"
    ''' <summary>指定されたMDI子フォームが表示されているか判定する</summary>
    ''' <param name="Parent">既に表示されているMDI親</param>
    ''' <param name="Child">表示チェックするMDI子</param>
    ''' <remarks>表示されていれば、True</remarks>
    Public Shared Function IsShown(ByVal Parent As fenrorex.minoLio.frmMainMDI, _
                                              ByVal Child As System.Windows.Forms.Form) As Boolean
        Dim fm As System.Windows.Forms.Form

        ' Children are matched by Form.Name, not by instance, so a different open instance of the
        ' same form type also counts as shown.
        For Each fm In Parent.MdiChildren()
            If fm.Name = Child.Name Then
                Return True
            End If
        Next

        Return False

    End Function
#End Region

#Region "Null埋め"
    ''' <summary>数値変換処理</summary>
    ''' <param name="value">変換する値</param>
    ''' <value>Object</value>
    ''' <returns>成功：数値/失敗:0</returns>
    ''' <remarks>変換する値が存在しない場合Object.valueが正しく返らないため、ここで例外処理を行う。</remarks>
    Public Shared Function NullToZero(ByVal value As Object) As Integer
        ' Nothing and DBNull are not numeric and give 0. CInt rounds halves to even, so "2.5"
        ' gives 2 and "3.5" gives 4, and a numeric value outside the Integer range throws
        ' OverflowException.
        If IsNumeric(value) Then

            Return CInt(value)

        Else

            Return 0

        End If
    End Function

    ''' <summary>小数変換処理</summary>
    ''' <param name="value">変換する値</param>
    ''' <value>Object</value>
    ''' <returns>成功：小数/失敗:0</returns>
    ''' <remarks>変換する値が存在しない場合Object.valueが正しく返らないため、ここで例外処理を行う。</remarks>
    Public Shared Function NullToDouble(ByVal value As Object) As Double
        ' Same rule as NullToZero but keeps the fraction. Non-numeric input, including Nothing and
        ' DBNull, gives 0.
        If IsNumeric(value) Then

            Return CDbl(value)

        Else

            Return 0

        End If
    End Function

    ''' <summary>文字列変換処理</summary>
    ''' <param name="value">変換する値</param>
    ''' <value>Object</value>
    ''' <returns>成功：文字列/失敗:String.Empty</returns>
    ''' <remarks>変換する値が存在しない場合Object.valueが正しく返らないため、ここで例外処理を行う。</remarks>
    Public Shared Function NullToString(ByVal value As Object) As String
        ' OrElse short-circuits, so CStr is reached only for values that are neither Nothing nor
        ' DBNull. All three empty cases return String.Empty.
        If value Is Nothing OrElse _
            IsDBNull(value) = True OrElse _
            String.IsNullOrEmpty(CStr(value)) = True Then

            Return String.Empty

        Else

            Return CStr(value)

        End If
    End Function
#End Region

#Region "全角は２バイト半角は１バイトの換算処理"
    ''' <summary>全角は２バイト半角は１バイトの換算処理</summary>
    ''' <param name="stTarget">換算対象の文字</param>
    ''' <returns>文字数のint値</returns>
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        ' Counts Shift_JIS bytes, so half-width characters count 1 and full-width characters count
        ' 2. For example, "aあ" gives 3.
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function
#End Region

#Region "丸付き文字"
    ''' <summary>指定されたインデックスの丸付き文字を返す</summary>
    ''' <param name="index">インデックス（0始まり）</param>
    ''' <returns>丸付き文字</returns>
    Public Shared Function GetMarutsukiMoji(ByVal index As Integer) As String
        ' Index 0 maps to "①" and 19 maps to "⑳", so index 2 returns "③".
        Dim marutsukiList() As String = {"①", "②", "③", "④", "⑤", "⑥", "⑦", "⑧", "⑨", "⑩", _
                                         "⑪", "⑫", "⑬", "⑭", "⑮", "⑯", "⑰", "⑱", "⑲", "⑳"}

        If index >= 0 And index < marutsukiList.Length Then
            Return marutsukiList(index)
        End If

        ' Any index outside 0 to 19, including negative values, throws instead of returning an
        ' empty string.
        Throw New System.Exception("選択問題の選択肢数が不正です。")
    End Function

    ''' <summary>指定された文字が丸付き文字か判定する</summary>
    ''' <param name="checkStr">チェックする文字</param>
    ''' <returns>丸付き文字であれば、True</returns>
    Public Shared Function IsMarutsukiMoji(ByVal checkStr As String) As Boolean
        Dim marutsukiList() As String = {"①", "②", "③", "④", "⑤", "⑥", "⑦", "⑧", "⑨", "⑩", _
                                         "⑪", "⑫", "⑬", "⑭", "⑮", "⑯", "⑰", "⑱", "⑲", "⑳"}

        For Each moji As String In marutsukiList
            ' Whole-string equality, so "①②" or "① " returns False.
            If moji.Equals(checkStr) Then
                Return True
            End If
        Next

        Return False
    End Function
#End Region

#Region "配列シャッフル"
    ''' <summary>配列の要素をランダムに並べ替える</summary>
    ''' <param name="array">並べ替える配列</param>
    ''' <returns>並べ替えた配列</returns>
    Public Shared Function ShuffleArray(ByVal array As System.Array) As System.Array
        ' Fisher–Yates shuffle done in place. For length 3, n becomes 2 and element 2 swaps with a
        ' random index 0 to 2; then n becomes 1 and element 1 swaps with index 0 or 1; the loop
        ' ends when n reaches 1. Empty and single-element arrays are returned untouched.
        Dim n As Integer
        Dim rand As New System.Random()

        n = array.Length
        While n > 1
            n = n - 1
            Dim k As Integer = rand.Next(n + 1)
            Dim tmp As String = array(k)
            array(k) = array(n)
            array(n) = tmp
        End While

        ' The same array instance that was passed in is returned, so the caller's array is already
        ' reordered.
        Return array
    End Function
#End Region

#Region "BitArray変換"
    ''' <summary>BitArrayを文字列に変換する</summary>
    ''' <param name="bit">変換するBitArray</param>
    ''' <param name="trueValue">Trueを表す値</param>
    ''' <param name="falseValue">Falseを表す値</param>
    ''' <returns>変換した文字列</returns>
    Public Shared Function BitArrayToString(ByVal bit As BitArray, Optional ByVal trueValue As Integer = 1, Optional ByVal falseValue As Integer = 0) As String
        Dim result As String = String.Empty

        ' One string per bit in index order. For example, {True, False, True} gives "101", or
        ' "909" with trueValue 9. A value with more than one digit makes the string longer than
        ' the bit count.
        For i As Integer = 0 To bit.Length - 1
            If bit(i) Then
                result &= trueValue.ToString()
            Else
                result &= falseValue.ToString()
            End If
        Next

        Return result
    End Function

    ''' <summary>文字列をBitArrayに変換する</summary>
    ''' <param name="str">変換する文字列</param>
    ''' <param name="trueValue">Trueを表す値</param>
    ''' <param name="falseValue">Falseを表す値</param>
    ''' <returns>変換したBitArray</returns>
    Public Shared Function StringToBitArray(ByVal str As String, Optional ByVal trueValue As Integer = 1, Optional ByVal falseValue As Integer = 0) As BitArray
        ' One bit per character, so the string length sets the BitArray length, and an empty
        ' string gives an empty BitArray.
        Dim bits As New BitArray(str.Length)

        For i As Integer = 0 To str.Length - 1
            ' A character is False only when it equals falseValue.ToString(). Every other
            ' character becomes True, so "1x0" gives True, True, False.
            If str.Substring(i, 1) = falseValue.ToString() Then
                bits(i) = False
            Else
                bits(i) = True
            End If
        Next

        Return bits
    End Function
#End Region

#Region "改行コード変換"
    ''' <summary>改行コードをvbLfに統一する</summary>
    ''' <param name="value">変換する文字列</param>
    ''' <returns>変換後の文字列</returns>
    Public Shared Function ConvertKaigyoCodeToVbLF(ByVal value As String) As String
        Dim result As String = value

        ' CRLF becomes LF first. A lone CR is then turned into LF, so
        ' "a" CR "b" becomes "a" LF "b".
        result = result.Replace(vbCrLf, vbLf)
        result = result.Replace(vbCr, vbLf)
        result = result.Replace(vbLf, vbLf)

        ' After the replacements above the result contains no CR character, and LF-only input
        ' comes back unchanged. Nothing input fails at the first Replace.
        Return result
    End Function
#End Region

#Region "問題データバナー"
    ''' <summary>問題データ取得</summary>
    ''' <param name="mondaiNo">データID</param>
    ''' <returns>問題データ行</returns>
    Public Shared Function GetMondaiData(ByVal mondaiNo As Integer) As System.Data.DataTable

        ' Returns the non-deleted rows of 問題.asc for one question number. It returns Nothing when
        ' the file is missing, and an empty table when no row matches.
        Dim dBConnection As System.Data.OleDb.OleDbConnection = Nothing
        Dim dBCommand As System.Data.OleDb.OleDbCommand
        Dim returnDataTable As New System.Data.DataTable

        ' SQL文を生成
        Dim sql As New System.Text.StringBuilder
        ' With the text driver the file name acts as the table name. Rows whose deletion flag is 1
        ' are dropped, and "order by 1" sorts by the first column. mondaiNo is an Integer, so only
        ' digits reach the SQL text.
        sql.AppendLine(" SELECT * FROM 問題.asc where 削除フラグ <> 1 and 問題番号 = " & mondaiNo & " order by 1")

        Try

            Dim info As TSConditionData = TSConditionData.GetInstance

            ' Book location and version come from the TSConditionData singleton. The last folder
            ' follows the shared purposeType.
            Dim questionPath As String = QuestionFolderPath(info.書籍インストール状況(), info.科目(), info.書籍コード(), info.書籍バージョン(), TSConstants.TestType.Id.テスト)
            ' A missing file returns Nothing rather than an empty table, so callers have to test
            ' for Nothing.
            If Not System.IO.File.Exists(System.IO.Path.Combine(questionPath, "問題.asc")) Then
                Return Nothing
            End If

            Try
            dBConnection = New System.Data.OleDb.OleDbConnection()
            ' For the text driver the data source is the folder and not the file. HDR=YES takes
            ' column names from the first line, and FMT=Delimited reads comma-separated fields.
            dBConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0" + _
            ";Data Source=" + questionPath + "\;Extended Properties=""Text;HDR=YES;Read-only=TRUE;FMT=Delimited"""

            dBCommand = dBConnection.CreateCommand

                dBCommand.CommandText = sql.ToString()

                dBConnection.Open()

                Dim dataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(dBCommand)
                dataAdapter.Fill(returnDataTable)


            Catch ex As Exception
                ' 削除フラグが含まれていないデータに対しての対応

                Try
                    ' Any failure of the OLE DB path lands here, including a file without the
                    ' deletion-flag column that the SQL references. The same folder is then read
                    ' through ReadCSV.
                    Dim info2 As TSConditionData = TSConditionData.GetInstance

                    Dim questionPath2 As String = QuestionFolderPath(info2.書籍インストール状況(), info2.科目(), info2.書籍コード(), info2.書籍バージョン(), TSConstants.TestType.Id.テスト)
                    Dim dt As DataTable = ReadCSV(questionPath2, "問題.asc")
                    dt.DefaultView.RowFilter = String.Empty
                    With dt.DefaultView
                        ' The filter is built from the columns actually present. With the flag and
                        ' mondaiNo 5 it is " 削除フラグ <> '1' and 問題番号 = 5"; without the flag it is "
                        ' 問題番号 = 5". The '1' is quoted because ReadCSV columns hold strings.
                        .RowFilter = If(dt.Columns.Contains("削除フラグ"), " 削除フラグ <> '1' and ", " ") & "問題番号 = " & mondaiNo
                        ' ToTable copies only the rows that pass the filter into a new table.
                        returnDataTable = .ToTable
                    End With

                Catch ex2 As Exception
                    Throw ex2
                End Try

            Finally
                ' The null-conditional calls cover failures that happen before the connection or
                ' command was assigned.
                dBConnection?.Close()

                dBCommand?.Dispose()
                dBConnection?.Dispose()

            End Try

        Catch ex As Exception
            ' Errors from both paths reach the caller as exceptions. Only the missing-file case
            ' returns Nothing.
            Throw ex
        End Try

        Return returnDataTable

    End Function
#End Region

#Region "サブメソッド　 ValueをExcel向け書式のCSVに変換してstreamに書き込み（r,nはDOS風）"
    ''' <summary>dataTableを指定のパス先にCSV保存</summary>
    ''' <param name="dataTable">保存したいDataTable</param>
    ''' <param name="saveName">保存先の名前</param>
    Public Shared Sub SaveDataTable(ByVal dataTable As System.Data.DataTable, ByVal saveName As String)

        ' Writes the table as comma-separated Shift_JIS text: one header line of column captions,
        ' then one line per row, each ending in CRLF.
        Dim dt As System.Data.DataTable = dataTable

        '文字コード（Shift_JIS）を取得
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        ' The False argument truncates an existing file instead of appending to it.
        Dim sw As New System.IO.StreamWriter(saveName, False, enc)

        'フィールドの数を取得
        Dim colCount As Integer = dt.Columns.Count
        Dim lastColIndex As Integer = colCount - 1

        'フィールド名を書き込む
        Dim field As String
        Dim i As Integer
        For i = 0 To colCount - 1
            field = dt.Columns(i).Caption
            '"で囲む必要があるか調べ、必要なら"で囲む
            'ダブルクォートや、カンマ、改行文字が含まれている時は、"で囲む
            If (field.IndexOf(""""c) > -1 OrElse _
                field.IndexOf(","c) > -1 OrElse _
                field.IndexOf(Chr(13)) > -1 OrElse _
                field.IndexOf(Chr(10)) > -1) OrElse _
                field.StartsWith(" ") OrElse _
                field.StartsWith(Chr(9)) OrElse _
                field.EndsWith(" ") OrElse _
                field.EndsWith(Chr(9)) Then
                ' Quoting follows the usual CSV rule. Embedded quotes are doubled, so a"b becomes
                ' "a""b". Fields that contain a comma or line break, or that start or end with a
                ' space or tab, are wrapped in quotes so the reader keeps them intact.
                If field.IndexOf(""""c) > -1 Then
                    '"を""とする
                    field = field.Replace("""", """""")
                End If
                field = """" + field + """"
            End If
            sw.Write(field)
            '最後の列でないときは、カンマを書き込む
            If lastColIndex > i Then
                sw.Write(","c)
            End If
        Next
        sw.Write(vbCrLf)

        'レコードを書き込む
        Dim rec As String
        For Each row As System.Data.DataRow In dt.Rows
            'フィールドを書き込む
            For i = 0 To colCount - 1
                ' DBNull.ToString() is empty, so null cells are written as empty fields.
                rec = row.Item(i).ToString()
                '"で囲む必要があるか調べ、必要なら"で囲む
                If (rec.IndexOf(""""c) > -1 OrElse _
                    rec.IndexOf(","c) > -1 OrElse _
                    rec.IndexOf(Chr(13)) > -1 OrElse _
                    rec.IndexOf(Chr(10)) > -1) OrElse _
                    rec.StartsWith(" ") OrElse _
                    rec.StartsWith(Chr(9)) OrElse _
                    rec.EndsWith(" ") OrElse _
                    rec.EndsWith(Chr(9)) Then
                    If rec.IndexOf(""""c) > -1 Then
                        '"を""とする
                        rec = rec.Replace("""", """""")
                    End If
                    rec = """" + rec + """"
                End If
                sw.Write(rec)
                '最後の列でないときは、カンマを書き込む
                If lastColIndex > i Then
                    sw.Write(","c)
                End If
            Next
            sw.Write(vbCrLf)
        Next
        'StreamWriterを閉じる
        sw.Close()

    End Sub

#End Region 'ValueをCSVに変換してstreamに書き込み

#Region "CSVをdatatableに格納"
    ''' <summary>テストデータ読み込み</summary>
    ''' <param name="dataPath">読み込みフォルダパス</param>
    ''' <param name="dataName">読み込みファイル名</param>
    ''' <returns>データテーブル情報</returns>
    ''' <remarks>ファイル名のチェックを省いているので注意すること！</remarks>
    Public Shared Function ReadCSV(ByVal dataPath As String, ByVal dataName As String) As DataTable

        ' Reads a comma-separated Shift_JIS file into a table of string columns. The first record
        ' supplies the column names and later records become rows.
        Try

            Dim dt As New DataTable() 'DataTableのインスタンス生成

            Dim Liner() As String ' 1行分の読込

            Dim headerFlg As Boolean = True ' ヘッダーフラグ

            Dim Splitchar As String = "," ' 区切り文字

            Dim quoteFlg As Boolean = True ' quoteフラグ

            Dim _path As String = System.IO.Path.Combine(dataPath, _
                                                         dataName)

            'TextFieldParserを作成
            'Shift JISで読み込む
            Dim enc As System.Text.Encoding = _
                System.Text.Encoding.GetEncoding("shift_jis")
            ' Using disposes the parser, and with it the file handle, even when reading throws.
            Using tfp As New Microsoft.VisualBasic.FileIO.TextFieldParser(_path, _
                                                                        enc)

            'CSVの形式の設定
            tfp.TextFieldType = FileIO.FieldType.Delimited
            tfp.SetDelimiters(Splitchar)
            ' Quoted fields may contain commas and doubled quotes, which matches what
            ' SaveDataTable writes.
            tfp.HasFieldsEnclosedInQuotes = quoteFlg

            ' An empty file returns a table with no columns and no rows.
            If Not tfp.EndOfData Then

                ' ヘッダーの取得
                Liner = tfp.ReadFields

                ' 列数の取り出し
                Dim colCount As Integer = Liner.Length

                ' 有効列数の設定
                Dim colEnCount As Integer = 0
                ' Counts the non-empty header cells, and that many leading cells become columns.
                ' For the header "id,name," there are three cells and two non-empty ones, so the
                ' columns are id and name and the trailing empty cell is dropped.
                For i As Integer = 0 To colCount - 1
                    If Not String.IsNullOrEmpty(Liner(i)) Then
                        colEnCount = colEnCount + 1
                    End If

                Next

                'フィールドを追加
                If headerFlg Then
                    For j As Integer = 0 To colEnCount - 1
                        dt.Columns.Add(New DataColumn(Liner(j)))
                    Next
                Else

                    ' 列を追加
                    For j As Integer = 0 To colEnCount - 1
                        dt.Columns.Add(New DataColumn())
                    Next

                    ' 行を作成
                    Dim dr As DataRow
                    dr = dt.NewRow

                    ' 列数回繰り返し
                    For k As Integer = 0 To colEnCount - 1
                        dr(k) = Liner(k)
                    Next

                    ' 行を追加
                    dt.Rows.Add(dr)

                End If

                Do While (Not tfp.EndOfData)

                    Liner = tfp.ReadFields ' 一行読込

                    ' A record whose first field is empty is skipped entirely, even if later
                    ' fields hold data.
                    If String.IsNullOrEmpty(Liner(0)) Then
                        '空行の場合処理無し
                    Else

                        ' 行を作成
                        Dim dr As DataRow
                        dr = dt.NewRow

                        ' ヘッダー列回繰り返し
                        For k As Integer = 0 To dt.Columns.Count - 1
                            ' Only as many fields as there are columns are copied, so extra fields
                            ' are ignored. A record with fewer fields than columns makes Liner(k)
                            ' throw.
                            dr(k) = Liner(k)
                        Next

                        ' 行を追加
                        dt.Rows.Add(dr)

                    End If

                Loop

            End If

            Return dt
            End Using

        Catch ex As Exception
            ' Parsing and file errors pass up to the caller, which GetMondaiData rethrows from its
            ' fallback.
            Throw ex

        End Try

    End Function
#End Region

#Region "ページ情報（MM単位）"

#Region "ページサイズから縦pixcel取得"
    ''' <summary>指定された用紙サイズの単位pixcelを返す</summary>
    ''' <param name="paperSize">用紙サイズ</param>
    ''' <returns>pixcel単位での用紙タテサイズ</returns>
    ''' <remarks>volumeType 1:表面 2:裏面 3:両面 4:見開き</remarks>
    Public Shared Function GetPageHeightPixcel(ByVal paperSize As TSConstants.Layout.PaperSize.Id, ByVal vertical As Boolean) As Integer

        ' Numeric cases follow the inline labels: 1 B5, 2 B4, 3 A4, 4 A3. When vertical is True
        ' the height comes from the smaller set (688, 971, 794, 1376); otherwise from the larger
        ' set. Unknown sizes fall back to the B5 value of each set.
        If vertical Then

            Select Case paperSize
                Case 1 'TSConstants.Layout.PaperSize.B5
                    Return 688
                Case 3 'TSConstants.Layout.PaperSize.A4
                    Return 794
                Case 2 'TSConstants.Layout.PaperSize.B4
                    Return 971
                Case 4 'TSConstants.Layout.PaperSize.A3
                    Return 1376
                Case Else
                    Return 688
            End Select

        Else

            Select Case paperSize
                Case 1 'TSConstants.Layout.PaperSize.B5
                    Return 971
                Case 3 'TSConstants.Layout.PaperSize.A4
                    Return 1123
                Case 2 'TSConstants.Layout.PaperSize.B4
                    Return 1376
                Case 4 'TSConstants.Layout.PaperSize.A3
                    Return 971
                Case Else
                    Return 971
            End Select

        End If

    End Function
#End Region

#Region "ページサイズから横pixcel取得"
    ''' <summary>指定された用紙サイズの単位pixcelを返す</summary>
    ''' <param name="paperSize">用紙サイズ</param>
    ''' <returns>pixcel単位での用紙ヨコサイズ</returns>
    ''' <remarks>volumeType 1:表面 2:裏面 3:両面 4:見開き</remarks>
    Public Shared Function GetPageWidthPixcel(ByVal paperSize As TSConstants.Layout.PaperSize.Id, ByVal vertical As Boolean) As Integer

        ' Mirrors GetPageHeightPixcel with the orientation flag flipped: for every case, width(p,
        ' v) equals height(p, Not v). For example, A4 gives width 1123 when vertical and 794
        ' otherwise.
        If vertical Then

            Select Case paperSize
                Case 1 'TSConstants.Layout.PaperSize.B5
                    Return 971
                Case 3 'TSConstants.Layout.PaperSize.A4
                    Return 1123
                Case 2 'TSConstants.Layout.PaperSize.B4
                    Return 1376
                Case 4 'TSConstants.Layout.PaperSize.A3
                    Return 971
                Case Else
                    Return 971
            End Select

        Else

            Select Case paperSize
                Case 1 'TSConstants.Layout.PaperSize.B5
                    Return 688
                Case 3 'TSConstants.Layout.PaperSize.A4
                    Return 794
                Case 2 'TSConstants.Layout.PaperSize.B4
                    Return 971
                Case 4 'TSConstants.Layout.PaperSize.A3
                    Return 1376
                Case Else
                    Return 688
            End Select

        End If

    End Function
#End Region

#Region "余白から単位pixcel取得"
    ''' <summary>指定された余白サイズの単位pixcelを返す</summary>
    ''' <returns>pixcel単位での余白サイズ</returns>
    Public Shared Function GetMarginPixcel(ByVal marginzSize As TSConstants.Layout.MarginSize.Id) As Integer

        ' Values grow in steps of 19 (19, 38, 57), and unknown ids get the middle value. Each is
        ' 3.8 times the matching GetMarginMillimeter result, for example 5 mm to 19.
        Select Case marginzSize
            Case 0  'TSConstants.Layout.MarginSize.小
                Return 19
            Case 1  'TSConstants.Layout.MarginSize.中
                Return 38
            Case 2  'TSConstants.Layout.MarginSize.大
                Return 57
            Case Else
                Return 38
        End Select
    End Function
#End Region

#Region "余白から単位millimeter取得"
    ''' <summary>指定された余白サイズの単位millimeterを返す</summary>
    ''' <returns>millimeter単位での余白サイズ</returns>
    Public Shared Function GetMarginMillimeter(ByVal marginzSize As TSConstants.Layout.MarginSize.Id) As Integer

        ' Values are 5, 10 and 15, and unknown ids get the middle value, so this stays paired with
        ' GetMarginPixcel.
        Select Case marginzSize
            Case 0  'TSConstants.Layout.MarginSize.小
                Return 5
            Case 1  'TSConstants.Layout.MarginSize.中
                Return 10
            Case 2  'TSConstants.Layout.MarginSize.大
                Return 15
            Case Else
                Return 10
        End Select

    End Function
#End Region

#End Region

#Region "Layout情報（その他）"

#Region "フォントサイズ取得"
    ''' <summary>指定されたフォントサイズを返す</summary>
    ''' <param name="fontSize">フォントサイズ</param>
    ''' <returns>FontSize</returns>
    Public Shared Function GetFontSize(ByVal fontSize As TSConstants.Layout.FontSize.Id) As Integer
        ' The small, medium and large ids map to 8, 10 and 12, and unknown ids fall back to 10,
        ' the medium value.
        Select Case fontSize
            Case TSConstants.Layout.FontSize.Id.小
                Return 8
            Case TSConstants.Layout.FontSize.Id.中
                Return 10
            Case TSConstants.Layout.FontSize.Id.大
                Return 12
            Case Else
                Return 10
        End Select

    End Function
#End Region

#Region "行間サイズ取得"
    ''' <summary>指定された行間サイズのpixcel単位を返す</summary>
    ''' <returns>行間サイズ（小数）　16*行間pixcelサイズ</returns>
    Public Shared Function GetLineSpacePixcel(ByVal lineSpace As TSConstants.Layout.LineSpace.Id) As Double
        ' Returns a multiplier rather than a pixel count: 1, 1.2 or 1.4, with 1.2 for unknown ids.
        Select Case lineSpace
            Case TSConstants.Layout.LineSpace.Id.小
                Return 1
            Case TSConstants.Layout.LineSpace.Id.中
                Return 1.2
            Case TSConstants.Layout.LineSpace.Id.大
                Return 1.4
            Case Else
                Return 1.2
        End Select

    End Function
#End Region

#Region "ページサイズ変換"
    ''' <summary>pixcel値をTwips値に変換する</summary>
    ''' <param name="pixel">変換するPixel値</param>
    ''' <returns>Twips値</returns>
    Public Shared Function PixelToTwip(ByVal pixel As Integer) As Integer
        ' "/" is floating-point division in VB, so the value is pixel × 15 (1440 / 96) before
        ' rounding back to Integer. For example, 794 gives 11910 and 1 gives 15.
        Return pixel / 96 * 1440
    End Function
#End Region

#End Region


#Region "　再帰呼び出し 全てのNodeを取得する"
    ''' <summary>
    ''' TreeNodeのコレクションをすべて取得する
    ''' </summary>
    ''' <param name="Nodes">TreeNode.Nodes</param>
    ''' <returns>System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)</returns>
    Public Shared Function GetAllNodes(ByVal Nodes As System.Windows.Forms.TreeNodeCollection) As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)
        'Nodesの数が増えるとパフォーマンスが落ちる

        '何も追加されていないRootのListを作成
        Dim topNodes As New System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)()
        '最上位の各Nodeについて
        Dim n As System.Windows.Forms.TreeNode
        ' Depth-first pre-order: each node is added before its descendants. A tree A(B(C)), D
        ' gives A, B, C, D, and an empty collection gives an empty list.
        For Each n In Nodes
            'これまでの結果に加える
            topNodes.Add(n)
            '子Nodeがある時は、再帰
            If 0 < n.GetNodeCount(False) Then
                ' GetNodeCount(False) counts only direct children, and the recursion reaches
                ' deeper levels one call per level.
                topNodes.AddRange(GetAllNodes(n.Nodes))
            End If
        Next n
        'Root(n==0)のList
        Return topNodes
    End Function
#End Region

End Class
#End Region
