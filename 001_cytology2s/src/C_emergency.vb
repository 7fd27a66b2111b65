''' <summary>
''' Watches for Shift, Ctrl and Alt held together, sampling once a second while armed by
''' EmergencySet(True) or the True constructor. Each tick with all three held adds one to the count,
''' and any other tick zeroes it. So the second consecutive held tick disarms the timer and calls
''' Form1.ToolStripButtonStop_Click with Nothing arguments. Arming removes the Tick handler before
''' adding it, so repeated arming attaches it once.
''' </summary>
Public Class C_emergency

    Private emergencyPressCount As Integer
    Private timer01 As New Timer

    Public Sub New()

    End Sub
    Public Sub New(ByVal flag As Boolean)
        EmergencySet(flag)
    End Sub

    Public Sub EmergencySet(ByVal flag As Boolean)

        If flag = True Then
            'フラグがtrueなら

            'カウント初期化
            emergencyPressCount = 0

            'タイマー設定
            RemoveHandler timer01.Tick, AddressOf timer01_Tick
            AddHandler timer01.Tick, AddressOf timer01_Tick
            timer01.Interval = 1000
            timer01.Enabled = True

        Else
            'フラグがfalseなら

            RemoveHandler timer01.Tick, AddressOf timer01_Tick
            timer01.Enabled = False
        End If
    End Sub

    Private Sub timer01_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If My.Computer.Keyboard.ShiftKeyDown AndAlso _
           My.Computer.Keyboard.CtrlKeyDown AndAlso _
           My.Computer.Keyboard.AltKeyDown Then

            'カウントを足して、もしくは超過して
            emergencyPressCount += 1
        Else
            'カウントを初期化してReturn
            emergencyPressCount = 0
            Exit Sub
        End If
        If emergencyPressCount >= 2 Then
            'カウントが2以上なら
            EmergencySet(False)
            Form1.ToolStripButtonStop_Click(Nothing, Nothing)
        End If

    End Sub


End Class
