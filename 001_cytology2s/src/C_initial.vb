''' <summary>
''' Keeps window geometry, editor, panel, user-agent and external-browser settings as public fields
''' with Friend property wrappers. It stores them as XML at
''' Form1.cytology2sDirectory\Form1.INITXMLFILE through XmlSerializer, which reads and writes only
''' the public fields. Load swaps the caller's reference for the deserialised object when the file
''' exists. If it does not, or Shift+Ctrl+Alt are held and the user answers Yes, resetInit puts
''' defaults such as a 70×20 button size into the instance Load runs on. Only the button-size
''' setters clamp (width 10–400, height 10–200), and deserialisation bypasses them. Save overwrites
''' the file and swallows every exception.
''' </summary>
Public Class C_initial

    'このクラスは初期化ファイルの格納場所をしていする。
    'static関数に集約させるべきかと思ったが、同時呼び出しは考えづらい。
    'シリアライズを行う専用とした方が、理解しやすいと思う。

#Region "constructor"
    Friend Sub New()

    End Sub

#End Region

#Region "private変数"

    Public e_top As Integer
    Public e_left As Integer
    Public e_width As Integer
    Public e_height As Integer
    Public e_textEditer As Integer
    Public e_strPanelName As String() = New String() {}
    Public e_strPanelStr As String() = New String() {}
    Public e_strPanelDirection As Boolean
    Public e_strPanelAddEnter As Boolean
    Public e_strPanelTopmost As Boolean
    Public e_strPanelButtonsize As Boolean
    Public e_strPanelButtonsizeW As Integer
    Public e_strPanelButtonsizeH As Integer
    Public e_strPanelWidth As Integer
    Public e_strPanelHeight As Integer
    Public e_strPanelReference As Integer
    Public e_strPanelOffsetX As Integer
    Public e_strPanelOffsetY As Integer

    Public e_userAgentDescription As String() = New String() {}
    Public e_userAgentBody As String() = New String() {}
    Public e_strIme As Integer
    Public e_settingDwm As Boolean
    Public e_settingEmergency As Boolean
    Public e_settingRenderEngine As Integer
    Public e_settingExternalWebBrowser As String
    Public e_settingExternalWebBrowserAction As Integer


#End Region


#Region "property"

    Friend Property TextEditor() As Integer
        Get
            Return e_textEditer
        End Get
        Set(ByVal value As Integer)
            e_textEditer = value
        End Set
    End Property


    Friend Property Top() As Integer
        Get
            Return e_top
        End Get
        Set(ByVal value As Integer)
            e_top = value
        End Set
    End Property

    Friend Property Left() As Integer
        Get
            Return e_left
        End Get
        Set(ByVal value As Integer)
            e_left = value
        End Set
    End Property

    Friend Property Width() As Integer
        Get
            Return e_width
        End Get
        Set(ByVal value As Integer)
            e_width = value
        End Set
    End Property

    Friend Property Height() As Integer
        Get
            Return e_height
        End Get
        Set(ByVal value As Integer)
            e_height = value
        End Set
    End Property

    Friend Property strPanelDirection() As Boolean
        Get
            Return e_strPanelDirection
        End Get
        Set(ByVal value As Boolean)
            e_strPanelDirection = value
        End Set
    End Property

    Friend Property strPanelAddEnter() As Boolean
        Get
            Return e_strPanelAddEnter
        End Get
        Set(ByVal value As Boolean)
            e_strPanelAddEnter = value
        End Set
    End Property

    Friend Property strPanelTopmost() As Boolean
        Get
            Return e_strPanelTopmost
        End Get
        Set(ByVal value As Boolean)
            e_strPanelTopmost = value
        End Set
    End Property

    Friend Property strPanelButtonsize() As Boolean
        Get
            Return e_strPanelButtonsize
        End Get
        Set(ByVal value As Boolean)
            e_strPanelButtonsize = value
        End Set
    End Property

    Friend Property strPanelButtonsizeW() As Integer
        Get
            Return e_strPanelButtonsizeW
        End Get
        Set(ByVal value As Integer)
            If value > 400 Then value = 400
            If value < 10 Then value = 10
            e_strPanelButtonsizeW = value
        End Set
    End Property

    Friend Property strPanelButtonsizeH() As Integer
        Get
            Return e_strPanelButtonsizeH
        End Get
        Set(ByVal value As Integer)
            If value > 200 Then value = 200
            If value < 10 Then value = 10
            e_strPanelButtonsizeH = value
        End Set
    End Property

    Friend Property strPanelWidth() As Integer
        Get
            Return e_strPanelWidth
        End Get
        Set(ByVal value As Integer)
            e_strPanelWidth = value
        End Set
    End Property

    Friend Property strPanelHeight() As Integer
        Get
            Return e_strPanelHeight
        End Get
        Set(ByVal value As Integer)
            e_strPanelHeight = value
        End Set
    End Property

    Friend Property strPanelReference() As Integer
        Get
            Return e_strPanelReference
        End Get
        Set(ByVal value As Integer)
            e_strPanelReference = value
        End Set
    End Property

    Friend Property strPanelOffsetX() As Integer
        Get
            Return e_strPanelOffsetX
        End Get
        Set(ByVal value As Integer)
            e_strPanelOffsetX = value
        End Set
    End Property


    Friend Property strPanelOffsetY() As Integer
        Get
            Return e_strPanelOffsetY
        End Get
        Set(ByVal value As Integer)
            e_strPanelOffsetY = value
        End Set
    End Property

    Friend Property strIme() As Integer
        Get
            Return e_strIme
        End Get
        Set(ByVal value As Integer)
            e_strIme = value
        End Set
    End Property

    Friend Property settingDwm() As Boolean
        Get
            Return e_settingDwm
        End Get
        Set(ByVal value As Boolean)
            e_settingDwm = value
        End Set
    End Property


    Friend Property settingEmergency() As Boolean
        Get
            Return e_settingEmergency
        End Get
        Set(ByVal value As Boolean)
            e_settingEmergency = value
        End Set
    End Property


    Friend Property settingRenderEngine() As Integer
        Get
            Return e_settingRenderEngine
        End Get
        Set(ByVal value As Integer)
            e_settingRenderEngine = value
        End Set
    End Property

    Friend Property settingExternalWebBrowser() As String
        Get
            Return e_settingExternalWebBrowser
        End Get
        Set(ByVal value As String)
            e_settingExternalWebBrowser = value
        End Set
    End Property

    Friend Property settingExternalWebBrowserAction() As Integer
        Get
            Return e_settingExternalWebBrowserAction
        End Get
        Set(ByVal value As Integer)
            e_settingExternalWebBrowserAction = value
        End Set
    End Property
