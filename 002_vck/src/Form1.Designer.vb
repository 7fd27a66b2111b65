<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.LabelSoftware = New System.Windows.Forms.Label()
        Me.LabelCurrentversion = New System.Windows.Forms.Label()
        Me.LabelNewversion = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonNG = New System.Windows.Forms.Button()
        Me.LabelFilesize = New System.Windows.Forms.Label()
        Me.LabelProgress = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'LabelSoftware
        '
        Me.LabelSoftware.AutoSize = True
        Me.LabelSoftware.BackColor = System.Drawing.Color.Transparent
        Me.LabelSoftware.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.LabelSoftware.Location = New System.Drawing.Point(30, 110)
        Me.LabelSoftware.Name = "LabelSoftware"
        Me.LabelSoftware.Size = New System.Drawing.Size(203, 12)
        Me.LabelSoftware.TabIndex = 0
        Me.LabelSoftware.Text = "------の新しいバージョンが見つかりました"
        '
        'LabelCurrentversion
        '
        Me.LabelCurrentversion.AutoSize = True
        Me.LabelCurrentversion.BackColor = System.Drawing.Color.Transparent
        Me.LabelCurrentversion.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.LabelCurrentversion.Location = New System.Drawing.Point(30, 128)
        Me.LabelCurrentversion.Name = "LabelCurrentversion"
        Me.LabelCurrentversion.Size = New System.Drawing.Size(17, 12)
        Me.LabelCurrentversion.TabIndex = 1
        Me.LabelCurrentversion.Text = "--"
        '
        'LabelNewversion
        '
        Me.LabelNewversion.AutoSize = True
        Me.LabelNewversion.BackColor = System.Drawing.Color.Transparent
        Me.LabelNewversion.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.LabelNewversion.Location = New System.Drawing.Point(30, 150)
        Me.LabelNewversion.Name = "LabelNewversion"
        Me.LabelNewversion.Size = New System.Drawing.Size(17, 12)
        Me.LabelNewversion.TabIndex = 2
        Me.LabelNewversion.Text = "--"
        '
        'ButtonOK
        '
        Me.ButtonOK.BackColor = System.Drawing.Color.Navy
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOK.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonOK.Location = New System.Drawing.Point(31, 251)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(119, 33)
        Me.ButtonOK.TabIndex = 5
        Me.ButtonOK.Text = "バージョンアップする"
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'ButtonNG
        '
        Me.ButtonNG.BackColor = System.Drawing.Color.Navy
        Me.ButtonNG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNG.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonNG.Location = New System.Drawing.Point(156, 251)
        Me.ButtonNG.Name = "ButtonNG"
        Me.ButtonNG.Size = New System.Drawing.Size(79, 33)
        Me.ButtonNG.TabIndex = 6
        Me.ButtonNG.Text = "キャンセル"
        Me.ButtonNG.UseVisualStyleBackColor = False
        '
        'LabelFilesize
        '
        Me.LabelFilesize.AutoSize = True
        Me.LabelFilesize.BackColor = System.Drawing.Color.Transparent
        Me.LabelFilesize.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.LabelFilesize.Location = New System.Drawing.Point(30, 169)
        Me.LabelFilesize.Name = "LabelFilesize"
        Me.LabelFilesize.Size = New System.Drawing.Size(17, 12)
        Me.LabelFilesize.TabIndex = 3
        Me.LabelFilesize.Text = "--"
        '
        'LabelProgress
        '
        Me.LabelProgress.AutoSize = True
        Me.LabelProgress.BackColor = System.Drawing.Color.Transparent
        Me.LabelProgress.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.LabelProgress.Location = New System.Drawing.Point(30, 224)
        Me.LabelProgress.Name = "LabelProgress"
        Me.LabelProgress.Size = New System.Drawing.Size(43, 12)
        Me.LabelProgress.TabIndex = 7
        Me.LabelProgress.Text = "-- / --"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Navy
        Me.ProgressBar1.Location = New System.Drawing.Point(30, 196)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(359, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(600, 299)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LabelProgress)
        Me.Controls.Add(Me.ButtonNG)
        Me.Controls.Add(Me.LabelFilesize)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelCurrentversion)
        Me.Controls.Add(Me.LabelNewversion)
        Me.Controls.Add(Me.LabelSoftware)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = APPNAME
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSoftware As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentversion As System.Windows.Forms.Label
    Friend WithEvents LabelNewversion As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonNG As System.Windows.Forms.Button
    Friend WithEvents LabelProgress As System.Windows.Forms.Label
    Friend WithEvents LabelFilesize As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
