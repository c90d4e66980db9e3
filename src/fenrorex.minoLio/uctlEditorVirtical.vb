Imports fenrorex.telmeRa

''' <summary>
''' 縦書きのテストプレビューエディタ（frmTestEditorVirtical の各パターンのタブ）。
''' 表示・編集メニュー・ドラッグ・改ページ・拡大縮小は uctlEditor と共通で、問題文の画像だけを
''' 縦書き（VerticalImage）で描く。
''' </summary>
Public Class uctlEditorVirtical
    Inherits uctlEditor

    Public Sub New(ByVal pDaimon_dt As DataTable, ByVal pSyomon_dt As DataTable, ByVal classNo As Integer, ByVal className As String)
        ' All four arguments go unchanged to uctlEditor's constructor, and this class adds no
        ' setup of its own.
        MyBase.New(pDaimon_dt, pSyomon_dt, classNo, className)
    End Sub

    '// 親フォーム（uctlEditor の編集処理はこのフォームの OutputMondaiData 等を使う）
    Public Shadows Property OwnerForm() As frmTestEditorVirtical
        Get
            ' _ownerForm is typed Object, so this Get converts it implicitly and throws
            ' InvalidCastException if the field holds any other type.
            Return _ownerForm
        End Get
        Set(ByVal value As frmTestEditorVirtical)
            _ownerForm = value
        End Set
    End Property

    Protected Overrides ReadOnly Property TextDirection() As TSConstants.方向
        Get
            ' Returning 縦書き here is this class's only behavioral change from uctlEditor.
            Return TSConstants.方向.縦書き
        End Get
    End Property

End Class
