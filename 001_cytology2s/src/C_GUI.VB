Imports System
Imports System.IO
Imports System.Text
Imports System.Diagnostics
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Net
Public Class C_strPanelTB
    Dim ddButtonExitEventHandler As EventHandler = AddressOf ddButtonExit_Click
    Dim ToolStripContainer1 As ToolStripContainer
    Dim strButton() As ToolStripButton
    Private chw As ClientHwnd
    Dim ToolStripStrPanel As ToolStrip
    Dim ddButton As ToolStripDropDownButton
    Dim ddItemButtonHwnd As ToolStripButton
    Dim ddItemCheckEnter As CheckBox
    Dim ddButtonExit As ToolStripButton
    Dim strPanelNameLength As Integer
    Friend Sub New(ByVal ToolStripC As ToolStripContainer)
        ToolStripContainer1 = ToolStripC
        ToolStripStrPanel = New ToolStrip()
        ddButton = New ToolStripDropDownButton("", New Bitmap(Me.GetType, "text.gif"))
        Dim ddMenu As New ToolStripDropDownMenu()
        ddButton.DropDown = ddMenu

        ddItemButtonHwnd = New ToolStripButton("", New Bitmap(Me.GetType, "reload.gif"))
        AddHandler ddItemButtonHwnd.Click, AddressOf getHwnd
        ddMenu.Items.Add(ddItemButtonHwnd)
        ddItemCheckEnter = New CheckBox
        ddItemCheckEnter.Text = "Enter付加"
        ddItemCheckEnter.BackColor = Color.Transparent
        ddItemCheckEnter.Checked = Form1.initial.strPanelAddEnter
        Dim ddItemCheckEnterHost As New ToolStripControlHost(ddItemCheckEnter)
        ddMenu.Items.Add(ddItemCheckEnterHost)
        ReDim strButton(Form1.initial.e_strPanelName.Length)
        For i As Integer = 0 To Form1.initial.e_strPanelName.Length - 1
            strButton(i) = New ToolStripButton()
            strButton(i).Name = "strButton" + i.ToString()
            strButton(i).Tag = i
            strButton(i).Text = Form1.initial.e_strPanelName(i)
            AddHandler strButton(i).Click, AddressOf strButton_Click
            ddMenu.Items.Add(strButton(i))
        Next

        ddButtonExit = New ToolStripButton("×")
        AddHandler ddButtonExit.Click, ddButtonExitEventHandler


        ToolStripStrPanel.Items.Add(ddButton)
        ToolStripStrPanel.Items.Add(ddButtonExit)

        ToolStripContainer1.TopToolStripPanel.Join(ToolStripStrPanel, getToolStripLocation, 0)
        Form1.placeToolStrips() 'MonoのJoinは位置を反映しない
        getHwnd()
        strPanelNameLength = Form1.initial.e_strPanelName.Length
    End Sub
    Private Sub ddButtonExit_Click()
        If MessageBox.Show("文字送信メニューを閉じますか?", Form1.APPNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To strPanelNameLength - 1
                RemoveHandler strButton(i).Click, AddressOf strButton_Click
            Next
            RemoveHandler ddButtonExit.Click, ddButtonExitEventHandler
            ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStripStrPanel)
            ToolStripStrPanel.Dispose()
        End If
    End Sub
    Private Function getToolStripLocation() As Integer
        Dim ret As Integer = Form1.ToolStrip1.Width
        If Form1.ToolStrip2 IsNot Nothing Then
            ret = ret + Form1.ToolStrip2.Width
        End If
        If Form1.ToolStrip3 IsNot Nothing Then
            ret = ret + Form1.ToolStrip3.Width
        End If
        Return ret + 3
    End Function

    Private Sub getHwnd()
        Dim top As Integer
        Dim left As Integer
        If Form1.renderEngine = 0 Then
            Dim WebBrowser1 As WebBrowser = Nothing
            For j As Integer = 0 To Form1.webTab.Length
                If Form1.webTab.WebBrowser(j).Created Then
                    WebBrowser1 = Form1.webTab.WebBrowser(j)
                    Exit For
                End If
            Next
            Dim p As Point = WebBrowser1.ClientRectangle.Location
            Dim s As Point = WebBrowser1.PointToScreen(p)
            Select Case Form1.initial.strPanelReference
                Case 0
                    left = s.X
                    top = s.Y
                Case 1
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 2
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom
                Case 3
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y
                Case 4
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 5
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom
                Case 6
                    left = s.X + WebBrowser1.Right
                    top = s.Y
                Case 7
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 8
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom
                Case Else

            End Select
        End If

        If Form1.renderEngine = 1 Then
            Dim WebBrowser1 As Gecko.GeckoWebBrowser = Nothing
            For j As Integer = 0 To Form1.webTab.Length
                If Form1.webTab.WebBrowser(j).Created Then
                    WebBrowser1 = Form1.webTab.WebBrowser(j)
                    Exit For
                End If
            Next
            Dim p As Point = WebBrowser1.ClientRectangle.Location
            Dim s As Point = WebBrowser1.PointToScreen(p)
            Select Case Form1.initial.strPanelReference
                Case 0
                    left = s.X
                    top = s.Y
                Case 1
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 2
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom
                Case 3
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y
                Case 4
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 5
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom
                Case 6
                    left = s.X + WebBrowser1.Right
                    top = s.Y
                Case 7
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 8
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom
                Case Else

            End Select
        End If

        If Form1.renderEngine >= 2 Then
            Dim WebBrowser1 As WebKit.WebKitBrowser = Nothing
            For j As Integer = 0 To Form1.webTab.Length
                If Form1.webTab.WebBrowser(j).Created Then
                    WebBrowser1 = Form1.webTab.WebBrowser(j)
                    Exit For
                End If
            Next
            Dim p As Point = WebBrowser1.ClientRectangle.Location
            Dim s As Point = WebBrowser1.PointToScreen(p)
            Select Case Form1.initial.strPanelReference
                Case 0
                    left = s.X
                    top = s.Y
                Case 1
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 2
                    left = s.X
                    top = s.Y + WebBrowser1.Bottom
                Case 3
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y
                Case 4
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 5
                    left = s.X + WebBrowser1.Right / 2
                    top = s.Y + WebBrowser1.Bottom
                Case 6
                    left = s.X + WebBrowser1.Right
                    top = s.Y
                Case 7
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom / 2
                Case 8
                    left = s.X + WebBrowser1.Right
                    top = s.Y + WebBrowser1.Bottom
                Case Else
            End Select
        End If
        Dim screenHwnd As New ScreenHwnd
        screenHwnd.mStore()
        screenHwnd.mPosition(left + Form1.initial.strPanelOffsetX, top + Form1.initial.strPanelOffsetY)
        chw = New ClientHwnd()
        screenHwnd.mRestore()

    End Sub

    Private Sub strButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ToolStripButton = CType(sender, ToolStripButton)
        Dim i As Integer = item.Tag
        chw.PostText(Form1.initial.e_strPanelStr(i))
        If ddItemCheckEnter.Checked Then
            chw.PostKey(Keys.Enter)
        End If
        Application.DoEvents()
    End Sub
