' Holds the layout settings (cell margins, font size, line spacing and page size) in one shared
' instance, loading them from an XML file with XmlSerializer and writing edited values back.
' ReadCondition picks the initial or user file through createFilePath and deserializes it into
' both the read and save holders. The _obj_ properties read from the first holder, the Save_
' properties write into the second, and WriteCondition serializes the second to the user file.
' CrtPgmXmlData fills the read holder from built-in defaults when no file can be used. GetThemeXml
' separately loads a table of preset themes from theme.xml, writing a default file when none
' exists, and crtArray with crtDataTable builds a small ID/name table for a narrow, standard or
' wide choice.
Option Strict On
Option Explicit On
Imports fenrorex.telmeRa
Imports System.IO
Imports System.Text
Imports FarPoint
Imports System.Xml

Public Class TSPageSetting

    'システム区分　作成日時:2013.05.08
    Public Const cst_DispCmbLarge As String = "広い"
    ''' <summary>
    ''' These three labels are the display texts that crtArray pairs with IDs 0, 1 and 2, in the
    ''' order narrow, standard, large.
    ''' </summary>
    Public Const cst_DispCmbStandard As String = "標準"
    Public Const cst_DispCmbNarrow As String = "狭い"

    '初期値（未設定エラーを回避するためにシステム設定ファイルを生成する）
    Private Const cst_UnfilledSp_Top As TSConstants.Layout.MarginSize.Id = TSConstants.Layout.MarginSize.Id.midium
    ''' <summary>
    ''' Defaults copied into the read holder by CrtPgmXmlData, so that every layout value has
    ''' something to return when no settings file could be read. The margins, font and line spacing
    ''' all use the midium member of their enums, and the page size uses B5.
    ''' </summary>
    Private Const cst_UnfilledSp_bottom As TSConstants.Layout.MarginSize.Id = TSConstants.Layout.MarginSize.Id.midium
    Private Const cst_UnfilledSp_Left As TSConstants.Layout.MarginSize.Id = TSConstants.Layout.MarginSize.Id.midium
    Private Const cst_UnfilledSp_Right As TSConstants.Layout.MarginSize.Id = TSConstants.Layout.MarginSize.Id.midium
    Private Const cst_Font As Integer = TSConstants.Layout.FontSize.Id.midium
    Private Const cst_LineSp As Integer = TSConstants.Layout.LineSpace.Id.midium
    Private Const cst_PageSize As Integer = TSConstants.Layout.PaperSize.Id.B5

    Private _TSPageSetting As TSPageSetting
    ''' <summary>
    ''' Theme table filled only by GetThemeXml and exposed through XmlThemeData. It stays Nothing
    ''' until that call succeeds.
    ''' </summary>
    Private _xmlThemeData As DataTable

    ''' <summary>
    ''' Values read from the settings file, or the defaults set by CrtPgmXmlData. The _obj_
    ''' properties read from here.
    ''' </summary>
    Private _xmlReadData As TSPageSettingFileData
    ''' <summary>
    ''' Values to be written by WriteCondition. readData sets it to the deserialized data, so with
    ''' no Save_ call the write puts back what was read.
    ''' </summary>
    Private _xmlSaveData As TSPageSettingFileData

    ''' <summary>
    ''' Shared instance returned by GetInstance. Because the constructor below is Public, callers
    ''' can still create separate instances that do not share these fields.
    ''' </summary>
    Private Shared ReadOnly _instance As New TSPageSetting

    Public Sub New()

    End Sub

    Public Shared Function GetInstance() As TSPageSetting
        Return _instance
    End Function

    ''' <summary>
    ''' Path of the initial-values layout file, resolved through TSCommon for each access.
    ''' createFilePath uses it for every mode except the two user-path modes.
    ''' </summary>
    ReadOnly Property xmldata_original As String
        Get
            '/* 共通関数　*/
            Return TSCommon.GetSettingFilePath(TSConstants.settingFileType.Layout初期値)
        End Get
    End Property

    ''' <summary>
    ''' Path of the user layout file. Reads in the user modes and every write go here.
    ''' </summary>
    ReadOnly Property xmlData_user As String
        Get
            '/* 共通関数　*/
            Return TSCommon.GetSettingFilePath(TSConstants.settingFileType.Layout保存用)
        End Get
    End Property

    ReadOnly Property XmlThemeData As DataTable
        Get
            Return _xmlThemeData
        End Get
    End Property

    Public Property XmlReadData As TSPageSettingFileData
        Get
            Return _xmlReadData
        End Get
        Set(value As TSPageSettingFileData)
            _xmlReadData = value
        End Set
    End Property

    Public Property XmlSaveData As TSPageSettingFileData
        Get
            Return _xmlSaveData
        End Get
        Set(value As TSPageSettingFileData)
            _xmlSaveData = value
        End Set
    End Property

