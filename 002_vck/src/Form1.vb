Imports System.IO
Imports System.Net

''' <summary>
''' メインフォーム
''' </summary>
Public Class Form1
    ''' <summary>アプリケーション名</summary>
    Public Const APPNAME As String = "バージョンチェック"

    ''' <summary>
    ''' Fields filled from the command line in Form1_Load and read by ButtonOK_Click; an argument
    ''' that never appears leaves its field empty (or 0 for filesizeNum).
    ''' </summary>
    Dim currentversion As String = ""
    Dim software As String = ""
    Dim newversion As String = ""
    Dim newdate As String = ""
    Dim filesize As String = ""
    ''' <summary>
    ''' Numeric form of filesize via integerVal, used both for the size label and as the progress
    ''' bar maximum.
    ''' </summary>
    Dim filesizeNum As Integer = 0
    Dim downurl As String = ""
    Dim filename As String = ""
    Dim processname As String = ""

    ''' <summary>
    ''' 起動時処理
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ProgressBar1.Visible = False

        '改行,スペース、水平タブ、復帰、改ページの除去用
        Dim charsToTrim() As Char = {Chr(13), Chr(10), Chr(9), Chr(32)}

        Dim argName(10) As String
        Dim argValue(10) As String
        Dim i As Integer

        i = 0

        ' Only "name=value" arguments are stored; arguments without "=" are skipped, and a bare
        ' "end" stops parsing so anything after it is ignored.
        For Each s As String In My.Application.CommandLineArgs
            If s = "end" Then Exit For

            ' Splits at the first "=", so a value may itself contain "=", e.g. "k=a=b" gives name
            ' "k" and value "a=b".
            Dim index As Integer = s.IndexOf("=")
            If index <> -1 Then
                argName(i) = s.Substring(0, index).Trim(charsToTrim)
                argValue(i) = s.Substring(index + 1).Trim(charsToTrim)
                i += 1
            End If
        Next

        '単独では起動できない
        If i < 2 Then
            MessageBox.Show(Me, "単独では起動できません", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        ' Counts recognised names; a repeated name counts again and its last value wins, while
        ' unknown names are ignored without counting.
        Dim paracnt As Integer = 0

        For m As Integer = 0 To i - 1
            Select Case argName(m)
                Case "currentversion"
                    currentversion = argValue(m)
                    paracnt += 1
                Case "software"
                    software = argValue(m)
                    paracnt += 1
                Case "newversion"
                    newversion = argValue(m)
                    paracnt += 1
                Case "newdate"
                    newdate = argValue(m)
                    paracnt += 1
                Case "filesize"
                    filesize = argValue(m)
                    filesizeNum = integerVal(filesize)
                    paracnt += 1
                Case "downurl"
                    downurl = argValue(m)
                    paracnt += 1
                Case "filename"
                    filename = argValue(m)
                    paracnt += 1
                Case "processname"
                    processname = argValue(m)
                    paracnt += 1
            End Select
        Next

        ' Labels are filled before the parameter check, so a form that fails the check still has
        ' them set when it closes.
        LabelSoftware.Text = software & "の新しいバージョンが見つかりました"
        LabelCurrentversion.Text = "現在のバージョン: " & currentversion
        LabelNewversion.Text = "新しいバージョン: " & newversion & " (" & newdate & ")"
        ' Shows the byte count with separators and a decimal-megabyte figure, e.g. filesizeNum
        ' 2500000 gives "2,500,000 (2.5MB)".
        LabelFilesize.Text = "ファイルサイズ: " & filesizeNum.ToString("#,##0") & " (" & (filesizeNum / 1000000).ToString("0.0") & "MB)"

        Me.LabelProgress.Text = "  "

        ' Eight counted names are required, one for each recognised parameter.
        If paracnt < 8 Then
            MessageBox.Show(Me, "パラメータエラーです", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Buttons are disabled and hidden first because the DoEvents calls below keep processing
        ' input and would otherwise allow a second click or a cancel mid-update.
        ButtonOK.Enabled = False
        ButtonNG.Enabled = False
        ButtonOK.Visible = False
        ButtonNG.Visible = False

        Dim ps() As Process
        ps = getProcessesByName(processname)

        ' Asks each matching process to close its main window before any forced kill, then waits
        ' about two seconds for it to exit.
        For Each p As Process In ps
            p.CloseMainWindow()
            Application.DoEvents()
        Next

        Me.LabelProgress.Text = processname & "の終了処理中(1)"
        stopwatchDoevent(1000)

        Me.LabelProgress.Text = processname & "の終了処理中(2)"
        stopwatchDoevent(1000)

        ps = getProcessesByName(processname)
        ' Processes that ignored the close request are killed, followed by about three more
        ' seconds of waiting before the final check.
        For Each p As Process In ps
            p.Kill()
            Application.DoEvents()
        Next

        Me.LabelProgress.Text = processname & "の終了処理中(3)"
        stopwatchDoevent(1000)

        Me.LabelProgress.Text = processname & "の終了処理中(4)"
        stopwatchDoevent(1000)

        Me.LabelProgress.Text = processname & "の終了処理中(5)"
        stopwatchDoevent(1000)

        '終了できれば正常に終了しているはず。psの数が1つでもあれば正常に終了できていない
        ps = getProcessesByName(processname)
        ' The loop body runs at most once: any surviving process shows the message, restores the
        ' buttons so the user can retry after closing it manually, and leaves without downloading.
        For Each p As Process In ps
            MessageBox.Show(Me, processname & "を終了できませんでした。手動で終了させてから再度実行して下さい。", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ButtonOK.Visible = True
            ButtonNG.Visible = True
            ButtonOK.Enabled = True
            ButtonNG.Enabled = True
            Exit Sub
        Next

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Minimum = 0
        ' With filesizeNum 0 or unparsable, the maximum is 0 and the bar never moves during the
        ' download.
        Me.ProgressBar1.Maximum = filesizeNum
        Me.ProgressBar1.Value = 0

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            ' The download goes to a temporary file in the current directory, not the executable's
            ' directory, so the target file is replaced only after a complete download.
            Dim temporalyFile As String = System.IO.Directory.GetCurrentDirectory & "\tmp00000.dat"
            Try
                'WebRequestの作成
                Dim objWebReq As HttpWebRequest = CType(WebRequest.Create(downurl), HttpWebRequest)
                'WebResponseの取得
                Dim objWebRes As HttpWebResponse = CType(objWebReq.GetResponse(), HttpWebResponse)
                'Responseストリームの取得
                Using mReceiveStream As Stream = objWebRes.GetResponseStream()
                    'ローカルファイルストリームを作成する
                    Using mFileStream As New FileStream(temporalyFile, FileMode.Create, FileAccess.Write)
                        'Responseの内容をコピーするためのバッファ
                        Dim recvBuffer As Byte() = New Byte(1024 - 1) {}
                        Dim ret As Integer = 0
                        'ファイルのダウンロード
                        Dim totalRecv As Integer = 0

                        ' Read returns 0 only at end of stream, which ends the loop; each pass
                        ' copies up to 1024 bytes.
                        While 1 = 1
                            'ファイルをダウンロードしてローカルファイルに書き込む
                            ret = mReceiveStream.Read(recvBuffer, 0, recvBuffer.Length)
                            If ret = 0 Then
                                '終了
                                Exit While
                            End If
                            mFileStream.Write(recvBuffer, 0, ret)

                            'ダウンロードしたバイト数を記録
                            totalRecv += ret
                            Me.LabelProgress.Text = totalRecv.ToString("#,##0") & " / " & filesizeNum.ToString("#,##0")
                            ' Value is set only while below Maximum, because assigning more than
                            ' Maximum would throw when the server sends more bytes than the
                            ' filesize argument stated.
                            If totalRecv < filesizeNum Then
                                Me.ProgressBar1.Value = totalRecv
                            End If
                            Application.DoEvents()
                        End While
                        '接続が切れてContent-Lengthより短く終わったものは新しいファイルとして置き換えない
                        If totalRecv < objWebRes.ContentLength Then Throw New IOException("ダウンロードが途中で終了しました")

                        Me.LabelProgress.Text = totalRecv.ToString("#,##0") & " / " & totalRecv.ToString("#,##0")
                        ' Forces the bar to full regardless of how the received count compared
                        ' with filesizeNum.
                        Me.ProgressBar1.Value = filesizeNum
                        Application.DoEvents()
                    End Using
                End Using


                ' The previous backup is removed because File.Move fails when the destination
                ' already exists.
                If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory & "\tmp00001.dat") = True Then
                    System.IO.File.Delete(System.IO.Directory.GetCurrentDirectory & "\tmp00001.dat")
                End If
                ' The current file is kept as tmp00001.dat before the download takes its name; if
                ' the named file does not exist this Move throws, the catch reports it, and
                ' tmp00000.dat is left in place.
                System.IO.File.Move(System.IO.Directory.GetCurrentDirectory & "\" & filename, System.IO.Directory.GetCurrentDirectory & "\tmp00001.dat")
                System.IO.File.Move(System.IO.Directory.GetCurrentDirectory & "\tmp00000.dat", System.IO.Directory.GetCurrentDirectory & "\" & filename)

                MessageBox.Show(Me, "アップデートが終了しました。", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Starts the newly installed file from the current directory.
                System.Diagnostics.Process.Start(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, filename))

            Catch ex As Exception
                ' Any failure in the request, download, size check, renames or process start ends
                ' here with its message, and the form still closes below.
                MessageBox.Show(Me, ex.Message, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show(Me, "ファイルアップデートするにはインターネットに接続されている必要があります。", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Reached on success, on error and without a network; only the surviving-process case
        ' returns earlier.
        Me.Close()
    End Sub

    ''' <summary>
    ''' NGボタンクリック
    ''' </summary>
    Private Sub ButtonNG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNG.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 文字列が数字だけだったらそれを数値に変換して返す
    ''' </summary>
    ''' <param name="stTarget">対象となる文字列</param>
    ''' <returns>数字だけだったら数値、それ以外は0を返す</returns>
    Private Function integerVal(ByVal stTarget As String) As Integer
        ' Parses a leading integer leniently: ASCII and full-width spaces, tabs, CR and LF are
        ' skipped, one sign is read, and parsing stops at the first other character.
        If stTarget Is Nothing OrElse stTarget = "" Then
            Return 0
        End If

        Dim nLength As Integer = stTarget.Length
        Dim i As Integer

        For i = 0 To nLength - 1
            Select Case stTarget.Chars(i)
                Case " "c, "　"c, ControlChars.Tab, _
                     ControlChars.Cr, ControlChars.Lf
                    Continue For
            End Select
            Exit For
        Next
        ' A string of only whitespace yields 0.
        If i >= nLength Then
            Return 0
        End If

        Dim bMinus As Boolean
        Select Case stTarget.Chars(i)
            Case "-"c
                bMinus = True
                i += 1
            Case "+"c
                i += 1
        End Select

        Dim n As Integer = 0
        Dim val As Double = 0
        Dim ch As Char
        While i < nLength
            ch = stTarget.Chars(i)

            ' Whitespace between digits is skipped, so " -1 2a3" reads as -12: the space is
            ' skipped, the minus is read, then 1, the space, 2, and "a" stops the loop.
            Select Case ch
                Case " "c, "　"c, ControlChars.Tab, _
                     ControlChars.Cr, ControlChars.Lf
                    i += 1
                Case "0"c
                    i += 1
                    ' n is zero until the first nonzero digit, so leading zeros are skipped; this
                    ' changes nothing in val since 0*10+0 stays 0.
                    If n Then
                        n += 1
                        val = val * 10 + Double.Parse(ch.ToString())
                    End If
                Case "1"c To "9"c
                    i += 1
                    n += 1
                    val = val * 10 + Double.Parse(ch.ToString())
                Case Else
                    Exit While
            End Select
        End While

        ' Infinity needs an extremely long digit string; a finite value outside the Integer range
        ' instead makes CInt throw OverflowException.
        If Double.IsInfinity(val) Then
            Return 0
        End If

        If bMinus Then
            Return CInt(-val)
        End If

        Return CInt(val)
    End Function


    ''' <summary>
    ''' 名前でプロセスを探す (Mono では「mono 名前.exe」で起動したプロセスは名前が mono-sgen になるので、/proc のコマンドラインの exe 名でも探す)
    ''' </summary>
    ''' <param name="name">プロセス名</param>
    ''' <returns>見つかったプロセス</returns>
    Private Function getProcessesByName(ByVal name As String) As Process()
        ' Starts from the ordinary name match, then adds processes whose command line names an
        ' executable of that name, as for a program started by a runtime host.
        Dim ps As New List(Of Process)(Process.GetProcessesByName(name))
        For Each p As Process In Process.GetProcesses()
            Try
                ' On systems without /proc this read throws for every process and the empty Catch
                ' ignores it, so only the ordinary name match counts.
                For Each s As String In File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(Chr(0))
                    ' Only the first ".exe" argument is compared, and a process matching both ways
                    ' appears twice in the result.
                    If s.EndsWith(".exe") Then
                        If Path.GetFileNameWithoutExtension(s) = name Then ps.Add(p)
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        Next
        Return ps.ToArray
    End Function

    ''' <summary>
    ''' 指定時間処理を停止してDoEvent処理を行う
    ''' </summary>
    ''' <param name="num">m秒数</param>
    Private Sub stopwatchDoevent(ByVal num As Integer)
        ' Start and Stop around each pass accumulate elapsed time across passes, so waiting for
        ' 1000 ms takes about one hundred 10 ms sleeps while DoEvents keeps the form responsive.
        Dim sw As New System.Diagnostics.Stopwatch
        Do
            sw.Start()
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
            sw.Stop()
        Loop While sw.ElapsedMilliseconds <= num
        sw = Nothing
    End Sub

End Class
