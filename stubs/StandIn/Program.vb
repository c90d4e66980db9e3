Imports System.IO
Imports Microsoft.Win32

' Stands in for outside programs this repository does not hold:
' - the word processors' own window (Word, Ichitaro, WordPad): their registry entries point here,
'   and output opens the saved file with it;
' - the book installer (zkTEBookInstaller.exe) and the updater (zkTEUpdater.exe), built as copies.
' It shows the arguments it was started with and the text of any argument naming a file, and ends
' when its window is closed.
' "--register" writes the word processors' entries in HKLM (Mono keeps them in files under
' MONO_REGISTRY_PATH, by default /etc/mono/registry), "--unregister" removes them.
Public Module Program

    ' ProgID, CLSID, switch after the path (WordPadPath keeps the whole value, so WordPad has none)
    Private ReadOnly Servers As String(,) = {
        {"Word.Application", "{91F2A081-6257-40AE-8563-AD9CF0F9CD3C}", " /Automation"},
        {"JXW.Application", "{A69DEBE4-C812-49E2-A21A-4B9E027BF1F5}", " /Automation"},
        {"WordPad.Document.1", "{96DD305A-007B-4F84-AF39-CC3A3043CCC3}", ""}}

    Public Sub Main(ByVal args As String())
        If args.Length = 1 AndAlso args(0) = "--register" Then
            Register(Reflection.Assembly.GetEntryAssembly().Location)
        ElseIf args.Length = 1 AndAlso args(0) = "--unregister" Then
            Unregister()
        Else
            Application.EnableVisualStyles()
            Application.Run(New Viewer(args))
        End If
    End Sub

    ''' <summary>ProgID\CLSID → CLSID\{id}\LocalServer32 = "viewer" [switch]</summary>
    Public Sub Register(ByVal viewerPath As String)
        For i As Integer = 0 To Servers.GetUpperBound(0)
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Classes\" & Servers(i, 0) & "\CLSID")
                key.SetValue(String.Empty, Servers(i, 1))
            End Using
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Classes\CLSID\" & Servers(i, 1) & "\LocalServer32")
                key.SetValue(String.Empty, """" & viewerPath & """" & Servers(i, 2))
            End Using
            Console.WriteLine(Servers(i, 0) & " -> " & viewerPath)
        Next
    End Sub

    Public Sub Unregister()
        For i As Integer = 0 To Servers.GetUpperBound(0)
            Registry.LocalMachine.DeleteSubKeyTree("Software\Classes\" & Servers(i, 0), False)
            Registry.LocalMachine.DeleteSubKeyTree("Software\Classes\CLSID\" & Servers(i, 1), False)
        Next
    End Sub

End Module

Public Class Viewer
    Inherits Form

    Public Sub New(ByVal args As String())
        Text = Path.GetFileName(Application.ExecutablePath)
        Size = New Size(800, 600)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("起動時の引数:")
        For Each arg As String In args
            sb.AppendLine("  " & arg)
        Next
        For Each arg As String In args
            If File.Exists(arg) Then
                Dim bytes As Byte() = File.ReadAllBytes(arg)
                sb.AppendLine()
                sb.AppendLine("---- " & arg & " ----")
                If System.Text.Encoding.ASCII.GetString(bytes, 0, Math.Min(5, bytes.Length)) = "{\rtf" Then
                    sb.AppendLine(RtfText.ToText(bytes).Replace(vbFormFeed, vbCrLf & "----" & vbCrLf))
                Else
                    sb.AppendLine(File.ReadAllText(arg))
                End If
            End If
        Next
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                     .Dock = DockStyle.Fill, .Text = sb.ToString()}
        Controls.Add(box)
        AddHandler Shown, Sub() box.Select(0, 0)
    End Sub

End Class
