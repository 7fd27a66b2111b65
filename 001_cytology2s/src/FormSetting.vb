' Shows and edits the application's settings, reading each current value into its control on load
' and writing every change back at once, either to Form1.initial or to per-user registry keys.
' FormSetting_Load fills the controls, and renderLoad picks the rendering radio button from the
' registry, so the change handlers also fire while the form opens. The screen-color benchmark runs
' a busy loop on the UI thread that only a one-second timer can end, through the shared stopFlag
' field.
Imports Microsoft.Win32

Public Class FormSetting

    Private timer01 As Timer
    Private stopFlag As Boolean

    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dwm As New C_dwm

        'デスクトップコンポジション OFFチェックボックス設定
        Dim windowsVersion As Integer = dwm.getWindowsVersion
        ' The desktop composition checkbox stays usable only when getWindowsVersion returns 3 or
        ' 4; otherwise it is cleared and locked.
        If windowsVersion <> 3 _
            AndAlso windowsVersion <> 4 Then
            CheckDwm.Checked = False
            CheckDwm.Enabled = False
        End If
        dwm = Nothing

        ' GetTotalMemory(False) does not force a collection first, so the figure is only
        ' approximate.
        LabelGarbageCollection.Text = "メモリ使用量(概算)：" & GC.GetTotalMemory(False).ToString("#,##0")

        renderLoad()
        LabelPid.Text = Process.GetCurrentProcess.Id.ToString

        '外部リンクをクリックした際の挙動
        Select Case Form1.initial.settingExternalWebBrowserAction
            Case 0
                RadioNewWindow0.Checked = True
            Case 1
                RadioNewWindow1.Checked = True
            Case 2
                RadioNewWindow2.Checked = True
            Case 3
                RadioNewWindow3.Checked = True
        End Select
        LabelExternalWebBrowserName.Text = Form1.initial.settingExternalWebBrowser
    End Sub

    'デスクトップコンポジション OFFチェックボックス
    Private Sub CheckDwm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDwm.CheckedChanged
        Dim dwm As New C_dwm
        ' ControlAero receives the inverse of the checkbox, and the setting is stored only when
        ' that call reports success.
        If dwm.ControlAero(Not CheckDwm.Checked) = False Then
            MessageBox.Show(Me, "WindowsAero(デスクトップコンポジション)の変更はできませんでした", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Form1.initial.settingDwm = CheckDwm.Checked
        End If
        dwm = Nothing
    End Sub

    '「画面色読み取り速度ベンチマーク」ボタン
    'デスクトップコンポジション変更時における
    '画面色読み取り速度の変化を計測するためのもの
    Private Sub ButtonDwmBench_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDwmBench.Click
        ' The button is disabled first because the DoEvents calls in the loop would otherwise let
        ' a second click start a nested benchmark.
        ButtonDwmBench.Enabled = False
        Application.DoEvents()

        Dim screen As New ScreenHwnd

        '色取得の回数
        Dim cnt As Integer = 0
        Dim color As Integer
        Dim y0 As Integer = 0
        stopFlag = False

        timer01 = New Timer

        AddHandler timer01.Tick, AddressOf timer01_Tick

        ' The loop below stops after this one-second interval, so the final count is directly
        ' reads per second.
        timer01.Interval = 1000

        timer01.Enabled = True

        ' The Tick event is only handled while messages are pumped, which is why the loop calls
        ' DoEvents.
        While stopFlag = False

            ' Reads walk the diagonal from (0,0) to (49,49) and then wrap around.
            color = screen.GetColor(y0, y0)
            cnt += 1

            y0 += 1
            ' Messages are pumped once every 50 reads rather than after each read, so that pumping
            ' costs little of the measured time.
            If y0 >= 50 Then
                y0 = 0
                Application.DoEvents()
            End If
        End While
        timer01.Dispose()

        LabelDwmBench.Text = "結果：" & cnt.ToString("#,##0") & "/sec"

        ButtonDwmBench.Enabled = True
    End Sub

    Private Sub timer01_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The timer is turned off so it fires only once before the loop sees stopFlag.
        timer01.Enabled = False
        stopFlag = True
    End Sub


    '緊急停止ボタンを無効化する
    Private Sub CheckEmergency_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEmergency.CheckedChanged
        Form1.initial.settingEmergency = CheckEmergency.Checked
    End Sub

    '「ガベージコレクションの実行」ボタン
    Private Sub ButtonGarbageCollection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonGarbageCollection.Click
        If MessageBox.Show(Me, "ガベージコレクトを実行しますか?", Form1.APPNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' Generations 0, 1 and 2 are collected in turn, and the memory label is then refreshed.
        GC.Collect(0)
        GC.Collect(1)
        GC.Collect(2)
        LabelGarbageCollection.Text = "メモリ使用量(概算)：" & GC.GetTotalMemory(False).ToString("#,##0")
    End Sub


    Private Sub renderLoad()
        ' The value name is the executable's file name: with StartupPath "C:\app" and
        ' ExecutablePath "C:\app\x.exe", the +1 skips the separator and leaves "x.exe".
        Dim keyName As String = Application.ExecutablePath.Substring(Application.StartupPath.Length + 1)

        Using regkey As RegistryKey = _
            Registry.CurrentUser.OpenSubKey( _
            "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE", _
            False)
            ' A missing key means nothing was ever written, so the default radio button is
            ' selected.
            If regkey Is Nothing Then
                RadioRender0.Checked = True
                Exit Sub
            End If
            ' If the value is absent, GetValue returns Nothing and CInt turns it into 0, which
            ' selects RadioRender0; values outside the six listed leave no button checked.
            Dim value As Integer = _
                CInt(regkey.GetValue(keyName))

            ' Checking a button here raises RadioRender_CheckedChanged, which writes the same
            ' value straight back.
            If value = 100000 Then
                RadioRender100000.Checked = True
            ElseIf value = 90000 Then
                RadioRender90000.Checked = True
            ElseIf value = 80000 Then
                RadioRender80000.Checked = True
            ElseIf value = 70000 Then
                RadioRender70000.Checked = True
            ElseIf value = 50000 Then
                RadioRender50000.Checked = True
            ElseIf value = 0 Then
                RadioRender0.Checked = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' RadioRender0 is not handled here, but selecting it unchecks the previously selected button,
    ''' which raises this handler with none of the five checked, so 0 is written to both keys.
    ''' </summary>
    Private Sub RadioRender_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioRender100000.CheckedChanged, RadioRender90000.CheckedChanged, RadioRender80000.CheckedChanged, RadioRender70000.CheckedChanged, RadioRender50000.CheckedChanged
        Dim render As Integer = 0
        Dim browserEmulation As Integer = 0

        'http://technet.microsoft.com/en-us/library/cc817577.aspx
        If RadioRender100000.Checked Then
            render = 100000
            ' Each browserEmulation value is one tenth of its render value, for example 90000
            ' pairs with 9000.
            browserEmulation = 10000
        ElseIf RadioRender90000.Checked Then
            render = 90000
            browserEmulation = 9000
        ElseIf RadioRender80000.Checked Then
            render = 80000
            browserEmulation = 8000
        ElseIf RadioRender70000.Checked Then
            render = 70000
            browserEmulation = 7000
        ElseIf RadioRender50000.Checked Then
            render = 50000
            browserEmulation = 5000
        End If


        Dim keyName As String = Application.ExecutablePath.Substring(Application.StartupPath.Length + 1)

        ' CreateSubKey opens the key for writing, creating it first if it does not yet exist.
        Using regkey As RegistryKey = _
            Registry.CurrentUser.CreateSubKey( _
                "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE")
            regkey.SetValue(keyName, render)
        End Using

        Using regkey As RegistryKey = _
            Registry.CurrentUser.CreateSubKey( _
                "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
            regkey.SetValue(keyName, browserEmulation)
        End Using

    End Sub


    Private Sub ButtonCheckNewVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCheckNewVersion.Click
        Form1.vCheck.versionCheck(1)
    End Sub

    '外部ブラウザボタン
    Private Sub ButtonExternalBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExternalBrowser.Click
        ' FileName is cleared so the dialog never opens with the previous choice filled in.
        OpenFileDialog1.Filter = "実行ファイル(*.exe)|*.exe|すべてのファイル(*.*)|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim file As String = OpenFileDialog1.FileName
            ' The setting changes only when the chosen file exists, so a failed pick keeps the old
            ' browser.
            If System.IO.File.Exists(file) Then
                Form1.initial.settingExternalWebBrowser = file
                LabelExternalWebBrowserName.Text = file
            Else
                MessageBox.Show(Me, file & " が見つかりません", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change of selection raises this handler twice, once for the unchecked button and once for
    ''' the checked one, and each call stores the currently checked button.
    ''' </summary>
    Private Sub RadioNewWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNewWindow0.CheckedChanged, RadioNewWindow1.CheckedChanged, RadioNewWindow2.CheckedChanged, RadioNewWindow3.CheckedChanged
        If RadioNewWindow0.Checked Then
            Form1.initial.settingExternalWebBrowserAction = 0
        ElseIf RadioNewWindow1.Checked Then
            Form1.initial.settingExternalWebBrowserAction = 1
        ElseIf RadioNewWindow2.Checked Then
            Form1.initial.settingExternalWebBrowserAction = 2
        ElseIf RadioNewWindow3.Checked Then
            Form1.initial.settingExternalWebBrowserAction = 3
        End If
    End Sub
End Class
