''' <summary>
''' The control of this program that lies under the mouse cursor when the instance is made; text
''' and keys are typed into it.
''' </summary>
Public Class ClientHwnd

    Private target As Control

    Public Sub New()
        Dim pt As Point = Cursor.Position
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If f.Visible AndAlso f.Bounds.Contains(pt) Then
                target = f
                Dim child As Control = f.GetChildAtPoint(f.PointToClient(pt), GetChildAtPointSkip.Invisible)
                While child IsNot Nothing
                    target = child
                    child = target.GetChildAtPoint(target.PointToClient(pt), GetChildAtPointSkip.Invisible)
                End While
                Exit For
            End If
        Next
    End Sub

    '文字列を送る
    Public Sub PostText(ByVal s As String)
        ' Mono's SendKeys types shifted signs unshifted (":" as ";") and rejects "{{}", so a text
        ' box gets the text at its caret, as typing puts it.
        If TypeOf target Is TextBoxBase AndAlso Not target.IsDisposed Then
            target.FindForm().Activate()
            target.Focus()
            CType(target, TextBoxBase).SelectedText = s
            Exit Sub
        End If
        Dim keys As New System.Text.StringBuilder
        For Each c As Char In s
            If "+^%~(){}[]".IndexOf(c) >= 0 Then
                keys.Append("{").Append(c).Append("}")
            Else
                keys.Append(c)
            End If
        Next
        send(keys.ToString())
    End Sub

    'キーを送る
    Public Sub PostKey(ByVal key As Keys)
        Select Case key
            Case Keys.Enter
                send("{ENTER}")
            Case Keys.Back
                send("{BACKSPACE}")
            Case Keys.Escape
                send("{ESC}")
            Case Keys.PageUp
                send("{PGUP}")
            Case Keys.PageDown
                send("{PGDN}")
            Case Else
                send("{" & key.ToString().ToUpper() & "}")
        End Select
    End Sub

    Private Sub send(ByVal keys As String)
        If target Is Nothing OrElse target.IsDisposed OrElse keys = "" Then Exit Sub
        target.FindForm().Activate()
        target.Focus()
        SendKeys.SendWait(keys)
    End Sub

End Class
