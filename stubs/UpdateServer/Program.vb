' Stand-in for the update server (not a vendor library): serves the files of one folder, e.g.
' <product>_<X.Y.Z>.manifest.json and <product>_<X.Y.Z>.zip, over HTTP on 127.0.0.1.
' Usage: UpdateServer.exe <folder> [port]   (port 8765 when left out)
Imports System.IO
Imports System.Net

Module Program
    Sub Main(args As String())
        If args.Length < 1 OrElse Not Directory.Exists(args(0)) Then
            Console.Error.WriteLine("Usage: UpdateServer <folder> [port]")
            Environment.Exit(1)
        End If
        Dim root = Path.GetFullPath(args(0))
        Dim prefix = $"http://127.0.0.1:{If(args.Length > 1, args(1), "8765")}/"
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Listening on " & prefix)
        Do
            Dim ctx = listener.GetContext()
            Dim file = Path.GetFullPath(Path.Combine(root, Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath.TrimStart("/"c))))
            Try
                If file.StartsWith(root) AndAlso IO.File.Exists(file) Then
                    Dim data = IO.File.ReadAllBytes(file)
                    ctx.Response.ContentLength64 = data.Length
                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                Console.WriteLine($"{ctx.Response.StatusCode} {ctx.Request.Url.AbsolutePath}")
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            ctx.Response.Close()
        Loop
    End Sub
End Module
