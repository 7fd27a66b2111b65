<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUrl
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
		Me.TextUrlList = New System.Windows.Forms.TextBox()
		Me.ButtonSave = New System.Windows.Forms.Button()
		Me.ButtonCancel = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(113, 12)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "URL（1行に1件）："
		'
		'TextUrlList
		'
		Me.TextUrlList.AcceptsReturn = True
		Me.TextUrlList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextUrlList.Location = New System.Drawing.Point(12, 27)
		Me.TextUrlList.Multiline = True
		Me.TextUrlList.Name = "TextUrlList"
		Me.TextUrlList.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.TextUrlList.Size = New System.Drawing.Size(456, 232)
		Me.TextUrlList.TabIndex = 1
		Me.TextUrlList.WordWrap = False
		'
		'ButtonSave
		'
		Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonSave.Location = New System.Drawing.Point(312, 265)
		Me.ButtonSave.Name = "ButtonSave"
		Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
		Me.ButtonSave.TabIndex = 2
		Me.ButtonSave.Text = "保存"
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Location = New System.Drawing.Point(393, 265)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
		Me.ButtonCancel.TabIndex = 3
		Me.ButtonCancel.Text = "キャンセル"
		'
		'FormUrl
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.ButtonCancel
		Me.ClientSize = New System.Drawing.Size(480, 300)
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.ButtonSave)
		Me.Controls.Add(Me.TextUrlList)
		Me.Controls.Add(Me.Label1)
		Me.MinimizeBox = False
		Me.Name = "FormUrl"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "URL編集"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextUrlList As System.Windows.Forms.TextBox
	Friend WithEvents ButtonSave As System.Windows.Forms.Button
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
