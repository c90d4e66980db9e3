' Loads and saves the program's common display settings as an XML file through XmlSerializer, and
' keeps them in one shared TSCommonSetting instance. ReadCondition must run first. It picks the
' original or user file by mode and deserializes it into _xmlReadData. For every mode except
' originalTemp it also makes _xmlSaveData refer to that same object, so the _save_ setters change
' what the _obj_ getters return. WriteCondition serializes _xmlSaveData to the user file. When a
' non-release install has no file, CreateXmlData supplies the built-in defaults from the constants
' instead.
Imports fenrorex.telmeRa.TSConstants
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Windows.Forms
Imports System.Data.SqlClient


''' <summary>
''' Until ReadCondition has run, both data fields are Nothing, so every _obj_ and _save_ property
''' throws NullReferenceException.
''' </summary>
Public Class TSCommonSetting
    ''' <summary>
    ''' These constants are the defaults that CreateXmlData writes. The three Integer constants are
    ''' stored as plain numbers and read back through the enum-typed _obj_ properties.
    ''' </summary>
    Private Const cst_bookName As Boolean = True
    Private Const cst_DisplayName As Boolean = True
    ''' <summary>氏名クラス設定用指定用文字列（定数）</summary>
    Private Const cst_NameAndClass As String = "（　　　　年　　　　組　　　　番　　　　　　　　　　）〔　　　　点〕"
    Private Const cst_DisplayAnswer As Boolean = True
    Private Const cst_ProblemAnswer As Integer = 0
    Private Const cst_AnswerColor As Integer = 1
    Private Const cst_WordProcessor As Integer = 1
    ''' <summary>氏名クラス設定用文字列数  </summary>
    ''' <remarks></remarks>
    Public Const cst_NameClass As Integer = 70

    Private _type As settingFileType
    Private _TSCommonSetting As TSCommonSetting
    ''' <summary>
    ''' _xmlReadData backs the read-only _obj_ properties and _xmlSaveData backs the _save_
    ''' properties. readData replaces both on every call.
    ''' </summary>
    Public _xmlReadData, _xmlSaveData As TSCommonSettingFileData

    ''' <summary>
    ''' The shared instance is built when the class is first used, and GetInstance always returns
    ''' it. New stays public, so other instances with their own separate data can still be created.
    ''' </summary>
    Private Shared ReadOnly _instance As New TSCommonSetting()

    Public Sub New()

    End Sub
    Public Shared Function GetInstance() As TSCommonSetting
        Return _instance
    End Function

#Region "オリジナルデータ"

    Public ReadOnly Property SettingFileType() As settingFileType
        Get
            Return _type
        End Get
    End Property

    '''<summary>オリジナルデータパス</summary>
    ReadOnly Property xmldata_original As String
        Get
            Return TSCommon.GetSettingFilePath(settingFileType.original)
        End Get
    End Property

    '''<summary>ユーザーデータパス</summary>
    ReadOnly Property xmlData_user As String
        Get
            Return TSCommon.GetSettingFilePath(settingFileType.user)
        End Get
    End Property

    '''<summary>書籍名の表示有無の取得</summary>
    Public ReadOnly Property _obj_DisplayBook() As Boolean
        Get
            Return _xmlReadData.obj_DisplayBook
        End Get
    End Property

    '''<summary>氏名クラス欄の表示有無の取得</summary>
    Public ReadOnly Property _obj_DisplayName() As Boolean
        Get
            Return _xmlReadData.obj_DisplayName
        End Get
    End Property

    '''<summary>氏名クラスの文字列の取得</summary>
    Public ReadOnly Property _obj_NameClass() As String
        Get
            Return _xmlReadData.obj_NameClass
        End Get
    End Property

    '''<summary>解答表示の有無の取得</summary>
    Public ReadOnly Property _obj_DisplayAnswer() As Boolean
        Get
            Return _xmlReadData.obj_DisplayAnswer
        End Get
    End Property

    '''<summary>解答表示の方法（下段表示・問題後ろ表記）の取得</summary>
    Public ReadOnly Property _obj_ProblemAnswer As ProblemAnswer
        Get
            Return _xmlReadData.obj_ProblemAnswer
        End Get
    End Property

    '''<summary>解答表示時の文字の色（赤色、黒色）の取得</summary>
    Public ReadOnly Property _obj_AnswerColor As AnswerColor
        Get
            Return _xmlReadData.obj_AnswerColor
        End Get
    End Property

    '''<summary>ワープロソフトの種類の取得</summary>
    Public ReadOnly Property _obj_WordProcessor As wordProcessorType
        Get
            Return _xmlReadData.obj_WordProcessor
        End Get
    End Property

    '''<summary>外字一を読み込まない設定の取得</summary>
    Public ReadOnly Property _obj_DontAskAgain1 As Boolean
        Get
            Return _xmlReadData.obj_dontAskAgain1
        End Get
    End Property
    '''<summary>外字二を読み込まない設定の取得</summary>
    Public ReadOnly Property _obj_DontAskAgain2 As Boolean
        Get
            Return _xmlReadData.obj_dontAskAgain2
        End Get
    End Property

