<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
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
		Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
		Me.ToolStripMenuItemStrPanel0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripComboIME = New System.Windows.Forms.ToolStripComboBox()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItemStrPanelTB = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemStrPanel = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemTimer0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemTimerTB = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemTimer = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItemAddIn = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemURL = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.開発EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemUserAgent = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemSurvey = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemConvert = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemHtml = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemSetting = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripMenuItemVersion = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemUrlSelect = New System.Windows.Forms.ToolStripDropDownButton()
		Me.ありませんToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemAddInSelect = New System.Windows.Forms.ToolStripDropDownButton()
		Me.ありませんToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripContainer1.ContentPanel.SuspendLayout()
		Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
		Me.ToolStripContainer1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripContainer1
		'
		'
		'ToolStripContainer1.ContentPanel
		'
		Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
		Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(942, 441)
		Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripContainer1.Name = "ToolStripContainer1"
		Me.ToolStripContainer1.Size = New System.Drawing.Size(942, 466)
		Me.ToolStripContainer1.TabIndex = 2
		Me.ToolStripContainer1.Text = "ToolStripContainer1"
		'
		'ToolStripContainer1.TopToolStripPanel
		'
		Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
		'
		'TabControl1
		'
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.Location = New System.Drawing.Point(0, 0)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(942, 441)
		Me.TabControl1.TabIndex = 2
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripMenuItemUrlSelect, Me.ToolStripMenuItemAddInSelect})
		Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(195, 25)
		Me.ToolStrip1.TabIndex = 1
		'
		'ToolStripDropDownButton1
		'
		Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemStrPanel0, Me.ToolStripMenuItemTimer0, Me.ToolStripSeparator1, Me.ToolStripMenuItemAddIn, Me.ToolStripMenuItemURL, Me.ToolStripSeparator2, Me.開発EToolStripMenuItem, Me.ToolStripMenuItemSetting, Me.ToolStripSeparator3, Me.ToolStripMenuItemVersion, Me.ToolStripMenuItemExit})
		Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
		Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(57, 22)
		Me.ToolStripDropDownButton1.Text = "設定(&F)"
		'
		'ToolStripMenuItemStrPanel0
		'
		Me.ToolStripMenuItemStrPanel0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboIME, Me.ToolStripSeparator4, Me.ToolStripMenuItemStrPanelTB, Me.ToolStripMenuItemStrPanel})
		Me.ToolStripMenuItemStrPanel0.Name = "ToolStripMenuItemStrPanel0"
		Me.ToolStripMenuItemStrPanel0.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemStrPanel0.Text = "文字入力(&S)"
		'
		'ToolStripComboIME
		'
		Me.ToolStripComboIME.Items.AddRange(New Object() {"常に日本語入力ON", "日本語入力操作なし"})
		Me.ToolStripComboIME.Name = "ToolStripComboIME"
		Me.ToolStripComboIME.Size = New System.Drawing.Size(150, 20)
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(227, 6)
		'
		'ToolStripMenuItemStrPanelTB
		'
		Me.ToolStripMenuItemStrPanelTB.Name = "ToolStripMenuItemStrPanelTB"
		Me.ToolStripMenuItemStrPanelTB.Size = New System.Drawing.Size(230, 22)
		Me.ToolStripMenuItemStrPanelTB.Text = "文字入力(ツールバー版)(&T)"
		'
		'ToolStripMenuItemStrPanel
		'
		Me.ToolStripMenuItemStrPanel.Name = "ToolStripMenuItemStrPanel"
		Me.ToolStripMenuItemStrPanel.Size = New System.Drawing.Size(230, 22)
		Me.ToolStripMenuItemStrPanel.Text = "文字入力(ウインドウ版)/設定(&W)"
		'
		'ToolStripMenuItemTimer0
		'
		Me.ToolStripMenuItemTimer0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemTimerTB, Me.ToolStripMenuItemTimer})
		Me.ToolStripMenuItemTimer0.Name = "ToolStripMenuItemTimer0"
		Me.ToolStripMenuItemTimer0.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemTimer0.Text = "タイマー(&T)"
		'
		'ToolStripMenuItemTimerTB
		'
		Me.ToolStripMenuItemTimerTB.Name = "ToolStripMenuItemTimerTB"
		Me.ToolStripMenuItemTimerTB.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemTimerTB.Text = "タイマー(ツールバー版)(&T)"
		'
		'ToolStripMenuItemTimer
		'
		Me.ToolStripMenuItemTimer.Name = "ToolStripMenuItemTimer"
		Me.ToolStripMenuItemTimer.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemTimer.Text = "タイマー(ウインドウ版)(&W)"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
		'
		'ToolStripMenuItemAddIn
		'
		Me.ToolStripMenuItemAddIn.Name = "ToolStripMenuItemAddIn"
		Me.ToolStripMenuItemAddIn.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemAddIn.Text = "アドインプログラム編集(&F)"
		'
		'ToolStripMenuItemURL
		'
		Me.ToolStripMenuItemURL.Name = "ToolStripMenuItemURL"
		Me.ToolStripMenuItemURL.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemURL.Text = "URL編集(&U)"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(187, 6)
		'
		'開発EToolStripMenuItem
		'
		Me.開発EToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemUserAgent, Me.ToolStripMenuItemSurvey, Me.ToolStripMenuItemConvert, Me.ToolStripMenuItemHtml})
		Me.開発EToolStripMenuItem.Name = "開発EToolStripMenuItem"
		Me.開発EToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
		Me.開発EToolStripMenuItem.Text = "開発(&E)"
		'
		'ToolStripMenuItemUserAgent
		'
		Me.ToolStripMenuItemUserAgent.Name = "ToolStripMenuItemUserAgent"
		Me.ToolStripMenuItemUserAgent.Size = New System.Drawing.Size(224, 22)
		Me.ToolStripMenuItemUserAgent.Text = "ユーザーエージェント設定(&U)"
		'
		'ToolStripMenuItemSurvey
		'
		Me.ToolStripMenuItemSurvey.Name = "ToolStripMenuItemSurvey"
		Me.ToolStripMenuItemSurvey.Size = New System.Drawing.Size(224, 22)
		Me.ToolStripMenuItemSurvey.Text = "色と位置測定(&M)"
		'
		'ToolStripMenuItemConvert
		'
		Me.ToolStripMenuItemConvert.Name = "ToolStripMenuItemConvert"
		Me.ToolStripMenuItemConvert.Size = New System.Drawing.Size(224, 22)
		Me.ToolStripMenuItemConvert.Text = "画像を数値に変換(&C)"
		'
		'ToolStripMenuItemHtml
		'
		Me.ToolStripMenuItemHtml.Name = "ToolStripMenuItemHtml"
		Me.ToolStripMenuItemHtml.Size = New System.Drawing.Size(224, 22)
		Me.ToolStripMenuItemHtml.Text = "WebBrowserコード作成支援(&H)"
		'
		'ToolStripMenuItemSetting
		'
		Me.ToolStripMenuItemSetting.Name = "ToolStripMenuItemSetting"
		Me.ToolStripMenuItemSetting.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemSetting.Text = "設定(&I)"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(187, 6)
		'
		'ToolStripMenuItemVersion
		'
		Me.ToolStripMenuItemVersion.Name = "ToolStripMenuItemVersion"
		Me.ToolStripMenuItemVersion.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemVersion.Text = "バージョン情報(&V)"
		'
		'ToolStripMenuItemExit
		'
		Me.ToolStripMenuItemExit.Name = "ToolStripMenuItemExit"
		Me.ToolStripMenuItemExit.Size = New System.Drawing.Size(190, 22)
		Me.ToolStripMenuItemExit.Text = "終了(&X)"
		'
		'ToolStripMenuItemUrlSelect
		'
		Me.ToolStripMenuItemUrlSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripMenuItemUrlSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ありませんToolStripMenuItem2})
		Me.ToolStripMenuItemUrlSelect.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripMenuItemUrlSelect.Name = "ToolStripMenuItemUrlSelect"
		Me.ToolStripMenuItemUrlSelect.Size = New System.Drawing.Size(56, 22)
		Me.ToolStripMenuItemUrlSelect.Text = "URL(&U)"
		'
		'ありませんToolStripMenuItem2
		'
		Me.ありませんToolStripMenuItem2.Name = "ありませんToolStripMenuItem2"
		Me.ありませんToolStripMenuItem2.Size = New System.Drawing.Size(125, 22)
		Me.ありませんToolStripMenuItem2.Text = "(ありません)"
		'
		'ToolStripMenuItemAddInSelect
		'
		Me.ToolStripMenuItemAddInSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripMenuItemAddInSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ありませんToolStripMenuItem})
		Me.ToolStripMenuItemAddInSelect.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripMenuItemAddInSelect.Name = "ToolStripMenuItemAddInSelect"
		Me.ToolStripMenuItemAddInSelect.Size = New System.Drawing.Size(70, 22)
		Me.ToolStripMenuItemAddInSelect.Text = "アドイン(&A)"
		'
		'ありませんToolStripMenuItem
		'
		Me.ありませんToolStripMenuItem.Name = "ありませんToolStripMenuItem"
		Me.ありませんToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
		Me.ありませんToolStripMenuItem.Text = "(ありません)"
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(942, 466)
		Me.Controls.Add(Me.ToolStripContainer1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Form1"
		Me.Text = "CYTOLOGY2S"
		Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
		Me.ToolStripContainer1.ResumeLayout(False)
		Me.ToolStripContainer1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemAddIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemURL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExit As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemUrlSelect As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents ありませんToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddInSelect As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemStrPanel0 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripMenuItemTimer0 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemTimerTB As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemTimer As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemStrPanelTB As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemStrPanel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripComboIME As System.Windows.Forms.ToolStripComboBox
	Friend WithEvents ありませんToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemSetting As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents 開発EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemSurvey As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemConvert As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemHtml As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemUserAgent As System.Windows.Forms.ToolStripMenuItem

End Class
