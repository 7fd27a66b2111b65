Imports WebKit
Imports Gecko
Imports System.Text

Public Class TabBrowser

    Private Shared Event e_DocumentCompletedEvent As EventHandler
    Private Shared e_DocumentCompletedEvent_Enable As Boolean

    Private Const URLMON_OPTION_USERAGENT As Integer = &H10000001

    Private Shared defaultUserAgent As String

    <System.Runtime.InteropServices.DllImport("urlmon.dll", CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
    Private Shared Function UrlMkSetSessionOption(ByVal dwOption As Integer, ByVal pBuffer As String, ByVal dwBufferLength As Integer, ByVal dwReserved As Integer) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("urlmon.dll", CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
    Private Shared Function UrlMkGetSessionOption(ByVal dwOption As Integer, ByVal pBuffer As StringBuilder, ByVal dwBufferLength As Integer, ByRef pdwBufferLengthOut As Integer, ByVal dwReserved As Integer) As Integer
    End Function

    Public Sub New()
        e_DocumentCompletedEvent_Enable = False
    End Sub

    Public Property TabText() As String
        Get
            Return Form1.TabControl1.SelectedTab.Text
        End Get

        Set(value As String)
            Form1.TabControl1.SelectedTab.Text = value
        End Set
    End Property

    Public Property WebBrowser() As Object
        Get
            Return Form1.webTab.WebBrowser(Form1.webTab.currentIndex())
        End Get

        Set(value As Object)
            Form1.webTab.WebBrowser(Form1.webTab.currentIndex()) = value
        End Set
    End Property

    Public ReadOnly Property TabCount() As Integer
        Get
            Return Form1.webTab.TabCount
        End Get
    End Property

    Default Public Property StrageInteger(ByVal num As Integer) As Integer
        Get
            Return Form1.webTab.strageInteger(Form1.webTab.currentIndex(), num)

        End Get

        Set(value As Integer)

            Form1.webTab.strageInteger(Form1.webTab.currentIndex(), num) = value
        End Set
    End Property

    Public Property StrageString(ByVal num As Integer) As String
        Get
            Return Form1.webTab.strageString(Form1.webTab.currentIndex(), num)
        End Get

        Set(value As String)
            Form1.webTab.strageString(Form1.webTab.currentIndex(), num) = value
        End Set
    End Property

    Public Sub TabAdd()

        Form1.tabPageAdd()

    End Sub

    Public Sub TabNext()

        If Form1.TabControl1.TabCount < 2 Then
            Exit Sub
        End If

        If Form1.TabControl1.SelectedIndex = Form1.TabControl1.TabCount - 2 Then
            Form1.TabControl1.SelectedIndex = 0
        Else
            Form1.TabControl1.SelectedIndex += 1
        End If
    End Sub

    Public Sub Navigate(ByVal address As String)
        UserAgent = FormUserAgent.TextUserAgentSelect.Text

        Form1.webTab.TextUrl(Form1.webTab.currentIndex()).Text = address
        If Form1.renderEngine = 0 Then
            CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), System.Windows.Forms.WebBrowser).Navigate(address)
        ElseIf Form1.renderEngine = 1 Then
            CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), GeckoWebBrowser).Navigate(address)
        ElseIf Form1.renderEngine = 2 Then
            CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), WebKitBrowser).Navigate(address)
        End If
    End Sub

    Friend Shared Sub Document___Completed()

        If e_DocumentCompletedEvent_Enable = False Then
            Exit Sub
        End If

        RaiseEvent e_DocumentCompletedEvent(New TabBrowser, New System.EventArgs)

    End Sub

    Public Sub DocumentCompletedEventAdd(ByVal eh As EventHandler)
        AddHandler e_DocumentCompletedEvent, eh
        e_DocumentCompletedEvent_Enable = True
    End Sub

    Public Sub DocumentCompletedEventRemove(ByVal eh As EventHandler)
        e_DocumentCompletedEvent_Enable = False
        RemoveHandler e_DocumentCompletedEvent, eh
    End Sub

    Public Shared Property UserAgent() As String
        Get
            If Form1.renderEngine = 0 Then
                Dim dwBufferLengthOut As Integer
                Dim pBuffer As New StringBuilder()
                pBuffer.Length = 512
                UrlMkGetSessionOption(URLMON_OPTION_USERAGENT, pBuffer, pBuffer.Length, dwBufferLengthOut, 0)
                Return pBuffer.ToString()

            ElseIf Form1.renderEngine = 1 Then
                If FormUserAgent.TextUserAgentSelect.Text = "" Then
                    Return "Mozilla/5.0 (rv:16.0.2) Gecko/20100101 Firefox/16.0.2"
                Else
                    Return FormUserAgent.TextUserAgentSelect.Text
                End If

            ElseIf Form1.renderEngine = 2 Then
                Return CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), WebKitBrowser).UserAgent

            Else
                Return ""
            End If
        End Get

        Set(ByVal value As String)

            If Form1.renderEngine = 0 Then
                If value = "" Then
                    UrlMkSetSessionOption(URLMON_OPTION_USERAGENT, defaultUserAgent, defaultUserAgent.Length, 0)
                    FormUserAgent.TextUserAgentSelect.Text = ""
                Else
                    UrlMkSetSessionOption(URLMON_OPTION_USERAGENT, value, value.Length, 0)
                    FormUserAgent.TextUserAgentSelect.Text = value
                End If

            ElseIf Form1.renderEngine = 1 Then
                If value = "" Then
                    GeckoPreferences.User("general.useragent.override") = defaultUserAgent
                    FormUserAgent.TextUserAgentSelect.Text = ""
                Else
                    GeckoPreferences.User("general.useragent.override") = value
                    FormUserAgent.TextUserAgentSelect.Text = value
                End If

            ElseIf Form1.renderEngine = 2 Then
                If value = "" Then
                    CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), WebKitBrowser).UserAgent = defaultUserAgent
                    FormUserAgent.TextUserAgentSelect.Text = ""
                Else
                    CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex()), WebKitBrowser).UserAgent = value
                    FormUserAgent.TextUserAgentSelect.Text = value
                End If
            End If
        End Set
    End Property

    Friend Shared Sub Store___UserAgent()

        defaultUserAgent = UserAgent

        FormUserAgent.TextOriginalUserAgent.Text = UserAgent

    End Sub

End Class
