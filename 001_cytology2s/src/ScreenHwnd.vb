''' <summary>
''' The screen as add-ins and the text-input tools see it: the browser view's rectangle in screen
''' coordinates (Form1.setRectangle keeps it current), the mouse cursor, and screen colours.
''' </summary>
Public Class ScreenHwnd

    Public Shared e___screenHwnd_left As Integer
    Public Shared e___screenHwnd_top As Integer
    Public Shared e___screenHwnd_right As Integer
    Public Shared e___screenHwnd_bottom As Integer

    Private storedPosition As Point

    'マウスカーソルの位置を保存する
    Public Sub mStore()
        storedPosition = Cursor.Position
    End Sub

    'マウスカーソルをスクリーン座標へ移動する
    Public Sub mPosition(ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = New Point(x, y)
    End Sub

    'マウスカーソルを保存した位置へ戻す
    Public Sub mRestore()
        Cursor.Position = storedPosition
    End Sub

    ''' <summary>
    ''' The screen pixel at x, y as &amp;H00BBGGRR, the order FormConvert writes.
    ''' </summary>
    Public Function GetColor(ByVal x As Integer, ByVal y As Integer) As Integer
        Using bmp As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(x, y, 0, 0, New Size(1, 1))
            End Using
            Dim col As Color = bmp.GetPixel(0, 0)
            Return (CInt(col.B) << 16) Or (CInt(col.G) << 8) Or col.R
        End Using
    End Function

End Class
