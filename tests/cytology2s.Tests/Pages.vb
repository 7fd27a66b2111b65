Imports System.Net
Imports System.Threading

''' <summary>
''' Pages served on 127.0.0.1: /name answers the bytes put in Files under that name, else a page
''' titled "name page"; the User-Agent of each request is kept.
''' </summary>
Public Module Pages
    ''' <summary>
    ''' Path names of served requests, slashes trimmed, in arrival order. Agents is filled under the
    ''' same lock on Requests, so entry i of both lists describes the same request.
    ''' </summary>
    Public ReadOnly Requests As New List(Of String)
    Public ReadOnly Agents As New List(Of String)
    ''' <summary>
    ''' Files is read by the serving thread without the lock, so tests put their bytes here before
    ''' the name is first requested.
    ''' </summary>
    Public ReadOnly Files As New Dictionary(Of String, Byte())
    ''' <summary>
    ''' Initialising this field runs start, which also sets port, so the server is listening once
    ''' any member of the module is first used.
    ''' </summary>
    Private ReadOnly listener As HttpListener = start()
    Private port As Integer

    Private Function start() As HttpListener
        Dim l As HttpListener = Nothing
        ' A port that is already taken makes Start throw HttpListenerException, and the next port
        ' is tried. Exit For leaves before the increment, so port keeps the bound value that Url
        ' uses. For example, with 18900 busy, port stays 18901.
        For port = 18900 To 18999
            Try
                l = New HttpListener()
                l.Prefixes.Add("http://127.0.0.1:" & port & "/")
                l.Start()
                Exit For
            Catch ex As HttpListenerException
            End Try
        Next
        Dim t As New Thread(Sub()
                                While True
                                    ' GetContext blocks until the next request arrives, so
                                    ' requests are served one at a time, in order.
                                    Dim c As HttpListenerContext = l.GetContext()
                                    Dim name As String = c.Request.Url.AbsolutePath.Trim("/"c)
                                    SyncLock Requests
                                        Requests.Add(name)
                                        Agents.Add(c.Request.UserAgent)
                                    End SyncLock
                                    Dim body As Byte() = Nothing
                                    If Not Files.TryGetValue(name, body) Then
                                        ' The name goes into the title unescaped. For example,
                                        ' /delta answers a page whose title is "delta page".
                                        body = Text.Encoding.UTF8.GetBytes("<html><head><title>" & name & " page</title></head><body><p>" & name & "</p></body></html>")
                                        c.Response.ContentType = "text/html; charset=utf-8"
                                    End If
                                    c.Response.OutputStream.Write(body, 0, body.Length)
                                    ' Closing the response completes it, so the client's read
                                    ' returns.
                                    c.Response.Close()
                                End While
                            End Sub)
        ' A background thread does not keep the test process alive, even though its loop never
        ' ends.
        t.IsBackground = True
        t.Start()
        Return l
    End Function

    Public Function Url(ByVal name As String) As String
        Return "http://127.0.0.1:" & port & "/" & name
    End Function

    Public Function LastAgent() As String
        SyncLock Requests
            ' Before any request has been served, Count is 0 and index -1 throws.
            Return Agents(Agents.Count - 1)
        End SyncLock
    End Function

    Public Function Count(ByVal name As String) As Integer
        SyncLock Requests
            ' Only exact matches count, so "a" and "a/b" are different names.
            Return Requests.FindAll(Function(r) r = name).Count
        End SyncLock
    End Function
End Module
