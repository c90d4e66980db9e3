''' <summary>
''' ウィザード上部のタイトルと説明文の表示欄（frmWizard.SetExplanation が設定する）。
''' </summary>
Public Class uctlExplanation

    ''' <summary>タイトル</summary>
    Public Property Title() As String
        Get
            ' No field backs this property: the label's Text is its only storage, so the getter
            ' returns whatever the label shows, even text set on the label directly.
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    ''' <summary>説明文</summary>
    Public Property Explanation() As String
        Get
            Return lblExplanation.Text
        End Get
        Set(ByVal value As String)
            lblExplanation.Text = value
        End Set
    End Property

End Class
