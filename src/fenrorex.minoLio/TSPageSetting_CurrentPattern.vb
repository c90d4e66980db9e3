''' <summary>
''' 外部ファイル保管せず、プログラム終了時にリセットされる書式設定用クラス
''' </summary>
''' <remarks>19.7.8 Add</remarks>
Public Class TSPageSetting_CurrentPattern
    ''' <summary>
    ''' Seven layout values are held only in this instance. Until SetProperty is called, each one is
    ''' the default value of its Id type, and the read-only properties below are the only way to
    ''' read them back.
    ''' </summary>
    Private _fontSize As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
    Private _paperGyoukan As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id
    Private _paperMarginTop As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginBottom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginLeft As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperMarginRight As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
    Private _paperSize As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id

    ''' <summary>
    ''' パラメータの一括設定
    ''' </summary>
    Public Sub SetProperty(ByVal fontSize As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id,
                           ByVal paperGyoukan As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id,
                           ByVal paperMarginTop As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id,
                           ByVal paperMarginBottom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id,
                           ByVal paperMarginLeft As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id,
                           ByVal paperMarginRight As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id,
                           ByVal paperSize As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id)

        ' Every field is assigned in one call, so all stored values come from the same SetProperty
        ' call. There is no setter for a single value, so changing one setting means passing the
        ' other six again.
        _fontSize = fontSize
        _paperGyoukan = paperGyoukan
        ' The four margin parameters share one type, so swapping top, bottom, left or right at a
        ' call site still compiles. Their order here is top, bottom, left, right.
        _paperMarginTop = paperMarginTop
        _paperMarginBottom = paperMarginBottom
        _paperMarginLeft = paperMarginLeft
        _paperMarginRight = paperMarginRight
        _paperSize = paperSize
    End Sub

    ''' <summary>余白(上)</summary>
    Public ReadOnly Property _obj_UnfilledSp_Top As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
        Get
            ' The property names match the fields of TSPageSettingFileData with a leading
            ' underscore, but they return typed MarginSize, FontSize, LineSpace and PaperSize Ids
            ' instead of that class's Integers.
            Return _paperMarginTop
        End Get
    End Property
    ''' <summary>余白(下)</summary>
    Public ReadOnly Property _obj_UnfilledSp_bottom As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
        Get
            Return _paperMarginBottom
        End Get
    End Property
    ''' <summary>余白(左)</summary>
    Public ReadOnly Property _obj_UnfilledSp_Left As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
        Get
            Return _paperMarginLeft
        End Get
    End Property
    ''' <summary>余白(右)</summary>
    Public ReadOnly Property _obj_UnfilledSp_Right As fenrorex.telmeRa.TSConstants.Layout.MarginSize.Id
        Get
            Return _paperMarginRight
        End Get
    End Property
    ''' <summary>フォント</summary>
    Public ReadOnly Property _obj_Font As fenrorex.telmeRa.TSConstants.Layout.FontSize.Id
        Get
            Return _fontSize
        End Get
    End Property
    ''' <summary>行間</summary>
    Public ReadOnly Property _obj_LineSp As fenrorex.telmeRa.TSConstants.Layout.LineSpace.Id
        Get
            ' Line spacing is stored in the field _paperGyoukan and exposed here under the LineSp
            ' name.
            Return _paperGyoukan
        End Get
    End Property
    ''' <summary>用紙サイズ</summary>
    Public ReadOnly Property _obj_PageSize As fenrorex.telmeRa.TSConstants.Layout.PaperSize.Id
        Get
            Return _paperSize
        End Get
    End Property
End Class
