Imports System.Xml.Serialization
''' <summary>
''' XMLのデシリアライズ用クラス
''' </summary>
''' <remarks>19.7.8 Add</remarks>
<XmlRoot("書式設定")>
Public Class TSPageSettingFileData

    ''' <summary>余白(上)</summary>
    <XmlElement("余白(上)")>
    Public obj_UnfilledSp_Top As Integer
    ''' <summary>余白(下)</summary>
    <XmlElement("余白(下)")>
    Public obj_UnfilledSp_bottom As Integer
    ''' <summary>余白(左)</summary>
    <XmlElement("余白(左)")>
    Public obj_UnfilledSp_Left As Integer
    ''' <summary>余白(右)</summary>
    <XmlElement("余白(右)")>
    Public obj_UnfilledSp_Right As Integer
    ''' <summary>フォント</summary>
    <XmlElement("フォント")>
    Public obj_Font As Integer
    ''' <summary>行間</summary>
    <XmlElement("行間")>
    Public obj_LineSp As Integer
    ''' <summary>用紙サイズ</summary>
    <XmlElement("用紙サイズ)")>
    Public obj_PageSize As Integer
End Class
