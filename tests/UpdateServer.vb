Imports System.Net

''' <summary>
''' A local HTTP listener serving one update file with the given Last-Modified time.
''' </summary>
Public Class UpdateServer
    Implements IDisposable

    Private ReadOnly m_Listener As New HttpListener
    Public ReadOnly Url As String
    Public LastModified As Date
    Public StatusCode As Integer = 200
    ''' <summary>
    ''' Sends the file in chunks, with no Content-Length.
    ''' </summary>
    Public Chunked As Boolean
    Public Requests As Integer

    Public Sub New(ByVal dtLastModified As Date)
        LastModified = dtLastModified
        Dim intPort As Integer
        ' Binding port 0 lets the system pick a free port; the probe is stopped so that the
        ' listener below can take that port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        intPort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://127.0.0.1:" & intPort & "/Setup.CAB"
        m_Listener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        m_Listener.Start()
        m_Listener.BeginGetContext(AddressOf Serve, Nothing)
    End Sub

    Private Sub Serve(ByVal ar As IAsyncResult)
        Try
            Dim ctx As HttpListenerContext = m_Listener.EndGetContext(ar)
            ' Re-armed before answering, so that a further request is accepted while this one is
            ' still being written.
            m_Listener.BeginGetContext(AddressOf Serve, Nothing)
            ' Callbacks run on pool threads, so the count is raised atomically.
            Threading.Interlocked.Increment(Requests)
            ctx.Response.StatusCode = StatusCode
            Dim bytBody As Byte() = Text.Encoding.ASCII.GetBytes("CAB")
            ' The "R" format writes RFC 1123 text labelled GMT, hence the conversion to UTC first.
            ctx.Response.AddHeader("Last-Modified", LastModified.ToUniversalTime().ToString("R"))
            ' The body is three ASCII bytes, so Content-Length is 3 unless chunked.
            If Chunked Then ctx.Response.SendChunked = True Else ctx.Response.ContentLength64 = bytBody.Length
            ctx.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
            ctx.Response.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Listener.Close()
    End Sub

End Class
