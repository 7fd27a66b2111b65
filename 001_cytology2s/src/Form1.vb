' Main window of a tabbed browser host that compiles and runs user add-in programs. At start it
' checks whether another copy is running, builds its folders under the user's documents and temp
' directories, loads saved settings, picks one of three browser engines and fills the URL and
' add-in menus from files. Every tab's controls live in webTab, and each handler casts a tab's
' browser control to the type that renderEngine selects. Choosing an add-in reads its text,
' compiles it together with an embedded Std class, hands Std this form's delegates, types and
' window rectangle, and then runs AddIn_Load. AddIn_Start and AddIn_Stop are driven by toolbar
' buttons that toolStripCompile rebuilds for each state.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.CodeDom.Compiler
Imports System.Reflection
Imports System.Windows.Forms
Imports System.IO

Public Class Form1


	'ソフト名称変更時に変更する箇所をまとめていますので必ず最後に再ビルドして実行する
	Public Const APPNAME As String = "サイトロジー2S"
	Private Const DOCDIRECTORY1 As String = "lorlatra"     'Environment.SpecialFolder.Personalの下の最初のディレクトリ
	Private Const DOCDIRECTORY2 As String = "cytology2s"    'Environment.SpecialFolder.Personalの下の２番目のディレクトリ
	Private Const DOCDIRECTORY3 As String = "addin"         'Environment.SpecialFolder.Personalの下の3番目のディレクトリ
	Friend Const URLLISTFILE As String = "urllist.txt"      'URLリストファイル名称
	Friend Const INITXMLFILE As String = "init.xml"         'フォーム位置の保存
	Friend addInDirectory As String                         'アドインのプログラムが有る場所　　System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\lorlatra\cytology2s" + "\addin"
	Friend cytology2sDirectory As String                    'cytology2sが扱う設定ファイルが有る場所　System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\lorlatra\cytology2s"
	''' <summary>
	''' Each line read from the file ends with CRLF; urlToToolMenu splits the text on LF and drops
	''' blank lines.
	''' </summary>
	Friend urllist As String = ""       'URLリストテキスト(1行ずつ)
	Private Const TMPDIRECTORY1 As String = "lorlatra"     'System.IO.Path.GetTempPath()の下の最初のディレクトリ
	Private Const TMPDIRECTORY2 As String = "cytology2s"    'System.IO.Path.GetTempPath()の下の２番目のディレクトリ
	Friend Const TMPFILELOG As String = "cytology2s_tmpfilelog.txt"   '一時ファイルとして作成したファイルのファイル名称を記録する
	Friend tmpDirectory As String           '一時ファイルが有る場所　　System.IO.Path.GetTempPath() + "lorlatra\cytology2s"  
    
	''' <summary>
	''' Holds every tab's page, browser, buttons and URL box; the handlers below look up a tab's
	''' slot through its ...Equals methods and treat -1 as no match.
	''' </summary>
	Friend webTab As New C_webTab           'タブページ管理
	Friend initial As C_initial             '初期設定
	Friend vCheck As C_VersionCheck         'バージョンチェック
    ''' <summary>
    ''' Set once in Form1_Load from the saved setting. Every cast of a tab's browser control below
    ''' picks WebBrowser, GeckoWebBrowser or WebKitBrowser by this value, so the casts need the
    ''' controls in webTab to be of that engine's type.
    ''' </summary>
    Friend renderEngine As Integer          '0:Trident,1:Gecko,2:WebKit

	''' <summary>
	''' True when another process with the same name was already running at load; such an instance
	''' creates no directories and skips the temporary-file cleanup.
	''' </summary>
	Private executedFlag As Boolean      'プログラムが起動済みか否か
	''' <summary>
	''' stopwatchDoevent keeps waiting only while this is True; FormClosing clears it, so a wait in
	''' progress ends on its next pass.
	''' </summary>
	Private stopwatchDoeventFlag As Boolean = True  'タイマーのDoeventをコントロールする
	Private emergencyPressCount As Integer = 0           '緊急停止ボタンの押された回数
	''' <summary>
	''' Whole add-in source, with each line ending in CRLF; Compile appends the embedded Std source
	''' to it.
	''' </summary>
	Private programCode As String       'アドインのプログラムコードを読み込む
	''' <summary>
	''' Bare file name taken from the add-in menu; toolStripCompile shows it without its extension.
	''' </summary>
	Private programFilename As String   'アドインのプログラムファイル名称を読み込む
	''' <summary>
	''' Found in the compiled assembly by Compile; the later calls reach the add-in's methods
	''' through this type by reflection.
	''' </summary>
	Private compileTypeAddin As Type    'addinクラスのタイプ
	''' <summary>
	''' Every Std member set here is static: each SetValue passes Nothing as the target.
	''' </summary>
	Private compileTypeStandard As Type 'Stdクラスのタイプ
	Private ToolStripMenuItemAddInMenu As New ToolStripMenuItem
    ''' <summary>
    ''' Created by addInNew with a parameterless constructor; it is the target of AddIn_Load,
    ''' AddIn_Start and AddIn_Stop.
    ''' </summary>
    Private AddInInstance As Object     'アドインのインスタンス
	''' <summary>
	''' Set only for a run started while the emergency check box is cleared;
	''' ToolStripButtonStop_Click disarms it and drops it.
	''' </summary>
	Private emergencyInstance As C_emergency    '緊急停止インスタンス

	''' <summary>
	''' toolStripCompile disposes this strip and builds a new one in every state, so any earlier
	''' reference to it or its buttons goes stale after each call.
	''' </summary>
	Friend ToolStrip2 As ToolStrip  'アドインのExit削除されるToolStrip
	''' <summary>
	''' Checked is True in the COMPILE and EXECUTE states and False in READY; the Exec and Stop
	''' handlers use it as the running flag.
	''' </summary>
	Private ToolStrip2ButtonExec As ToolStripButton '実行停止ボタン
	Private ToolStrip2ButtonStop As ToolStripButton '実行停止ボタン

	''' <summary>
	''' Created only in the READY state and removed by CLEAR and ERROR, so it keeps add-in items
	''' across runs of one compiled add-in. Its presence is what lets ToolStripButtonExec_Click
	''' start a run.
	''' </summary>
	Friend ToolStrip3 As ToolStrip  'アドインのExit削除されないToolStrip

	'マウスイベント伝達
	<DllImport("user32.dll")> _
	Private Shared Sub mouse_event(ByVal dwFlags As Long, ByVal dx As Long, ByVal dy As Long, ByVal dwData As Long, ByVal dwExtraInfo As Long)
	End Sub
	'特定座標の色情報を取得
	<DllImport("gdi32.dll")> _
	Private Shared Function GetPixel(ByVal hdc As IntPtr, ByVal nXPos As Integer, ByVal nYPos As Integer) As Integer
	End Function
	'デスクトップのウインドウハンドルを取得　システム制御用
	<DllImport("user32.dll")> _
	Private Shared Function GetDesktopWindow() As IntPtr
	End Function
	'ウインドウのコンテキストを取得　ピクセル用
	<DllImport("user32.dll")> _
	Private Shared Function GetWindowDC(ByVal hwnd As IntPtr) As IntPtr
	End Function
	'ウインドウコンテキストの開放
	<DllImport("user32.dll")> _
	Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
	End Function


	'アプリケーション起動時処理
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim process() As System.Diagnostics.Process        'プロセス

		executedFlag = False
		'プログラムが実行中か否か調べる
		process = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
		' The count includes this process, so more than one means another copy with the same name
		' is running. The flag then suppresses directory creation and the cleanup below.
		If process.Length > 1 Then executedFlag = True

		'システムの一時ファイルフォルダーにアプリケーションが仮で使用するディレクトリ作る
		makeTmpDirectory()
		'クラッシュで一時ファイルが削除されていない場合に備えてここで一時ファイルを削除する
		If Not executedFlag Then
			' Skipped when another copy is running, so the cleanup runs only in the first
			' instance; makeTmpDirectory has already set tmpDirectory by this point.
			FormConvert.unlinkTmpFilelog()
		End If

		'ユーザー設定情報を読み込む
		My.Settings.Reload()
		'ユーザードキュメントフォルダにアドインディレクトリーが無ければ作る
		makeaddInDirectory()
		' Runs after makeaddInDirectory, which also sets cytology2sDirectory and addInDirectory;
		' loadUrlList and addInToToolMenu read those fields further down.
		initial = New C_initial
		initial.Load(initial)
		'ブラウザーエンジン0:Trident,1:Gecko,2:WebKitの設定
        If initial.settingRenderEngine = 0 Then
            ' The saved engine number also checks the matching radio button in FormSetting, and
            ' FormClosing reads those buttons back to save the choice.
            renderEngine = 0
            FormSetting.RadioRenderIE.Checked = True
            FormSetting.LabelRenderEngine.Text = "現在：Trident"
        ElseIf initial.settingRenderEngine = 1 Then
            renderEngine = 1
            FormSetting.RadioRenderGecko.Checked = True
            FormSetting.LabelRenderEngine.Text = "現在：Gecko"
        ElseIf initial.settingRenderEngine = 2 Then
            renderEngine = 2
            FormSetting.RadioRenderWebkit.Checked = True
            FormSetting.LabelRenderEngine.Text = "現在：WebKit"

        Else
            ' Any other stored number falls back to Trident (0), while the label reports the
            ' engine as unknown.
            renderEngine = 0
            FormSetting.RadioRenderIE.Checked = True
            FormSetting.LabelRenderEngine.Text = "現在：不明"
        End If
        'タブページを作る
        tabPageAdd()
		'アドインのリストファイルが存在すれば内容を読み込む
		loadUrlList()
		'URLリストを描画
		urlToToolMenu()

		'アドインリストを描画
		addInToToolMenu()
		' ToolStripProfessionalRenderer takes a color table, so C_CustomProfessionalRenderer
		' supplies the colors for every strip drawn through ToolStripManager.
		ToolStripManager.Renderer = New ToolStripProfessionalRenderer(New C_CustomProfessionalRenderer)
		''ユーザーエージェントを保存する(WebbBrowser)
		TabBrowser.Store___UserAgent()
		'Form1の位置、大きさを設定する
		If initial.Width > 200 And initial.Height > 200 Then
			' Saved bounds are used only when both width and height exceed 200 pixels; for
			' example, a saved 150 by 600 window is ignored and the designer's bounds stay.
			Me.Left = initial.Left
			Me.Top = initial.Top
			Me.Width = initial.Width
			Me.Height = initial.Height
		End If

		' Setting the index raises SelectedIndexChanged, which writes strIme back and sets
		' TabControl1's IME mode.
		ToolStripComboIME.SelectedIndex = initial.strIme

		If initial.settingDwm Then
			' ControlAero(False) runs only when the saved DWM setting is on; the check box mirrors
			' the saved value either way.
			Dim DwmApi As New C_dwm
			DwmApi.ControlAero(False)
			FormSetting.CheckDwm.Checked = True
		Else
			FormSetting.CheckDwm.Checked = False
		End If

		FormSetting.CheckEmergency.Checked = initial.settingEmergency


		' Attached only after loading and removed on its first call, so the version check object
		' is created once, when the window is first activated.
		AddHandler Me.Activated, AddressOf Form1_Activated
	End Sub

	'画面表示完了時バージョンチェック表示処理
	Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
		RemoveHandler Me.Activated, AddressOf Form1_Activated

		vCheck = New C_VersionCheck
	End Sub

	'アプリケーション終了時処理
	Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		'アドインを停止する
		Me.stopwatchDoeventFlag = False
		' Stopping first lets a running add-in see StopFlag and run AddIn_Stop before settings are
		' saved. Any failure, such as having no compiled Std yet, is swallowed so that closing
		' goes on.
		Try
			Me.ToolStripButtonStop_Click(Nothing, Nothing)
		Catch ex As Exception
		End Try
		'Form1の大きさ位置の情報をユーザーデーターベースに保存する

        If FormSetting.RadioRenderIE.Checked = True Then
            ' Only a checked radio button overwrites the setting; when none is checked, the loaded
            ' value is saved unchanged.
            initial.settingRenderEngine = 0
        ElseIf FormSetting.RadioRenderGecko.Checked = True Then
            initial.settingRenderEngine = 1
        ElseIf FormSetting.RadioRenderWebkit.Checked = True Then
            initial.settingRenderEngine = 2
        End If

		' The current bounds are saved as they are; Form1_Load reuses them only when width and
		' height both exceed 200.
		initial.Top = Me.Top
		initial.Left = Me.Left
		initial.Width = Me.Width
		initial.Height = Me.Height
		initial.Save(initial)
		' Mono finalizes every object as the process ends, in no set order: the shared default Font can go
		' before the forms that closing only hid (and Mono's message boxes), whose finalizers then lay out
		' their owner with it and fail. The process end frees the Font instead.
		GC.SuppressFinalize(Control.DefaultFont)
	End Sub

	'アプリケーション終了時イベント
	Private Sub ToolStripMenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExit.Click
		' Close raises FormClosing, which stops the add-in and saves the settings.
		Me.Close()
	End Sub

	'ユーザードキュメントフォルダにアドインディレクトリーが無ければ作る
	Private Sub makeaddInDirectory()
		' Builds Personal\lorlatra, then Personal\lorlatra\cytology2s, then its addin subfolder,
		' one level at a time. Each folder is created only if it is missing and only in the first
		' instance, but both path fields are set either way.
		addInDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + DOCDIRECTORY1
		cytology2sDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + DOCDIRECTORY1
		If Not(executedFlag) Then
			If Not Directory.Exists(addInDirectory) Then
				Directory.CreateDirectory(addInDirectory)
			End If
		End If
		' cytology2sDirectory ends here as the settings folder; addInDirectory goes one level
		' deeper below.
		addInDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + DOCDIRECTORY1 + "\" + DOCDIRECTORY2
		cytology2sDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\" + DOCDIRECTORY1 + "\" + DOCDIRECTORY2
		If Not(executedFlag) Then
			If Not Directory.Exists(addInDirectory) Then
				Directory.CreateDirectory(addInDirectory)
			End If
		End If
		addInDirectory = addInDirectory + "\" + DOCDIRECTORY3
		If Not(executedFlag) Then
			If Not Directory.Exists(addInDirectory) Then
				Directory.CreateDirectory(addInDirectory)
			End If
		End If
	End Sub

	'システムの一時ファイルフォルダーにアプリケーションが仮で使用するディレクトリ作る
	Private Sub makeTmpDirectory()
		'System.IO.Path.GetTempPath()の下のlorlatraディレクトリー
		tmpDirectory = System.IO.Path.GetTempPath() + TMPDIRECTORY1
		' As with the documents folders, a second instance only computes tmpDirectory and creates
		' nothing. GetTempPath ends with a separator, so no backslash is added before the first
		' part.
		If Not(executedFlag) Then
			If Not Directory.Exists(tmpDirectory) Then
				Directory.CreateDirectory(tmpDirectory)
			End If
		End If
		'System.IO.Path.GetTempPath()の下のlorlatra\cytology2sディレクトリー
		tmpDirectory = System.IO.Path.GetTempPath() + TMPDIRECTORY1 + "\" + TMPDIRECTORY2
		If Not(executedFlag) Then
			If Not Directory.Exists(tmpDirectory) Then
				Directory.CreateDirectory(tmpDirectory)
			End If
		End If

	End Sub

	'URLリストを読み込む
	Private Sub loadUrlList()
		Dim r As StreamReader
		' Reset first, so a missing file leaves an empty list with no message, and a failed read
		' keeps only the lines read before the error.
		urllist = ""
		Try
			If File.Exists(cytology2sDirectory + "\" + URLLISTFILE) Then
				' The list file is read as Shift_JIS, and every line, including the last, gets
				' CRLF appended.
				r = New StreamReader(cytology2sDirectory + "\" + URLLISTFILE, System.Text.Encoding.GetEncoding("shift_jis"))
				While r.Peek() >= 0
					urllist = urllist + r.ReadLine() + vbCrLf
				End While
				r.Close()
			End If
		Catch ex As Exception
			MessageBox.Show(Me, "URLリストが読み取りでオープン出来ませんでした" + vbCrLf + cytology2sDirectory + "\" + URLLISTFILE, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'URL一覧を描画後イベントを設定
	Private Sub ToolStripMenuItemURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemURL.Click
		'ここで行を表示して作業を行う
		FormUrl.ShowDialog()

		'URLリストメニュー作成
		urlToToolMenu()
	End Sub

	'URLリストメニュー作成
	Private Sub urlToToolMenu()
		'全てのアイテムを消去する
		ToolStripMenuItemUrlSelect.DropDownItems.Clear()

		Dim s() As String
		Dim s1 As String
		Dim toolStripMenuItem As ToolStripMenuItem
		' Splitting on LF and trimming CR, tabs and spaces accepts both CRLF and bare LF lines,
		' and blank lines add no item. Example: "a" CRLF CRLF "b" CRLF gives the two items a and
		' b.
		s = urllist.Split(CType(vbLf, Char))
		For Each s1 In s
			s1 = s1.Trim.Trim(CType(vbCr, Char), CType(vbLf, Char), CType(vbTab, Char))
			If s1 <> "" Then
				toolStripMenuItem = New ToolStripMenuItem()
				' Doubling & stops the menu from treating it as a mnemonic prefix;
				' ToolStripMenuItemUrlSelectUrl undoes this. Example: "x?a=1&b=2" is stored as
				' "x?a=1&&b=2" and displayed as written.
				toolStripMenuItem.Text = s1.Replace("&", "&&")
				ToolStripMenuItemUrlSelect.DropDownItems.Add(toolStripMenuItem)
				'クリックイベントを設定
				AddHandler toolStripMenuItem.Click, AddressOf ToolStripMenuItemUrlSelectUrl
			End If
		Next
	End Sub

	'URLリストメニューをクリックすることの処理
	Private Sub ToolStripMenuItemUrlSelectUrl(ByVal sender As Object, ByVal e As System.EventArgs)
		' ToString of a menu item returns its Text, so this reverses the doubling done in
		' urlToToolMenu: "&&" becomes "&" again.
		Dim url As String = sender.ToString.Replace("&&", "&")         'URLを取得
		Dim i As Integer

		' Finds the slot i whose webTab(i) value equals the selected tab index; that slot's URL
		' box and browser receive the address.
		For i = 0 To webTab.Length - 1
			If webTab(i) = TabControl1.SelectedIndex Then Exit For
		Next
		' The agent text from FormUserAgent is copied before navigating, as the reload, download
		' and Enter-key handlers also do.
		TabBrowser.UserAgent = FormUserAgent.TextUserAgentSelect.Text
		webTab.TextUrl(i).Text = url           'タブページのUrlに値をセット
        ' Each engine's control type has its own Navigate, so the slot's control is cast according
        ' to renderEngine; a value outside 0 to 2 navigates nothing.
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(i), WebBrowser).Navigate(url)        'Webbrowserコントロールにナビゲートする
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(i), Gecko.GeckoWebBrowser).Navigate(url)
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(i), WebKit.WebKitBrowser).Navigate(url)
        End If

	End Sub

	'アドインプログラム制御をクリックすることの処理
	Private Sub ToolStripMenuItemAddIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddIn.Click
		' The list is rebuilt after the dialog closes, so the menu reflects the folder's contents
		' at that moment.
		FormAddIn.ShowDialog()
		addInToToolMenu()
	End Sub

	'アドインプログラムファイルメニュー作成
	Private Sub addInToToolMenu()
		Dim s() As String
		Dim s1 As String
		Dim toolStripMenuItem As ToolStripMenuItem

		'全てのアイテムを消去する
		ToolStripMenuItemAddInSelect.DropDownItems.Clear()
		Try
			' Lists *.txt in addInDirectory and its subfolders. The menu text is the bare file
			' name with "&" doubled, as in urlToToolMenu; the Tag keeps the file's path.
			s = Directory.GetFiles(addInDirectory, "*.txt", System.IO.SearchOption.AllDirectories)
			For Each s1 In s
				toolStripMenuItem = New ToolStripMenuItem()
				toolStripMenuItem.Text = Path.GetFileName(s1).Replace("&", "&&")
				toolStripMenuItem.Tag = s1
				ToolStripMenuItemAddInSelect.DropDownItems.Add(toolStripMenuItem)
				'クリックイベントを設定
				AddHandler toolStripMenuItem.Click, AddressOf ToolStripMenuItemaddinSelectAddIn
			Next
		Catch ex As System.Exception
			MessageBox.Show(Me, "アドインプログラムファイル一覧が読み取りでオープン出来ませんでした" + vbCrLf + addInDirectory + "\" + URLLISTFILE, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'アドインプログラムメニューをクリックすることの処理 urlに保存
	Private Sub ToolStripMenuItemaddinSelectAddIn(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim r As StreamReader
		Dim _filename As String     'プログラムのURL

		' Cleared first so that Compile sees only the newly read source.
		programCode = ""

		_filename = sender.ToString.Replace("&&", "&")         'URLを取得

		Try
			' Tag carries the full path set in addInToToolMenu; the file is read as Shift_JIS with
			' CRLF after every line.
			r = New StreamReader(CStr(sender.Tag), System.Text.Encoding.GetEncoding("shift_jis"))
			While r.Peek() >= 0
				programCode = programCode + r.ReadLine() + vbCrLf
			End While
			r.Close()

		Catch ex As Exception
			MessageBox.Show(Me, "アドインプログラムが読み取りでオープン出来ませんでした" + vbCrLf + CStr(sender.Tag), APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			' On a read error nothing is compiled, and programFilename keeps the previous add-in's
			' name.
			Exit Sub
		End Try
		' The name comes from the menu text, so it is the bare file name, for example
		' "sample.txt", which toolStripCompile shortens to "sample".
		programFilename = _filename
		'programCodeに値が入ればプログラムのコンパイル
		Compile()

	End Sub

	'画面中央に文字パネルを作業
	Private Sub ToolStripMenuItemStrPanelTB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemStrPanelTB.Click
        Dim strPanelTB As New C_strPanelTB(ToolStripContainer1)

	End Sub
	'文字パネルを作業
	Private Sub ToolStripMenuItemStrPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemStrPanel.Click
		FormStrPanel.Show()
	End Sub

	'タブバーのIMEモードの選択
	Private Sub ToolStripComboIME_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboIME.SelectedIndexChanged
		'textbox用
		initial.strIme = ToolStripComboIME.SelectedIndex
		' Index 0 turns IME on for TabControl1; every other index uses NoControl and leaves the
		' IME mode alone.
		If ToolStripComboIME.SelectedIndex = 0 Then
			'常時全角
			TabControl1.ImeMode = Windows.Forms.ImeMode.On
		Else
			'全角・半角切替無し
			TabControl1.ImeMode = Windows.Forms.ImeMode.NoControl
		End If
	End Sub

	'タブページにタイマーTBを表示 
	Private Sub ToolStripMenuItemTimerTB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTimerTB.Click
		Dim timerTB As New C_timerTB(ToolStripContainer1)
	End Sub
	'タイマーを表示
	Private Sub ToolStripMenuItemTimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTimer.Click
		FormTimer.Show()
	End Sub

	'Ieユーザーエージェントの呼び出し
	Private Sub ToolStripMenuItemUserAgent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUserAgent.Click
		FormUserAgent.ShowDialog()
	End Sub

	'画像を数値変換
	Private Sub ToolStripMenuItemConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemConvert.Click
		FormConvert.ShowDialog()
	End Sub
	'色と位置測定
	Private Sub ToolStripMenuItemSurvey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSurvey.Click
		FormSurvey.Show()
	End Sub
	'HTMLコード作成の支援
	Private Sub ToolStripMenuItemHtml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHtml.Click
		FormHtml.Show()
	End Sub

	'設定メニュー
	Private Sub ToolStripMenuItemSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSetting.Click
		FormSetting.ShowDialog()
	End Sub

	'バージョン情報メニューをクリックすることの処理
	Private Sub ToolStripMenuItemVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemVersion.Click
		FormVersion.ShowDialog()
	End Sub


	'タブバー処理
	Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
		' The page titled "+" works as an adder: selecting it is cancelled, and a new page is made
		' instead.
		If e.TabPage.Text = "+" Then
			e.Cancel = True
			' Comparing the counts shows whether tabPageAdd actually added a page, since it
			' returns early when webTab.tabPageAdd gives -1. Example: with one page plus "+", the
			' count goes from 2 to 3, and index 1, the page before the last, is selected.
			Dim count As Integer = TabControl1.TabCount
			tabPageAdd()
			' Mono puts the old index back after a cancelled Selecting, so the new page is selected again once this event is over.
			If TabControl1.TabCount > count Then Me.BeginInvoke(New MethodInvoker(Sub() TabControl1.SelectedIndex = TabControl1.TabCount - 2))
		End If
	End Sub

	'タブページを作る
	Friend Sub tabPageAdd()
        Dim c As Integer    'ボタンイベントで確定した添え字
		'タブページの作成
		c = webTab.tabPageAdd()
		' -1 from webTab.tabPageAdd means no page was made, so no handlers are attached.
		If c = -1 Then Exit Sub
        'WebBrowserコントロールでドキュメントロード終了時イベントハンドラーをセット
        If renderEngine = 0 Then
            ' The handler's cast follows renderEngine, and buttonExit_click removes the same
            ' handlers with the same cast, so both must see the same engine.
            AddHandler CType(webTab.WebBrowser(c), WebBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        ElseIf renderEngine = 1 Then
            AddHandler CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        ElseIf renderEngine = 2 Then
            AddHandler CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        End If
        'Exitボタンイベントハンドラーをセット
		AddHandler webTab.ButtonExit(c).Click, AddressOf buttonExit_click
		'Backボタンイベントハンドラーをセット
		AddHandler webTab.ButtonBack(c).Click, AddressOf buttonBack_click
		'Forwardボタンイベントハンドラーをセット
		AddHandler webTab.ButtonForward(c).Click, AddressOf buttonForward_click
		'Reloadボタンイベントハンドラーをセット
		AddHandler webTab.ButtonReload(c).Click, AddressOf buttonReload_click
		'ダウンロードボタンイベントハンドラーをセット
		AddHandler webTab.ButtonDL(c).Click, AddressOf buttonDL_click
		'Urlテキストイベントハンドラーをセット
		AddHandler webTab.TextUrl(c).KeyDown, AddressOf textUrl_KeyDown
	End Sub

	'タブページイベントハンドラークラス
	Private Sub buttonExit_click(ByVal sender As Object, ByVal e As System.EventArgs)
		' With two pages left the close is refused, so this handler never takes the page count,
		' which includes the "+" adder, below two.
		If TabControl1.TabPages.Count = 2 Then Exit Sub
        Dim c As Integer    '該当するインデックス
		' The selection is read before any removal and is passed to webTab.Minus along with the
		' closed slot.
		Dim tbIndex As Integer = TabControl1.SelectedIndex

		' The slot is found by matching the sender; a button that belongs to no slot gives -1, and
		' nothing changes.
		c = webTab.ButtonExitEquals(sender)
		If c = -1 Then Exit Sub
        'WebBrowserコントロールでドキュメントロード終了時イベントハンドラーを消去する
        If renderEngine = 0 Then
            RemoveHandler CType(webTab.WebBrowser(c), WebBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        ElseIf renderEngine = 1 Then
            RemoveHandler CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        ElseIf renderEngine = 2 Then
            RemoveHandler CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).DocumentCompleted, AddressOf webBrowser_DocumentCompleted
        End If

		'タブイベントハンドラーを消去する
		RemoveHandler webTab.ButtonExit(c).Click, AddressOf buttonExit_click
		' Every handler attached in tabPageAdd is detached, so the removed controls no longer call
		' into this form.
		RemoveHandler webTab.ButtonBack(c).Click, AddressOf buttonBack_click
		RemoveHandler webTab.ButtonForward(c).Click, AddressOf buttonForward_click
		RemoveHandler webTab.ButtonReload(c).Click, AddressOf buttonReload_click
		RemoveHandler webTab.ButtonDL(c).Click, AddressOf buttonDL_click
		RemoveHandler webTab.TextUrl(c).KeyDown, AddressOf textUrl_KeyDown

		webTab.Minus(c, tbIndex)
		' Windows selects the first page once the selected one is removed; Mono shows none.
		TabControl1.SelectedIndex = 0
		TabControl1.SelectedTab.Show()
	End Sub

	'Documentロード終了時処理
	Private Sub webBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Integer    '該当するインデックス

		' The sender identifies the slot; events from a control that webTab does not match give -1
		' and are ignored.
		c = webTab.WebBrowserEquals(sender)
		If c = -1 Then
			Exit Sub
		End If
        If renderEngine = 0 Then
            ' Back and Forward are enabled or disabled from the control's history after each load.
            webTab.ButtonBack(c).Enabled = CType(webTab.WebBrowser(c), WebBrowser).CanGoBack
            webTab.ButtonForward(c).Enabled = CType(webTab.WebBrowser(c), WebBrowser).CanGoForward
            webTab.TextUrl(c).Text = CType(webTab.WebBrowser(c), WebBrowser).Url.ToString()
            ' Padding the title with five spaces lets Substring(0, 5) work on short titles:
            ' "Example Domain" gives "Examp..", "Hi" gives "Hi   .." and an empty title gives five
            ' spaces followed by "..".
            webTab.TabPage(c).Text = (CType(webTab.WebBrowser(c), WebBrowser).DocumentTitle + "     ").Substring(0, 5) + ".."
        ElseIf renderEngine = 1 Then
            webTab.ButtonBack(c).Enabled = CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).CanGoBack
            webTab.ButtonForward(c).Enabled = CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).CanGoForward
            webTab.TextUrl(c).Text = CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).Url.ToString()
            webTab.TabPage(c).Text = (CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).DocumentTitle + "     ").Substring(0, 5) + ".."
        ElseIf renderEngine = 2 Then
            webTab.ButtonBack(c).Enabled = CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).CanGoBack
            webTab.ButtonForward(c).Enabled = CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).CanGoForward
            ' Only the WebKit branch allows a missing Url, and it shows an empty address in that
            ' case.
            If CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).Url Is Nothing Then
                webTab.TextUrl(c).Text = ""
            Else
                webTab.TextUrl(c).Text = CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).Url.ToString()
            End If
            webTab.TabPage(c).Text = (CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).DocumentTitle + "     ").Substring(0, 5) + ".."
        End If
        ' Called only after the tab's address, title and buttons have been updated.
        TabBrowser.Document___Completed()

	End Sub

	'Backボタンイベントハンドラークラス
	Private Sub buttonBack_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Integer    '該当するインデックス


		c = webTab.ButtonBackEquals(sender)
		If c = -1 Then Exit Sub
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(c), WebBrowser).GoBack()
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).GoBack()
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).GoBack()
        End If

	End Sub

	'Forwardボタンイベントハンドラークラス
	Private Sub buttonForward_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Integer    '該当するインデックス

		c = webTab.ButtonForwardEquals(sender)
		If c = -1 Then Exit Sub
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(c), WebBrowser).GoForward()
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).GoForward()
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).GoForward()
        End If

	End Sub
	'Reloadボタンイベントハンドラークラス
	Private Sub buttonReload_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Integer    '該当するインデックス

		c = webTab.ButtonReloadEquals(sender)
		If c = -1 Then Exit Sub
		' The agent is refreshed before reloading; Trident uses Refresh, while Gecko and WebKit
		' use Reload.
		TabBrowser.UserAgent = FormUserAgent.TextUserAgentSelect.Text
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(c), WebBrowser).Refresh()
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).Reload()
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).Reload()
        End If

	End Sub
	'ダウンロードボタンイベントハンドラークラス
	Private Sub buttonDL_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Integer    '該当するインデックス

		c = webTab.ButtonDLEquals(sender)
		If c = -1 Then Exit Sub
		' Navigates to whatever is in the slot's URL box, the same path that pressing Enter in the
		' box takes.
		TabBrowser.UserAgent = FormUserAgent.TextUserAgentSelect.Text
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(c), WebBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        End If

	End Sub

	'Urlテキストリターンキーでダウンロード
	Private Sub textUrl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim c As Integer    '該当するインデックス

		' Only Enter triggers navigation; every other key returns at once.
		If e.KeyCode <> Keys.Enter Then Exit Sub

		c = webTab.TextUrlEquals(sender)
		If c = -1 Then Exit Sub
		TabBrowser.UserAgent = FormUserAgent.TextUserAgentSelect.Text
        If renderEngine = 0 Then
            CType(webTab.WebBrowser(c), WebBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        ElseIf renderEngine = 1 Then
            CType(webTab.WebBrowser(c), Gecko.GeckoWebBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        ElseIf renderEngine = 2 Then
            CType(webTab.WebBrowser(c), WebKit.WebKitBrowser).Navigate(webTab.TextUrl(c).Text)        'Webbrowserコントロールにナビゲートする
        End If

	End Sub

	'数値変換(IntVal)
	Friend Function integerVal(ByVal stTarget As String) As Integer
        Dim minusFlag As Boolean '不要な-フラグ
		Dim i As Integer
		Dim iLen As Integer
		Dim zeroCount As Integer

		Dim dX As Double
		Dim c As Char
		' Nothing or an empty string gives 0.
		If stTarget Is Nothing OrElse stTarget = "" Then
			Return 0
		End If

		iLen = stTarget.Length

		'空白を読み飛ばす
		For i = 0 To iLen - 1
			' Leading spaces, full-width spaces, tabs, CR and LF are skipped; if the string holds
			' only these, i reaches iLen and the result is 0.
			Select Case stTarget.Chars(i)
				Case " ", "　", vbTab, vbCr, vbLf
				Case Else
					Exit For
			End Select
		Next

		If i >= iLen Then Return 0

		'符号
		Select Case stTarget.Chars(i)
			' One leading sign is taken; a second sign character ends the digit loop at once, so
			' "--5" gives 0.
			Case "-"
				minusFlag = True
				i += 1
			Case "+"
				i += 1
		End Select

		' Whitespace between digits is skipped rather than ending the number, and the first other
		' character ends it. Example: " -1 2a3" skips the blank, takes the minus, reads 1 and 2,
		' stops at "a" and gives -12.
		zeroCount = 0
		dX = 0
		While i < iLen
			c = stTarget.Chars(i)
			Select Case c
				Case " ", "　", vbTab, vbCr, vbLf
					i += 1
					Continue While
			End Select

			Select Case c
				' Zeros before the first nonzero digit are passed over, which changes nothing
				' because 0 * 10 + 0 is 0; zeroCount counts digits from the first nonzero one
				' onward.
				Case "0"c
					i += 1
					If zeroCount <> 0 Then
						zeroCount += 1
						dX = dX * 10 + Double.Parse(c.ToString())
					End If
                Case "1"c To "9"c
					i += 1
					zeroCount += 1
					dX = dX * 10 + Double.Parse(c.ToString())

				Case Else
					Exit While
			End Select
		End While

		' Only a digit run long enough to pass Double's range, around 309 digits, becomes infinity
		' and returns 0.
		If Double.IsInfinity(dX) Then
			Return 0
		End If

		' dX holds only whole numbers, so CInt does no rounding here; the sign is applied last.
		If minusFlag Then
			Return CInt(-dX)
		Else
			Return CInt(dX)
		End If
	End Function

	'待機時間が過ぎるか　フラグがFALSEに替わればDOEVENTを継続する
	Private Sub stopwatchDoevent(ByVal num As Integer)
		Dim stw As New System.Diagnostics.Stopwatch

		' The wait ends when stopwatchDoeventFlag is False or when the total measured time passes
		' num milliseconds, and each pass pumps messages and sleeps 10 ms. Example: num = 100 ends
		' after roughly eleven passes, or fewer if DoEvents is slow.
		Do While Me.stopwatchDoeventFlag = True
			' Start and Stop around each pass add up, so ElapsedMilliseconds is the total over all
			' passes so far.
			stw.Start()
			Application.DoEvents()
			Threading.Thread.Sleep(10)
			stw.Stop()
			If stw.ElapsedMilliseconds > num Then
				Exit Do
			End If

		Loop
		stw = Nothing
	End Sub
	'数字かどうか
	Private Function isNum(ByVal str As String) As Boolean
		' This compares the whole string, so "12" passes because it sorts between "0" and "9",
		' while "9a" fails.
		If str >= "0" AndAlso str <= "9" Then
			Return True
		Else
			Return False
		End If
	End Function
	'英字かどうか
	Private Function isAlphabet(ByVal str As String) As Boolean
		' Upper-casing makes the test case-insensitive: "b" is compared as "B".
		If str.ToUpper() >= "A" AndAlso str.ToUpper() <= "Z" Then
			Return True
		Else
			Return False
		End If
	End Function

	'htmlコードを10進数色コードに変換
	Private Function hexToIntStr(ByVal str As String) As String
		Dim hcode As Integer = 0

		' A string not starting with "#" comes back unchanged, and a "#" string of any length
		' other than 7 gives "0".
		If str.Chars(0) = "#" Then
			If str.Length = 7 Then
				' The pairs are placed in reverse, with blue in the high byte and red in the low
				' byte, the order GetPixel returns. Example: "#102030" gives &H302010, returned as
				' "3153936".
				hcode += hexToInt(str.Substring(5, 1)) << 20
				hcode += hexToInt(str.Substring(6, 1)) << 16
				hcode += hexToInt(str.Substring(3, 1)) << 12
				hcode += hexToInt(str.Substring(4, 1)) << 8
				hcode += hexToInt(str.Substring(1, 1)) << 4
				hcode += hexToInt(str.Substring(2, 1))
				Return hcode.ToString
			Else
				Return "0"
			End If
		Else
			Return str
		End If
	End Function
	Private Function hexToInt(ByVal str As String) As Integer
		Dim ch As String
		' Reads one hex digit in either case; any other character counts as 0.
		ch = str.ToUpper()
		Select Case ch
			Case "F"
				Return 15
			Case "E"
				Return 14
			Case "D"
				Return 13
			Case "C"
				Return 12
			Case "B"
				Return 11
			Case "A"
				Return 10
			Case "9"
				Return 9
			Case "8"
				Return 8
			Case "7"
				Return 7
			Case "6"
				Return 6
			Case "5"
				Return 5
			Case "4"
				Return 4
			Case "3"
				Return 3
			Case "2"
				Return 2
			Case "1"
				Return 1
			Case "0"
				Return 0
		End Select
		Return 0
	End Function


	'windowsのビルドバージョン
	Private Function getWindowsVersion() As Integer
		Dim os As OperatingSystem
		Dim version As Integer
		Dim versionString As String
		os = System.Environment.OSVersion
		' Starts at 1, which any unlisted platform or version keeps; NT 5.x gives 2, 6.0 gives 3
		' and 6.1 gives 4.
		version = 1
		versionString = "不明"

		Select Case os.Platform
			Case PlatformID.Win32Windows
				If os.Version.Major = 4 Then
					Select Case os.Version.Minor
						Case 0
							versionString = "Windows 95"
							version = 1
						Case 10
							versionString = "Windows 98"
							version = 1
						Case 90
							versionString = "Windows Me"
							version = 1
					End Select
				End If
			Case PlatformID.Win32NT
				If os.Version.Major = 4 Then
					versionString = "Windows NT 4.0"
					version = 1
				ElseIf os.Version.Major = 5 Then
					Select Case os.Version.Minor
						Case 0
							versionString = "Windows 2000"
							version = 2
						Case 1
							versionString = "Windows XP"
							version = 2
						Case 2
							versionString = "Windows Server 2003"
							version = 2
					End Select
				ElseIf os.Version.Major = 6 Then
					Select Case os.Version.Minor
						Case 0
							versionString = "Windows Vista"
							version = 3
						Case 1
							versionString = "Windows 7"
							version = 4
					End Select
				End If
		End Select
		Return version

	End Function

#Region "アドインプログラムのコンパイルと実行"

	'プログラムをコンパイル
	Private Sub Compile()
        Dim asm As [Assembly]               '.NetFrameworkのアセンブリクラス
		Dim params As CompilerParameters    'CompilerParametersクラスのインスタンスparamsの作成
		Dim results As CompilerResults      'CompilerResultsクラスのインスタンスresultsの作成
		Dim codeDom As CodeDomProvider      'CodeDomProviderクラスのインスタンスcodeDomの作成
		Dim compileClass As String          '外部クラスの文字列
        Dim compileClassStream As IO.Stream 'クラスパースストリーム
        Dim er As CompilerError
        Dim errorText As String         'エラーの文字列
        Dim errorOne As String          'エラーの一つ

        'コンパイルをかける
        If Not programCode Is Nothing Then
			'プログラムがない場合
			If programCode = "" Then Exit Sub
			' Shows the compiling label and pumps messages before the blocking compile, so the
			' label is visible while the UI thread waits.
			toolStripCompile("COMPILE", programFilename)

			' A trailing newline keeps the add-in's last line from joining the first line of the
			' Std source appended below.
			If programCode.Substring(programCode.Length - 1, 1) <> vbLf Then
				programCode = programCode + vbCrLf
			End If
			asm = [Assembly].GetExecutingAssembly

			'別クラスのリソースの読み込み定数
			'ファイル取得
			compileClassStream = asm.GetManifestResourceStream("cytology2s.CompileClass.txt")
			'ファイル読み込み
			compileClass = New StreamReader(compileClassStream, System.Text.Encoding.UTF8).ReadToEnd()
			'PROVIDER生成
			codeDom = New VBCodeProvider()
			'コンパイラパラメータ生成
			params = New CompilerParameters()
            'コンパイル結果をメモリ上に出力する（ディスクに吐き出さない）
            params.GenerateInMemory = True
            'パラメータへ必要なアセンブリを追加していく（これが無い分には使用できない）
            params.ReferencedAssemblies.Add("System.Windows.Forms.dll")
            params.ReferencedAssemblies.Add("System.Drawing.dll")
            params.ReferencedAssemblies.Add("System.Data.dll")
            'コンパイルの実施。CodeDom.Compiler.CompilerErrorCollection.Count は参照設定（パラメータ）や構文エラーの発生数
            results = codeDom.CompileAssemblyFromSource(params, programCode + compileClass)
			' The add-in source comes first, so error line numbers inside it match the add-in
			' file, and numbers past its last line point into the Std source. All errors go into
			' one message, and ERROR also removes ToolStrip3.
			If results.Errors.Count > 0 Then
                errorText = ""
                For Each er In results.Errors
                    errorOne = "Line:" & er.Line & " Column:" & er.Column & " :" & er.ErrorNumber & ":" & er.ErrorText
                    errorText = errorText & errorOne & vbCrLf
                Next

                toolStripCompile("ERROR", "")
                MessageBox.Show(Me, errorText, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                'ここでタイプを取得します。
                Try
                    ' Both types are looked up without a namespace, so AddIn in the add-in and Std
                    ' in the resource must be declared at top level. A missing one throws.
                    compileTypeAddin = results.CompiledAssembly.GetType("AddIn", True)
                Catch ex As System.Exception
                    toolStripCompile("ERROR", "")
                    MessageBox.Show(Me, "プログラムコードはAddInクラスで作成します", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                Try
                    compileTypeStandard = results.CompiledAssembly.GetType("Std", True)
                Catch ex As System.Exception
                    toolStripCompile("ERROR", "")
                    MessageBox.Show(Me, "クラスStdを組み込みできませんでした", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                ' CLEAR drops ToolStrip3 together with the previous add-in's items, and READY then
                ' creates an empty one beside a new Exec button.
                toolStripCompile("CLEAR", "")

                toolStripCompile("READY", programFilename)

                ' AddIn_Load runs only after executeInitial has filled Std and the instance
                ' exists.
                If addInNew() Then
                    addInLoad()
                End If
            End If
		End If
	End Sub

	'アドインのインスタンスを作る
	Private Function addInNew() As Boolean

		' Std's properties are filled before the constructor runs, so the add-in's New can already
		' use them.
		If executeInitial() = False Then Return False

		Try
			' CreateInstance with an empty argument array needs a public parameterless
			' constructor. On failure the exception is shown and False is returned, so addInLoad
			' is skipped.
			AddInInstance = compileTypeAddin.InvokeMember(Nothing, BindingFlags.CreateInstance, Nothing, Nothing, New Object() {})
			Return True
		Catch ex As System.Exception
			MessageBox.Show(Me, "ユーザープログラム実行中にエラーが発生しました" + " 開始場所:New()" + vbCrLf + vbCrLf + ex.ToString, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return False
	End Function

	'プログラムのAddIn_Loadメソッドを実行
	Private Sub addInLoad()
		' AddIn_Load is optional; without it nothing runs and no message appears.
		If compileTypeAddin.GetMethod("AddIn_Load") Is Nothing Then Exit Sub

		Try
			compileTypeAddin.InvokeMember("AddIn_Load", BindingFlags.InvokeMethod, Nothing, AddInInstance, New Object() {})
		Catch ex As System.Exception
			MessageBox.Show(Me, "ユーザープログラム実行中にエラーが発生しました" + " 開始場所:AddIn_Load()" + vbCrLf + vbCrLf + ex.ToString, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


	'プログラムの実行
	Friend Sub ToolStripButtonExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


		' ToolStrip3 exists only after READY, so a click before a successful compile does nothing.
		If ToolStrip3 Is Nothing Then Exit Sub

		'すでに実行中なら止めない
		If ToolStrip2ButtonExec.Checked = True Then Exit Sub

		' The C_emergency instance is created only when the emergency check box is cleared.
		If Not FormSetting.CheckEmergency.Checked Then
			emergencyInstance = New C_emergency(True)
		End If

		' StopFlag is reset on every start, since the last stop left it True.
		compileTypeStandard.GetProperty("StopFlag").SetValue(Nothing, False, Nothing)

		'プログラムのAddIn_Startメソッドを実行
		If compileTypeAddin.GetMethod("AddIn_Start") Is Nothing Then Exit Sub

		' EXECUTE replaces Exec with a checked label and a Stop button. AddIn_Start runs on the UI
		' thread, and the toolbar stays in this state after it returns or fails until Stop is
		' pressed.
		toolStripCompile("EXECUTE", programFilename)
		Try
			compileTypeAddin.InvokeMember("AddIn_Start", BindingFlags.InvokeMethod, Nothing, AddInInstance, New Object() {})
		Catch ex As System.Exception
			MessageBox.Show(Me, "ユーザープログラム実行中にエラーが発生しました" + " 開始場所:AddIn_Start()" + vbCrLf + vbCrLf + ex.ToString, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'プログラムの停止
	Friend Sub ToolStripButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Exec's Checked is True only in the COMPILE and EXECUTE states, so in READY, or after an
		' error has removed the button, this does nothing.
		If ToolStrip2ButtonExec Is Nothing Then Exit Sub
		If ToolStrip2ButtonExec.Checked = False Then Exit Sub

		' StopFlag is raised before AddIn_Stop runs, so add-in code that reads it already sees
		' True.
		compileTypeStandard.GetProperty("StopFlag").SetValue(Nothing, True, Nothing)
		' The run's watcher ends with it, so a later run honours the emergency-stop setting.
		If emergencyInstance IsNot Nothing Then emergencyInstance.EmergencySet(False)
		emergencyInstance = Nothing

		'プログラムのAddIn_Stopメソッドを実行
		If compileTypeAddin.GetMethod("AddIn_Stop") Is Nothing Then
		Else
			Try
				compileTypeAddin.InvokeMember("AddIn_Stop", BindingFlags.InvokeMethod, Nothing, AddInInstance, New Object() {})
			Catch ex As System.Exception
				MessageBox.Show(Me, "ユーザープログラム実行中にエラーが発生しました" + " 開始場所:AddIn_Stop()" + vbCrLf + vbCrLf + ex.ToString, APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		End If
		' READY keeps ToolStrip3, so the add-in's own toolbar items survive into the next run.
		toolStripCompile("READY", programFilename)
	End Sub

#Region "アドインの設定"
	Private Delegate Sub exitAddInDelegate()
	Private Shared Sub exitAddIn()
		' Shared, so it reaches the form through the My.Forms default instance; Std receives it as
		' AddressOf___exitAddIn, which lets an add-in stop itself.
		My.Forms.Form1.ToolStripButtonStop_Click(Nothing, Nothing)
	End Sub

	Private Delegate Sub stopFlagDelegate(ByVal bool As Boolean)
	Private Shared Sub stopFlag(ByVal bool As Boolean)
		' This Std is the host assembly's own class, a separate type from compileTypeStandard in
		' the compiled assembly; executeInitial sets both to False.
		Std.e___StopFlag = bool
	End Sub

	'アドインやプログラムの設定をする
	Private Function executeInitial() As Boolean
		'アドインプログラムのエントリーポイントをセットする

		'************************************************************************
		'*****ここまで無いとコンパイルだけはされるがプログラムが実行できない
		'************************************************************************

		Try
			'各クラスのエントリーポイントのクラス型をセットする
			compileTypeStandard.GetProperty("Type___ScreenHwnd").SetValue(Nothing, System.Type.GetType("cytology2s.ScreenHwnd"), Nothing)
			' Type.GetType with a namespace-qualified name searches this assembly and mscorlib,
			' and an unfound name yields Nothing without an error. A property missing from Std
			' makes GetProperty return Nothing, which throws here and ends in the message below.
			compileTypeStandard.GetProperty("Type___ClientHwnd").SetValue(Nothing, System.Type.GetType("cytology2s.ClientHwnd"), Nothing)
			compileTypeStandard.GetProperty("Type___TextLabel").SetValue(Nothing, System.Type.GetType("cytology2s.TextLabel"), Nothing)
			compileTypeStandard.GetProperty("Type___TabBrowser").SetValue(Nothing, System.Type.GetType("cytology2s.TabBrowser"), Nothing)
			compileTypeStandard.GetProperty("Type___StdFunc").SetValue(Nothing, System.Type.GetType("cytology2s.StdFunc"), Nothing)
			compileTypeStandard.GetProperty("Type___ExcelSheet").SetValue(Nothing, System.Type.GetType("cytology2s.ExcelSheet"), Nothing)
			compileTypeStandard.GetProperty("Type___WebMail").SetValue(Nothing, System.Type.GetType("cytology2s.WebMail"), Nothing)
			compileTypeStandard.GetProperty("Type___WebFtp").SetValue(Nothing, System.Type.GetType("cytology2s.WebFtp"), Nothing)

			'デリゲートをアセンブリに渡す
			compileTypeStandard.GetProperty("AddressOf___exitAddIn").SetValue(Nothing, New exitAddInDelegate(AddressOf exitAddIn), Nothing)

			' Each delegate gives the add-in a way back into this form: stopping itself, adding
			' items to ToolStrip3 (always, or once per text), clearing ToolStrip3, and setting the
			' host's StopFlag.
			compileTypeStandard.GetProperty("AddressOf___addInMenuAdd").SetValue(Nothing, New addInMenuAddDelegate(AddressOf addInMenuAdd), Nothing)
			compileTypeStandard.GetProperty("AddressOf___addInMenuAddOnce").SetValue(Nothing, New addInMenuAddOnceDelegate(AddressOf addInMenuAddOnce), Nothing)
			compileTypeStandard.GetProperty("AddressOf___addInMenuRemove").SetValue(Nothing, New addInMenuRemoveDelegate(AddressOf addInMenuRemove), Nothing)

			compileTypeStandard.GetProperty("AddressOf___stopFlag").SetValue(Nothing, New stopFlagDelegate(AddressOf stopFlag), Nothing)

			'プラットホームのバージョンと
			compileTypeStandard.GetProperty("Platform").SetValue(Nothing, "CYTOLOGY", Nothing)

			compileTypeStandard.GetProperty("Version").SetValue(Nothing, Application.ProductVersion, Nothing)

			compileTypeStandard.GetProperty("Owner").SetValue(Nothing, Me, Nothing)
			compileTypeStandard.GetProperty("StopFlag").SetValue(Nothing, False, Nothing)
			stopFlag(False)
		Catch ex As System.Exception
			toolStripCompile("ERROR", "")
			MessageBox.Show(Me, "アドインプログラムの実行準備ができませんでした", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try

		' The browser rectangle must be known before the add-in runs, so a failure here prevents
		' the instance from being created.
		If setRectangle() = False Then
			toolStripCompile("ERROR", "")
			MessageBox.Show(Me, "ウインドウ位置情報がセット出来ませんでした", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End If
		'webBrowser1の位置に変化があった場合位置情報を更新
		RemoveHandler Me.Move, AddressOf Form1_Move
		' Removing before adding keeps exactly one handler of each kind after several compiles,
		' because RemoveHandler does nothing when no handler is attached.
		RemoveHandler Me.Resize, AddressOf Form1_Resize
		AddHandler Me.Move, AddressOf Form1_Move
		AddHandler Me.Resize, AddressOf Form1_Resize

		Return True

	End Function

	'ScreenHwndの位置情報を設定する
	Friend Function setRectangle() As Boolean
		'位置情報の更新
		'ブラウザータブ
		If Me.WindowState = FormWindowState.Minimized Then Return True

		Dim _Web_WebBrowser As WebBrowser     'webBrowser コントロール
		Dim _Web_GeckoWebBrowser As Gecko.GeckoWebBrowser     'webBrowser コントロール 
        Dim _Web_WebKitBrowser As WebKit.WebKitBrowser     'webBrowser コントロール 
        Dim p As Point
        Dim screenS As Point
        Dim i As Integer

		Try
            ' A minimized window keeps the previous rectangle and reports success; otherwise the
            ' branch for renderEngine measures one browser.
            If renderEngine = 0 Then
                _Web_WebBrowser = Nothing
                ' Focuses each created browser in turn and stops at the first that takes focus; if
                ' none does, the last created one is measured. If none is created, using the
                ' Nothing reference throws and False is returned.
                For i = 0 To webTab.Length
                    If CType(webTab.WebBrowser(i), WebBrowser).Created Then
                        _Web_WebBrowser = CType(webTab.WebBrowser(i), WebBrowser)
                        _Web_WebBrowser.Focus()
                        If _Web_WebBrowser.ContainsFocus Then Exit For
                    End If
                Next

                p = _Web_WebBrowser.ClientRectangle.Location
                '罫線と位置を含む大きさを提供
                screenS = _Web_WebBrowser.PointToScreen(p)
                ' Left and top are the screen point of the client origin; right and bottom add the
                ' control's Right and Bottom, its edges relative to its parent. Example: a screen
                ' origin of (100, 200) with Left 0, Width 800, Top 30 and Height 500 gives right
                ' 900 and bottom 730.
                ScreenHwnd.e___screenHwnd_left = screenS.X
                ScreenHwnd.e___screenHwnd_top = screenS.Y
                ScreenHwnd.e___screenHwnd_right = screenS.X + _Web_WebBrowser.Right
                ScreenHwnd.e___screenHwnd_bottom = screenS.Y + _Web_WebBrowser.Bottom
            ElseIf renderEngine = 1 Then
                _Web_GeckoWebBrowser = Nothing
                For i = 0 To webTab.Length
                    If CType(webTab.WebBrowser(i), Gecko.GeckoWebBrowser).Created Then
                        _Web_GeckoWebBrowser = CType(webTab.WebBrowser(i), Gecko.GeckoWebBrowser)
                        _Web_GeckoWebBrowser.Focus()
                        If _Web_GeckoWebBrowser.ContainsFocus Then Exit For
                    End If
                Next
                ' Same rectangle rule as the Trident branch.
                p = _Web_GeckoWebBrowser.ClientRectangle.Location
                '罫線と位置を含む大きさを提供
                screenS = _Web_GeckoWebBrowser.PointToScreen(p)
                ScreenHwnd.e___screenHwnd_left = screenS.X
                ScreenHwnd.e___screenHwnd_top = screenS.Y
                ScreenHwnd.e___screenHwnd_right = screenS.X + _Web_GeckoWebBrowser.Right
                ScreenHwnd.e___screenHwnd_bottom = screenS.Y + _Web_GeckoWebBrowser.Bottom
            ElseIf renderEngine = 2 Then
                _Web_WebKitBrowser = Nothing
                For i = 0 To webTab.Length
                    If CType(webTab.WebBrowser(i), WebKit.WebKitBrowser).Created Then
                        _Web_WebKitBrowser = CType(webTab.WebBrowser(i), WebKit.WebKitBrowser)
                        _Web_WebKitBrowser.Focus()
                        If _Web_WebKitBrowser.ContainsFocus Then Exit For
                    End If
                Next
                ' Same rectangle rule as the Trident branch.
                p = _Web_WebKitBrowser.ClientRectangle.Location
                '罫線と位置を含む大きさを提供
                screenS = _Web_WebKitBrowser.PointToScreen(p)
                ScreenHwnd.e___screenHwnd_left = screenS.X
                ScreenHwnd.e___screenHwnd_top = screenS.Y
                ScreenHwnd.e___screenHwnd_right = screenS.X + _Web_WebKitBrowser.Right
                ScreenHwnd.e___screenHwnd_bottom = screenS.Y + _Web_WebKitBrowser.Bottom
            End If


        Catch ex As Exception
            ' Any exception reports failure to the caller, which is executeInitial or the Move and
            ' Resize handlers, and they show the error.
            Return False
		End Try
		Return True
	End Function

	'フォームの移動、大きさ変更イベントを処理
	Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs)
		' Keeps ScreenHwnd's rectangle in step with the window once an add-in has been set up.
		' Each failure shows its own message and sets ERROR, which drops ToolStrip2 and
		' ToolStrip3.
		If setRectangle() = False Then
			toolStripCompile("ERROR", "")
			MessageBox.Show(Me, "ウインドウ位置情報がセット出来ませんでした", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
	End Sub

	Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
		If setRectangle() = False Then
			toolStripCompile("ERROR", "")
			MessageBox.Show(Me, "ウインドウ位置情報がセット出来ませんでした", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
	End Sub

#End Region

	'コンパイル中の表示
	Private Sub toolStripCompile(ByVal _mode As String, ByVal str As String)
		' Every call first discards ToolStrip2 and its buttons, so each state builds a fresh
		' strip; ToolStrip3 survives unless the mode is CLEAR or ERROR.
		If ToolStrip2ButtonExec IsNot Nothing Then
			ToolStrip2ButtonExec.Dispose()
			ToolStrip2ButtonExec = Nothing
		End If
		If ToolStrip2ButtonStop IsNot Nothing Then
			ToolStrip2ButtonStop.Dispose()
			ToolStrip2ButtonStop = Nothing
		End If
		If ToolStrip2 IsNot Nothing Then
			ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip2)
			ToolStrip2.Dispose()
			ToolStrip2 = Nothing
		End If
		' Drops the extension: "sample.txt" gives "sample" and "a.b.txt" gives "a.b"; a dot at
		' index 0, as in ".txt", is kept.
		If str.LastIndexOf("."c) > 0 Then
			str = str.Substring(0, str.LastIndexOf("."c))
		End If
		'コンパイル中のメニューの制御
		Select Case _mode
			Case "COMPILE"
				'コンパイル中のメニューの制御
				ToolStrip2 = New ToolStrip()
				ToolStrip2ButtonExec = New ToolStripButton("◆コンパイル中◆" + str)
				ToolStrip2.Items.Add(ToolStrip2ButtonExec)
				' Joined just right of ToolStrip1 with a 3-pixel gap; placeToolStrips sets the
				' final positions afterwards.
				ToolStripContainer1.TopToolStripPanel.Join(ToolStrip2, ToolStrip1.Width + 3, 0)
				ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip2)
				ToolStrip2ButtonExec.Checked = True
			Case "READY"
				'実行できることを示すメニューの制御
				ToolStrip2 = New ToolStrip()
				' &E makes Alt+E start the run through ToolStripButtonExec_Click.
				ToolStrip2ButtonExec = New ToolStripButton(str + ":実行(&E)", Nothing, AddressOf ToolStripButtonExec_Click)
				ToolStrip2.Items.Add(ToolStrip2ButtonExec)
				ToolStripContainer1.TopToolStripPanel.Join(ToolStrip2, ToolStrip1.Width + 3, 0)
				ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip2)
				If ToolStrip3 Is Nothing Then
					ToolStrip3 = New ToolStrip()
					' Joined to the right of ToolStrip2; the remove-and-add after the Select also
					' puts it in the panel's Controls.
					ToolStripContainer1.TopToolStripPanel.Join(ToolStrip3, ToolStrip1.Width + ToolStrip2.Width + 3, 0)
				End If
				' Unchecked marks the ready state that ToolStripButtonExec_Click and
				' ToolStripButtonStop_Click test.
				ToolStrip2ButtonExec.Checked = False
			Case "EXECUTE"
				'実行中であることを示すメニューの制御
				ToolStrip2 = New ToolStrip()
				ToolStrip2ButtonExec = New ToolStripButton(str)
				ToolStrip2ButtonExec.Checked = True
				ToolStrip2.Items.Add(ToolStrip2ButtonExec)
				' &X makes Alt+X stop the run.
				ToolStrip2ButtonStop = New ToolStripButton("停止(&X)", Nothing, AddressOf ToolStripButtonStop_Click)
				ToolStrip2.Items.Add(ToolStrip2ButtonStop)
				ToolStripContainer1.TopToolStripPanel.Join(ToolStrip2, ToolStrip1.Width + 3, 0)
				ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip2)
			' Both modes remove ToolStrip3 along with every item the add-in placed on it; any
			' other mode string only removes ToolStrip2.
			Case "CLEAR", "ERROR"
				If ToolStrip3 IsNot Nothing Then
					ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip3)
					ToolStrip3.Dispose()
					ToolStrip3 = Nothing
				End If
		End Select
		' Mono's ToolStripPanel ignores Join's place and keeps its strips in the order they were added,
		' so ToolStrip3 and then the text-input and timer strips are added again after the new ToolStrip2.
		If ToolStrip3 IsNot Nothing Then ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip3) : ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip3)
		' A copy of Controls is walked because each strip is removed and added again, which would
		' change the live collection during the loop.
		For Each strip As Control In New ArrayList(ToolStripContainer1.TopToolStripPanel.Controls)
			If strip IsNot ToolStrip1 AndAlso strip IsNot ToolStrip2 AndAlso strip IsNot ToolStrip3 Then ToolStripContainer1.TopToolStripPanel.Controls.Remove(strip) : ToolStripContainer1.TopToolStripPanel.Controls.Add(strip)
		Next
		placeToolStrips()
		' Pumps messages so the new strip paints before a long step such as compiling.
		Application.DoEvents()
	End Sub

	''' <summary>
	''' Places the strips of the top panel side by side in the order they were added, as Join does
	''' on Windows; Mono's ToolStripPanel leaves a newly joined strip over another.
	''' </summary>
	Friend Sub placeToolStrips()
		Dim x As Integer = 0
		For Each strip As Control In ToolStripContainer1.TopToolStripPanel.Controls
			strip.Location = New Point(x, 0)
			' Each strip starts 3 pixels past the previous strip's right edge: widths of 300 and
			' 120 put the strips at x 0 and x 303.
			x = strip.Right + 3
		Next
	End Sub

	'アドイン制御
	Private Delegate Sub addInMenuAddDelegate(ByVal tsItem As Object)
	Private Shared Sub addInMenuAdd(ByVal tsItem As Object)
		' Reached through AddressOf___addInMenuAdd; it adds the item on every call, so repeated
		' calls can show duplicates.
		addInMenuToolStripItemsAdd(tsItem)
	End Sub

	Private Delegate Sub addInMenuAddOnceDelegate(ByVal tsItem As Object)
	Private Shared Sub addInMenuAddOnce(ByVal tsItem As Object)
		Dim tmp As Object
		' Items are compared by ToString, which for tool strip items gives their Text, so a second
		' item with the same text is not added.
		For Each tmp In My.Forms.Form1.ToolStrip3.Items
			If tmp.ToString = tsItem.ToString Then Exit Sub
		Next
		addInMenuToolStripItemsAdd(tsItem)
	End Sub

	Private Shared Sub addInMenuToolStripItemsAdd(ByVal tsItem As Object)
		' The type checks are exact: an item of a class derived from one of these types, or of any
		' other type, is not added.
		If tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripButton)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripButton))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripLabel)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripLabel))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripSplitButton)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripSplitButton))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripDropDownButton)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripDropDownButton))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripSeparator)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripSeparator))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripComboBox)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripComboBox))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripTextBox)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripTextBox))
		ElseIf tsItem.GetType.Equals(GetType(System.Windows.Forms.ToolStripProgressBar)) Then
			My.Forms.Form1.ToolStrip3.Items.Add(CType(tsItem, ToolStripProgressBar))
		End If
		' Mono does not grow an auto-sized ToolStrip in a ToolStripPanel as items are added.
		My.Forms.Form1.ToolStrip3.Size = My.Forms.Form1.ToolStrip3.GetPreferredSize(Size.Empty)
	End Sub

	Private Delegate Sub addInMenuRemoveDelegate()
	Private Shared Sub addInMenuRemove()
		' Clears every item on ToolStrip3 at once, while ToolStrip3 itself stays.
		My.Forms.Form1.ToolStrip3.Items.Clear()
	End Sub
#End Region


End Class