End Class

Public Class C_timerTB
    Dim timer01 As New Timer
    Dim timer01EventHandler As EventHandler = AddressOf timer01_tick
    Dim ddButtonExitEventHandler As EventHandler = AddressOf ddButtonExit_Click
    Dim ToolStripContainer1 As ToolStripContainer
    Dim ToolStripTimer As ToolStrip

    Dim ddButtonStart As ToolStripDropDownButton
    Dim ddItemCheckExec As CheckBox
    Dim ddItemDatePickerStart As DateTimePicker
    Dim ddItemTimePickerStart As DateTimePicker
    Dim ddItemLabelStart As ToolStripLabel
    Dim ddButtonStop As ToolStripDropDownButton
    Dim ddItemCheckStop As CheckBox
    Dim ddItemDatePickerStop As DateTimePicker
    Dim ddItemTimePickerStop As DateTimePicker
    Dim ddItemLabelStop As ToolStripLabel
    Dim ddbuttonExit As ToolStripButton
    Friend Sub New(ByVal ToolStripC As ToolStripContainer)
        ToolStripContainer1 = ToolStripC
        ToolStripTimer = New ToolStrip()
        ddButtonStart = New ToolStripDropDownButton("", New Bitmap(Me.GetType, "timerOn.gif"))
        Dim ddMenu As New ToolStripDropDownMenu()
        ddButtonStart.DropDown = ddMenu
        ddItemCheckExec = New CheckBox
        ddItemCheckExec.Text = "実行"
        ddItemCheckExec.BackColor = Color.Transparent
        Dim ddItemCheckExecHost As New ToolStripControlHost(ddItemCheckExec)
        ddMenu.Items.Add(ddItemCheckExecHost)
        ddItemDatePickerStart = New DateTimePicker()
        ddItemDatePickerStart.Format = DateTimePickerFormat.Custom
        ddItemDatePickerStart.CustomFormat = "yyyy年MM月dd日(ddd)"
        Dim ddItemDatePickerStartHost As New ToolStripControlHost(ddItemDatePickerStart)
        ddMenu.Items.Add(ddItemDatePickerStartHost)
        ddItemTimePickerStart = New DateTimePicker()
        ddItemTimePickerStart.Format = DateTimePickerFormat.Custom
        ddItemTimePickerStart.CustomFormat = "HH時mm分ss秒"
        ddItemTimePickerStart.ShowUpDown = True
        Dim ddItemTimePickerStartHost As New ToolStripControlHost(ddItemTimePickerStart)
        ddMenu.Items.Add(ddItemTimePickerStartHost)
        ddItemLabelStart = New ToolStripLabel("00時間00分00秒後")
        ddMenu.Items.Add(ddItemLabelStart)
        ToolStripTimer.Items.Add(ddButtonStart)

        ddButtonStop = New ToolStripDropDownButton("", New Bitmap(Me.GetType, "timerOff.gif"))
        Dim ddMenu2 As New ToolStripDropDownMenu()
        ddButtonStop.DropDown = ddMenu2
        ddItemCheckStop = New CheckBox
        ddItemCheckStop.Text = "停止"
        ddItemCheckStop.BackColor = Color.Transparent
        Dim ddItemCheckStopHost As New ToolStripControlHost(ddItemCheckStop)
        ddMenu2.Items.Add(ddItemCheckStopHost)
        ddItemDatePickerStop = New DateTimePicker()
        ddItemDatePickerStop.Format = DateTimePickerFormat.Custom
        ddItemDatePickerStop.CustomFormat = "yyyy年MM月dd日(ddd)"
        Dim ddItemDatePickerStopHost As New ToolStripControlHost(ddItemDatePickerStop)
        ddMenu2.Items.Add(ddItemDatePickerStopHost)
        ddItemTimePickerStop = New DateTimePicker()
        ddItemTimePickerStop.Format = DateTimePickerFormat.Custom
        ddItemTimePickerStop.CustomFormat = "HH時mm分ss秒"
        ddItemTimePickerStop.ShowUpDown = True
        Dim ddItemTimePickerStopHost As New ToolStripControlHost(ddItemTimePickerStop)
        ddMenu2.Items.Add(ddItemTimePickerStopHost)
        ddItemLabelStop = New ToolStripLabel("00時間00分00秒後")
        ddMenu2.Items.Add(ddItemLabelStop)
        ToolStripTimer.Items.Add(ddButtonStop)
        ddbuttonExit = New ToolStripButton("×")
        ToolStripTimer.Items.Add(ddbuttonExit)
        ToolStripContainer1.TopToolStripPanel.Join(ToolStripTimer, getToolStripLocation, 0)
        Form1.placeToolStrips() 'MonoのJoinは位置を反映しない

        AddHandler ddbuttonExit.Click, ddButtonExitEventHandler
        timer01.Interval = 500 '定時実行イベント発生間隔(ミリ秒)
        AddHandler timer01.Tick, timer01EventHandler ' Tickイベントハンドラ追加 
        timer01.Enabled = True
    End Sub
    Private Sub ddButtonExit_Click()
        If MessageBox.Show("タイマーを終了しますか?", Form1.APPNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            RemoveHandler ddbuttonExit.Click, ddButtonExitEventHandler
            timer01.Enabled = False
            RemoveHandler timer01.Tick, timer01EventHandler
            ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStripTimer)
            ToolStripTimer.Dispose()
        End If
    End Sub
    Private Function getToolStripLocation() As Integer
        Dim ret As Integer = Form1.ToolStrip1.Width
        If Form1.ToolStrip2 IsNot Nothing Then
            ret = ret + Form1.ToolStrip2.Width
        End If
        If Form1.ToolStrip3 IsNot Nothing Then
            ret = ret + Form1.ToolStrip3.Width
        End If
        Return ret + 3
    End Function


    Private Sub timer01_tick()
        Dim strTime As String
        Dim resultTime As String
        Dim resultTimeAbs As Long
        Dim datestart As Long = Math.Floor(ddItemDatePickerStart.Value.Ticks / TimeSpan.TicksPerSecond / 86400) * 86400
        Dim timeStart As Long = ddItemTimePickerStart.Value.Ticks / TimeSpan.TicksPerSecond Mod 86400
        Dim timeResultStart As Long = datestart + timeStart
        resultTimeAbs = timeResultStart - Math.Floor(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
        If resultTimeAbs > 0 Then
            ddItemLabelStart.ForeColor = Color.Black
            strTime = ""
        Else
            resultTimeAbs = Math.Abs(resultTimeAbs)
            ddItemLabelStart.ForeColor = Color.Red
            strTime = "-"
            If ddItemCheckExec.Checked Then
                ddItemCheckExec.Checked = False
                ddButtonStart.Text = ""
                addinStart()
            End If
        End If
        resultTime = strTime + Math.Floor(resultTimeAbs / 3600).ToString() + "時間" + (Math.Floor(resultTimeAbs / 60) Mod 60).ToString() + "分" + (resultTimeAbs Mod 60).ToString() + "秒後"
        ddItemLabelStart.Text = resultTime
        If ddItemCheckExec.Checked Then
            ddButtonStart.Text = resultTime
        Else
            ddButtonStart.Text = ""
        End If

        Dim datestop As Long = Math.Floor(ddItemDatePickerStop.Value.Ticks / TimeSpan.TicksPerSecond / 86400) * 86400
        Dim timeStop As Long = ddItemTimePickerStop.Value.Ticks / TimeSpan.TicksPerSecond Mod 86400
        Dim timeResultStop As Long = datestop + timeStop
        resultTimeAbs = timeResultStop - Math.Floor(DateTime.Now.Ticks / TimeSpan.TicksPerSecond)
        If resultTimeAbs > 0 Then
            ddItemLabelStop.ForeColor = Color.Black
            strTime = ""
        Else
            resultTimeAbs = Math.Abs(resultTimeAbs)
            ddItemLabelStop.ForeColor = Color.Red
            strTime = "-"
            If ddItemCheckStop.Checked Then
                ddItemCheckStop.Checked = False
                ddButtonStop.Text = ""
                addinStop()
            End If
        End If
        resultTime = strTime + Math.Floor(resultTimeAbs / 3600).ToString() + "時間" + (Math.Floor(resultTimeAbs / 60) Mod 60).ToString() + "分" + (resultTimeAbs Mod 60).ToString() + "秒後"
        ddItemLabelStop.Text = resultTime
        If ddItemCheckStop.Checked Then
            ddButtonStop.Text = resultTime
        Else
            ddButtonStop.Text = ""
        End If
        ToolStripTimer.Width = ToolStripTimer.PreferredSize.Width 'Monoは項目の文字が伸びてもツールバーを広げない

    End Sub
    Private Sub addinStart()
        Form1.ToolStripButtonExec_Click(Nothing, Nothing)
    End Sub
    Private Sub addinStop()
        Form1.ToolStripButtonStop_Click(Nothing, Nothing)
    End Sub

End Class

Public Class C_VersionCheck

    Private Const VERUPURL As String = "http://vendor.example/application/vercheck.php"
    Private Const SOFTWARENAME As String = "cytology2s"

    Dim TimerVersionCheck As New Timer

    Public Sub New()
        RemoveHandler TimerVersionCheck.Tick, AddressOf TimerVersionCheck_Tick
        AddHandler TimerVersionCheck.Tick, AddressOf TimerVersionCheck_Tick
        TimerVersionCheck.Interval = 1000
        TimerVersionCheck.Enabled = True
    End Sub

    Private Sub TimerVersionCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TimerVersionCheck.Enabled = False
        RemoveHandler TimerVersionCheck.Tick, AddressOf TimerVersionCheck_Tick
        versionCheck(0)
    End Sub

    Friend Sub versionCheck(ByVal mode As Integer)
        Dim aryResult(10) As String
        Dim resultStringLineCount As Integer = 0
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            Try
                Dim objWC As New WebClient()
                Dim stReader As StreamReader
                Dim stream As Stream

                stream = objWC.OpenRead(VERUPURL + "?software=" + SOFTWARENAME + "&version=" + Application.ProductVersion)
                stReader = New StreamReader(stream, System.Text.Encoding.GetEncoding("utf-8"))
                For ii As Integer = 0 To aryResult.Length - 1
                    aryResult(ii) = ""
                Next
                While (stReader.Peek >= 0)
                    aryResult(resultStringLineCount) = Trim(stReader.ReadLine)
                    resultStringLineCount = resultStringLineCount + 1
                End While
                stream.Close()
                objWC.Dispose()

                If aryResult(0) <> "0" Then 'NEW VERSION EXIST
                    If MessageBox.Show(Form1, "サイトロジー2Sの新しいバージョンが見つかりました。" _
                                       + "バージョンアップしますか?" _
                                       , Form1.APPNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        'VERSION UP
                        Dim vckPath As String = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "vck.exe")
                        Process.Start(vckPath, "currentversion=" + Application.ProductVersion + " " _
                                      + aryResult(0) + " " _
                                      + aryResult(1) + " " _
                                      + aryResult(2) + " " _
                                      + aryResult(3) + " " _
                                      + aryResult(4) + " " _
                                      + aryResult(5) + " " _
                                      + aryResult(6) + " " _
                                      + aryResult(7) + " " _
                                      + aryResult(8) + " " _
                                      + aryResult(9) + " " _
                                      + aryResult(10))
                    End If
                Else
                    If mode = 1 Then
                        MessageBox.Show(Form1, "現在のバージョンは最新です。" _
                                       , Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            Catch ex As Exception 'NETWORK CONNECTION ERROR
                If mode = 1 Then
                    MessageBox.Show(Form1, "最新バージョン情報は取得できませんでした。しばらく時間を置いてからお試しください。" _
                                   , Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try
        Else 'NO NETWORK 
            If mode = 1 Then
                MessageBox.Show(Form1, "最新バージョンを確認するにはインターネットに接続されている必要があります。" _
                               , Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

End Class
