' Stand-in for the GeckoFX and WebKit.NET browser engines, which can't be had on this machine.
' A plain browser control, not a renderer: it fetches http, https and file addresses, sends the
' user agent in force, keeps a back/forward history, takes the title from the page's <title>,
' shows the page's text, and raises DocumentCompleted after Navigate has returned.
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
        Private e_documentText As String = ""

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

        ''' <summary>The page's source as fetched.</summary>
        Public ReadOnly Property DocumentText() As String
            Get
                Return e_documentText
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
            Try
                e_documentText = Fetch(Url)
            Catch ex As Exception
                e_documentText = "<title></title>" & WebUtility.HtmlEncode(ex.Message)
            End Try
            Dim m As Match = Regex.Match(e_documentText, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            e_documentTitle = If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value).Trim(), "")
            view.Text = PageText(e_documentText)
            completedTimer.Start()
        End Sub

        Private Function Fetch(ByVal target As Uri) As String
            If target.IsFile Then Return File.ReadAllText(target.LocalPath)
            Dim request As HttpWebRequest = CType(WebRequest.Create(target), HttpWebRequest)
            request.UserAgent = AgentInForce()
            request.Timeout = 30000
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                Dim encoding As Encoding = Encoding.UTF8
                If response.CharacterSet <> "" Then
                    Try
                        encoding = Encoding.GetEncoding(response.CharacterSet)
                    Catch ex As ArgumentException
                    End Try
                End If
                Using reader As New StreamReader(response.GetResponseStream(), encoding)
                    Return reader.ReadToEnd()
                End Using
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
