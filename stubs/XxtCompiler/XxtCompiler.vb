' Stand-in for the script compiling service that AppRuntime.PostRequest posts to. The real one
' turns the Lua text into an encrypted .xxt package; this one answers the gzip of the text it
' was sent, so that the package can be unpacked and compared. Usage: XxtCompiler.exe PORT
Imports System.IO
Imports System.IO.Compression
Imports System.Net

Module XxtCompiler
    Sub Main(args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Using package As New MemoryStream
                Using gzip As New GZipStream(package, CompressionMode.Compress, True)
                    context.Request.InputStream.CopyTo(gzip)
                End Using
                context.Response.ContentLength64 = package.Length
                context.Response.OutputStream.Write(package.ToArray(), 0, CInt(package.Length))
            End Using
            context.Response.Close()
        End While
    End Sub
End Module
