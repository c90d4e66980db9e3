Imports System.Xml.Serialization
Imports fenrorex.telmeRa.TSConstants

''' <summary>
''' 現状テストファイルの内容
''' </summary>
<XmlRoot("出題条件")> _
Public Class TSConditionFileData
    ''' <summary>教科</summary>
    <XmlElement("教科")> Public kamoku As String
    ''' <summary>教材コード</summary>
    <XmlElement("書籍コード")> Public bookCd As String
    ''' <summary>書籍バージョン</summary>
    <XmlElement("書籍バージョン")> Public bookVersion As String
    ''' <summary>教材名</summary>
    <XmlElement("書籍名")> Public bookName As String
    ''' <summary>教材インストール先</summary>
    <XmlElement("書籍インストール先")> Public installState As String

    ''' <summary>用途</summary>
    <XmlElement("目的")> Public purpose As String
    ''' <summary>
    ''' XmlSerializer reads and writes this class through its public fields, each mapped to the
    ''' element named in its XmlElement attribute under the 出題条件 root. The plain settings are held
    ''' as String, so numeric or flag values such as totalnum, classnum or fitpage reach callers as
    ''' text and have to be parsed there. An element that is absent from the file leaves its field
    ''' as Nothing after deserialization.
    ''' </summary>
    <XmlElement("出題範囲指定方法")> Public rangetype As String
    ''' <summary>目次指定</summary>
    <XmlElement("目次")> Public index As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲1")> Public range1 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲2")> Public range2 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲3")> Public range3 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲4")> Public range4 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲5")> Public range5 As SerializableHashtable

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ1")> Public page1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ2")> Public page2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ3")> Public page3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ4")> Public page4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ5")> Public page5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_1")> Public wordNo1_1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_2")> Public wordNo1_2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_3")> Public wordNo1_3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_4")> Public wordNo1_4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_5")> Public wordNo1_5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_1")> Public wordNo2_1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_2")> Public wordNo2_2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_3")> Public wordNo2_3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_4")> Public wordNo2_4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_5")> Public wordNo2_5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ツリー")> Public tree As SerializableHashtable

    ''' <summary>出題数指定方法</summary>
    <XmlElement("出題数指定方法")> Public numtype As String
    ''' <summary>総出題数</summary>
    <XmlElement("総出題数")> Public totalnum As String
    '''' <summary>章ごとの出題数</summary>
    <XmlElement("目次章")> Public chapter As String
    '''' <summary>節ごとの出題数</summary>
    <XmlElement("目次節")> Public sction As String
    '''' <summary>項ごとの出題数</summary>
    <XmlElement("目次項")> Public paragraph As String

    ''' <summary>
    ''' Like the other SerializableHashtable fields, this is written as a list of KeyValuePair
    ''' elements, each carrying the .NET type name of its key and value, so whatever types are
    ''' stored here must pass ResolveAllowedType when the file is read back.
    ''' </summary>
    <XmlElement("条件使用履歴")> Public usehistory As SerializableHashtable

    ''' <summary>
    ''' The eight narrowing-condition tables are separate fields rather than an array, so each gets
    ''' its own numbered element name, 絞込み条件1 through 絞込み条件8; adding a ninth means adding a field
    ''' here and in TSPurposeConditionFileData.
    ''' </summary>
    <XmlElement("絞込み条件1")> Public condition1 As SerializableHashtable
    <XmlElement("絞込み条件2")> Public condition2 As SerializableHashtable
    <XmlElement("絞込み条件3")> Public condition3 As SerializableHashtable
    <XmlElement("絞込み条件4")> Public condition4 As SerializableHashtable
    <XmlElement("絞込み条件5")> Public condition5 As SerializableHashtable
    <XmlElement("絞込み条件6")> Public condition6 As SerializableHashtable
    <XmlElement("絞込み条件7")> Public condition7 As SerializableHashtable
    <XmlElement("絞込み条件8")> Public condition8 As SerializableHashtable

    ''' <summary>
    ''' Holds per-item question counts as a table. easyindividualnum below keeps a separate table
    ''' for the easy mode, so the two modes do not overwrite each other's settings.
    ''' </summary>
    <XmlElement("出題数指定")> Public individualnum As SerializableHashtable

    ''' <summary>
    ''' Easy-mode total is kept apart from totalnum under its own element name, so switching modes
    ''' leaves both values intact in the saved file.
    ''' </summary>
    <XmlElement("簡単モード総出題数")> Public easytotalnum As String
    <XmlElement("簡単モード出題数指定")> Public easyindividualnum As SerializableHashtable

    ''' <summary>クラス数</summary>
    <XmlElement("クラス数")> Public classnum As String
    ''' <summary>テスト間の重複</summary>
    <XmlElement("テスト間の重複")> Public classduplicate As String
    ''' <summary>テストを1ページに収める</summary>
    <XmlElement("テストを1ページに収める")> Public fitpage As String
    ''' <summary>見出し番号表示</summary>
    <XmlElement("見出し番号表示")> Public printsubtitle As String
    ''' <summary>掲載順</summary>
    <XmlElement("問題を掲載順に並べる")> Public sortstatement As String

    ''' <summary>
    ''' These display options are stored as strings like the other flags above, and they are
    ''' serialized after sortstatement in declaration order.
    ''' </summary>
    <XmlElement("出題範囲を表示する")> Public dispRange As String
    <XmlElement("解答欄不要")> Public answerSpace As String

    ''' <summary>
    ''' qnoOrder is the last element written for this root, following XmlSerializer's
    ''' field-declaration order.
    ''' </summary>
    <XmlElement("個別指定")> Public qnoOrder As String
End Class


''' <summary>
''' Mirrors TSConditionFileData from purpose onward, under the root 目的条件, but without the subject
''' and book fields. The two classes share no base type, so a field added to or renamed in one must
''' be changed in the other to keep both files in step.
''' </summary>
<XmlRoot("目的条件")> _
Public Class TSPurposeConditionFileData
    ''' <summary>用途</summary>
    <XmlElement("目的")> Public purpose As String
    <XmlElement("出題範囲指定方法")> Public rangetype As String
    ''' <summary>目次指定</summary>
    <XmlElement("目次")> Public index As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲1")> Public range1 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲2")> Public range2 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲3")> Public range3 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲4")> Public range4 As SerializableHashtable
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("範囲5")> Public range5 As SerializableHashtable

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ1")> Public page1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ2")> Public page2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ3")> Public page3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ4")> Public page4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ページ5")> Public page5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_1")> Public wordNo1_1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_2")> Public wordNo1_2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_3")> Public wordNo1_3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_4")> Public wordNo1_4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号1_5")> Public wordNo1_5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_1")> Public wordNo2_1 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_2")> Public wordNo2_2 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_3")> Public wordNo2_3 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_4")> Public wordNo2_4 As String
    ''' <summary>目次指定部分以外</summary>
    <XmlElement("単語番号2_5")> Public wordNo2_5 As String

    ''' <summary>目次指定部分以外</summary>
    <XmlElement("ツリー")> Public tree As SerializableHashtable

    ''' <summary>出題数指定方法</summary>
    <XmlElement("出題数指定方法")> Public numtype As String
    ''' <summary>総出題数</summary>
    <XmlElement("総出題数")> Public totalnum As String
    '''' <summary>章ごとの出題数</summary>
    <XmlElement("目次章")> Public chapter As String
    '''' <summary>節ごとの出題数</summary>
    <XmlElement("目次節")> Public sction As String
    '''' <summary>項ごとの出題数</summary>
    <XmlElement("目次項")> Public paragraph As String

    <XmlElement("条件使用履歴")> Public usehistory As SerializableHashtable

    <XmlElement("絞込み条件1")> Public condition1 As SerializableHashtable
    <XmlElement("絞込み条件2")> Public condition2 As SerializableHashtable
    <XmlElement("絞込み条件3")> Public condition3 As SerializableHashtable
    <XmlElement("絞込み条件4")> Public condition4 As SerializableHashtable
    <XmlElement("絞込み条件5")> Public condition5 As SerializableHashtable
    <XmlElement("絞込み条件6")> Public condition6 As SerializableHashtable
    <XmlElement("絞込み条件7")> Public condition7 As SerializableHashtable
    <XmlElement("絞込み条件8")> Public condition8 As SerializableHashtable

    <XmlElement("出題数指定")> Public individualnum As SerializableHashtable

    <XmlElement("簡単モード総出題数")> Public easytotalnum As String
    <XmlElement("簡単モード出題数指定")> Public easyindividualnum As SerializableHashtable

    ''' <summary>クラス数</summary>
    <XmlElement("クラス数")> Public classnum As String
    ''' <summary>テスト間の重複</summary>
    <XmlElement("テスト間の重複")> Public classduplicate As String
    ''' <summary>テストを1ページに収める</summary>
    <XmlElement("テストを1ページに収める")> Public fitpage As String
    ''' <summary>見出し番号表示</summary>
    <XmlElement("見出し番号表示")> Public printsubtitle As String
    ''' <summary>掲載順</summary>
    <XmlElement("問題を掲載順に並べる")> Public sortstatement As String

    <XmlElement("出題範囲を表示する")> Public dispRange As String
    <XmlElement("解答欄不要")> Public answerSpace As String

    <XmlElement("個別指定")> Public qnoOrder As String

