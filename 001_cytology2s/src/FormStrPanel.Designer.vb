<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStrPanel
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageButton = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanelButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabPageSetting = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextStr = New System.Windows.Forms.TextBox()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonChange = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ListBoxEntry = New System.Windows.Forms.ListBox()
        Me.RadioVertical = New System.Windows.Forms.RadioButton()
        Me.RadioHorizontal = New System.Windows.Forms.RadioButton()
        Me.CheckAddEnter = New System.Windows.Forms.CheckBox()
        Me.CheckTopmost = New System.Windows.Forms.CheckBox()
        Me.CheckButtonsize = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextButtonsizeW = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextButtonsizeH = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextWidth = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextHeight = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboReference = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextOffsetX = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextOffsetY = New System.Windows.Forms.TextBox()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPageButton.SuspendLayout()
        Me.TabPageSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageButton)
        Me.TabControl1.Controls.Add(Me.TabPageSetting)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(300, 380)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageButton
        '
        Me.TabPageButton.Controls.Add(Me.FlowLayoutPanelButtons)
        Me.TabPageButton.Location = New System.Drawing.Point(4, 22)
        Me.TabPageButton.Name = "TabPageButton"
        Me.TabPageButton.Size = New System.Drawing.Size(292, 354)
        Me.TabPageButton.TabIndex = 0
        Me.TabPageButton.Text = "文字入力"
        '
        'FlowLayoutPanelButtons
        '
        Me.FlowLayoutPanelButtons.AutoScroll = True
        Me.FlowLayoutPanelButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanelButtons.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanelButtons.Name = "FlowLayoutPanelButtons"
        Me.FlowLayoutPanelButtons.Size = New System.Drawing.Size(292, 354)
        Me.FlowLayoutPanelButtons.TabIndex = 0
        '
        'TabPageSetting
        '
        Me.TabPageSetting.AutoScroll = True
        Me.TabPageSetting.Controls.Add(Me.Label1)
        Me.TabPageSetting.Controls.Add(Me.TextName)
        Me.TabPageSetting.Controls.Add(Me.Label2)
        Me.TabPageSetting.Controls.Add(Me.TextStr)
        Me.TabPageSetting.Controls.Add(Me.ButtonAdd)
        Me.TabPageSetting.Controls.Add(Me.ButtonChange)
        Me.TabPageSetting.Controls.Add(Me.ButtonRemove)
        Me.TabPageSetting.Controls.Add(Me.ListBoxEntry)
        Me.TabPageSetting.Controls.Add(Me.RadioVertical)
        Me.TabPageSetting.Controls.Add(Me.RadioHorizontal)
        Me.TabPageSetting.Controls.Add(Me.CheckAddEnter)
        Me.TabPageSetting.Controls.Add(Me.CheckTopmost)
        Me.TabPageSetting.Controls.Add(Me.CheckButtonsize)
        Me.TabPageSetting.Controls.Add(Me.Label3)
        Me.TabPageSetting.Controls.Add(Me.TextButtonsizeW)
        Me.TabPageSetting.Controls.Add(Me.Label4)
        Me.TabPageSetting.Controls.Add(Me.TextButtonsizeH)
        Me.TabPageSetting.Controls.Add(Me.Label5)
        Me.TabPageSetting.Controls.Add(Me.TextWidth)
        Me.TabPageSetting.Controls.Add(Me.Label6)
        Me.TabPageSetting.Controls.Add(Me.TextHeight)
        Me.TabPageSetting.Controls.Add(Me.Label7)
        Me.TabPageSetting.Controls.Add(Me.ComboReference)
        Me.TabPageSetting.Controls.Add(Me.Label8)
        Me.TabPageSetting.Controls.Add(Me.TextOffsetX)
        Me.TabPageSetting.Controls.Add(Me.Label9)
        Me.TabPageSetting.Controls.Add(Me.TextOffsetY)
        Me.TabPageSetting.Controls.Add(Me.ButtonApply)
        Me.TabPageSetting.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSetting.Name = "TabPageSetting"
        Me.TabPageSetting.Size = New System.Drawing.Size(292, 354)
        Me.TabPageSetting.TabIndex = 1
        Me.TabPageSetting.Text = "設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名前："
        '
        'TextName
        '
        Me.TextName.Location = New System.Drawing.Point(70, 7)
        Me.TextName.Name = "TextName"
        Me.TextName.Size = New System.Drawing.Size(210, 19)
        Me.TextName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "文字列："
        '
        'TextStr
        '
        Me.TextStr.Location = New System.Drawing.Point(70, 32)
        Me.TextStr.Name = "TextStr"
        Me.TextStr.Size = New System.Drawing.Size(210, 19)
        Me.TextStr.TabIndex = 3
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(70, 57)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(66, 23)
        Me.ButtonAdd.TabIndex = 4
        Me.ButtonAdd.Text = "追加(&A)"
        '
        'ButtonChange
        '
        Me.ButtonChange.Location = New System.Drawing.Point(142, 57)
        Me.ButtonChange.Name = "ButtonChange"
        Me.ButtonChange.Size = New System.Drawing.Size(66, 23)
        Me.ButtonChange.TabIndex = 5
        Me.ButtonChange.Text = "変更(&C)"
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Location = New System.Drawing.Point(214, 57)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(66, 23)
        Me.ButtonRemove.TabIndex = 6
        Me.ButtonRemove.Text = "削除(&D)"
        '
        'ListBoxEntry
        '
        Me.ListBoxEntry.Location = New System.Drawing.Point(8, 86)
        Me.ListBoxEntry.Name = "ListBoxEntry"
        Me.ListBoxEntry.Size = New System.Drawing.Size(272, 76)
        Me.ListBoxEntry.TabIndex = 7
        '
        'RadioVertical
        '
        Me.RadioVertical.AutoSize = True
        Me.RadioVertical.Location = New System.Drawing.Point(8, 170)
        Me.RadioVertical.Name = "RadioVertical"
        Me.RadioVertical.TabIndex = 8
        Me.RadioVertical.Text = "縦並び"
        '
        'RadioHorizontal
        '
        Me.RadioHorizontal.AutoSize = True
        Me.RadioHorizontal.Location = New System.Drawing.Point(110, 170)
        Me.RadioHorizontal.Name = "RadioHorizontal"
        Me.RadioHorizontal.TabIndex = 9
        Me.RadioHorizontal.Text = "横並び"
        '
        'CheckAddEnter
        '
        Me.CheckAddEnter.AutoSize = True
        Me.CheckAddEnter.Location = New System.Drawing.Point(8, 194)
        Me.CheckAddEnter.Name = "CheckAddEnter"
        Me.CheckAddEnter.TabIndex = 10
        Me.CheckAddEnter.Text = "Enter付加"
        '
        'CheckTopmost
        '
        Me.CheckTopmost.AutoSize = True
        Me.CheckTopmost.Location = New System.Drawing.Point(110, 194)
        Me.CheckTopmost.Name = "CheckTopmost"
        Me.CheckTopmost.TabIndex = 11
        Me.CheckTopmost.Text = "最前面に表示"
        '
        'CheckButtonsize
        '
        Me.CheckButtonsize.AutoSize = True
        Me.CheckButtonsize.Location = New System.Drawing.Point(8, 218)
        Me.CheckButtonsize.Name = "CheckButtonsize"
        Me.CheckButtonsize.TabIndex = 12
        Me.CheckButtonsize.Text = "ボタンサイズ固定"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(140, 221)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "幅"
        '
        'TextButtonsizeW
        '
        Me.TextButtonsizeW.Location = New System.Drawing.Point(160, 218)
        Me.TextButtonsizeW.Name = "TextButtonsizeW"
        Me.TextButtonsizeW.Size = New System.Drawing.Size(40, 19)
        Me.TextButtonsizeW.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(206, 221)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "高さ"
        '
        'TextButtonsizeH
        '
        Me.TextButtonsizeH.Location = New System.Drawing.Point(240, 218)
        Me.TextButtonsizeH.Name = "TextButtonsizeH"
        Me.TextButtonsizeH.Size = New System.Drawing.Size(40, 19)
        Me.TextButtonsizeH.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "ウインドウ　幅"
        '
        'TextWidth
        '
        Me.TextWidth.Location = New System.Drawing.Point(110, 244)
        Me.TextWidth.Name = "TextWidth"
        Me.TextWidth.Size = New System.Drawing.Size(50, 19)
        Me.TextWidth.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(180, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "高さ"
        '
        'TextHeight
        '
        Me.TextHeight.Location = New System.Drawing.Point(230, 244)
        Me.TextHeight.Name = "TextHeight"
        Me.TextHeight.Size = New System.Drawing.Size(50, 19)
        Me.TextHeight.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 273)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "基準点"
        '
        'ComboReference
        '
        Me.ComboReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboReference.Items.AddRange(New Object() {"左上", "左中", "左下", "中上", "中央", "中下", "右上", "右中", "右下"})
        Me.ComboReference.Location = New System.Drawing.Point(110, 270)
        Me.ComboReference.Name = "ComboReference"
        Me.ComboReference.Size = New System.Drawing.Size(90, 20)
        Me.ComboReference.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 299)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "オフセット　X"
        '
        'TextOffsetX
        '
        Me.TextOffsetX.Location = New System.Drawing.Point(110, 296)
        Me.TextOffsetX.Name = "TextOffsetX"
        Me.TextOffsetX.Size = New System.Drawing.Size(50, 19)
        Me.TextOffsetX.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(180, 299)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Y"
        '
        'TextOffsetY
        '
        Me.TextOffsetY.Location = New System.Drawing.Point(230, 296)
        Me.TextOffsetY.Name = "TextOffsetY"
        Me.TextOffsetY.Size = New System.Drawing.Size(50, 19)
        Me.TextOffsetY.TabIndex = 26
        '
        'ButtonApply
        '
        Me.ButtonApply.Location = New System.Drawing.Point(205, 322)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(75, 23)
        Me.ButtonApply.TabIndex = 27
        Me.ButtonApply.Text = "適用(&S)"
        '
        'FormStrPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 380)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormStrPanel"
        Me.Text = "文字入力"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageButton.ResumeLayout(False)
        Me.TabPageSetting.ResumeLayout(False)
        Me.TabPageSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageButton As System.Windows.Forms.TabPage
    Friend WithEvents FlowLayoutPanelButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TabPageSetting As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextStr As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonChange As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ListBoxEntry As System.Windows.Forms.ListBox
    Friend WithEvents RadioVertical As System.Windows.Forms.RadioButton
    Friend WithEvents RadioHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents CheckAddEnter As System.Windows.Forms.CheckBox
    Friend WithEvents CheckTopmost As System.Windows.Forms.CheckBox
    Friend WithEvents CheckButtonsize As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextButtonsizeW As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextButtonsizeH As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextOffsetX As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextOffsetY As System.Windows.Forms.TextBox
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
End Class
