<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTimer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckExec = New System.Windows.Forms.CheckBox()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStartTime = New System.Windows.Forms.DateTimePicker()
        Me.LabelStart = New System.Windows.Forms.Label()
        Me.CheckStop = New System.Windows.Forms.CheckBox()
        Me.DateTimePickerStopDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStopTime = New System.Windows.Forms.DateTimePicker()
        Me.LabelStop = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'CheckExec
        '
        Me.CheckExec.AutoSize = True
        Me.CheckExec.Location = New System.Drawing.Point(12, 12)
        Me.CheckExec.Name = "CheckExec"
        Me.CheckExec.TabIndex = 0
        Me.CheckExec.Text = "実行"
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.CustomFormat = "yyyy年MM月dd日(ddd)"
        Me.DateTimePickerStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(12, 36)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(160, 19)
        Me.DateTimePickerStartDate.TabIndex = 1
        '
        'DateTimePickerStartTime
        '
        Me.DateTimePickerStartTime.CustomFormat = "HH時mm分ss秒"
        Me.DateTimePickerStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerStartTime.Location = New System.Drawing.Point(180, 36)
        Me.DateTimePickerStartTime.Name = "DateTimePickerStartTime"
        Me.DateTimePickerStartTime.ShowUpDown = True
        Me.DateTimePickerStartTime.Size = New System.Drawing.Size(110, 19)
        Me.DateTimePickerStartTime.TabIndex = 2
        '
        'LabelStart
        '
        Me.LabelStart.AutoSize = True
        Me.LabelStart.Location = New System.Drawing.Point(12, 62)
        Me.LabelStart.Name = "LabelStart"
        Me.LabelStart.TabIndex = 3
        Me.LabelStart.Text = "00時間00分00秒後"
        '
        'CheckStop
        '
        Me.CheckStop.AutoSize = True
        Me.CheckStop.Location = New System.Drawing.Point(12, 92)
        Me.CheckStop.Name = "CheckStop"
        Me.CheckStop.TabIndex = 4
        Me.CheckStop.Text = "停止"
        '
        'DateTimePickerStopDate
        '
        Me.DateTimePickerStopDate.CustomFormat = "yyyy年MM月dd日(ddd)"
        Me.DateTimePickerStopDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerStopDate.Location = New System.Drawing.Point(12, 116)
        Me.DateTimePickerStopDate.Name = "DateTimePickerStopDate"
        Me.DateTimePickerStopDate.Size = New System.Drawing.Size(160, 19)
        Me.DateTimePickerStopDate.TabIndex = 5
        '
        'DateTimePickerStopTime
        '
        Me.DateTimePickerStopTime.CustomFormat = "HH時mm分ss秒"
        Me.DateTimePickerStopTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerStopTime.Location = New System.Drawing.Point(180, 116)
        Me.DateTimePickerStopTime.Name = "DateTimePickerStopTime"
        Me.DateTimePickerStopTime.ShowUpDown = True
        Me.DateTimePickerStopTime.Size = New System.Drawing.Size(110, 19)
        Me.DateTimePickerStopTime.TabIndex = 6
        '
        'LabelStop
        '
        Me.LabelStop.AutoSize = True
        Me.LabelStop.Location = New System.Drawing.Point(12, 142)
        Me.LabelStop.Name = "LabelStop"
        Me.LabelStop.TabIndex = 7
        Me.LabelStop.Text = "00時間00分00秒後"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'FormTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 168)
        Me.Controls.Add(Me.CheckExec)
        Me.Controls.Add(Me.DateTimePickerStartDate)
        Me.Controls.Add(Me.DateTimePickerStartTime)
        Me.Controls.Add(Me.LabelStart)
        Me.Controls.Add(Me.CheckStop)
        Me.Controls.Add(Me.DateTimePickerStopDate)
        Me.Controls.Add(Me.DateTimePickerStopTime)
        Me.Controls.Add(Me.LabelStop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormTimer"
        Me.Text = "タイマー"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckExec As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePickerStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelStart As System.Windows.Forms.Label
    Friend WithEvents CheckStop As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePickerStopDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerStopTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelStop As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
