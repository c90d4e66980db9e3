Imports System.Net
Imports System.Threading
Imports Xunit

''' <summary>ProxyEnabler: the start-up check of whether the test URL answers, directly or through a proxy.</summary>
Public Class ProxyEnablerTests

    ''' <summary>Serves one request on a free loopback port with the given status.</summary>
    Private Shared Function Serve(status As Integer) As String
        ' The URL adds a /check path under the registered prefix, so the request still reaches
        ' this listener.
        Dim port As Integer = FreePort()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        ' The handler runs on a pool thread, so Serve returns the URL at once. It answers exactly
        ' one request with the given status and then stops the listener.
        ThreadPool.QueueUserWorkItem(Sub()
                                         Dim ctx = listener.GetContext()
                                         ctx.Response.StatusCode = status
                                         ctx.Response.Close()
                                         listener.Stop()
                                     End Sub)
        Return "http://127.0.0.1:" & port & "/check"
    End Function

    ''' <summary>
    ''' Binding to port 0 makes the OS choose an unused loopback port. Stopping the listener right
    ''' away frees the port again.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    <Theory>
    <InlineData(200)>
    <InlineData(404)>
    Public Sub AnAnsweringServerIsReachable(status As Integer)
        ' The theory expects a 404 to count as reachable, just like a 200, with no proxy route
        ' used.
        Dim r = ProxyEnabler.ProxyEnabler.isProxyEnabled(Serve(status), 5000)
        Assert.True(r.result, r.message)
        Assert.False(r.isProxyRoute)
    End Sub

    <Fact>
    Public Sub ARefusedPortFailsWithAMessage()
        ' Nothing listens on a port that has just been freed, so the connection is refused. The
        ' test expects a false result with an explanation rather than an exception.
        Dim r = ProxyEnabler.ProxyEnabler.isProxyEnabled("http://127.0.0.1:" & FreePort() & "/", 3000)
        Assert.False(r.result)
        Assert.False(String.IsNullOrEmpty(r.message))
    End Sub

End Class
