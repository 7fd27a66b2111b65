''' <summary>
''' The control of this program that lies under the mouse cursor when the instance is made; text
''' and keys are typed into it.
''' </summary>
Public Class ClientHwnd

    Private target As Control

    Public Sub New()
        Dim pt As Point = Cursor.Position
        ' Forms are searched from the last entry of Application.OpenForms down to the first, and
        ' the first visible form whose bounds hold the cursor is taken. If no form does, target
        ' stays Nothing and every later send does nothing.
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If f.Visible AndAlso f.Bounds.Contains(pt) Then
                target = f
                Dim child As Control = f.GetChildAtPoint(f.PointToClient(pt), GetChildAtPointSkip.Invisible)
                ' This loop descends one level at a time. Each time it converts the screen point
                ' into the current control's client coordinates, skipping hidden children. target
                ' therefore ends as the deepest visible control under the cursor.
                While child IsNot Nothing
                    target = child
                    child = target.GetChildAtPoint(target.PointToClient(pt), GetChildAtPointSkip.Invisible)
                End While
                Exit For
            End If
        Next
    End Sub

    '文字列を送る(MonoのSendKeysはShiftの要る記号や{}で囲んだ記号を打てないので、1文字ずつWM_CHARとして渡す)
    Public Sub PostText(ByVal s As String)
        If Not focusTarget() Then Exit Sub
        Dim wndProc As System.Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
        For Each c As Char In s
            ' &H102 is WM_CHAR. Each character goes straight to the control's protected WndProc
            ' through reflection, with its UTF-16 code as wParam.
            wndProc.Invoke(target, New Object() {Message.Create(target.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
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
                ' Other keys are sent as their enum name in braces, for example Keys.Tab becomes
                ' {TAB}.
                send("{" & key.ToString().ToUpper() & "}")
        End Select
    End Sub

    Private Sub send(ByVal keys As String)
        If Not focusTarget() Then Exit Sub
        ' SendWait types into whatever has the focus, which is why focusTarget must move the focus
        ' first.
        SendKeys.SendWait(keys)
    End Sub

    '送り先のコントロールにフォーカスを移す(無ければFalse)
    Private Function focusTarget() As Boolean
        If target Is Nothing OrElse target.IsDisposed Then Return False
        target.FindForm().Activate()
        target.Focus()
        Return True
    End Function

End Class
