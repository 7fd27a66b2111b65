''' <summary>
''' Edits a saved list of user-agent strings with descriptions and lets one be picked for use.
''' Form1.initial holds the list as two parallel arrays, e_userAgentDescription and e_userAgentBody,
''' matched by index. Add and delete copy both arrays into lists, change them at the same index,
''' write new arrays back, and then showList redraws the list box from the descriptions.
''' </summary>
Public Class FormUserAgent

	'選んだユーザーエージェントはTextUserAgentSelectに入れるだけで、次のナビゲートの前にForm1とTabBrowserが読み取る
	'保存リストはForm1.initialのe_userAgentDescription/e_userAgentBodyで、終了時にinit.xmlへ保存される

	Private Sub FormUserAgent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		showList()
	End Sub

	'保存リストを描画
	Private Sub showList()
		ListUserAgent.Items.Clear()
		ListUserAgent.Items.AddRange(Form1.initial.e_userAgentDescription)
	End Sub

	'リストで選んだユーザーエージェントを使用する
	Private Sub ListUserAgent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUserAgent.SelectedIndexChanged
		If ListUserAgent.SelectedIndex < 0 Then Exit Sub
		' The list box shows the descriptions in array order, so its index picks the matching
		' body.
		TextUserAgentSelect.Text = Form1.initial.e_userAgentBody(ListUserAgent.SelectedIndex)
	End Sub

	'使用中のユーザーエージェントを説明を付けてリストに追加
	Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
		' An empty agent is never saved, but an empty description is allowed.
		If TextUserAgentSelect.Text = "" Then Exit Sub
		Dim d As New List(Of String)(Form1.initial.e_userAgentDescription)
		Dim b As New List(Of String)(Form1.initial.e_userAgentBody)
		d.Add(TextDescription.Text)
		b.Add(TextUserAgentSelect.Text)
		Form1.initial.e_userAgentDescription = d.ToArray()
		Form1.initial.e_userAgentBody = b.ToArray()
		TextDescription.Text = ""
		showList()
	End Sub

	'リストで選んだものを削除
	Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
		Dim i As Integer = ListUserAgent.SelectedIndex
		If i < 0 Then Exit Sub
		Dim d As New List(Of String)(Form1.initial.e_userAgentDescription)
		Dim b As New List(Of String)(Form1.initial.e_userAgentBody)
		d.RemoveAt(i)
		b.RemoveAt(i)
		Form1.initial.e_userAgentDescription = d.ToArray()
		Form1.initial.e_userAgentBody = b.ToArray()
		showList()
	End Sub

	'オリジナルのユーザーエージェントに戻す
	Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click
		ListUserAgent.SelectedIndex = -1
		TextUserAgentSelect.Text = ""
	End Sub

End Class
