<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSurvey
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
		Me.components = New System.ComponentModel.Container()
		Me.LabelScreen = New System.Windows.Forms.Label()
		Me.LabelBrowser = New System.Windows.Forms.Label()
		Me.LabelColor = New System.Windows.Forms.Label()
		Me.LabelRGB = New System.Windows.Forms.Label()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'LabelScreen
		'
		Me.LabelScreen.AutoSize = True
		Me.LabelScreen.Location = New System.Drawing.Point(12, 12)
		Me.LabelScreen.Name = "LabelScreen"
		Me.LabelScreen.TabIndex = 0
		'
		'LabelBrowser
		'
		Me.LabelBrowser.AutoSize = True
		Me.LabelBrowser.Location = New System.Drawing.Point(12, 34)
		Me.LabelBrowser.Name = "LabelBrowser"
		Me.LabelBrowser.TabIndex = 1
		'
		'LabelColor
		'
		Me.LabelColor.AutoSize = True
		Me.LabelColor.Location = New System.Drawing.Point(12, 56)
		Me.LabelColor.Name = "LabelColor"
		Me.LabelColor.TabIndex = 2
		'
		'LabelRGB
		'
		Me.LabelRGB.AutoSize = True
		Me.LabelRGB.Location = New System.Drawing.Point(12, 78)
		Me.LabelRGB.Name = "LabelRGB"
		Me.LabelRGB.TabIndex = 3
		'
		'Timer1
		'
		Me.Timer1.Interval = 200
		'
		'FormSurvey
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(280, 104)
		Me.Controls.Add(Me.LabelRGB)
		Me.Controls.Add(Me.LabelColor)
		Me.Controls.Add(Me.LabelBrowser)
		Me.Controls.Add(Me.LabelScreen)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "FormSurvey"
		Me.ShowInTaskbar = False
		Me.Text = "色と位置測定"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents LabelScreen As System.Windows.Forms.Label
	Friend WithEvents LabelBrowser As System.Windows.Forms.Label
	Friend WithEvents LabelColor As System.Windows.Forms.Label
	Friend WithEvents LabelRGB As System.Windows.Forms.Label
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
