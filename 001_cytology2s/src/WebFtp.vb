Imports System.Net
Imports System.IO

Public Class WebFtp
    '連線設定 
    Private e_host As String
    Private e_username As String
    Private e_password As String
    Private e_directory As String
    Private e_remotefilename As String
    ''' <summary>
    ''' Defaults to False, so requests use active mode until this is set.
    ''' </summary>
    Private e_pasv As Boolean


    '設定與取得host 不含ftp://與/ 
    Public Property Host() As String
        Get
            Return e_host
        End Get
        Set(ByVal value As String)
            ' Whitespace is trimmed first, then leading and trailing slashes, because the request
            ' builders add their own "/" separators; " files/ " becomes "files". Assigning Nothing
            ' throws at the Trim call.
            e_host = value.Trim.Trim("/"c)
        End Set
    End Property
    '設定與取得username 
    Public Property Username() As String
        Get
            Return e_username
        End Get
        Set(ByVal value As String)
            e_username = value.Trim.Trim("/"c)
        End Set
    End Property
    '設定與取得password 
    Public Property Password() As String
        Get
            Return e_password
        End Get
        Set(ByVal value As String)
            ' Kept exactly as given, since spaces or slashes may be part of a real password.
            e_password = value
        End Set
    End Property
    '設定與取得directory 
    Public Property Directory() As String
        Get
            Return e_directory
        End Get
        Set(ByVal value As String)
            ' Only the outer slashes go, so a nested path such as "/in/2/" is kept as "in/2" and
            ' still joins cleanly between host and file name.
            e_directory = value.Trim.Trim("/"c)
        End Set
    End Property
    '設定與取得remotefilename 
    Public Property RemoteFilename() As String
        Get
            Return e_remotefilename
        End Get
        Set(ByVal value As String)
            ' Slashes are not stripped here, so a name holding "/" reaches into a subdirectory of
            ' the set directory.
            e_remotefilename = value.Trim
        End Set
    End Property
    '設定與取得被動模式 
    Public Property Pasv() As Boolean
        Get
            Return e_pasv
        End Get
        Set(ByVal value As Boolean)
            e_pasv = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the number of bytes sent, or -1 when the request cannot be built, the local file
    ''' cannot be opened, any transfer step throws, or the server's final status is not 226.
    ''' </summary>
    Function UploadFile(ByVal localFilepath As String) As Integer
        Dim filesize As Integer = 0
        Dim ftpReq As FtpWebRequest = Nothing
        Try
            If Me.FtpWebRequestUpload(ftpReq) = False Then Return -1
            ' Ending this Using closes the request stream, which completes the upload; GetResponse
            ' must come after it, or the server would still be waiting for data.
            Using requestStream As Stream = ftpReq.GetRequestStream
                Using localstream As New FileStream(localFilepath, FileMode.Open, FileAccess.Read)
                    Dim filebyte As Byte() = New Byte(1023) {}
                    Dim sleng As Integer
                    Do
                        ' Copies in 1024-byte chunks, and a zero-byte read marks end of file, so
                        ' an empty file uploads as zero bytes and returns 0 on success.
                        sleng = localstream.Read(filebyte, 0, filebyte.Length)
                        If sleng = 0 Then
                            Exit Do
                        End If
                        requestStream.Write(filebyte, 0, sleng)
                        filesize += sleng
                    Loop
                End Using
            End Using
            Dim itemResponse As FtpWebResponse = ftpReq.GetResponse
            Dim responseStatusCode As Integer = itemResponse.StatusCode
            itemResponse.Close()
            ' 226 is the FTP reply for closing the data connection after a completed transfer; any
            ' other final code counts as failure even though bytes were written.
            If responseStatusCode = 226 Then
                Return filesize
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Sends the text as UTF-8 without a byte order mark, and the return counts bytes, not
    ''' characters: "ab中" returns 5, since the last character encodes as three bytes.
    ''' </summary>
    Function UploadStrings(ByVal localStr As String) As Integer
        Dim filesize As Integer = 0
        Dim ftpReq As FtpWebRequest = Nothing
        Try
            If Me.FtpWebRequestUpload(ftpReq) = False Then Return -1
            Using requestStream As Stream = ftpReq.GetRequestStream
                Dim localstream As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(localStr))
                Dim filebyte As Byte() = New Byte(1023) {}
                Dim sleng As Integer
                Do
                    sleng = localstream.Read(filebyte, 0, filebyte.Length)
                    If sleng = 0 Then
                        Exit Do
                    End If
                    requestStream.Write(filebyte, 0, sleng)
                    filesize += sleng
                Loop
                localstream.Close()
            End Using
            Dim itemResponse As FtpWebResponse = ftpReq.GetResponse
            Dim responseStatusCode As Integer = itemResponse.StatusCode
            itemResponse.Close()
            If responseStatusCode = 226 Then
                Return filesize
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Fills the ByRef request instead of returning it, so callers get both the object and a
    ''' success flag; it returns False only if building the URI or request throws, and no connection
    ''' is opened here.
    ''' </summary>
    Private Function FtpWebRequestUpload(ByRef ftpReq As FtpWebRequest) As Boolean
        Try
            Dim requriString As String = "ftp://" & e_host & "/" & e_directory & "/" & e_remotefilename
            Dim requri As New Uri(requriString)
            ftpReq = FtpWebRequest.Create(requri)
            ftpReq.Credentials = New NetworkCredential(e_username, e_password)
            ftpReq.Method = WebRequestMethods.Ftp.UploadFile
            ' KeepAlive False closes the control connection after each request, so none carries
            ' over between calls; UseBinary sends bytes unchanged, so line endings are not
            ' converted.
            ftpReq.KeepAlive = False
            ftpReq.UseBinary = True
            ' Copies the Pasv setting; in passive mode the client opens the data connection to the
            ' server.
            If e_pasv = True Then
                ftpReq.UsePassive = True
            Else
                ftpReq.UsePassive = False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns bytes written, or -1 on failure. FileMode.Create empties any existing file first,
    ''' and the file keeps whatever was written even when -1 comes back.
    ''' </summary>
    Function DownloadFile(ByVal localFilepath As String) As Integer
        Dim filesize As Integer = 0
        Dim ftpReq As FtpWebRequest = Nothing
        Try
            If Me.FtpWebRequestDownload(ftpReq) = False Then Return -1
            Using response As FtpWebResponse = ftpReq.GetResponse
                Dim responseStream As Stream = response.GetResponseStream
                Using localstream As New FileStream(localFilepath, FileMode.Create, FileAccess.Write)
                    Dim filebyte As Byte() = New Byte(1023) {}
                    Dim sleng As Integer
                    Do
                        sleng = responseStream.Read(filebyte, 0, filebyte.Length)
                        If sleng = 0 Then
                            Exit Do
                        End If
                        localstream.Write(filebyte, 0, sleng)
                        filesize += sleng
                    Loop
                End Using
                responseStream.Close()
                ' The status is read only after the data stream is drained, because the closing
                ' 226 reply arrives once the transfer ends.
                Dim responseStatusCode As Integer = response.StatusCode
                response.Close()
                If responseStatusCode = 226 Then
                    Return filesize
                Else
                    Return -1
                End If
            End Using
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Returns the whole file decoded as UTF-8, or Nothing on any failure; an empty remote file
    ''' gives an empty string, so Nothing and "" can be told apart.
    ''' </summary>
    Function DownloadStrings() As String
        Dim filesize As Integer = 0
        Dim ftpReq As FtpWebRequest = Nothing
        Try
            If Me.FtpWebRequestDownload(ftpReq) = False Then Return Nothing
            Using response As FtpWebResponse = ftpReq.GetResponse
                Dim responseStream As Stream = response.GetResponseStream
                Dim localstream As New MemoryStream
                Dim filebyte As Byte() = New Byte(1023) {}
                Dim sleng As Integer
                Do
                    sleng = responseStream.Read(filebyte, 0, filebyte.Length)
                    If sleng = 0 Then
                        Exit Do
                    End If
                    filesize += sleng
                    ' Growing the length first leaves the write position where it was: after 1024
                    ' bytes, a 500-byte read sets length 1524 and the write fills positions 1024
                    ' to 1523.
                    localstream.SetLength(filesize)
                    localstream.Write(filebyte, 0, sleng)
                Loop
                Dim downstring As String = System.Text.Encoding.UTF8.GetString(localstream.ToArray)
                localstream.Close()
                responseStream.Close()
                Dim responseStatusCode As Integer = response.StatusCode
                response.Close()
                If responseStatusCode = 226 Then
                    Return downstring
                Else
                    Return Nothing
                End If
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as the upload builder except for the method, so both paths share one URI shape and the
    ''' same connection options.
    ''' </summary>
    Private Function FtpWebRequestDownload(ByRef ftpReq As FtpWebRequest) As Boolean
        Try
            Dim requriString As String = "ftp://" & e_host & "/" & e_directory & "/" & e_remotefilename
            Dim requri As New Uri(requriString)
            ftpReq = FtpWebRequest.Create(requri)
            ftpReq.Credentials = New NetworkCredential(e_username, e_password)
            ftpReq.Method = WebRequestMethods.Ftp.DownloadFile
            ftpReq.KeepAlive = False
            ftpReq.UseBinary = True
            If e_pasv = True Then
                ftpReq.UsePassive = True
            Else
                ftpReq.UsePassive = False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
