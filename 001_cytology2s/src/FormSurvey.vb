Public Class FormSurvey
    Inherits Form
End Class