#Region "プロパティー（保存しない変数）"

    '-----------------------------------
    '/*  保存しない変数  */
    '-----------------------------------
    'セル余白：上
    ReadOnly Property _obj_UnfilledSp_Top As TSConstants.Layout.MarginSize.Id
        Get
            ' Each _obj_ getter casts the stored value to its enum type without any range check.
            ' They rely on ReadCondition or CrtPgmXmlData having filled _xmlReadData beforehand.
            Return CType(_xmlReadData.obj_UnfilledSp_Top, TSConstants.Layout.MarginSize.Id)
        End Get
    End Property

    'セル余白：下
    ReadOnly Property _obj_UnfilledSp_bottom As TSConstants.Layout.MarginSize.Id
        Get
            Return CType(_xmlReadData.obj_UnfilledSp_bottom, TSConstants.Layout.MarginSize.Id)
        End Get
    End Property

    'セル余白：左
    ReadOnly Property _obj_UnfilledSp_Left As TSConstants.Layout.MarginSize.Id
        Get
            Return CType(_xmlReadData.obj_UnfilledSp_Left, TSConstants.Layout.MarginSize.Id)
        End Get
    End Property

    'セル余白：右
    ReadOnly Property _obj_UnfilledSp_Right As TSConstants.Layout.MarginSize.Id
        Get
            Return CType(_xmlReadData.obj_UnfilledSp_Right, TSConstants.Layout.MarginSize.Id)
        End Get
    End Property

    'フォントサイズ
    ReadOnly Property _obj_Font As TSConstants.Layout.FontSize.Id
        Get
            Return CType(_xmlReadData.obj_Font, TSConstants.Layout.FontSize.Id)
        End Get
    End Property

    '行間
    ReadOnly Property _obj_LineSp As TSConstants.Layout.LineSpace.Id
        Get
            Return CType(_xmlReadData.obj_LineSp, TSConstants.Layout.LineSpace.Id)
        End Get
    End Property

    'ページサイズ
    ReadOnly Property _obj_PageSize As TSConstants.Layout.PaperSize.Id
        Get
            Return CType(_xmlReadData.obj_PageSize, TSConstants.Layout.PaperSize.Id)
        End Get
    End Property

#End Region

#Region "プロパティー（保存する変数）"

    '-----------------------------------
    '/*  保存する変数  */
    '-----------------------------------
    'セルの余白：上
    WriteOnly Property Save_UnfilledSp_Top As TSConstants.Layout.MarginSize.Id
        Set(value As TSConstants.Layout.MarginSize.Id)
            ' Each Save_ setter stores the enum as its Integer value in the save holder. Nothing
            ' reaches disk until WriteCondition runs.
            _xmlSaveData.obj_UnfilledSp_Top = CInt(value)
        End Set
    End Property

    'セルの余白：下
    WriteOnly Property Save_UnfilledSp_bottom As TSConstants.Layout.MarginSize.Id
        Set(value As TSConstants.Layout.MarginSize.Id)
            _xmlSaveData.obj_UnfilledSp_bottom = CInt(value)
        End Set
    End Property

    'セルの余白：左
    WriteOnly Property Save_UnfilledSp_Left As TSConstants.Layout.MarginSize.Id
        Set(value As TSConstants.Layout.MarginSize.Id)
            _xmlSaveData.obj_UnfilledSp_Left = CInt(value)
        End Set
    End Property

    'セルの余白：右
    WriteOnly Property Save_UnfilledSp_Right As TSConstants.Layout.MarginSize.Id
        Set(value As TSConstants.Layout.MarginSize.Id)
            _xmlSaveData.obj_UnfilledSp_Right = CInt(value)
        End Set
    End Property

    'フォントサイズ
    WriteOnly Property Save_Font As TSConstants.Layout.FontSize.Id
        Set(value As TSConstants.Layout.FontSize.Id)
            _xmlSaveData.obj_Font = CInt(value)
        End Set
    End Property

    '行間
    WriteOnly Property Save_LineSp As TSConstants.Layout.LineSpace.Id
        Set(value As TSConstants.Layout.LineSpace.Id)
            _xmlSaveData.obj_LineSp = CInt(value)
        End Set
    End Property

    'ページサイズ
    WriteOnly Property Save_PageSize As TSConstants.Layout.PaperSize.Id
        Set(value As TSConstants.Layout.PaperSize.Id)
            _xmlSaveData.obj_PageSize = CInt(value)
        End Set
    End Property

