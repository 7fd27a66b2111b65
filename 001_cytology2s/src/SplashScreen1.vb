''' <summary>
''' Shows the application name and the product version on load, like FormVersion but with an English
''' label.
''' </summary>
Public NotInheritable Class SplashScreen1

    '起動中に表示するスプラッシュ画面
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelAppName.Text = Form1.APPNAME
        LabelVersion.Text = "Version " & Application.ProductVersion
    End Sub

End Class
