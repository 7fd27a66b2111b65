' Stand-in for the GeckoFX and WebKit.NET browser engines, which can't be had on this machine.
' A plain browser control, not a renderer: it fetches http, https and file addresses, decodes
' them by the header's or the page's charset, sends the user agent in force, keeps a
' back/forward history, takes the title from the page's <title>, shows the page's text, and
' raises DocumentCompleted after Navigate has returned.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace StubBrowser

    Public MustInherit Class PlainBrowser
        Inherits Control

        Public Event DocumentCompleted As EventHandler

        Private ReadOnly view As New TextBox
        Private ReadOnly history As New List(Of Uri)
        Private position As Integer = -1
        Private WithEvents completedTimer As New Timer
        Private e_documentTitle As String = ""

        Public Sub New()
            view.Multiline = True
            view.ReadOnly = True
            view.ScrollBars = ScrollBars.Vertical
            view.Dock = DockStyle.Fill
            Controls.Add(view)
            completedTimer.Interval = 1
        End Sub

        ''' <summary>The User-Agent header sent with the next request.</summary>
        Protected MustOverride Function AgentInForce() As String

        Public ReadOnly Property Url() As Uri
            Get
                If position < 0 Then Return Nothing
                Return history(position)
            End Get
        End Property

        Public ReadOnly Property DocumentTitle() As String
            Get
                Return e_documentTitle
            End Get
        End Property

        Public ReadOnly Property CanGoBack() As Boolean
            Get
                Return position > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward() As Boolean
            Get
                Return position < history.Count - 1
            End Get
        End Property

        Public Sub Navigate(ByVal address As String)
            Dim target As Uri = Nothing
            address = address.Trim()
            If Not Uri.TryCreate(address, UriKind.Absolute, target) OrElse target.Scheme.Length < 2 Then
                If Not Uri.TryCreate("http://" & address, UriKind.Absolute, target) Then Exit Sub
            End If
            history.RemoveRange(position + 1, history.Count - position - 1)
            history.Add(target)
            position = history.Count - 1
            Load()
        End Sub

        Public Sub GoBack()
            If Not CanGoBack Then Exit Sub
            position -= 1
            Load()
        End Sub

        Public Sub GoForward()
            If Not CanGoForward Then Exit Sub
            position += 1
            Load()
        End Sub

        Public Sub Reload()
            If position < 0 Then Exit Sub
            Load()
        End Sub

        Private Sub Load()
            Dim html As String
            Try
                html = Fetch(Url)
            Catch ex As Exception
                html = "<title></title>" & WebUtility.HtmlEncode(ex.Message)
            End Try
            Dim m As Match = Regex.Match(html, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            e_documentTitle = If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value).Trim(), "")
            view.Text = PageText(html)
            completedTimer.Start()
        End Sub

        Private Function Fetch(ByVal target As Uri) As String
            If target.IsFile Then Return Decode(File.ReadAllBytes(target.LocalPath), "")
            Dim request As HttpWebRequest = CType(WebRequest.Create(target), HttpWebRequest)
            request.UserAgent = AgentInForce()
            request.Timeout = 30000
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse), body As New MemoryStream
                response.GetResponseStream().CopyTo(body)
                ' CharacterSet can't be used: Mono gives ISO-8859-1 when the header names none.
                Return Decode(body.ToArray(), Regex.Match(response.ContentType, "charset=[""']?([\w.:-]+)", RegexOptions.IgnoreCase).Groups(1).Value)
            End Using
        End Function

        ''' <summary>The page decoded by the header's charset, else its meta charset, else UTF-8.</summary>
        Private Shared Function Decode(ByVal bytes As Byte(), ByVal charset As String) As String
            If charset = "" Then charset = Regex.Match(Encoding.ASCII.GetString(bytes), "<meta[^>]*charset\s*=\s*[""']?([\w.:-]+)", RegexOptions.IgnoreCase).Groups(1).Value
            Dim pageEncoding As Encoding = Encoding.UTF8
            Try
                If charset <> "" Then pageEncoding = Encoding.GetEncoding(charset)
            Catch ex As ArgumentException
            End Try
            Using reader As New StreamReader(New MemoryStream(bytes), pageEncoding)
                Return reader.ReadToEnd()
            End Using
        End Function

        ''' <summary>The text a reader sees: no scripts, styles or tags, one line a block.</summary>
        Private Shared Function PageText(ByVal html As String) As String
            Dim s As String = Regex.Replace(html, "<(script|style|title)[^>]*>.*?</\1>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            s = Regex.Replace(s, "<(br|/p|/div|/h\d|/li|/tr)[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            s = WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", ""))
            Return Regex.Replace(s, "[ \t]*(\r?\n)\s*", vbCrLf).Trim()
        End Function

        Private Sub completedTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles completedTimer.Tick
            completedTimer.Stop()
            RaiseEvent DocumentCompleted(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then completedTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
