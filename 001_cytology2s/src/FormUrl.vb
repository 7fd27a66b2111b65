Imports System.IO

Public Class FormUrl

	'表示のたびに現在のURLリストを読み込む(ShowDialogで閉じたフォームは破棄されないので、キャンセルした編集はここで捨てる)
	Private Sub FormUrl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			TextUrlList.Text = Form1.urllist
		End If
	End Sub

	'URLリストをShift_JISで保存して閉じる(キャンセルボタンは何もせずに閉じる)
	Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
		Dim w As StreamWriter
		' Joining Lines leaves no trailing newline, so the file and Form1.urllist hold identical
		' text.
		Dim s As String = String.Join(vbCrLf, TextUrlList.Lines)     '改行はCRLFに揃える
		Try
			w = New StreamWriter(Form1.cytology2sDirectory + "\" + Form1.URLLISTFILE, False, System.Text.Encoding.GetEncoding("shift_jis"))
			w.Write(s)
			w.Close()
		Catch ex As Exception
			MessageBox.Show(Me, "URLリストが書き込みでオープン出来ませんでした" + vbCrLf + Form1.cytology2sDirectory + "\" + Form1.URLLISTFILE, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
		' Form1.urllist changes only after the write succeeded. On failure it keeps its old text
		' and the form stays open.
		Form1.urllist = s
		Me.Close()
	End Sub

End Class
