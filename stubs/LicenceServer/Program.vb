' Stand-in for the licence server (not a vendor library): on 127.0.0.1 it answers the connectivity
' check (HEAD or GET: 200, empty) and refuses every POST (activation, deactivation, update check)
' with HTTP 403 and a JSON body {"result":"error","message":"refused"}.
' Usage: LicenceServer.exe [port]   (port 8766 when left out)
Imports System.Net
Imports System.Text

Module Program
    Sub Main(args As String())
        Dim prefix = $"http://127.0.0.1:{If(args.Length > 0, args(0), "8766")}/"
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Listening on " & prefix)
        Dim refusal = Encoding.UTF8.GetBytes("{""result"":""error"",""message"":""refused""}")
        Do
            Dim ctx = listener.GetContext()
            Try
                If ctx.Request.HttpMethod = "POST" Then
                    ctx.Response.StatusCode = 403
                    ctx.Response.ContentType = "application/json"
                    ctx.Response.ContentLength64 = refusal.Length
                    ctx.Response.OutputStream.Write(refusal, 0, refusal.Length)
                End If
                Console.WriteLine($"{ctx.Response.StatusCode} {ctx.Request.HttpMethod} {ctx.Request.Url.AbsolutePath}")
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            ctx.Response.Close()
        Loop
    End Sub
End Module
