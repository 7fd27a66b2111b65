''' <summary>
''' Counts down, on each tick of Timer1, to a start moment and a stop moment, each built from a date
''' picker and a time picker. When a moment has passed and its box is ticked, the handler clears the
''' box and calls Form1's run or stop handler, so each arming fires once.
''' </summary>
Public Class FormTimer

    '定時にアドインを実行・停止する(C_timerTBのウインドウ版)
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If countDown(DateTimePickerStartDate, DateTimePickerStartTime, LabelStart) AndAlso CheckExec.Checked Then
            CheckExec.Checked = False
            Form1.ToolStripButtonExec_Click(Nothing, Nothing)
        End If
        If countDown(DateTimePickerStopDate, DateTimePickerStopTime, LabelStop) AndAlso CheckStop.Checked Then
            CheckStop.Checked = False
            Form1.ToolStripButtonStop_Click(Nothing, Nothing)
        End If
    End Sub

    '日付と時刻までの残りを表示し、その時刻になっていればTrueを返す
    Private Function countDown(ByVal datePicker As DateTimePicker, ByVal timePicker As DateTimePicker, ByVal label As Label) As Boolean
        ' Seconds are rounded up, so 0.2 s left shows as 1 s, and 0 or less counts as reached and
        ' is shown negated in red.
        Dim sec As Long = Math.Ceiling((datePicker.Value.Date.Add(timePicker.Value.TimeOfDay) - DateTime.Now).TotalSeconds)
        Dim strTime As String = ""
        label.ForeColor = Color.Black
        If sec <= 0 Then
            label.ForeColor = Color.Red
            strTime = "-"
            sec = -sec
        End If
        label.Text = strTime + (sec \ 3600).ToString() + "時間" + ((sec \ 60) Mod 60).ToString() + "分" + (sec Mod 60).ToString() + "秒後"
        Return strTime = "-"
    End Function

End Class