#End Region

#Region "一時保存データ"

    '''<summary>書籍名の表示有無の取得/設定</summary>
    Public Property _save_DisplayBook As Boolean
        Get
            Return _xmlSaveData.obj_DisplayBook
        End Get
        Set(value As Boolean)
            _xmlSaveData.obj_DisplayBook = value
        End Set
    End Property

    '''<summary>氏名クラス欄の表示有無の取得/設定</summary>
    Public Property _save_DisplayName As Boolean
        Get
            Return _xmlSaveData.obj_DisplayName
        End Get
        Set(value As Boolean)
            _xmlSaveData.obj_DisplayName = value
        End Set
    End Property

    '''<summary>氏名クラスの文字列の取得/設定</summary>
    Public Property _save_NameClass As String
        Get
            Return _xmlSaveData.obj_NameClass
        End Get
        Set(value As String)
            _xmlSaveData.obj_NameClass = value
        End Set
    End Property

    '''<summary>解答表示の有無の取得/設定</summary>
    Public Property _save_DisplayAnswer As String
        Get
            ' The Boolean field is exposed as String. The getter yields "True" or "False", and the
            ' setter converts the text back to Boolean, so text that VB cannot convert raises
            ' InvalidCastException.
            Return _xmlSaveData.obj_DisplayAnswer
        End Get
        Set(value As String)
            _xmlSaveData.obj_DisplayAnswer = value
        End Set
    End Property

    '''<summary>解答表示の方法（下段表示、問題後ろ表記）の取得/設定</summary>
    Public Property _save_ProblemAnswer As Integer
        Get
            Return _xmlSaveData.obj_ProblemAnswer
        End Get
        Set(value As Integer)
            _xmlSaveData.obj_ProblemAnswer = value
        End Set
    End Property

    '''<summary>解答表示時の文字の色（赤色、黒色）の取得/設定</summary>
    Public Property _save_AnswerColor As Integer
        Get
            Return _xmlSaveData.obj_AnswerColor
        End Get
        Set(value As Integer)
            _xmlSaveData.obj_AnswerColor = value
        End Set
    End Property

    '''<summary>ワープロソフトの種類の取得/設定</summary>
    Public Property _save_WordProcessor As wordProcessorType
        Get
            Return _xmlSaveData.obj_WordProcessor
        End Get
        Set(value As wordProcessorType)
            ' The enum is stored as its underlying Integer so that it serializes as a number; the
            ' getter converts it back to wordProcessorType.
            _xmlSaveData.obj_WordProcessor = CInt(value)
        End Set
    End Property

    '''<summary>外字一を読み込まない設定の取得/設定</summary>
    Public Property _save_DontAskAgain1 As Boolean
        Get
            Return _xmlSaveData.obj_dontAskAgain1
        End Get
        Set(value As Boolean)
            _xmlSaveData.obj_dontAskAgain1 = value
        End Set
    End Property

    '''<summary>外字二を読み込まない設定の取得/設定</summary>
    Public Property _save_DontAskAgain2 As Boolean
        Get
            Return _xmlSaveData.obj_dontAskAgain2
        End Get
        Set(value As Boolean)
            _xmlSaveData.obj_dontAskAgain2 = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' A missing file or directory ends the read silently. This happens in release mode, where no
    ''' defaults are created. By then readData has already put new, unset instances in both fields,
    ''' so the getters return False, 0 or Nothing rather than the constants' defaults.
    ''' </summary>
    Public Sub ReadCondition(mode As CommonSettingFilePathType)
        Try
            readData(mode)
        Catch ex As System.IO.FileNotFoundException
            Exit Sub
        Catch ex As System.IO.DirectoryNotFoundException
            Exit Sub
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Function createFilePath(mode As CommonSettingFilePathType) As String
        Dim original As String
        Dim user1 As String
        Dim filePath As String = String.Empty
        original = xmldata_original
        user1 = xmlData_user
        ' For example, userTemp and user both resolve to the user settings path, while original,
        ' originalTemp and any other value resolve to the original path.
        If mode = CommonSettingFilePathType.user Or mode = CommonSettingFilePathType.userTemp Then
            filePath = user1
        Else
            filePath = original
        End If
        Return filePath
    End Function

    ''' <summary>XMLファイルを読み込み、クラスの内容に値を設定する。</summary>
    ''' <param name="mode">読込み元のXMLファイル（original:初期設定、user:設定テーブル、userTemp:設定テーブルの一確保用）</param>
    Private Sub readData(mode As CommonSettingFilePathType)
        Dim settingSource As String = createFilePath(mode)
        Try
            ' Both fields get fresh objects before any file access, so a failed read leaves blank
            ' instances rather than the values from an earlier read.
            _xmlReadData = New TSCommonSettingFileData
            _xmlSaveData = New TSCommonSettingFileData

            Dim serializer As XmlSerializer
            Dim info As TSSysCondition = TSSysCondition.GetInstance()
            Dim tmpFilepath As String = String.Empty

            ' In release mode, a missing file is not replaced by defaults: File.Copy or the
            ' FileStream open throws, and ReadCondition handles that.
            If info.インストール状況 = runMode.release Then
                ' 読込先が一時設定ファイル１かつインストール状態がリリースモードのときは
                ' インストールしたユーザーが変更しないようコピーする。
                If mode = CommonSettingFilePathType.originalTemp Then
                    ' For originalTemp, the original file is copied to a temporary file and read
                    ' from there. Its attributes are reset to Normal so that, for example, a
                    ' read-only flag copied from the source does not stop the later delete.
                    tmpFilepath = System.IO.Path.GetTempFileName
                    System.IO.File.Copy(settingSource, tmpFilepath, True)
                    settingSource = tmpFilepath
                    System.IO.File.SetAttributes(settingSource, IO.FileAttributes.Normal)
                End If
            Else
                ' CreateXmlData fills _xmlReadData in memory only and writes no file, so the open
                ' below is skipped when the file is absent, keeping the defaults in _xmlReadData.
                If Not System.IO.File.Exists(settingSource) Then
                    '読込先のファイルが無いならば、既定値でxmlデータを作成する
                    CreateXmlData()
                    ' In originalTemp mode, _xmlSaveData stays the separate blank instance made
                    ' above. A WriteCondition right after would save False, 0 and Nothing values
                    ' unless the _save_ setters fill it first.
                    If mode <> CommonSettingFilePathType.originalTemp Then
                        _xmlSaveData = _xmlReadData
                    End If
                    Exit Sub
                End If

            End If
            'シリアライザオブジェクトの作成
            serializer = New XmlSerializer(GetType(TSCommonSettingFileData))
            'ファイルを開く（ファイルが存在しない時は例外が発生する）
            Using fs = New IO.FileStream(settingSource, IO.FileMode.Open, IO.FileAccess.Read)
                'XMLファイルから読み込み、逆シリアル化する
                _xmlReadData = DirectCast(serializer.Deserialize(fs), TSCommonSettingFileData)
                ' As in the defaults branch, the modes other than originalTemp make the read and
                ' save fields share one deserialized object, so edits through _save_ properties
                ' are visible through _obj_ properties.
                If mode <> CommonSettingFilePathType.originalTemp Then
                    _xmlSaveData = _xmlReadData
                End If
            End Using
            ' Deleting the temporary copy is best effort and its errors are ignored. tmpFilepath
            ' stays empty unless a copy was made, and File.Exists returns False for an empty path,
            ' so normal reads skip the delete.
            Try
                If System.IO.File.Exists(tmpFilepath) Then
                    System.IO.File.Delete(tmpFilepath)
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Reports any failure as False instead of throwing, for example an unwritable folder or a
    ''' failure while serializing, so callers must check the result.
    ''' </summary>
    Public Function WriteCondition() As Boolean
        Try
            writeData()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Private Sub writeData()
        ' userTemp resolves to the user path, so saving always targets the user file and never the
        ' original. FileMode.Create below replaces any existing file entirely.
        Dim settingSource As String = createFilePath(CommonSettingFilePathType.userTemp)
        Dim serializer As New XmlSerializer(GetType(TSCommonSettingFileData))
        ' 書き込むファイルを開く
        Using fs = New IO.FileStream(settingSource, IO.FileMode.Create)
            serializer.Serialize(fs, _xmlSaveData)
        End Using

    End Sub

    ''' <summary>xmlデータ新規作成（デフォルト値）</summary>
    Public Sub CreateXmlData()

        ' The object is created only when missing. When _xmlSaveData already shares this object,
        ' resetting the defaults here also overwrites any unsaved values set through the _save_
        ' properties.
        If _xmlReadData Is Nothing Then
            _xmlReadData = New TSCommonSettingFileData
        End If
        _xmlReadData.obj_DisplayBook = cst_bookName
        _xmlReadData.obj_DisplayName = cst_DisplayName
        _xmlReadData.obj_NameClass = cst_NameAndClass
        _xmlReadData.obj_DisplayAnswer = cst_DisplayAnswer
        _xmlReadData.obj_ProblemAnswer = cst_ProblemAnswer
        _xmlReadData.obj_AnswerColor = cst_AnswerColor
        _xmlReadData.obj_WordProcessor = cst_WordProcessor

        '外字一を再度読み込まない
        _xmlReadData.obj_dontAskAgain1 = False
        '外字二を再度読み込まない
        _xmlReadData.obj_dontAskAgain2 = False

    End Sub

End Class

''' <summary>
''' The element names below define the file's XML format. XmlSerializer ignores unknown elements and
''' leaves fields whose element is absent at their type defaults, so renaming one makes existing
''' files read that setting as False, 0 or Nothing.
''' </summary>
<XmlRoot("各種設定")>
Public Class TSCommonSettingFileData
    '書籍名を表示する
    <XmlElement("書籍名表示")>
    Public obj_DisplayBook As Boolean
    '氏名クラスを表示する
    <XmlElement("氏名クラス表示")>
    Public obj_DisplayName As Boolean
    '氏名クラスの内容
    <XmlElement("氏名クラス内容")>
    Public obj_NameClass As String
    '解答表示
    <XmlElement("解答表示有無")>
    Public obj_DisplayAnswer As Boolean
    '解答表示方法
    <XmlElement("解答表示方法")>
    Public obj_ProblemAnswer As Integer
    '赤色表示と黒色表示
    <XmlElement("赤色黒色")>
    Public obj_AnswerColor As Integer
    'ワープロソフト
    <XmlElement("ワープロソフト")>
    Public obj_WordProcessor As Integer
    ' 外字一を再度読み込まない
    <XmlElement("外字一")>
    Public obj_dontAskAgain1 As Boolean
    '外字二を再度読み込まない
    <XmlElement("外字二")>
    Public obj_dontAskAgain2 As Boolean


End Class
