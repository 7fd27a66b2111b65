''' <summary>
''' Keeps a panel of buttons that type stored strings into whatever control lies at a chosen point
''' over the current browser tab, and edits those entries and the panel's settings. Entries and
''' settings live in Form1.initial, while names and strs are working copies that entriesStore writes
''' back as new arrays before rebuilding the list and the buttons. buttonsLayout makes one button
''' per entry, tagged with its index into e_strPanelStr. strButton_Click moves the cursor to the
''' target point, lets ClientHwnd pick the control there, puts the cursor back and sends the text.
''' </summary>
Public Class FormStrPanel

    '編集中の項目(ボタンの名前と送る文字列)
    Private names As List(Of String)
    ''' <summary>
    ''' strs(i) is the text sent for names(i). Adding, changing and removing always touch both lists
    ''' at the same index.
    ''' </summary>
    Private strs As List(Of String)

    '文字入力パネルの表示
    Private Sub FormStrPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        names = New List(Of String)(Form1.initial.e_strPanelName)
        strs = New List(Of String)(Form1.initial.e_strPanelStr)
        ' The list box shows the names in the same order, so its SelectedIndex indexes both
        ' working lists.
        ListBoxEntry.Items.AddRange(Form1.initial.e_strPanelName)
        buttonsLayout()
        settingShow()
    End Sub

    '設定値を設定タブに表示する
    Private Sub settingShow()
        RadioVertical.Checked = Form1.initial.strPanelDirection
        RadioHorizontal.Checked = Not Form1.initial.strPanelDirection
        CheckAddEnter.Checked = Form1.initial.strPanelAddEnter
        CheckTopmost.Checked = Form1.initial.strPanelTopmost
        CheckButtonsize.Checked = Form1.initial.strPanelButtonsize
        TextButtonsizeW.Text = Form1.initial.strPanelButtonsizeW.ToString()
        TextButtonsizeH.Text = Form1.initial.strPanelButtonsizeH.ToString()
        TextWidth.Text = Me.Width.ToString()
        TextHeight.Text = Me.Height.ToString()
        ComboReference.SelectedIndex = Form1.initial.strPanelReference
        TextOffsetX.Text = Form1.initial.strPanelOffsetX.ToString()
        TextOffsetY.Text = Form1.initial.strPanelOffsetY.ToString()
    End Sub

    '項目ごとのボタンを作り、並び・大きさ・最前面・ウインドウの大きさを反映する
    Private Sub buttonsLayout()
        ' Disposing a button also removes it from Controls, so index 0 is always the next old
        ' button and the loop ends when none is left.
        While FlowLayoutPanelButtons.Controls.Count > 0
            FlowLayoutPanelButtons.Controls(0).Dispose()
        End While
        If Form1.initial.strPanelDirection Then
            FlowLayoutPanelButtons.FlowDirection = FlowDirection.TopDown
        Else
            FlowLayoutPanelButtons.FlowDirection = FlowDirection.LeftToRight
        End If
        For i As Integer = 0 To Form1.initial.e_strPanelName.Length - 1
            Dim strButton As New Button
            strButton.Text = Form1.initial.e_strPanelName(i)
            ' The Tag carries the entry index, because every button shares the one strButton_Click
            ' handler.
            strButton.Tag = i
            If Form1.initial.strPanelButtonsize Then
                strButton.Size = New Size(Form1.initial.strPanelButtonsizeW, Form1.initial.strPanelButtonsizeH)
            Else
                strButton.AutoSize = True
            End If
            AddHandler strButton.Click, AddressOf strButton_Click
            FlowLayoutPanelButtons.Controls.Add(strButton)
        Next
        Me.TopMost = Form1.initial.strPanelTopmost
        '未設定(0)の間はデザイナーの大きさのまま
        If Form1.initial.strPanelWidth > 0 AndAlso Form1.initial.strPanelHeight > 0 Then
            Me.Size = New Size(Form1.initial.strPanelWidth, Form1.initial.strPanelHeight)
        End If
    End Sub

    'ボタンの文字列をブラウザー画面の基準点+オフセットの位置にあるコントロールへ送る(C_strPanelTBと同じ手順)
    Private Sub strButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = CType(sender, Button).Tag
        Dim webBrowser1 As Control = Form1.webTab.WebBrowser(Form1.webTab.currentIndex)
        Dim s As Point = webBrowser1.PointToScreen(webBrowser1.ClientRectangle.Location)
        '基準点 0,1,2:左の上中下 3,4,5:中央の上中下 6,7,8:右の上中下
        Dim left As Integer = s.X + (Form1.initial.strPanelReference \ 3) * webBrowser1.Right / 2
        Dim top As Integer = s.Y + (Form1.initial.strPanelReference Mod 3) * webBrowser1.Bottom / 2
        ' The cursor is moved only long enough for ClientHwnd's constructor to find the control
        ' under it, and is put back before anything is typed.
        Dim screenHwnd As New ScreenHwnd
        screenHwnd.mStore()
        screenHwnd.mPosition(left + Form1.initial.strPanelOffsetX, top + Form1.initial.strPanelOffsetY)
        Dim chw As New ClientHwnd()
        screenHwnd.mRestore()
        ' If the point lies on no visible form of this program, ClientHwnd has no target, so
        ' neither the text nor Enter is sent.
        chw.PostText(Form1.initial.e_strPanelStr(i))
        If Form1.initial.strPanelAddEnter Then
            chw.PostKey(Keys.Enter)
        End If
        Application.DoEvents()
    End Sub

    '項目を選ぶと名前と文字列を編集欄に出す
    Private Sub ListBoxEntry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxEntry.SelectedIndexChanged
        ' An empty selection gives -1 and is ignored.
        If ListBoxEntry.SelectedIndex < 0 Then Exit Sub
        TextName.Text = names(ListBoxEntry.SelectedIndex)
        TextStr.Text = strs(ListBoxEntry.SelectedIndex)
    End Sub

    '項目の追加
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' Names need not be unique or non-empty, and an empty name still gets its own button.
        names.Add(TextName.Text)
        strs.Add(TextStr.Text)
        entriesStore()
    End Sub

    '選んだ項目の変更
    Private Sub ButtonChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        If ListBoxEntry.SelectedIndex < 0 Then Exit Sub
        names(ListBoxEntry.SelectedIndex) = TextName.Text
        strs(ListBoxEntry.SelectedIndex) = TextStr.Text
        entriesStore()
    End Sub

    '選んだ項目の削除
    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        If ListBoxEntry.SelectedIndex < 0 Then Exit Sub
        names.RemoveAt(ListBoxEntry.SelectedIndex)
        strs.RemoveAt(ListBoxEntry.SelectedIndex)
        entriesStore()
    End Sub

    '項目を初期設定へ入れ、一覧とボタンを作り直す(init.xmlへは終了時に保存される)
    Private Sub entriesStore()
        ' New arrays replace the settings' arrays, so later edits to the working lists do not
        ' reach Form1.initial until the next store.
        Form1.initial.e_strPanelName = names.ToArray()
        Form1.initial.e_strPanelStr = strs.ToArray()
        ListBoxEntry.Items.Clear()
        ListBoxEntry.Items.AddRange(Form1.initial.e_strPanelName)
        buttonsLayout()
    End Sub

    '設定の適用(ボタンの大きさはプロパティの範囲に丸められる)
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        Form1.initial.strPanelDirection = RadioVertical.Checked
        Form1.initial.strPanelAddEnter = CheckAddEnter.Checked
        Form1.initial.strPanelTopmost = CheckTopmost.Checked
        Form1.initial.strPanelButtonsize = CheckButtonsize.Checked
        Form1.initial.strPanelButtonsizeW = Form1.integerVal(TextButtonsizeW.Text)
        Form1.initial.strPanelButtonsizeH = Form1.integerVal(TextButtonsizeH.Text)
        ' A width or height of 0 leaves the window at its current size, because buttonsLayout
        ' resizes only when both are above 0.
        Form1.initial.strPanelWidth = Form1.integerVal(TextWidth.Text)
        Form1.initial.strPanelHeight = Form1.integerVal(TextHeight.Text)
        Form1.initial.strPanelReference = ComboReference.SelectedIndex
        Form1.initial.strPanelOffsetX = Form1.integerVal(TextOffsetX.Text)
        Form1.initial.strPanelOffsetY = Form1.integerVal(TextOffsetY.Text)
        buttonsLayout()
        ' settingShow then shows the stored values and the window's actual size.
        settingShow()
    End Sub

End Class
