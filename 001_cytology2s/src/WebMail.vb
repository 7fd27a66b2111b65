Imports System.Net

Public Class WebMail
    'smtp設定 
    Private e_host As String
    Private e_username As String
    Private e_password As String
    'mail內容 
    Private e_mailfrom As String
    Private e_mailto As String
    Private e_subject As String
    Private e_body As String

    ''' <summary>
    ''' Leaves every field Nothing, so Send fails because no message can be built without a sender,
    ''' and it returns False.
    ''' </summary>
    Sub New()
    End Sub
    Sub New(ByVal host As String, ByVal username As String, ByVal password As String)
        Me.e_host = host
        Me.e_username = username
        Me.e_password = password
    End Sub
    Property Host() As String
        Set(ByVal value As String)
            Me.e_host = value
        End Set
        Get
            Return Me.e_host
        End Get
    End Property
    Property Username() As String
        Set(ByVal value As String)
            Me.e_username = value
        End Set
        Get
            Return Me.e_username
        End Get
    End Property
    Property Password() As String
        Set(ByVal value As String)
            Me.e_password = value
        End Set
        Get
            Return Me.e_password
        End Get
    End Property
    Property MailFrom() As String
        Set(ByVal value As String)
            Me.e_mailfrom = value
        End Set
        Get
            Return Me.e_mailfrom
        End Get
    End Property
    Property MailTo() As String
        Set(ByVal value As String)
            Me.e_mailto = value
        End Set
        Get
            Return Me.e_mailto
        End Get
    End Property
    Property Subject() As String
        Set(ByVal value As String)
            Me.e_subject = value
        End Set
        Get
            Return Me.e_subject
        End Get
    End Property
    Property Body() As String
        Set(ByVal value As String)
            Me.e_body = value
        End Set
        Get
            Return Me.e_body
        End Get
    End Property
    ''' <summary>
    ''' Only stores the server settings, like the three-argument constructor, and creates no client
    ''' despite the name.
    ''' </summary>
    Sub SmtpClient(ByVal host As String, ByVal username As String, ByVal password As String)
        Me.e_host = host
        Me.e_username = username
        Me.e_password = password
    End Sub
    ''' <summary>
    ''' Only stores the message parts; the real message object is built fresh in each Send, so one
    ''' instance can send again after these change.
    ''' </summary>
    Sub MailMessage(ByVal mailfrom As String, ByVal mailto As String, ByVal subject As String, ByVal body As String)
        Me.e_mailfrom = mailfrom
        Me.e_mailto = mailto
        Me.e_subject = subject
        Me.e_body = body
    End Sub
    ''' <summary>
    ''' Returns True once the server accepts the message and False on any exception, such as a
    ''' malformed address, a missing host or a refused login; the exception itself is discarded.
    ''' </summary>
    Function Send() As Boolean
        Try
            Using mMsg As New Mail.MailMessage(e_mailfrom, e_mailto, e_subject, e_body)
                Using smtp As New Mail.SmtpClient
                    smtp.Host = e_host
                    smtp.Credentials = New System.Net.NetworkCredential(e_username, e_password)
                    ' A user name and password go out only over a connection that STARTTLS secures.
                    smtp.EnableSsl = e_username <> ""
                    smtp.Send(mMsg)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