#End Region

#Region "データ読込・書込処理"

    '作成日時 : 2013.05.08
    Public Function ReadCondition(ByVal mode As TSConstants.SettingFilePathType) As Boolean

        ' Every failure, including a missing file or folder, an access error or malformed XML, is
        ' reported only as False. A caller can respond by calling CrtPgmXmlData to fall back on
        ' defaults.
        Try

            'ファイルを読込む
            readData(mode)

            Return True

        Catch ex As FileNotFoundException
            Return False
        Catch ex As DirectoryNotFoundException
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    '作成日時 : 2013.05.08
    Private Function createFilePath(ByVal mode As TSConstants.SettingFilePathType) As String
        ' Chooses between the two layout file paths. Both properties are evaluated on every call,
        ' even though only one is used.
        Dim path As String = String.Empty
        Dim originalFolderPath As String = xmldata_original()
        Dim userFolderPath As String = xmlData_user()

        'パスセット
        If mode = TSConstants.SettingFilePathType.通常処理_UserPath Or mode = TSConstants.SettingFilePathType.設定_UserPath Then
            ' Only 通常処理_UserPath and 設定_UserPath select the user file. Any other mode value falls
            ' through to the initial-values file.
            path = userFolderPath

        Else
            path = originalFolderPath

        End If

        Return path

    End Function

    '作成日時 : 2013.05.08
    Private Sub readData(ByVal mode As TSConstants.SettingFilePathType)
        ' The path must exist: FileMode.Open below throws when the file is absent, and
        ' ReadCondition turns that into False.
        Dim path As String = createFilePath(mode)

        ' Both holders are replaced before the file is opened. If the open or the deserialize
        ' fails, they are left as fresh empty objects and no longer hold the earlier values.
        _xmlReadData = New TSPageSettingFileData()
        _xmlSaveData = New TSPageSettingFileData()

        Dim xmlSerializer As Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(TSPageSettingFileData))
        ' Using closes the stream even when Deserialize throws on malformed XML.
        Using fileStream As FileStream = New FileStream(path, FileMode.Open)

            _xmlReadData = CType(xmlSerializer.Deserialize(fileStream), TSPageSettingFileData)
            ' The save holder starts out as the data just read, so later Save_ calls only change
            ' the values they set.
            _xmlSaveData = _xmlReadData

        End Using

    End Sub

    '作成日時 : 2013.05.08
    Public Function WriteCondition() As Boolean
        ' Any exception from writeData, such as an unwritable folder, is turned into False. The
        ' caller gets no detail about the cause.
        Try
            'ファイルを書込む
            writeData()

        Catch ex As Exception
            Return False

        End Try

        Return True

    End Function

    '作成日時 : 2013.05.08
    Private Sub writeData()

        ' Writes always go to the user file, whatever mode was used for the read, so the
        ' initial-values file is never overwritten here.
        Dim path = createFilePath(TSConstants.SettingFilePathType.設定_UserPath)

        Dim xmlSerializer As Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(TSPageSettingFileData))
        ' FileMode.Create makes a new file or truncates an existing one, so the whole file is
        ' replaced by the serialized save holder.
        Using fileStream As FileStream = New FileStream(path, FileMode.Create)

            ' If neither readData nor CrtPgmXmlData has run, _xmlSaveData is still Nothing when it
            ' is serialized here.
            xmlSerializer.Serialize(fileStream, _xmlSaveData)

        End Using

    End Sub

    ''' <summary>
    ''' 物理ファイルが無いときに初期値を設定する
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012.12.14  作成
    ''' </history>
    Public Sub CrtPgmXmlData()

        ' Builds fresh holders but fills only the read holder with the cst_ defaults. The save
        ' holder keeps whatever a new TSPageSettingFileData starts with until Save_ setters are
        ' called.
        _xmlReadData = New TSPageSettingFileData()
        _xmlSaveData = New TSPageSettingFileData()

        'セル余白：上
        _xmlReadData.obj_UnfilledSp_Top = cst_UnfilledSp_Top

        'セル余白：下
        _xmlReadData.obj_UnfilledSp_bottom = cst_UnfilledSp_bottom

        'セル余白：左
        _xmlReadData.obj_UnfilledSp_Left = cst_UnfilledSp_Left

        'セル余白：右
        _xmlReadData.obj_UnfilledSp_Left = cst_UnfilledSp_Right
        ' After this assignment, right margin, left margin, top and bottom all hold the midium
        ' default.
        _xmlReadData.obj_UnfilledSp_Right = cst_UnfilledSp_Right

        'フォントサイズ
        _xmlReadData.obj_Font = cst_Font

        '行間
        _xmlReadData.obj_LineSp = cst_LineSp

        'ページサイズ
        _xmlReadData.obj_PageSize = cst_PageSize

    End Sub

#End Region

    'テーブル作成用配列作成
    Public Function crtArray() As String(,)

        '文字列配列取得
        Dim c_array_DispCmb(2, 1) As String
        ' The array is declared (2, 1), so it has three rows and two columns. Column 0 holds the
        ' ID as a string and column 1 holds the label: row 0 is "0" with 狭い, row 1 is "1" with 標準,
        ' and row 2 is "2" with 広い.
        c_array_DispCmb(0, 0) = CStr(0) : c_array_DispCmb(0, 1) = cst_DispCmbNarrow
        c_array_DispCmb(1, 0) = CStr(1) : c_array_DispCmb(1, 1) = cst_DispCmbStandard
        c_array_DispCmb(2, 0) = CStr(2) : c_array_DispCmb(2, 1) = cst_DispCmbLarge

        Return c_array_DispCmb

    End Function

    '文字列をテーブル変換
    Public Function crtDataTable(ByVal array_str As String(,)) As DataTable
        ' Turns a two-column string array into an ID/NAME table. For example, crtArray's output
        ' becomes three rows: (0, 狭い), (1, 標準) and (2, 広い).
        Dim dtb As New DataTable

        Try
            ' ID is typed Integer, so each string in column 0 is converted when the row is filled.
            ' A non-numeric ID makes that assignment throw, and the function returns Nothing.
            dtb.Columns.Add("ID", GetType(Integer))
            dtb.Columns.Add("NAME", GetType(String))

            Dim i As Integer
            Dim drow As DataRow

            ' GetLength(0) is the row count, which is 3 for crtArray's output. The second
            ' dimension is assumed to have at least two columns, and an index error also ends in
            ' Nothing.
            For i = 0 To array_str.GetLength(0) - 1

                drow = dtb.NewRow()
                ' Columns beyond index 1 in the input are ignored.
                drow("ID") = array_str(i, 0)
                drow("NAME") = array_str(i, 1)
                dtb.Rows.Add(drow)
            Next
            ' AcceptChanges marks the new rows as Unchanged, so the table starts with no pending
            ' edits.
            dtb.AcceptChanges()

            Return dtb

        Catch ex As Exception
            ' On any failure the partly built table is discarded, so callers must check for
            ' Nothing.
            Return Nothing
        End Try

    End Function

    Public Function GetThemeXml() As Boolean

        Try
            Dim xmlPath As String
            Dim xmlSerializer As Xml.Serialization.XmlSerializer

            ' The install mode read here decides which theme.xml is loaded.
            Dim tsSysCond As TSSysCondition = TSSysCondition.GetInstance()

            'パス取得
            xmlPath = TSCommon.ApplicationFolderPath
            ' In MSI mode the file is read from the application folder. Other modes replace this
            ' path below.
            xmlPath = Path.Combine(xmlPath, "theme.xml")

            Dim tempPath As String = String.Empty
            ' In MSI mode theme.xml is copied to a new temporary file, and the copy is read
            ' instead of the installed file. The copy's attributes are reset to Normal. Any other
            ' mode reads the copy in the application data folder, which is written from the
            ' built-in defaults if it is missing.
            If tsSysCond.インストール状況 = TSConstants.runMode.MSI Then
                'テンポラリファイル作成
                tempPath = Path.GetTempFileName
                'テンポラリファイルにコピー
                System.IO.File.Copy(xmlPath, tempPath, True)
                '読込対象をtempPathにする
                xmlPath = tempPath
                '読込属性を通常にする。コピーすると書込権限が失われるため
                System.IO.File.SetAttributes(xmlPath, System.IO.FileAttributes.Normal)
            Else
                'パス取得
                xmlPath = TSCommon.ApplicationDataFolderPath
                ' The application data copy is the one used outside MSI mode. It is created on
                ' first use so that the deserialize below has a file to open.
                xmlPath = Path.Combine(xmlPath, "theme.xml")
                If Not System.IO.File.Exists(xmlPath) Then
                    CreateThemeXml(xmlPath)
                End If
            End If

            ' The serializer targets DataTable, so the file must carry an inline schema followed
            ' by a diffgram, which is the layout CreateThemeXml writes.
            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataTable))

            ' Whichever path was chosen, the default theme file is written there if nothing exists
            ' yet.
            If Not System.IO.File.Exists(xmlPath) Then
                CreateThemeXml(xmlPath)
            End If
            'ファイルを開く
            Using fileStream As FileStream = New FileStream(xmlPath, FileMode.Open)

                ' _xmlThemeData is replaced only when the whole file deserializes. On failure it
                ' keeps its previous value.
                _xmlThemeData = CType(xmlSerializer.Deserialize(fileStream), DataTable)

            End Using

            ' A failure to delete the temporary copy is swallowed, so a successful load still
            ' returns True.
            Try
                'テンポラリファイルが作成されていれば消去する
                If System.IO.File.Exists(tempPath) Then
                    System.IO.File.Delete(tempPath)
                End If
            Catch ex As Exception
            End Try

            Return True

        Catch ex As Exception
            ' Unlike ReadCondition, a failure here shows the message and stack trace to the user
            ' before returning False.
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
            Return False

        End Try

    End Function

    'ThemeXmlを作成する
    Private Sub CreateThemeXml(ByVal path As String)
        ' Builds the default theme file as a serialized DataTable: an XML schema declaring the テーマ
        ' table and its seven columns, then a diffgram with 28 rows (rowOrder 0 to 27). The 28
        ' rows are seven presets for each of the subject values 英語, 国語, 社会 and 英 語.
        Dim sb As New StringBuilder

        sb.AppendLine("<?xml version=""1.0""?>")
        sb.AppendLine("<DataTable>")
        sb.AppendLine("  <xs:schema id=""NewDataSet"" xmlns="""" xmlns:xs=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">")
        ' MainDataTable names テーマ as the table to load. Every column is optional (minOccurs 0),
        ' with the 教科 and テーマ names as strings and the five layout values as ints.
        sb.AppendLine("    <xs:element name=""NewDataSet"" msdata:IsDataSet=""true"" msdata:MainDataTable=""テーマ"" msdata:UseCurrentLocale=""true"">")
        sb.AppendLine("      <xs:complexType>")
        sb.AppendLine("        <xs:choice minOccurs=""0"" maxOccurs=""unbounded"">")
        sb.AppendLine("          <xs:element name=""テーマ"">")
        sb.AppendLine("            <xs:complexType>")
        sb.AppendLine("              <xs:sequence>")
        sb.AppendLine("                <xs:element name=""教科"" type=""xs:string"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""テーマ"" type=""xs:string"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""用紙サイズ"" type=""xs:int"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""文字の向き"" type=""xs:int"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""余白"" type=""xs:int"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""行間"" type=""xs:int"" minOccurs=""0"" />")
        sb.AppendLine("                <xs:element name=""フォントサイズ"" type=""xs:int"" minOccurs=""0"" />")
        sb.AppendLine("              </xs:sequence>")
        sb.AppendLine("            </xs:complexType>")
        sb.AppendLine("          </xs:element>")
        sb.AppendLine("        </xs:choice>")
        sb.AppendLine("      </xs:complexType>")
        sb.AppendLine("    </xs:element>")
        sb.AppendLine("  </xs:schema>")
        ' Each row is marked hasChanges inserted, so after loading the rows are in the Added
        ' state, not Unchanged.
        sb.AppendLine("  <diffgr:diffgram xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"" xmlns:diffgr=""urn:schemas-microsoft-com:xml-diffgram-v1"">")
        sb.AppendLine("    <DocumentElement>")
        ' Each subject repeats the same seven presets in the same order: B5 ゆったり, B5 標準, B5 ぎっしり,
        ' B4二段組 標準, B4二段組 ぎっしり, A4 標準 and A4 ぎっしり. 文字の向き is 2 for the 国語 rows and 1 for all the
        ' others.
        sb.AppendLine("      <テーマ diffgr:id=""テーマ1"" msdata:rowOrder=""0"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>B5 ゆったり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>2</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ2"" msdata:rowOrder=""1"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>B5 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ3"" msdata:rowOrder=""2"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>B5 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ4"" msdata:rowOrder=""3"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ5"" msdata:rowOrder=""4"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ6"" msdata:rowOrder=""5"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>A4 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ1"" msdata:rowOrder=""6"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英語</教科>")
        sb.AppendLine("        <テーマ>A4 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ2"" msdata:rowOrder=""7"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>B5 ゆったり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>2</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ3"" msdata:rowOrder=""8"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>B5 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ4"" msdata:rowOrder=""9"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>B5 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ5"" msdata:rowOrder=""10"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ6"" msdata:rowOrder=""11"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ7"" msdata:rowOrder=""12"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>A4 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ8"" msdata:rowOrder=""13"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>国語</教科>")
        sb.AppendLine("        <テーマ>A4 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>2</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ9"" msdata:rowOrder=""14"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>B5 ゆったり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>2</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ10"" msdata:rowOrder=""15"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>B5 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ11"" msdata:rowOrder=""16"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>B5 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ12"" msdata:rowOrder=""17"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>B4二段組 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ13"" msdata:rowOrder=""18"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>B4二段組 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ14"" msdata:rowOrder=""19"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>A4 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ15"" msdata:rowOrder=""20"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>社会</教科>")
        sb.AppendLine("        <テーマ>A4 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ1"" msdata:rowOrder=""21"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>B5 ゆったり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>2</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ2"" msdata:rowOrder=""22"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>B5 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ3"" msdata:rowOrder=""23"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>B5 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>1</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ4"" msdata:rowOrder=""24"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ5"" msdata:rowOrder=""25"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>B4二段組 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>4</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ6"" msdata:rowOrder=""26"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>A4 標準</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>1</余白>")
        sb.AppendLine("        <行間>1</行間>")
        sb.AppendLine("        <フォントサイズ>1</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("      <テーマ diffgr:id=""テーマ1"" msdata:rowOrder=""27"" diffgr:hasChanges=""inserted"">")
        sb.AppendLine("        <教科>英 語</教科>")
        sb.AppendLine("        <テーマ>A4 ぎっしり</テーマ>")
        sb.AppendLine("        <用紙サイズ>3</用紙サイズ>")
        sb.AppendLine("        <文字の向き>1</文字の向き>")
        sb.AppendLine("        <余白>0</余白>")
        sb.AppendLine("        <行間>0</行間>")
        sb.AppendLine("        <フォントサイズ>0</フォントサイズ>")
        sb.AppendLine("      </テーマ>")
        sb.AppendLine("    </DocumentElement>")
        sb.AppendLine("  </diffgr:diffgram>")
        sb.AppendLine("</DataTable>")
        Dim enc As System.Text.Encoding
        enc = System.Text.Encoding.GetEncoding("utf-8")
        ' The writer is opened in append mode, which also creates the file when it is absent. Both
        ' callers invoke this only after File.Exists has found no file, so the text is written
        ' into a new file.
        Dim sw As New StreamWriter(path, True, enc)
        Using sw
            sw.Write(sb.ToString)
        End Using
    End Sub

End Class