End Class

''' <summary>
''' A Hashtable that XmlSerializer can handle by implementing IXmlSerializable. Each entry is
''' written with its runtime type name and read back by building an XmlSerializer for that type.
''' </summary>
Public Class SerializableHashtable
    Inherits Hashtable
    Implements IXmlSerializable

    ''' <summary>
    ''' Maps a type name taken from the XML back to a Type, unwrapping array ranks to check the
    ''' element type. For example, "System.String[]" unwraps to String and is returned as the array
    ''' type. A class from another assembly throws InvalidOperationException. Type.GetType with a
    ''' non-qualified full name only finds types in the calling assembly or the core library, so an
    ''' unknown name yields Nothing.
    ''' </summary>
    Private Shared Function ResolveAllowedType(ByVal typeName As String) As Type
        Dim t As Type = Type.GetType(typeName)
        If t Is Nothing Then
            Return t
        End If
        Dim e As Type = t
        While e.IsArray
            e = e.GetElementType()
        End While
        ' Accepted element types are primitives, enums, String, Decimal, DateTime and any type
        ' declared in this assembly. An Int32 key passes as primitive.
        If e.IsPrimitive OrElse e.IsEnum OrElse e Is GetType(String) OrElse e Is GetType(Decimal) _
            OrElse e Is GetType(DateTime) OrElse e.Assembly Is GetType(SerializableHashtable).Assembly Then
            Return t
        End If
        Throw New InvalidOperationException("Unsupported type: " & typeName)
    End Function

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' An empty element such as <目次 /> has no separate end tag, so the flag must be read before
        ' Read moves past it. Returning early leaves the table empty instead of letting the loop
        ' and the final ReadEndElement fail.
        Dim isEmpty As Boolean = reader.IsEmptyElement
        reader.Read()
        If isEmpty Then
            Return
        End If

        ' Each pass consumes one KeyValuePair element written by WriteXml. The loop stops when the
        ' wrapper element's closing tag is reached.
        While reader.NodeType <> System.Xml.XmlNodeType.EndElement
            reader.ReadStartElement("KeyValuePair")

            ' The Type attribute is read while the reader still sits on the Key element, before
            ' ReadStartElement consumes it. WriteXml places the same attribute on Key and on
            ' Value.
            Dim tkey As Type = ResolveAllowedType(reader.GetAttribute("Type"))
            reader.ReadStartElement("Key")
            ' A new XmlSerializer is built per key and per value because every entry can carry a
            ' different type.
            Dim keyserializer As New XmlSerializer(tkey)
            Dim key As Object = keyserializer.Deserialize(reader)
            reader.ReadEndElement()

            Dim tvalue As Type = ResolveAllowedType(reader.GetAttribute("Type"))
            reader.ReadStartElement("Value")
            Dim valueserializer As New XmlSerializer(tvalue)
            Dim value As Object = valueserializer.Deserialize(reader)
            reader.ReadEndElement()

            reader.ReadEndElement()

            ' Hashtable.Add throws ArgumentException on a duplicate key, so a file listing the
            ' same key twice fails to load at that entry.
            Me.Add(key, value)

            ' Skips whitespace between entries, so the loop test sees either the next KeyValuePair
            ' or the closing tag.
            reader.MoveToContent()
        End While
        ' Consumes the wrapper's end tag, as IXmlSerializable requires, so the outer serializer
        ' continues with the next field's element.
        reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' The outer serializer has already opened the field's element, so only the entries are written
    ''' here. Each entry is written as KeyValuePair containing Key and Value, and each of those
    ''' carries a Type attribute holding the runtime type's FullName, which ReadXml passes to
    ''' ResolveAllowedType.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' ディクショナリのキーと値を逐次シリアライズする
        For Each key As Object In Me.Keys
            writer.WriteStartElement("KeyValuePair")

            writer.WriteStartElement("Key")
            Dim tkey As Type = key.GetType
            ' FullName is not assembly-qualified, so only types that Type.GetType can resolve from
            ' this name can be read back.
            writer.WriteAttributeString("Type", tkey.FullName)
            Dim keyserializer As New XmlSerializer(tkey)
            keyserializer.Serialize(writer, key)
            writer.WriteEndElement()

            writer.WriteStartElement("Value")
            Dim value As Object = Me(key)
            Dim tvalue As Type = value.GetType
            writer.WriteAttributeString("Type", tvalue.FullName)
            Dim valueSerializer As New XmlSerializer(tvalue)
            valueSerializer.Serialize(writer, value)
            writer.WriteEndElement()

            writer.WriteEndElement()
        Next key
    End Sub