#End Region

#Region "binding"

    Friend Sub Load(ByRef loadClass As C_initial)

        If My.Computer.Keyboard.ShiftKeyDown AndAlso _
           My.Computer.Keyboard.CtrlKeyDown AndAlso _
           My.Computer.Keyboard.AltKeyDown Then

            If MessageBox.Show(Form1, "Shift+Ctrl+Altで起動されました。設定を初期化しますか?" & vbNewLine & "この処理でアドインプログラムとURLリストは削除されません。", _
                               Form1.APPNAME, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Information, _
                               MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                resetInit()
                Return

            End If
        End If

        Dim file As String = Form1.cytology2sDirectory & "\" & Form1.INITXMLFILE
        If System.IO.File.Exists(file) Then
            Dim xml As New System.Xml.Serialization.XmlSerializer(GetType(C_initial))
            Using f1 As New System.IO.FileStream(file, _
                                               System.IO.FileMode.Open)
                ' The deserialised object is new; elements absent from the file leave its fields at 0,
                ' False, Nothing or empty arrays, not resetInit values. A malformed file throws from
                ' Deserialize out of Load, and the file is closed.
                loadClass = CType(xml.Deserialize(f1), C_initial)
            End Using
        Else
            resetInit()
        End If

    End Sub


    Private Sub resetInit()
        strPanelDirection = True
        strPanelAddEnter = True
        strPanelTopmost = True
        strPanelButtonsize = True
        strPanelButtonsizeW = 70
        strPanelButtonsizeH = 20
        strIme = 0
        settingRenderEngine = 0
        settingDwm = False
        settingEmergency = False
        settingExternalWebBrowser = ""
        settingExternalWebBrowserAction = 0
    End Sub

    Friend Sub Save(ByVal saveClass As C_initial)
        Dim file As String = Form1.cytology2sDirectory & "\" & Form1.INITXMLFILE
        Dim xml As New System.Xml.Serialization.XmlSerializer(GetType(C_initial))

        Try
            Using fs As New System.IO.FileStream(file, IO.FileMode.Create)
                If (fs IsNot Nothing) Then
                    xml.Serialize(fs, saveClass)
                End If
            End Using
        Catch ex As Exception
            'ファイルのアクセス権が無かったり、
            '読み取り専用ファイルに上書きしようとしたり、
            'ディスクの容量が足りなかったりすると
            '例外が発生するので捕捉する
        End Try
    End Sub

#End Region
End Class
