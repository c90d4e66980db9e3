Imports Xunit

''' <summary>The launcher's start check.</summary>
Public Class LauncherTests

    <Fact>
    Public Sub WithoutTheGaijiInstallerItsButtonIsHiddenAndTheFormShortened()
        ' Precondition, checked first: the hidden button and shorter form expected below depend on
        ' this installer file being absent.
        Assert.False(IO.File.Exists("/installer/GaijiSetup.msi"))
        ' designed is never shown, so it keeps the designed height; f is shown and is measured
        ' against that height.
        Using designed As New fenrorex.zkTEMainMenu.frmMainMenu(), f As New fenrorex.zkTEMainMenu.frmMainMenu()
            Dim gaiji As Control = f.Controls("btnInstallGaiji")
            f.Show()
            Assert.False(gaiji.Visible)
            Assert.Equal(designed.Height - gaiji.Height, f.Height)
            Assert.False(f.IsDisposed)
        End Using
    End Sub

End Class
