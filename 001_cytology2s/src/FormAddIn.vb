Imports System.IO

Public Class FormAddIn

    ''' <summary>
    ''' An empty value means no file is chosen, and the save and delete handlers refuse to act on
    ''' it.
    ''' </summary>
    Private fileName As String = ""     '編集中のアドインプログラムファイル(アドインディレクトリーからの相対パス)

    '表示の度にアドインプログラムファイル一覧を読み込む
    Private Sub FormAddIn_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' listFiles also clears the selection and the edit box, so unsaved edits are dropped each
        ' time the form is shown.
        listFiles()
    End Sub

    'アドインディレクトリーとそのサブディレクトリーの*.txtを一覧にする(Form1.addInToToolMenuと同じ)
    Private Sub listFiles()
        Dim s1 As String

        ListBoxFile.Items.Clear()
        fileName = ""
        TextCode.Text = ""
        Try
            For Each s1 In Directory.GetFiles(Form1.addInDirectory, "*.txt", SearchOption.AllDirectories)
                ' The directory prefix and the separator after it are cut off. For example,
                ' addInDirectory\sub\x.txt is listed as sub\x.txt. The other handlers rebuild the
                ' full path by joining the directory, a backslash and this entry.
                ListBoxFile.Items.Add(s1.Substring(Form1.addInDirectory.Length + 1))
            Next
        Catch ex As Exception
            MessageBox.Show(Me, "アドインプログラムファイル一覧が読み取りでオープン出来ませんでした" + vbCrLf + Form1.addInDirectory, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '選んだアドインプログラムを編集ボックスに読み込む
    Private Sub ListBoxFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxFile.SelectedIndexChanged
        ' A selection of -1, as when the list is emptied, is ignored and leaves the edit box as it
        ' is.
        If ListBoxFile.SelectedIndex = -1 Then Exit Sub
        fileName = ListBoxFile.SelectedItem.ToString
        Try
            'Form1と同じくShift_JISで読む
            TextCode.Text = File.ReadAllText(Form1.addInDirectory + "\" + fileName, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(Me, "アドインプログラムが読み取りでオープン出来ませんでした" + vbCrLf + Form1.addInDirectory + "\" + fileName, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '「保存」ボタン　編集ボックスの内容をShift_JISで保存する
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' Saving writes to the entry chosen in the list, not to the name typed in TextName.
        If fileName = "" Then
            MessageBox.Show(Me, "保存するアドインプログラムを選んでください", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            File.WriteAllText(Form1.addInDirectory + "\" + fileName, TextCode.Text, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(Me, "アドインプログラムが保存出来ませんでした" + vbCrLf + Form1.addInDirectory + "\" + fileName, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '「新規作成」ボタン　ファイル名の空のアドインプログラムを作って選ぶ
    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        Dim name As String = TextName.Text.Trim

        If name = "" Then
            MessageBox.Show(Me, "ファイル名を入力してください", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Form1 lists only *.txt, so the extension is added when missing.
        If Not name.ToLower.EndsWith(".txt") Then name = name + ".txt"
        ' An existing file is never overwritten: the name is refused and nothing is created.
        If File.Exists(Form1.addInDirectory + "\" + name) Then
            MessageBox.Show(Me, name + " は既に有ります", Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            File.WriteAllText(Form1.addInDirectory + "\" + name, "", System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(Me, "アドインプログラムが作成出来ませんでした" + vbCrLf + Form1.addInDirectory + "\" + name, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Rebuilding the list and then selecting the new name raises SelectedIndexChanged when the
        ' name matches an entry. That loads the empty file into the edit box and makes it the
        ' current fileName.
        TextName.Text = ""
        listFiles()
        ListBoxFile.SelectedItem = name
    End Sub

    '「削除」ボタン
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If fileName = "" Then Exit Sub
        If MessageBox.Show(Me, fileName + " を削除しますか?", Form1.APPNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Try
            File.Delete(Form1.addInDirectory + "\" + fileName)
        Catch ex As Exception
            MessageBox.Show(Me, "アドインプログラムが削除出来ませんでした" + vbCrLf + Form1.addInDirectory + "\" + fileName, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The list is rebuilt even when the delete failed, which also clears fileName and the edit
        ' box.
        listFiles()
    End Sub

End Class
