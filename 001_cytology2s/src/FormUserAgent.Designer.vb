<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUserAgent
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
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TextOriginalUserAgent = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.TextUserAgentSelect = New System.Windows.Forms.TextBox()
		Me.ButtonClear = New System.Windows.Forms.Button()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.ListUserAgent = New System.Windows.Forms.ListBox()
		Me.ButtonDelete = New System.Windows.Forms.Button()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.TextDescription = New System.Windows.Forms.TextBox()
		Me.ButtonAdd = New System.Windows.Forms.Button()
		Me.ButtonClose = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(65, 12)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "オリジナル："
		'
		'TextOriginalUserAgent
		'
		Me.TextOriginalUserAgent.Location = New System.Drawing.Point(12, 28)
		Me.TextOriginalUserAgent.Name = "TextOriginalUserAgent"
		Me.TextOriginalUserAgent.ReadOnly = True
		Me.TextOriginalUserAgent.Size = New System.Drawing.Size(496, 19)
		Me.TextOriginalUserAgent.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(12, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(263, 12)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "使用するユーザーエージェント（空欄はオリジナル）："
		'
		'TextUserAgentSelect
		'
		Me.TextUserAgentSelect.Location = New System.Drawing.Point(12, 72)
		Me.TextUserAgentSelect.Name = "TextUserAgentSelect"
		Me.TextUserAgentSelect.Size = New System.Drawing.Size(415, 19)
		Me.TextUserAgentSelect.TabIndex = 3
		'
		'ButtonClear
		'
		Me.ButtonClear.Location = New System.Drawing.Point(433, 70)
		Me.ButtonClear.Name = "ButtonClear"
		Me.ButtonClear.Size = New System.Drawing.Size(75, 23)
		Me.ButtonClear.TabIndex = 4
		Me.ButtonClear.Text = "クリア"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(12, 102)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(167, 12)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "保存したユーザーエージェント："
		'
		'ListUserAgent
		'
		Me.ListUserAgent.Location = New System.Drawing.Point(12, 118)
		Me.ListUserAgent.Name = "ListUserAgent"
		Me.ListUserAgent.Size = New System.Drawing.Size(415, 124)
		Me.ListUserAgent.TabIndex = 6
		'
		'ButtonDelete
		'
		Me.ButtonDelete.Location = New System.Drawing.Point(433, 118)
		Me.ButtonDelete.Name = "ButtonDelete"
		Me.ButtonDelete.Size = New System.Drawing.Size(75, 23)
		Me.ButtonDelete.TabIndex = 7
		Me.ButtonDelete.Text = "削除"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(12, 256)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(35, 12)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "説明："
		'
		'TextDescription
		'
		Me.TextDescription.Location = New System.Drawing.Point(53, 253)
		Me.TextDescription.Name = "TextDescription"
		Me.TextDescription.Size = New System.Drawing.Size(374, 19)
		Me.TextDescription.TabIndex = 9
		'
		'ButtonAdd
		'
		Me.ButtonAdd.Location = New System.Drawing.Point(433, 251)
		Me.ButtonAdd.Name = "ButtonAdd"
		Me.ButtonAdd.Size = New System.Drawing.Size(75, 23)
		Me.ButtonAdd.TabIndex = 10
		Me.ButtonAdd.Text = "追加"
		'
		'ButtonClose
		'
		Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonClose.Location = New System.Drawing.Point(433, 290)
		Me.ButtonClose.Name = "ButtonClose"
		Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
		Me.ButtonClose.TabIndex = 11
		Me.ButtonClose.Text = "閉じる"
		'
		'FormUserAgent
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.ButtonClose
		Me.ClientSize = New System.Drawing.Size(520, 325)
		Me.Controls.Add(Me.ButtonClose)
		Me.Controls.Add(Me.ButtonAdd)
		Me.Controls.Add(Me.TextDescription)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.ButtonDelete)
		Me.Controls.Add(Me.ListUserAgent)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.ButtonClear)
		Me.Controls.Add(Me.TextUserAgentSelect)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.TextOriginalUserAgent)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormUserAgent"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "ユーザーエージェント設定"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextOriginalUserAgent As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents TextUserAgentSelect As System.Windows.Forms.TextBox
	Friend WithEvents ButtonClear As System.Windows.Forms.Button
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents ListUserAgent As System.Windows.Forms.ListBox
	Friend WithEvents ButtonDelete As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents TextDescription As System.Windows.Forms.TextBox
	Friend WithEvents ButtonAdd As System.Windows.Forms.Button
	Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
