''' <summary>
''' Shows the application name and, after バージョン, the product version when the form loads.
''' </summary>
Public Class FormVersion

    'バージョン情報の表示
    Private Sub FormVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelAppName.Text = Form1.APPNAME
        LabelVersion.Text = "バージョン " & Application.ProductVersion
    End Sub

End Class
