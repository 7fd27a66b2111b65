Public Class FormSurvey

	Private tabRectangle As Rectangle      '前回setRectangleを呼んだときのタブ領域(スクリーン座標)

	'開いている間だけタイマーで測定する(Showで開くので閉じるとフォームは破棄される)
	Private Sub FormSurvey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Timer1.Start()
	End Sub

	'マウス位置(スクリーンとブラウザー基準)とその色を表示
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Dim p As Point = Cursor.Position
		Dim col As Integer = New ScreenHwnd().GetColor(p.X, p.Y)     '&H00BBGGRR
		Dim r As New Rectangle(Form1.TabControl1.PointToScreen(Point.Empty), Form1.TabControl1.Size)

		' setRectangle moves the focus to the browser, so it is called only when the tabs have moved
		' or changed size; calling it on every tick would take the focus from whatever is typed in Form1.
		If r <> tabRectangle Then
			tabRectangle = r
			Form1.setRectangle()
		End If
		LabelScreen.Text = "スクリーン： X=" & p.X & "  Y=" & p.Y
		LabelBrowser.Text = "ブラウザー： X=" & (p.X - ScreenHwnd.e___screenHwnd_left) & "  Y=" & (p.Y - ScreenHwnd.e___screenHwnd_top)
		LabelColor.Text = "色： " & col & " (&&H" & Hex(col).PadLeft(6, "0"c) & ")"
		LabelRGB.Text = "RGB： " & String.Format("#{0:X2}{1:X2}{2:X2}", col And &HFF, (col >> 8) And &HFF, (col >> 16) And &HFF)
	End Sub

End Class
