''' <summary>
''' Color table that overrides only the checked-button gradient, running ivory through cornsilk to
''' moccasin; every other color comes from the inherited ProfessionalColorTable defaults.
''' </summary>
Public Class C_CustomProfessionalRenderer
    Inherits ProfessionalColorTable

    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
        Get
            Return Color.Ivory
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As Color
        Get
            Return Color.Cornsilk
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
        Get
            Return Color.Moccasin
        End Get
    End Property
End Class
