Public Class FormStrPanel
    Inherits Form
End Class
