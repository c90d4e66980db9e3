''' <summary>
''' 起動時のスプラッシュ画面。My.Application が表示し、メイン画面の表示後に閉じる。
''' </summary>
Public NotInheritable Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' タイトル・バージョン・著作権はアセンブリ情報から表示する
        If My.Application.Info.Title <> "" Then
            LabelTitle.Text = My.Application.Info.Title
        Else
            ' With an empty Title attribute, the assembly name is shown instead, minus anything
            ' after its last dot.
            LabelTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        LabelVersion.Text = String.Format("バージョン {0}", My.Application.Info.Version.ToString)
        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
