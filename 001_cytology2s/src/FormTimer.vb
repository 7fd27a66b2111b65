Public Class FormTimer
    Inherits Form
End Class
