' バージョンサーバーの代わり (stand-in for the vendor's version server, which can't be had here).
' 127.0.0.1 だけで待ち受け、C_VersionCheck の問い合わせ
'   GET /application/vercheck.php?software=..&version=..
' (http_proxy 経由の絶対 URI も可) に答え、提供するファイルを /ファイル名 で渡す。
' 使い方: mono versionserver.exe ポート ファイル ソフトウェア名 バージョン 日付
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module VersionServer

    Dim port As Integer
    Dim offerFile As String
    Dim software As String
    Dim newversion As String
    Dim newdate As String

    Sub Main(ByVal args() As String)
        If args.Length < 5 Then
            Console.WriteLine("使い方: versionserver.exe ポート ファイル ソフトウェア名 バージョン 日付")
            Exit Sub
        End If
        port = CInt(args(0))
        offerFile = Path.GetFullPath(args(1))
        software = args(2)
        newversion = args(3)
        newdate = args(4)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("http://127.0.0.1:" & port & "/ で " & software & " " & newversion & " (" & offerFile & ") を提供中")
        While True
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    answer(client.GetStream())
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        End While
    End Sub

    '1件の要求に答える
    Private Sub answer(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        While reader.ReadLine() <> ""   'ヘッダーは読み捨てる
        End While
        Console.WriteLine(requestLine)

        Dim target As String = requestLine.Split(" "c)(1)
        'プロキシ形式 (http://vendor.example/...) ならホスト部を除く
        If target.StartsWith("http://") Then target = target.Substring(target.IndexOf("/", 7))
        Dim pathPart As String = target.Split("?"c)(0)
        Dim query As String = If(target.Contains("?"), target.Substring(target.IndexOf("?") + 1), "")

        If pathPart = "/application/vercheck.php" Then
            Dim qSoftware As String = queryValue(query, "software")
            Dim qVersion As String = queryValue(query, "version")
            Dim body As String = "0"
            '情報バージョンの「+ビルド情報」は比べない
            If qSoftware = software AndAlso New Version(qVersion.Split("+"c)(0)) < New Version(newversion.Split("+"c)(0)) Then
                body = "software=" & software & vbLf _
                     & "newversion=" & newversion & vbLf _
                     & "newdate=" & newdate & vbLf _
                     & "filesize=" & New FileInfo(offerFile).Length & vbLf _
                     & "downurl=http://127.0.0.1:" & port & "/" & Path.GetFileName(offerFile) & vbLf _
                     & "filename=" & Path.GetFileName(offerFile) & vbLf _
                     & "processname=" & Path.GetFileNameWithoutExtension(offerFile) & vbLf _
                     & "end"
            End If
            send(stream, "200 OK", "text/plain; charset=utf-8", Encoding.UTF8.GetBytes(body))
        ElseIf pathPart = "/" & Path.GetFileName(offerFile) Then
            send(stream, "200 OK", "application/octet-stream", File.ReadAllBytes(offerFile))
        Else
            send(stream, "404 Not Found", "text/plain", Encoding.ASCII.GetBytes("not found"))
        End If
    End Sub

    'クエリー文字列から値を取り出す
    Private Function queryValue(ByVal query As String, ByVal key As String) As String
        For Each pair As String In query.Split("&"c)
            If pair.StartsWith(key & "=") Then Return Uri.UnescapeDataString(pair.Substring(key.Length + 1))
        Next
        Return ""
    End Function

    '応答を返す
    Private Sub send(ByVal stream As NetworkStream, ByVal status As String, ByVal contentType As String, ByVal body() As Byte)
        Dim header As String = "HTTP/1.0 " & status & vbCrLf _
                             & "Content-Type: " & contentType & vbCrLf _
                             & "Content-Length: " & body.Length & vbCrLf _
                             & "Connection: close" & vbCrLf & vbCrLf
        Dim headerBytes() As Byte = Encoding.ASCII.GetBytes(header)
        stream.Write(headerBytes, 0, headerBytes.Length)
        stream.Write(body, 0, body.Length)
    End Sub

End Module
