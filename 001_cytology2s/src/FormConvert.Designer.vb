<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConvert
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConvert))
		Me.PictureBoxBmp = New System.Windows.Forms.PictureBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TextName = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.TextResult = New System.Windows.Forms.TextBox()
		Me.ButtonConvert = New System.Windows.Forms.Button()
		Me.ButtonClipBoard = New System.Windows.Forms.Button()
		Me.ButtonOpen = New System.Windows.Forms.Button()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.ButtonExit = New System.Windows.Forms.Button()
		CType(Me.PictureBoxBmp, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PictureBoxBmp
		'
		Me.PictureBoxBmp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.PictureBoxBmp.Location = New System.Drawing.Point(50, 47)
		Me.PictureBoxBmp.Name = "PictureBoxBmp"
		Me.PictureBoxBmp.Size = New System.Drawing.Size(148, 129)
		Me.PictureBoxBmp.TabIndex = 0
		Me.PictureBoxBmp.TabStop = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 47)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(35, 12)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "画像："
		'
		'TextName
		'
		Me.TextName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.TextName.Location = New System.Drawing.Point(50, 182)
		Me.TextName.Name = "TextName"
		Me.TextName.Size = New System.Drawing.Size(148, 19)
		Me.TextName.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(12, 185)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(35, 12)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "名前："
		'
		'TextResult
		'
		Me.TextResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TextResult.Location = New System.Drawing.Point(204, 10)
		Me.TextResult.Multiline = True
		Me.TextResult.Name = "TextResult"
		Me.TextResult.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.TextResult.Size = New System.Drawing.Size(500, 166)
		Me.TextResult.TabIndex = 2
		'
		'ButtonConvert
		'
		Me.ButtonConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ButtonConvert.Location = New System.Drawing.Point(204, 180)
		Me.ButtonConvert.Name = "ButtonConvert"
		Me.ButtonConvert.Size = New System.Drawing.Size(67, 23)
		Me.ButtonConvert.TabIndex = 3
		Me.ButtonConvert.Text = "数値変換"
		Me.ButtonConvert.UseVisualStyleBackColor = True
		'
		'ButtonClipBoard
		'
		Me.ButtonClipBoard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ButtonClipBoard.Location = New System.Drawing.Point(277, 180)
		Me.ButtonClipBoard.Name = "ButtonClipBoard"
		Me.ButtonClipBoard.Size = New System.Drawing.Size(111, 23)
		Me.ButtonClipBoard.TabIndex = 4
		Me.ButtonClipBoard.Text = "クリップボードにコピー"
		Me.ButtonClipBoard.UseVisualStyleBackColor = True
		'
		'ButtonOpen
		'
		Me.ButtonOpen.Location = New System.Drawing.Point(14, 10)
		Me.ButtonOpen.Name = "ButtonOpen"
		Me.ButtonOpen.Size = New System.Drawing.Size(184, 23)
		Me.ButtonOpen.TabIndex = 0
		Me.ButtonOpen.Text = "画像を開く"
		Me.ButtonOpen.UseVisualStyleBackColor = True
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = "OpenFileDialog1"
		'
		'ButtonExit
		'
		Me.ButtonExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonExit.Location = New System.Drawing.Point(629, 180)
		Me.ButtonExit.Name = "ButtonExit"
		Me.ButtonExit.Size = New System.Drawing.Size(75, 23)
		Me.ButtonExit.TabIndex = 5
		Me.ButtonExit.Text = "閉じる"
		Me.ButtonExit.UseVisualStyleBackColor = True
		'
		'FormConvert
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(716, 213)
		Me.Controls.Add(Me.ButtonExit)
		Me.Controls.Add(Me.ButtonOpen)
		Me.Controls.Add(Me.ButtonClipBoard)
		Me.Controls.Add(Me.ButtonConvert)
		Me.Controls.Add(Me.TextResult)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.TextName)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.PictureBoxBmp)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "FormConvert"
		Me.Text = "画像を数値化"
		CType(Me.PictureBoxBmp, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents PictureBoxBmp As System.Windows.Forms.PictureBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextName As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents TextResult As System.Windows.Forms.TextBox
	Friend WithEvents ButtonConvert As System.Windows.Forms.Button
	Friend WithEvents ButtonClipBoard As System.Windows.Forms.Button
	Friend WithEvents ButtonOpen As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents ButtonExit As System.Windows.Forms.Button
End Class
