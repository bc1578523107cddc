' Stand-in for the center server, which can't be had here: a small HTTP server on 127.0.0.1.
'   GET  /version   answers the newest version it was started with.
'   POST /software  stores the information file sent (its name in X-File-Name) in its folder and
'                   answers "ReturnCD=<code>" and "ErrorInfo=<text>" lines: 0000 when stored,
'                   9001 for an empty file, 9002 for a missing name, 9003 when it can't store it.
' Start: mono CenterStub.exe <port> <newest version> <folder>
Imports System.IO
Imports System.Net
Imports System.Text

Public Class CenterServer

    Public Shared Sub Main(ByVal args As String())
        Start(CInt(args(0)), args(1), args(2))
        Console.WriteLine("center listening on 127.0.0.1:" & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Shared Function Start(ByVal port As Integer, ByVal newestVersion As String, ByVal folder As String) As HttpListener
        Directory.CreateDirectory(folder)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Dim worker As New Threading.Thread(Sub() Serve(listener, newestVersion, folder)) With {.IsBackground = True}
        worker.Start()
        Return listener
    End Function

    Private Shared Sub Serve(ByVal listener As HttpListener, ByVal newestVersion As String, ByVal folder As String)
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Dim answer As String
                Select Case context.Request.HttpMethod & " " & context.Request.Url.AbsolutePath
                    Case "GET /version"
                        answer = newestVersion
                    Case "POST /software"
                        answer = Store(context.Request, folder)
                    Case Else
                        context.Response.StatusCode = 404
                        answer = "not found"
                End Select
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer)
                context.Response.ContentType = "text/plain; charset=utf-8"
                context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                context.Response.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End While
    End Sub

    Private Shared Function Store(ByVal request As HttpListenerRequest, ByVal folder As String) As String
        Dim name As String = Path.GetFileName(Uri.UnescapeDataString(If(request.Headers("X-File-Name"), String.Empty)))
        Dim body As New MemoryStream
        request.InputStream.CopyTo(body)
        If name = String.Empty Then Return "ReturnCD=9002" & vbLf & "ErrorInfo=ファイル名がありません。"
        If body.Length = 0 Then Return "ReturnCD=9001" & vbLf & "ErrorInfo=送信されたファイル " & name & " が空です。"
        Try
            File.WriteAllBytes(Path.Combine(folder, name), body.ToArray())
        Catch ex As IOException
            Return "ReturnCD=9003" & vbLf & "ErrorInfo=受信したファイルを保存できませんでした。"
        End Try
        Return "ReturnCD=0000" & vbLf & "ErrorInfo="
    End Function

End Class
