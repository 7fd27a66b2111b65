' Keeps a fixed pool of 21 browser-tab slots for the form's TabControl. Each slot owns a page,
' toolbar buttons, a URL box, a browser control for the engine chosen in Form1.renderEngine and a
' row of per-tab scratch storage. The slot number is the stable handle; e_tabUse maps each slot to
' its current position in the TabControl, or -1 when the slot is free. tabPageAdd claims the
' lowest free slot and builds its page ahead of a trailing "+" page, Minus frees a slot and shifts
' the stored positions, and the *Equals lookups turn a tab position or an event sender back into a
' slot. New-window requests from the built-in browser go to an external program or to a new tab.
Imports System.IO.Directory
Imports System.IO.File

Class C_webTab
	''' <summary>
	''' Highest slot index: arrays declared with (TABMAX) hold TABMAX + 1 = 21 elements, indexes 0
	''' to 20.
	''' </summary>
	Private Const TABMAX As Integer = 20
	''' <summary>
	''' Highest storage column index, giving 21 columns (0 to 20) per slot.
	''' </summary>
	Private Const STRAGEMAX As Integer = 20
	''' <summary>
	''' Next number shown as a tab caption; it only grows, so a closed tab's number is not reused.
	''' </summary>
	Private e_tabIncrement As Integer = 1
	Private e_tabPlus As New TabPage
	''' <summary>
	''' Per slot, the TabControl position of its page, or -1 when the slot is free; its 21 entries
	''' match the TABMAX + 1 arrays, and Length returns this count.
	''' </summary>
	Private e_tabUse() As Integer = {-1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1}
	Private e_tabPage(TABMAX) As TabPage
	Private e_buttonBack(TABMAX) As Button
	Private e_buttonForward(TABMAX) As Button
	Private e_buttonReload(TABMAX) As Button
	Private e_buttonDL(TABMAX) As Button
	Private e_buttonExit(TABMAX) As Button
	Private e_textUrl(TABMAX) As TextBox
	Private e_webBrowser(TABMAX) As WebBrowser
	Private e_webBrowserGecko(TABMAX) As Gecko.GeckoWebBrowser
	Private e_webBrowserWebkit(TABMAX) As WebKit.WebKitBrowser
	''' <summary>
	''' Per-slot scratch values reached through strageInteger and strageString; a slot's row is
	''' cleared when the slot is claimed and again when it is freed.
	''' </summary>
	Private e_strageInteger(TABMAX, STRAGEMAX) As Integer
	Private e_strageString(TABMAX, STRAGEMAX) As String

	Private Property TabPlus() As TabPage
		Get
			Return e_tabPlus
		End Get
		Set(ByVal Value As TabPage)
			e_tabPlus = Value
		End Set
	End Property
	''' <summary>
	''' Default property, so webTab(i) reads or writes the position of slot i; there is no bounds
	''' check, so an index outside 0..20 throws.
	''' </summary>
	Default Friend Property TabUse(ByVal num As Integer) As Integer
		Get
			Return e_tabUse(num)
		End Get
		Set(ByVal Value As Integer)
			e_tabUse(num) = Value
		End Set
	End Property
	Friend Property TabPage(ByVal num As Integer) As TabPage
		Get
			Return e_tabPage(num)
		End Get
		Set(ByVal Value As TabPage)
			e_tabPage(num) = Value
		End Set
	End Property
	Friend Property ButtonBack(ByVal num As Integer) As Button
		Get
			Return e_buttonBack(num)
		End Get
		Set(ByVal Value As Button)
			e_buttonBack(num) = Value
		End Set
	End Property
	Friend Property ButtonForward(ByVal num As Integer) As Button
		Get
			Return e_buttonForward(num)
		End Get
		Set(ByVal Value As Button)
			e_buttonForward(num) = Value
		End Set
	End Property
	Friend Property ButtonReload(ByVal num As Integer) As Button
		Get
			Return e_buttonReload(num)
		End Get
		Set(ByVal Value As Button)
			e_buttonReload(num) = Value
		End Set
	End Property
	Friend Property ButtonDL(ByVal num As Integer) As Button
		Get
			Return e_buttonDL(num)
		End Get
		Set(ByVal Value As Button)
			e_buttonDL(num) = Value
		End Set
	End Property
	Friend Property ButtonExit(ByVal num As Integer) As Button
		Get
			Return e_buttonExit(num)
		End Get
		Set(ByVal Value As Button)
			e_buttonExit(num) = Value
		End Set
	End Property
	Friend Property TextUrl(ByVal num As Integer) As TextBox
		Get
			Return e_textUrl(num)
		End Get
		Set(ByVal Value As TextBox)
			e_textUrl(num) = Value
		End Set
	End Property
	''' <summary>
	''' Returns the entry from the array that matches Form1.renderEngine, falling back to the
	''' built-in WebBrowser array for any other engine value; the setter stores nothing for an
	''' unmatched engine. Callers must CType the result to the engine's control type.
	''' </summary>
	Friend Property WebBrowser(ByVal num As Integer) As Object
		Get
			If Form1.renderEngine = EngWebBrowser.WebBrowser Then
				Return e_webBrowser(num)
			ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
				Return e_webBrowserGecko(num)
			ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
				Return e_webBrowserWebkit(num)
			Else
				Return e_webBrowser(num)
			End If
		End Get
		Set(ByVal Value As Object)
			If Form1.renderEngine = EngWebBrowser.WebBrowser Then
				e_webBrowser(num) = CType(Value, WebBrowser)
			ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
				e_webBrowserGecko(num) = CType(Value, Gecko.GeckoWebBrowser)
			ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
				e_webBrowserWebkit(num) = CType(Value, WebKit.WebKitBrowser)
			End If
		End Set
	End Property
	''' <summary>
	''' Counts occupied slots only; the "+" page never holds a slot, so it is not counted.
	''' </summary>
	Friend ReadOnly Property TabCount() As Integer
		Get
			Dim num As Integer = 0
			For i As Integer = 0 To Length() - 1
				If Me.TabUse(i) <> -1 Then
					num += 1
				End If
			Next
			Return num
		End Get
	End Property
	''' <summary>
	''' Only the second index is range-checked: outside 0..STRAGEMAX the getter returns 0 and the
	''' setter drops the write, while a bad slot index still throws.
	''' </summary>
	Friend Property strageInteger(ByVal num As Integer, ByVal num2 As Integer) As Integer
		Get
			If num2 < 0 OrElse num2 > STRAGEMAX Then
				Return 0
			End If
			Return e_strageInteger(num, num2)
		End Get
		Set(ByVal Value As Integer)
			If num2 >= 0 AndAlso num2 <= STRAGEMAX Then
				e_strageInteger(num, num2) = Value
			End If
		End Set
	End Property
	''' <summary>
	''' Same checks as strageInteger, but an out-of-range read returns Nothing.
	''' </summary>
	Friend Property strageString(ByVal num As Integer, ByVal num2 As Integer) As String
		Get
			If num2 < 0 OrElse num2 > STRAGEMAX Then
				Return Nothing
			End If
			Return e_strageString(num, num2)
		End Get
		Set(ByVal Value As String)
			If num2 >= 0 AndAlso num2 <= STRAGEMAX Then
				e_strageString(num, num2) = Value
			End If
		End Set
	End Property

	Private ReadOnly Property TabIncrementValue() As Integer
		Get
			Return e_tabIncrement
		End Get
	End Property
	Private Sub TabIncrement()
		e_tabIncrement += 1
	End Sub

	Friend Function Length() As Integer
		Return e_tabUse.Length
	End Function

	''' <summary>
	''' Creates the slot's page and captions it with the running counter, e.g. the third tab ever
	''' opened shows "3" even if tabs 1 and 2 were closed.
	''' </summary>
	Private Sub TabPageInit(ByVal num As Integer)
		TabPage(num) = New TabPage
		TabPage(num).BackColor = Color.White
		TabPage(num).Text = Me.TabIncrementValue.ToString
		Me.TabIncrement()
	End Sub
	''' <summary>
	''' Builds the toolbar and browser inside the slot's page, so it must run after TabPageInit.
	''' Sizes come from the TabControl: with a width of 800 the buttons sit at x 0, 26 and 52, the
	''' URL box starts at 79 with width 648, download sits at 730 and close at 764, both anchored
	''' right so they follow resizes.
	''' </summary>
	Private Sub TabPartsInit(ByVal num As Integer)
		ButtonBack(num) = New Button
		ButtonBack(num).Image = New Bitmap(Me.GetType, "back.gif")
		ButtonBack(num).Size = New Size(23, 23)
		ButtonBack(num).Location = New Point(0, 1)
		ButtonBack(num).BackColor = Color.Transparent
		ButtonBack(num).TabStop = False
		TabPage(num).Controls.Add(ButtonBack(num))
		' Back and Forward start disabled because a new browser has no history.
		ButtonBack(num).Enabled = False

		ButtonForward(num) = New Button
		ButtonForward(num).Image = New Bitmap(Me.GetType, "next.gif")
		ButtonForward(num).Size = New Size(23, 23)
		ButtonForward(num).Location = New Point(26, 1)
		ButtonForward(num).BackColor = Color.Transparent
		ButtonForward(num).TabStop = False
		TabPage(num).Controls.Add(ButtonForward(num))
		ButtonForward(num).Enabled = False

		ButtonReload(num) = New Button
		ButtonReload(num).Image = New Bitmap(Me.GetType, "reload.gif")
		ButtonReload(num).Size = New Size(23, 23)
		ButtonReload(num).Location = New Point(52, 1)
		ButtonReload(num).BackColor = Color.Transparent
		ButtonReload(num).TabStop = False
		TabPage(num).Controls.Add(ButtonReload(num))

		ButtonDL(num) = New Button
		ButtonDL(num).Image = New Bitmap(Me.GetType, "download.gif")
		ButtonDL(num).Size = New Size(23, 23)
		ButtonDL(num).Anchor = AnchorStyles.Top Or AnchorStyles.Right
		ButtonDL(num).Location = New Point(Form1.TabControl1.Size.Width - 70, 1)
		ButtonDL(num).BackColor = Color.Transparent
		TabPage(num).Controls.Add(ButtonDL(num))

		ButtonExit(num) = New Button
		ButtonExit(num).Image = New Bitmap(Me.GetType, "exit.gif")
		ButtonExit(num).Size = New Size(23, 23)
		ButtonExit(num).Anchor = AnchorStyles.Top Or AnchorStyles.Right
		ButtonExit(num).Location = New Point(Form1.TabControl1.Size.Width - 36, 1)
		ButtonExit(num).TabStop = False
		TabPage(num).Controls.Add(ButtonExit(num))

		TextUrl(num) = New TextBox
		TextUrl(num).Size = New Size(Form1.TabControl1.Size.Width - 152, 19)
		TextUrl(num).Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
		TextUrl(num).Location = New Point(79, 3)
		TextUrl(num).ImeMode = Windows.Forms.ImeMode.Off
		TabPage(num).Controls.Add(TextUrl(num))

		' Only the built-in WebBrowser gets a NewWindow handler. Every engine's browser fills the
		' page below the toolbar at y 25, sized width - 9 by height - 51.
		If Form1.renderEngine = EngWebBrowser.WebBrowser Then
			WebBrowser(num) = New WebBrowser
			CType(WebBrowser(num), WebBrowser).Size = New Size(Form1.TabControl1.Size.Width - 9, Form1.TabControl1.Size.Height - 51)
			CType(WebBrowser(num), WebBrowser).Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
			CType(WebBrowser(num), WebBrowser).Location = New Point(0, 25)
			CType(WebBrowser(num), WebBrowser).ScriptErrorsSuppressed = True
			TabPage(num).Controls.Add(CType(WebBrowser(num), WebBrowser))
			AddHandler CType(WebBrowser(num), WebBrowser).NewWindow, AddressOf Me.externalNewWindow
		ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
			WebBrowser(num) = New Gecko.GeckoWebBrowser
			CType(WebBrowser(num), Gecko.GeckoWebBrowser).Size = New Size(Form1.TabControl1.Size.Width - 9, Form1.TabControl1.Size.Height - 51)
			CType(WebBrowser(num), Gecko.GeckoWebBrowser).Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
			CType(WebBrowser(num), Gecko.GeckoWebBrowser).Location = New Point(0, 25)
			TabPage(num).Controls.Add(CType(WebBrowser(num), Gecko.GeckoWebBrowser))
		ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
			WebBrowser(num) = New WebKit.WebKitBrowser
			CType(WebBrowser(num), WebKit.WebKitBrowser).Size = New Size(Form1.TabControl1.Size.Width - 9, Form1.TabControl1.Size.Height - 51)
			CType(WebBrowser(num), WebKit.WebKitBrowser).Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
			CType(WebBrowser(num), WebKit.WebKitBrowser).Location = New Point(0, 25)
			TabPage(num).Controls.Add(CType(WebBrowser(num), WebKit.WebKitBrowser))
		End If
	End Sub

	''' <summary>
	''' Re-appends the shared "+" page so that it stays the last page in the TabControl.
	''' </summary>
	Private Sub tabPlusAdd()
		TabPlus.Text = "+"
		Form1.TabControl1.TabPages.Add(TabPlus)
	End Sub
	''' <summary>
	''' Claims the lowest free slot and returns its number, or -1 when all 21 slots are taken.
	''' </summary>
	Friend Function tabPageAdd() As Integer
		'使われていないindexを探し、あれば新タブ作成
		Dim i As Integer = 0
		Do
			If Me.TabUse(i) = -1 Then
				Exit Do
			End If
			i += 1
		Loop While i <= TABMAX
		' i reaches 21 only when every slot 0..20 was in use; the loop condition stops before
		' TabUse(21) is read.
		If i > TABMAX Then
			Return -1
		End If

		Me.TabPageInit(i)
		' The "+" page is taken out first so the new page is appended after the existing tabs,
		' then it is added back at the end.
		Form1.TabControl1.Controls.Remove(TabPlus)
		Form1.TabControl1.TabPages.Add(Me.TabPage(i))

		Me.TabPartsInit(i)
		' Walks SelectedIndex through every position from 0 upward while the "+" page is out of
		' the control.
		For index As Integer = 0 To Form1.TabControl1.TabPages.Count
			Form1.TabControl1.SelectedIndex = index
		Next
		Me.tabPlusAdd()

		' With "+" back as the last page, the new page sits at Count - 2; e.g. two open tabs plus
		' "+" give Count 4 and position 2.
		Me.TabUse(i) = Form1.TabControl1.TabPages.Count - 2
		For i2 As Integer = 0 To STRAGEMAX
			e_strageInteger(i, i2) = 0
			e_strageString(i, i2) = Nothing
		Next
		Return i
	End Function
	''' <summary>
	''' Frees slot num: disposes its controls and page, marks it free, clears its storage and shifts
	''' down the stored position of each slot after selectedIndex, which must be the removed page's
	''' TabControl position. E.g. positions 0, 1, 2 with position 1 removed become 0, -1, 1.
	''' </summary>
	Friend Sub Minus(ByVal num As Integer, ByVal selectedIndex As Integer)
		'タブ破棄
		ButtonBack(num).Dispose()
		ButtonForward(num).Dispose()
		ButtonReload(num).Dispose()
		ButtonDL(num).Dispose()
		ButtonExit(num).Dispose()
		TextUrl(num).Dispose()
		' Disposes through the engine selected now, so it relies on the same renderEngine value
		' that was used when the slot was built.
		If Form1.renderEngine = EngWebBrowser.WebBrowser Then
			CType(WebBrowser(num), WebBrowser).Dispose()
		ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
			CType(WebBrowser(num), Gecko.GeckoWebBrowser).Dispose()
		ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
			CType(WebBrowser(num), WebKit.WebKitBrowser).Dispose()
		End If

		TabPage(num).Dispose()
		Me.TabUse(num) = -1
		For i As Integer = 0 To STRAGEMAX
			e_strageInteger(num, i) = 0
			e_strageString(num, i) = Nothing
		Next
		For i As Integer = 0 To Length() - 1
			' Free slots hold -1 and are never shifted, because selectedIndex is 0 or more for a
			' real page.
			If Me.TabUse(i) > selectedIndex Then
				Me.TabUse(i) -= 1
			End If
		Next
	End Sub

	''' <summary>
	''' Slot of the selected page, or -1 when the selection is the "+" page or no slot records that
	''' position.
	''' </summary>
	Friend Function currentIndex() As Integer
		Return currentIndexEquals(Form1.TabControl1.SelectedIndex)
	End Function
	''' <summary>
	''' Linear scan from slot 0 that returns the first slot holding sIndex, or -1.
	''' </summary>
	Friend Function currentIndexEquals(ByVal sIndex As Integer) As Integer
		'現在選択されているタブのindex.
		Dim currentNum As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sIndex = Me.TabUse(i) Then
				currentNum = i
				Exit For
			End If
		Next
		Return currentNum
	End Function
	''' <summary>
	''' Compares only against the array for the current engine, through the WebBrowser property, and
	''' returns the first matching slot or -1.
	''' </summary>
	Friend Function WebBrowserEquals(ByVal sender As Object) As Integer
		'senderと一致するwebBrowserのindex.
		Dim num As Integer = -1
		Dim i As Integer
		For i = 0 To Length() - 1
			If sender.Equals(Me.WebBrowser(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function
	''' <summary>
	''' Same first-match scan as the other *Equals lookups, mapping a clicked control back to its
	''' slot and returning -1 when nothing matches.
	''' </summary>
	Friend Function ButtonExitEquals(ByVal sender As Object) As Integer
		'senderと一致するbuttonExitのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.ButtonExit(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function
	Friend Function ButtonBackEquals(ByVal sender As Object) As Integer
		'senderと一致するbuttonBackのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.ButtonBack(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function
	Friend Function ButtonForwardEquals(ByVal sender As Object) As Integer
		'senderと一致するbuttonForwardのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.ButtonForward(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function
	Friend Function ButtonReloadEquals(ByVal sender As Object) As Integer
		'senderと一致するbuttonReloadのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.ButtonReload(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function
	Friend Function ButtonDLEquals(ByVal sender As Object) As Integer
		'senderと一致するbuttonDLのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.ButtonDL(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function

	Friend Function TextUrlEquals(ByVal sender As Object) As Integer
		'senderと一致するtextUrlのindex.
		Dim num As Integer = -1
		For i As Integer = 0 To Length() - 1
			If sender.Equals(Me.TextUrl(i)) Then
				num = i
				Exit For
			End If
		Next
		Return num
	End Function

	''' <summary>
	''' Handles NewWindow from the built-in WebBrowser. Setting 0 leaves the default new window
	''' alone. Otherwise the link target comes from the status text, or failing that from the href
	''' of the focused element in the selected tab; a target not starting with "http" is left to the
	''' default behaviour.
	''' </summary>
	Private Sub externalNewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
		If Form1.initial.settingExternalWebBrowserAction = 0 Then
			Return
		End If
		Dim statusUrl As String = ""
		If Form1.renderEngine = EngWebBrowser.WebBrowser Then
			statusUrl = CType(sender, WebBrowser).StatusText
		ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
			statusUrl = CType(sender, Gecko.GeckoWebBrowser).StatusText
		ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
		End If
		If statusUrl.StartsWith("http") = False Then
			'statusText に無い場合、閲覧中のURL内にエントリされているものなら採用
			If Form1.renderEngine = EngWebBrowser.WebBrowser Then
				statusUrl = CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex), WebBrowser).Document.ActiveElement.GetAttribute("href")
			ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
				statusUrl = CType(CType(CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex), Gecko.GeckoWebBrowser).Document, Gecko.GeckoDomDocument).ActiveElement, Gecko.GeckoElement).GetAttribute("href")
			ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
			End If
			If statusUrl.StartsWith("http") = False Then
				Return
			End If
		End If
		' From here the default window is suppressed; only the failure path below can restore it.
		e.Cancel = True
		'タブの追加
		If (Form1.initial.settingExternalWebBrowserAction = 1 AndAlso Control.ModifierKeys = Keys.Control) OrElse Form1.initial.settingExternalWebBrowserAction = 3 Then
			Try
				' The URL is wrapped in double quotes and its own quotes become %22, so the
				' external program receives it as one argument.
				System.Diagnostics.Process.Start(Form1.initial.settingExternalWebBrowser, """" & statusUrl.Replace("""", "%22") & """")
			Catch ex As Exception
				If MessageBox.Show(Form1, "Ctrlキーを押しながらの外部リンククリックで、指定のブラウザが開けませんでした。" & "IEで開きますか?", Form1.APPNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
					' Answering Yes lets the built-in browser open its default window.
					e.Cancel = False
				End If
			End Try
		Else
			' The URL is sent to whichever slot currentIndex returns after Form1.tabPageAdd
			' finishes.
			Form1.tabPageAdd()
			If Form1.renderEngine = EngWebBrowser.WebBrowser Then
				CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex), WebBrowser).Navigate(statusUrl)
			ElseIf Form1.renderEngine = EngWebBrowser.Gecko Then
				CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex), Gecko.GeckoWebBrowser).Navigate(statusUrl)
			ElseIf Form1.renderEngine = EngWebBrowser.WebKit Then
				CType(Form1.webTab.WebBrowser(Form1.webTab.currentIndex), WebKit.WebKitBrowser).Navigate(statusUrl)
			End If
		End If
	End Sub

End Class
