Public Class FormUserAgent
    Inherits Form
    Friend TextOriginalUserAgent As New TextBox
    Friend TextUserAgentSelect As New TextBox
End Class
