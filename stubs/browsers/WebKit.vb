' Stand-in for WebKit.NET (see PlainBrowser.vb): only what cytology2s calls.
Namespace WebKit

    Public Class WebKitBrowser
        Inherits StubBrowser.PlainBrowser

        Private e_userAgent As String = "Mozilla/5.0 (Windows NT 6.1) AppleWebKit/533.16 (KHTML, like Gecko) Version/5.0 Safari/533.16"

        Public Property UserAgent() As String
            Get
                Return e_userAgent
            End Get
            Set(ByVal value As String)
                e_userAgent = value
            End Set
        End Property

        Protected Overrides Function AgentInForce() As String
            Return e_userAgent
        End Function
    End Class

End Namespace
