<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetting))
        Me.CheckDwm = New System.Windows.Forms.CheckBox()
        Me.ButtonDwmBench = New System.Windows.Forms.Button()
        Me.LabelDwmBench = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckEmergency = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LabelGarbageCollection = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonGarbageCollection = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioRender0 = New System.Windows.Forms.RadioButton()
        Me.RadioRender100000 = New System.Windows.Forms.RadioButton()
        Me.RadioRender90000 = New System.Windows.Forms.RadioButton()
        Me.RadioRender50000 = New System.Windows.Forms.RadioButton()
        Me.RadioRender70000 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioRender80000 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelPid = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ButtonCheckNewVersion = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.RadioRenderWebkit = New System.Windows.Forms.RadioButton()
        Me.LabelRenderEngine = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.RadioRenderGecko = New System.Windows.Forms.RadioButton()
        Me.RadioRenderIE = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.RadioNewWindow0 = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LabelExternalWebBrowserName = New System.Windows.Forms.Label()
        Me.ButtonExternalBrowser = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RadioNewWindow3 = New System.Windows.Forms.RadioButton()
        Me.RadioNewWindow2 = New System.Windows.Forms.RadioButton()
        Me.RadioNewWindow1 = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckDwm
        '
        Me.CheckDwm.AutoSize = True
        Me.CheckDwm.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckDwm.Location = New System.Drawing.Point(13, 8)
        Me.CheckDwm.Name = "CheckDwm"
        Me.CheckDwm.Size = New System.Drawing.Size(222, 28)
        Me.CheckDwm.TabIndex = 0
        Me.CheckDwm.Text = "WindowsAero(デスクトップコンポジション)を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "無効にする(Vista,7)"
        Me.CheckDwm.UseVisualStyleBackColor = True
        '
        'ButtonDwmBench
        '
        Me.ButtonDwmBench.Location = New System.Drawing.Point(13, 42)
        Me.ButtonDwmBench.Name = "ButtonDwmBench"
        Me.ButtonDwmBench.Size = New System.Drawing.Size(190, 23)
        Me.ButtonDwmBench.TabIndex = 1
        Me.ButtonDwmBench.Text = "画面色読み取り速度ベンチマーク"
        Me.ButtonDwmBench.UseVisualStyleBackColor = True
        '
        'LabelDwmBench
        '
        Me.LabelDwmBench.AutoSize = True
        Me.LabelDwmBench.Location = New System.Drawing.Point(17, 74)
        Me.LabelDwmBench.Name = "LabelDwmBench"
        Me.LabelDwmBench.Size = New System.Drawing.Size(77, 12)
        Me.LabelDwmBench.TabIndex = 2
        Me.LabelDwmBench.Text = "結果：***/sec"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.CheckDwm)
        Me.Panel1.Controls.Add(Me.LabelDwmBench)
        Me.Panel1.Controls.Add(Me.ButtonDwmBench)
        Me.Panel1.Location = New System.Drawing.Point(12, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 96)
        Me.Panel1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(247, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 36)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "XPはそもそもデスクトップコンポジションは有りませんので問題ありません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Windows8はデスクトップコンポジションをOF" & _
            "Fに出来ません。よって、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "色読み取りの高速処理が必要な場合は、能力が追いつかない場合が有" & _
            "ります。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(247, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(382, 36)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "デスクトップコンポジションが有効になっていると、画面の色情報読み取り速度が" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "極端に低下します。画面情報の読み取り頻度が高い" & _
            "アドインプログラムを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "実行させる場合は、デスクトップコンポジションをOFFにすると問題は解消されます。"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.CheckEmergency)
        Me.Panel2.Location = New System.Drawing.Point(650, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(427, 86)
        Me.Panel2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(11, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(262, 48)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "通常チェックしない状態で使用します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "その場合、アドインプログラム実行中にShift+Ctrl+" & _
            "Altで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「停止(X)」を実行する事が出来ます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "アドイ" & _
            "ンプログラム停止中に変更する必要が有ります。"
        '
        'CheckEmergency
        '
        Me.CheckEmergency.AutoSize = True
        Me.CheckEmergency.Location = New System.Drawing.Point(13, 8)
        Me.CheckEmergency.Name = "CheckEmergency"
        Me.CheckEmergency.Size = New System.Drawing.Size(234, 16)
        Me.CheckEmergency.TabIndex = 0
        Me.CheckEmergency.Text = "Shift+Ctrl+Alt で停止ボタン実行を行わない"
        Me.CheckEmergency.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.LabelGarbageCollection)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.ButtonGarbageCollection)
        Me.Panel3.Location = New System.Drawing.Point(650, 99)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(427, 86)
        Me.Panel3.TabIndex = 5
        '
        'LabelGarbageCollection
        '
        Me.LabelGarbageCollection.AutoSize = True
        Me.LabelGarbageCollection.Location = New System.Drawing.Point(16, 37)
        Me.LabelGarbageCollection.Name = "LabelGarbageCollection"
        Me.LabelGarbageCollection.Size = New System.Drawing.Size(23, 12)
        Me.LabelGarbageCollection.TabIndex = 7
        Me.LabelGarbageCollection.Text = "---"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(16, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(388, 24)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "プログラムが動的に確保したメモリ領域のうち、不要になった領域を解放します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "これは通常システムが必要時に自動で行いますので手" & _
            "動で行う必要はありません。"
        '
        'ButtonGarbageCollection
        '
        Me.ButtonGarbageCollection.Location = New System.Drawing.Point(13, 8)
        Me.ButtonGarbageCollection.Name = "ButtonGarbageCollection"
        Me.ButtonGarbageCollection.Size = New System.Drawing.Size(190, 23)
        Me.ButtonGarbageCollection.TabIndex = 0
        Me.ButtonGarbageCollection.Text = "ガベージコレクションの実行"
        Me.ButtonGarbageCollection.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.RadioRender0)
        Me.Panel4.Controls.Add(Me.RadioRender100000)
        Me.Panel4.Controls.Add(Me.RadioRender90000)
        Me.Panel4.Controls.Add(Me.RadioRender50000)
        Me.Panel4.Controls.Add(Me.RadioRender70000)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.RadioRender80000)
        Me.Panel4.Location = New System.Drawing.Point(12, 200)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(632, 129)
        Me.Panel4.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(247, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(209, 12)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "レンダリングエンジンがIEの場合に有効です。"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(247, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "※ 再起動後に反映されます。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(247, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(373, 36)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "未設定以外の場合はウェブページのMETAタグなどによる" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ドキュメント定義は無視されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "METAタグの例)  <meta " & _
            "http-equiv=""X-UA-Compatible"" content=""IE=7"">"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(247, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(253, 24)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "IE10,9,8においては70000でIE7互換モードになります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0(未設定)の場合もIE7互換モードとなります。"
        '
        'RadioRender0
        '
        Me.RadioRender0.AutoSize = True
        Me.RadioRender0.Location = New System.Drawing.Point(13, 107)
        Me.RadioRender0.Name = "RadioRender0"
        Me.RadioRender0.Size = New System.Drawing.Size(73, 16)
        Me.RadioRender0.TabIndex = 6
        Me.RadioRender0.TabStop = True
        Me.RadioRender0.Text = "0(未設定)"
        Me.RadioRender0.UseVisualStyleBackColor = True
        '
        'RadioRender100000
        '
        Me.RadioRender100000.AutoSize = True
        Me.RadioRender100000.Location = New System.Drawing.Point(13, 27)
        Me.RadioRender100000.Name = "RadioRender100000"
        Me.RadioRender100000.Size = New System.Drawing.Size(59, 16)
        Me.RadioRender100000.TabIndex = 5
        Me.RadioRender100000.TabStop = True
        Me.RadioRender100000.Text = "100000"
        Me.RadioRender100000.UseVisualStyleBackColor = True
        '
        'RadioRender90000
        '
        Me.RadioRender90000.AutoSize = True
        Me.RadioRender90000.Location = New System.Drawing.Point(13, 43)
        Me.RadioRender90000.Name = "RadioRender90000"
        Me.RadioRender90000.Size = New System.Drawing.Size(53, 16)
        Me.RadioRender90000.TabIndex = 4
        Me.RadioRender90000.TabStop = True
        Me.RadioRender90000.Text = "90000"
        Me.RadioRender90000.UseVisualStyleBackColor = True
        '
        'RadioRender50000
        '
        Me.RadioRender50000.AutoSize = True
        Me.RadioRender50000.Location = New System.Drawing.Point(13, 91)
        Me.RadioRender50000.Name = "RadioRender50000"
        Me.RadioRender50000.Size = New System.Drawing.Size(94, 16)
        Me.RadioRender50000.TabIndex = 3
        Me.RadioRender50000.TabStop = True
        Me.RadioRender50000.Text = "50000(Quirks)"
        Me.RadioRender50000.UseVisualStyleBackColor = True
        '
        'RadioRender70000
        '
        Me.RadioRender70000.AutoSize = True
        Me.RadioRender70000.Location = New System.Drawing.Point(13, 75)
        Me.RadioRender70000.Name = "RadioRender70000"
        Me.RadioRender70000.Size = New System.Drawing.Size(132, 16)
        Me.RadioRender70000.TabIndex = 2
        Me.RadioRender70000.TabStop = True
        Me.RadioRender70000.Text = "70000(IE7 Standards)"
        Me.RadioRender70000.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "IEレンダリングモード"
        '
        'RadioRender80000
        '
        Me.RadioRender80000.AutoSize = True
        Me.RadioRender80000.Location = New System.Drawing.Point(13, 59)
        Me.RadioRender80000.Name = "RadioRender80000"
        Me.RadioRender80000.Size = New System.Drawing.Size(53, 16)
        Me.RadioRender80000.TabIndex = 0
        Me.RadioRender80000.TabStop = True
        Me.RadioRender80000.Text = "80000"
        Me.RadioRender80000.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.LabelPid)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Location = New System.Drawing.Point(650, 265)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(427, 46)
        Me.Panel5.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(97, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(139, 12)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "多重起動時の判別用です。"
        '
        'LabelPid
        '
        Me.LabelPid.AutoSize = True
        Me.LabelPid.Location = New System.Drawing.Point(16, 27)
        Me.LabelPid.Name = "LabelPid"
        Me.LabelPid.Size = New System.Drawing.Size(23, 12)
        Me.LabelPid.TabIndex = 3
        Me.LabelPid.Text = "---"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "プロセスID"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.Controls.Add(Me.ButtonCheckNewVersion)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Location = New System.Drawing.Point(650, 191)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(427, 68)
        Me.Panel6.TabIndex = 8
        '
        'ButtonCheckNewVersion
        '
        Me.ButtonCheckNewVersion.Location = New System.Drawing.Point(13, 7)
        Me.ButtonCheckNewVersion.Name = "ButtonCheckNewVersion"
        Me.ButtonCheckNewVersion.Size = New System.Drawing.Size(190, 23)
        Me.ButtonCheckNewVersion.TabIndex = 8
        Me.ButtonCheckNewVersion.Text = "新しいバージョンの確認"
        Me.ButtonCheckNewVersion.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(11, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(411, 24)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "新しいバージョンのリリースチェックを行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サイトロジー2Sの起動時に自動で確認されます" & _
            "ので通常は操作する必要はありません。"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel7.Controls.Add(Me.RadioRenderWebkit)
        Me.Panel7.Controls.Add(Me.LabelRenderEngine)
        Me.Panel7.Controls.Add(Me.Label15)
        Me.Panel7.Controls.Add(Me.RadioRenderGecko)
        Me.Panel7.Controls.Add(Me.RadioRenderIE)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Location = New System.Drawing.Point(12, 109)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(632, 85)
        Me.Panel7.TabIndex = 9
        '
        'RadioRenderWebkit
        '
        Me.RadioRenderWebkit.AutoSize = True
        Me.RadioRenderWebkit.Location = New System.Drawing.Point(13, 60)
        Me.RadioRenderWebkit.Name = "RadioRenderWebkit"
        Me.RadioRenderWebkit.Size = New System.Drawing.Size(178, 16)
        Me.RadioRenderWebkit.TabIndex = 12
        Me.RadioRenderWebkit.TabStop = True
        Me.RadioRenderWebkit.Text = "WebKit(Safari,Chrome,Android)"
        Me.RadioRenderWebkit.UseVisualStyleBackColor = True
        '
        'LabelRenderEngine
        '
        Me.LabelRenderEngine.AutoSize = True
        Me.LabelRenderEngine.Location = New System.Drawing.Point(124, 9)
        Me.LabelRenderEngine.Name = "LabelRenderEngine"
        Me.LabelRenderEngine.Size = New System.Drawing.Size(47, 12)
        Me.LabelRenderEngine.TabIndex = 11
        Me.LabelRenderEngine.Text = "現在：--"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(250, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 12)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "※ 再起動後に反映されます。"
        '
        'RadioRenderGecko
        '
        Me.RadioRenderGecko.AutoSize = True
        Me.RadioRenderGecko.Location = New System.Drawing.Point(13, 43)
        Me.RadioRenderGecko.Name = "RadioRenderGecko"
        Me.RadioRenderGecko.Size = New System.Drawing.Size(102, 16)
        Me.RadioRenderGecko.TabIndex = 9
        Me.RadioRenderGecko.TabStop = True
        Me.RadioRenderGecko.Text = "Gecko(FireFox)"
        Me.RadioRenderGecko.UseVisualStyleBackColor = True
        '
        'RadioRenderIE
        '
        Me.RadioRenderIE.AutoSize = True
        Me.RadioRenderIE.Location = New System.Drawing.Point(13, 26)
        Me.RadioRenderIE.Name = "RadioRenderIE"
        Me.RadioRenderIE.Size = New System.Drawing.Size(77, 16)
        Me.RadioRenderIE.TabIndex = 8
        Me.RadioRenderIE.TabStop = True
        Me.RadioRenderIE.Text = "Trident(IE)"
        Me.RadioRenderIE.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Gray
        Me.Label12.Location = New System.Drawing.Point(250, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(209, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "ブラウザのレンダリングエンジンを指定します。"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 12)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "レンダリングエンジン"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel8.Controls.Add(Me.Label20)
        Me.Panel8.Controls.Add(Me.RadioNewWindow0)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.Label17)
        Me.Panel8.Controls.Add(Me.LabelExternalWebBrowserName)
        Me.Panel8.Controls.Add(Me.ButtonExternalBrowser)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.RadioNewWindow3)
        Me.Panel8.Controls.Add(Me.RadioNewWindow2)
        Me.Panel8.Controls.Add(Me.RadioNewWindow1)
        Me.Panel8.Location = New System.Drawing.Point(12, 335)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(632, 119)
        Me.Panel8.TabIndex = 10
        '
        'RadioNewWindow0
        '
        Me.RadioNewWindow0.AutoSize = True
        Me.RadioNewWindow0.Location = New System.Drawing.Point(12, 29)
        Me.RadioNewWindow0.Name = "RadioNewWindow0"
        Me.RadioNewWindow0.Size = New System.Drawing.Size(78, 16)
        Me.RadioNewWindow0.TabIndex = 13
        Me.RadioNewWindow0.TabStop = True
        Me.RadioNewWindow0.Text = "全てIE起動"
        Me.RadioNewWindow0.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(247, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(247, 12)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "※リンク先が取得できなかった場合はＩＥで開きます。"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(362, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(252, 12)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "例) C:\Program Files\Mozilla Firefox\firefox.exe"
        '
        'LabelExternalWebBrowserName
        '
        Me.LabelExternalWebBrowserName.AutoSize = True
        Me.LabelExternalWebBrowserName.Location = New System.Drawing.Point(250, 98)
        Me.LabelExternalWebBrowserName.Name = "LabelExternalWebBrowserName"
        Me.LabelExternalWebBrowserName.Size = New System.Drawing.Size(23, 12)
        Me.LabelExternalWebBrowserName.TabIndex = 10
        Me.LabelExternalWebBrowserName.Text = "---"
        '
        'ButtonExternalBrowser
        '
        Me.ButtonExternalBrowser.Location = New System.Drawing.Point(249, 67)
        Me.ButtonExternalBrowser.Name = "ButtonExternalBrowser"
        Me.ButtonExternalBrowser.Size = New System.Drawing.Size(108, 23)
        Me.ButtonExternalBrowser.TabIndex = 9
        Me.ButtonExternalBrowser.Text = "外部ブラウザ指定"
        Me.ButtonExternalBrowser.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(247, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(295, 12)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "ブラウザ内の外部リンクをクリックした場合の挙動を指定します。"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(129, 12)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "外部リンククリック時の挙動"
        '
        'RadioNewWindow3
        '
        Me.RadioNewWindow3.AutoSize = True
        Me.RadioNewWindow3.Location = New System.Drawing.Point(12, 95)
        Me.RadioNewWindow3.Name = "RadioNewWindow3"
        Me.RadioNewWindow3.Size = New System.Drawing.Size(128, 16)
        Me.RadioNewWindow3.TabIndex = 2
        Me.RadioNewWindow3.TabStop = True
        Me.RadioNewWindow3.Text = "全て指定ブラウザ起動"
        Me.RadioNewWindow3.UseVisualStyleBackColor = True
        '
        'RadioNewWindow2
        '
        Me.RadioNewWindow2.AutoSize = True
        Me.RadioNewWindow2.Location = New System.Drawing.Point(12, 76)
        Me.RadioNewWindow2.Name = "RadioNewWindow2"
        Me.RadioNewWindow2.Size = New System.Drawing.Size(109, 16)
        Me.RadioNewWindow2.TabIndex = 1
        Me.RadioNewWindow2.TabStop = True
        Me.RadioNewWindow2.Text = "全て新規タブ追加"
        Me.RadioNewWindow2.UseVisualStyleBackColor = True
        '
        'RadioNewWindow1
        '
        Me.RadioNewWindow1.AutoSize = True
        Me.RadioNewWindow1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioNewWindow1.Location = New System.Drawing.Point(12, 47)
        Me.RadioNewWindow1.Name = "RadioNewWindow1"
        Me.RadioNewWindow1.Size = New System.Drawing.Size(207, 28)
        Me.RadioNewWindow1.TabIndex = 0
        Me.RadioNewWindow1.TabStop = True
        Me.RadioNewWindow1.Text = "新規タブ追加" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl押下しながらでは指定ブラウザ起動"
        Me.RadioNewWindow1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(247, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(209, 12)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "レンダリングエンジンがIEの場合に有効です。"
        '
        'FormSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1088, 466)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormSetting"
        Me.Text = "設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckDwm As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDwmBench As System.Windows.Forms.Button
    Friend WithEvents LabelDwmBench As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckEmergency As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonGarbageCollection As System.Windows.Forms.Button
    Friend WithEvents LabelGarbageCollection As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioRender90000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRender50000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRender70000 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioRender80000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRender100000 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioRender0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelPid As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCheckNewVersion As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents LabelRenderEngine As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents RadioRenderGecko As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRenderIE As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RadioRenderWebkit As System.Windows.Forms.RadioButton
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents RadioNewWindow0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LabelExternalWebBrowserName As System.Windows.Forms.Label
    Friend WithEvents ButtonExternalBrowser As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents RadioNewWindow3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioNewWindow2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioNewWindow1 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
