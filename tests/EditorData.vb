Imports fenrorex.minoLio
Imports fenrorex.telmeRa

''' <summary>
''' Sets the editor up for a test as an installed copy: a fresh AppData (XDG_CONFIG_HOME) holding
''' the shipped sample data where an installed copy keeps it. (Under the test host, StartupPath is
''' the host's folder, not the program's, so the data beside the program can't be reached there.)
''' </summary>
Friend Module EditorData

    Public Function Install(Optional ByVal edition As TSConstants.Edition.Id = TSConstants.Edition.Id.english) As String
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(IO.Path.GetTempPath(), "editor-" & Guid.NewGuid().ToString("N")))
        SetSetting("EditionId", CInt(edition))
        SetSetting("IsInstalled", True)
        Dim sys As TSSysCondition = TSSysCondition.GetInstance
        sys.エディション = edition
        sys.インストール状況 = TSConstants.runMode.インストール状況
        Dim appData As String = TSCommon.ApplicationDataFolderPath
        Dim shipped As String = AppDomain.CurrentDomain.BaseDirectory
        CopyFolder(shipped, appData, False)
        For Each subject As TSConstants.Subject.Id In [Enum].GetValues(GetType(TSConstants.Subject.Id))
            Dim name As String = CStr(TSConstants.Subject.Name(subject))
            If name <> "" AndAlso IO.Directory.Exists(IO.Path.Combine(shipped, name)) Then
                CopyFolder(IO.Path.Combine(shipped, name), IO.Path.Combine(appData, name), True)
            End If
        Next
        Return appData
    End Function

    ''' <summary>Changes one of the editor's application settings (brilaVelEditor.exe.config) for this run.</summary>
    Public Sub SetSetting(ByVal name As String, ByVal value As Object)
        Dim settings As Type = GetType(TSAppConfig).Assembly.GetType("fenrorex.minoLio.My.MySettings")
        CType(settings.GetProperty("Default").GetValue(Nothing), Configuration.SettingsBase)(name) = value
    End Sub

    Private Sub CopyFolder(ByVal from As String, ByVal [to] As String, ByVal deep As Boolean)
        IO.Directory.CreateDirectory([to])
        For Each f As String In IO.Directory.GetFiles(from, If(deep, "*", "*.xml"))
            IO.File.Copy(f, IO.Path.Combine([to], IO.Path.GetFileName(f)), True)
        Next
        If deep Then
            For Each d As String In IO.Directory.GetDirectories(from)
                CopyFolder(d, IO.Path.Combine([to], IO.Path.GetFileName(d)), True)
            Next
        End If
    End Sub

End Module
