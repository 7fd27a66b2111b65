' Starts Gecko's XPCOM runtime from the xulrunner folder beside the executable when the
' application launches.
Imports Gecko
Namespace My
    Partial Class MyApplication
        Protected Overrides Function OnStartup(ByVal eventArgs As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) As Boolean
            Xpcom.Initialize(My.Application.Info.DirectoryPath.ToString + "\xulrunner")
            ' Returning True lets startup continue; False would cancel it.
            Return True
        End Function
    End Class
End Namespace