End Class

''' <summary>
''' Renders text to a bitmap through either a VerticalImage or a HorizonalImage, chosen once in the
''' constructor from 方向.
''' </summary>
Public Class TSCreateImage


    ''' <summary>
    ''' Tag pair handed to TSRemoveTag in GetImage before the text is rendered.
    ''' </summary>
    Private Const startTag As String = "<U>"
    Private Const endTag As String = "</U>"

    ''' <summary>
    ''' lineSpace_Big doubles as the horizontal build value for 8-point fonts in the constructor.
    ''' </summary>
    Private Const lineSpace_Big As Integer = 20
    Private Const lineSpace_Midium As Integer = 10
    Private Const lineSpace_Small As Integer = 0

    Private _フォント As System.Drawing.Font
    Private _行間 As Double
    Private _位置 As System.Drawing.StringAlignment
    Private _方向 As 方向
    Private _描画サイズ As Integer

    '20140213 複数の下線処理を追加
    Private _縦書き As VerticalImage
    Private _横書き As HorizonalImage


    Public Property フォント() As System.Drawing.Font
        Get
            Return _フォント
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _フォント = Value
        End Set
    End Property

    Public Property 行間() As Double
        Get
            Return _行間
        End Get
        Set(ByVal Value As Double)
            _行間 = Value
        End Set
    End Property


    Public Property 位置() As System.Drawing.StringAlignment
        Get
            Return _位置
        End Get
        Set(ByVal Value As System.Drawing.StringAlignment)
            _位置 = Value
        End Set
    End Property

    Public Property 方向() As 方向
        Get
            Return _方向
        End Get
        Set(ByVal Value As 方向)
            _方向 = Value
        End Set
    End Property

    Public Property 描画サイズ() As Integer
        Get
            Return _描画サイズ
        End Get
        Set(ByVal Value As Integer)
            _描画サイズ = Value
        End Set
    End Property

    '20140213 複数の下線処理を追加
    Public Sub New(ByVal フォント As System.Drawing.Font, ByVal 行間 As Double, ByVal 描画サイズ As Integer, ByVal 方向 As 方向)
        ' 描画サイズ is passed straight to the renderer and not stored in _描画サイズ.
        _フォント = フォント
        _行間 = 行間
        _方向 = 方向

        '縦書○ 2014/11/13
        If 方向 = fenrorex.telmeRa.TSConstants.方向.縦書き Then
            ' build is chosen from the exact font size. In vertical mode, 12, 10 and 8 points give
            ' 77, 66 and 55. Any other size, such as 9, matches no case and leaves build at 0.
            Dim build As Integer = 0
            Select Case フォント.Size
                Case 12.0
                    build = 77
                Case 10.0
                    build = 66
                Case 8.0
                    build = 55
            End Select
            _縦書き = New VerticalImage(フォント, 描画サイズ, 行間, build)
        Else
            ' The horizontal mapping gives 12 points → 30, 10 points → 25 and 8 points →
            ' lineSpace_Big (20). Other sizes again fall through with 0.
            Dim build As Integer = 0
            Select Case フォント.Size
                Case 12.0
                    build = 30
                Case 10.0
                    build = 25
                Case 8.0
                    build = lineSpace_Big
            End Select
            _横書き = New HorizonalImage(フォント, 描画サイズ, 行間, build)
        End If

    End Sub

    '20140213 複数の下線処理を追加
    Public Function GetImage(ByVal convertString As String, ByVal 位置 As System.Drawing.StringAlignment, ByVal font As System.Drawing.Font, ByVal fontColor As System.Drawing.Color) As System.Drawing.Image

        'タグ除去クラス
        Dim removeTag As New TSRemoveTag(startTag, endTag)

        Dim retImage As Bitmap

        ' The text goes through TSRemoveTag, configured with <U> and </U>, before it is rendered.
        Dim convMsg As String = removeTag.RemoveTag(convertString)

        ' Dispatch uses the current _方向 and expects the renderer the constructor built for that
        ' direction to exist.
        If _方向 = fenrorex.telmeRa.TSConstants.方向.縦書き Then
            retImage = _縦書き.GetRtfImage(convMsg, 位置, font, fontColor)
        Else
            retImage = _横書き.GetRtfImage(convMsg, 位置, font, fontColor)
        End If

        Return retImage
    End Function

    '20140213 複数の下線処理を追加
    Public Function GetImageFromRTF(ByVal rtf As String) As Image

        ' Uses the single-argument GetRtfImage of the horizontal renderer, so it requires an
        ' instance constructed with a non-vertical 方向.
        Dim retImage As Bitmap = _横書き.GetRtfImage(rtf)

        Return retImage
    End Function

End Class

Public Class TSCreateRtf

    ''' <summary>
    ''' Arrays of DataTable exposed through plain get/set properties with no validation.
    ''' </summary>
    Private _MondaiData() As DataTable
    Public Property MondaiData() As DataTable()
        Get
            Return _MondaiData
        End Get
        Set(ByVal Value As DataTable())
            _MondaiData = Value
        End Set
    End Property

    Private _SetsumonData() As DataTable
    Public Property SetsumonData() As DataTable()
        Get
            Return _SetsumonData
        End Get
        Set(ByVal Value As DataTable())
            _SetsumonData = Value
        End Set
    End Property

    Private _PrintClassNo As Integer
    Public Property PrintClassNo() As Integer
        Get
            Return _PrintClassNo
        End Get
        Set(ByVal Value As Integer)
            _PrintClassNo = Value
        End Set
    End Property


    ''' <summary>
    ''' The body is empty, so MondaiData and SetsumonData remain Nothing until they are assigned
    ''' through their properties.
    ''' </summary>
    Public Sub New(ByVal mondaiData() As DataTable, ByVal setsumonData() As DataTable)

    End Sub

End Class
