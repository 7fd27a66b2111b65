''' <summary>
''' Browser engine of every tab, as Form1.renderEngine holds it.
''' </summary>
Friend Enum EngWebBrowser
    WebBrowser = 0
    Gecko = 1
    WebKit = 2
End Enum
