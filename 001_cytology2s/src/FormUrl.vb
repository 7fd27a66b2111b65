Public Class FormUrl
    Inherits Form
End Class
