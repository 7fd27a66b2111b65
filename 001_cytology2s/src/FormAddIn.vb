Public Class FormAddIn
    Inherits Form
End Class
