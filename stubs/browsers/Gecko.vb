' Stand-in for GeckoFX (see PlainBrowser.vb): only what cytology2s calls.
Imports System.Collections.Generic

Namespace Gecko

    Public Class GeckoWebBrowser
        Inherits StubBrowser.PlainBrowser

        Public Const OwnUserAgent As String = "Mozilla/5.0 (rv:16.0.2) Gecko/20100101 Firefox/16.0.2"

        ''' <summary>Sends general.useragent.override when it is set, else the engine's own agent.</summary>
        Protected Overrides Function AgentInForce() As String
            Dim agent As Object = GeckoPreferences.User("general.useragent.override")
            If agent Is Nothing OrElse agent.ToString() = "" Then Return OwnUserAgent
            Return agent.ToString()
        End Function

        ''' <summary>The plain view has no links to hover, so there is no status text.</summary>
        Public ReadOnly Property StatusText() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property Document() As GeckoDomDocument
            Get
                Return New GeckoDomDocument()
            End Get
        End Property
    End Class

    Public Class GeckoDomDocument
        ''' <summary>The plain view has no focusable elements: the document's body, without attributes.</summary>
        Public ReadOnly Property ActiveElement() As GeckoElement
            Get
                Return New GeckoElement()
            End Get
        End Property
    End Class

    Public Class GeckoElement
        ''' <summary>The body has no attributes.</summary>
        Public Function GetAttribute(ByVal name As String) As String
            Return ""
        End Function
    End Class

    Public NotInheritable Class GeckoPreferences
        Private Shared ReadOnly values As New Dictionary(Of String, Object)

        Public Shared Property User(ByVal name As String) As Object
            Get
                Dim value As Object = Nothing
                values.TryGetValue(name, value)
                Return value
            End Get
            Set(ByVal value As Object)
                values(name) = value
            End Set
        End Property
    End Class

    Public NotInheritable Class Xpcom
        Private Shared e_profilePath As String

        ''' <summary>Nothing to load for the stand-in; the path is only kept.</summary>
        Public Shared Sub Initialize(ByVal path As String)
            e_profilePath = path
        End Sub
    End Class

End Namespace
