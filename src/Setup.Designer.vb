<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setup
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CK_DesktopShortcut = New System.Windows.Forms.CheckBox
        Me.CK_StartupShortcut = New System.Windows.Forms.CheckBox
        Me.cb_ServerName = New System.Windows.Forms.ComboBox
        Me.TB_UserName = New System.Windows.Forms.TextBox
        Me.TB_Ryoudan = New System.Windows.Forms.TextBox
        Me.TB_URL = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CK_AddExtension = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LinkLabel_URL = New System.Windows.Forms.LinkLabel
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CK_TS3SaveAreaShortcut = New System.Windows.Forms.CheckBox
        Me.CK_ImageSaveAreaShortcut = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TB_TS3Box = New System.Windows.Forms.TextBox
        Me.TB_PictureBox = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RB_CustomSave = New System.Windows.Forms.RadioButton
        Me.RB_AutoSave = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RB_TS3ANDJPG = New System.Windows.Forms.RadioButton
        Me.RB_TS3Only = New System.Windows.Forms.RadioButton
        Me.CK_FTPAutoUpload = New System.Windows.Forms.CheckBox
        Me.GB_PictureSize = New System.Windows.Forms.GroupBox
        Me.RB_Normal = New System.Windows.Forms.RadioButton
        Me.RB_Midium = New System.Windows.Forms.RadioButton
        Me.RB_Big = New System.Windows.Forms.RadioButton
        Me.RB_Small = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.CK_JoyStickMode = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.CK_IsFTP = New System.Windows.Forms.CheckBox
        Me.TB_FTPPassword = New System.Windows.Forms.TextBox
        Me.TB_FTPHostName = New System.Windows.Forms.TextBox
        Me.TB_FTPUserName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TB_FTPRootPath = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GB_PictureSize.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "鯖名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(191, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(266, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "※任意です。取得画像に「鯖名」を埋め込みます。"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "ユーザー名"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(191, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(297, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "※任意です。取得画像に「ユーザー名」を埋め込みます。"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "猟団名"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(191, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(279, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "※任意です。取得画像に「猟団名」を埋め込みます。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "URL名"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(192, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(265, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "※任意です。取得画像に「URL」を埋め込みます。"
        '
        'CK_DesktopShortcut
        '
        Me.CK_DesktopShortcut.AutoSize = True
        Me.CK_DesktopShortcut.Checked = True
        Me.CK_DesktopShortcut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_DesktopShortcut.Location = New System.Drawing.Point(12, 22)
        Me.CK_DesktopShortcut.Name = "CK_DesktopShortcut"
        Me.CK_DesktopShortcut.Size = New System.Drawing.Size(175, 16)
        Me.CK_DesktopShortcut.TabIndex = 2
        Me.CK_DesktopShortcut.Text = "デスクトップにショートカットを作成"
        Me.CK_DesktopShortcut.UseVisualStyleBackColor = True
        '
        'CK_StartupShortcut
        '
        Me.CK_StartupShortcut.AutoSize = True
        Me.CK_StartupShortcut.Checked = True
        Me.CK_StartupShortcut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_StartupShortcut.Location = New System.Drawing.Point(12, 44)
        Me.CK_StartupShortcut.Name = "CK_StartupShortcut"
        Me.CK_StartupShortcut.Size = New System.Drawing.Size(117, 16)
        Me.CK_StartupShortcut.TabIndex = 2
        Me.CK_StartupShortcut.Text = "スタートアップに登録"
        Me.CK_StartupShortcut.UseVisualStyleBackColor = True
        '
        'cb_ServerName
        '
        Me.cb_ServerName.FormattingEnabled = True
        Me.cb_ServerName.Location = New System.Drawing.Point(64, 14)
        Me.cb_ServerName.Name = "cb_ServerName"
        Me.cb_ServerName.Size = New System.Drawing.Size(121, 20)
        Me.cb_ServerName.TabIndex = 3
        Me.cb_ServerName.Text = "Nothing"
        '
        'TB_UserName
        '
        Me.TB_UserName.Location = New System.Drawing.Point(64, 37)
        Me.TB_UserName.Name = "TB_UserName"
        Me.TB_UserName.Size = New System.Drawing.Size(121, 19)
        Me.TB_UserName.TabIndex = 4
        Me.TB_UserName.Text = "Nothing"
        '
        'TB_Ryoudan
        '
        Me.TB_Ryoudan.Location = New System.Drawing.Point(64, 59)
        Me.TB_Ryoudan.Name = "TB_Ryoudan"
        Me.TB_Ryoudan.Size = New System.Drawing.Size(121, 19)
        Me.TB_Ryoudan.TabIndex = 5
        Me.TB_Ryoudan.Text = "Nothing"
        '
        'TB_URL
        '
        Me.TB_URL.Location = New System.Drawing.Point(64, 81)
        Me.TB_URL.Name = "TB_URL"
        Me.TB_URL.Size = New System.Drawing.Size(121, 19)
        Me.TB_URL.TabIndex = 6
        Me.TB_URL.Text = "Nothing"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CK_DesktopShortcut)
        Me.GroupBox1.Controls.Add(Me.CK_AddExtension)
        Me.GroupBox1.Controls.Add(Me.CK_StartupShortcut)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 159)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 111)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ショートカット・関連付け"
        '
        'CK_AddExtension
        '
        Me.CK_AddExtension.AutoSize = True
        Me.CK_AddExtension.Checked = True
        Me.CK_AddExtension.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_AddExtension.Location = New System.Drawing.Point(12, 66)
        Me.CK_AddExtension.Name = "CK_AddExtension"
        Me.CK_AddExtension.Size = New System.Drawing.Size(178, 16)
        Me.CK_AddExtension.TabIndex = 2
        Me.CK_AddExtension.Text = "TS3拡張子ファイルを関連付ける"
        Me.CK_AddExtension.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LinkLabel_URL)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TB_URL)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TB_Ryoudan)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TB_UserName)
        Me.GroupBox2.Controls.Add(Me.cb_ServerName)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(576, 125)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "埋め込み情報"
        '
        'LinkLabel_URL
        '
        Me.LinkLabel_URL.AutoSize = True
        Me.LinkLabel_URL.Enabled = False
        Me.LinkLabel_URL.Location = New System.Drawing.Point(64, 107)
        Me.LinkLabel_URL.Name = "LinkLabel_URL"
        Me.LinkLabel_URL.Size = New System.Drawing.Size(61, 12)
        Me.LinkLabel_URL.TabIndex = 7
        Me.LinkLabel_URL.TabStop = True
        Me.LinkLabel_URL.Text = "URLの確認"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(15, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(553, 12)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "※本設定はいつでも変更可能です。タスクトレイのMHFTS3アイコンを右クリック-[設定]か" & _
            "ら変更可能です。"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CK_TS3SaveAreaShortcut)
        Me.GroupBox3.Controls.Add(Me.CK_ImageSaveAreaShortcut)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.TB_TS3Box)
        Me.GroupBox3.Controls.Add(Me.TB_PictureBox)
        Me.GroupBox3.Location = New System.Drawing.Point(221, 159)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(370, 111)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "保存フォルダ"
        '
        'CK_TS3SaveAreaShortcut
        '
        Me.CK_TS3SaveAreaShortcut.AutoSize = True
        Me.CK_TS3SaveAreaShortcut.Checked = True
        Me.CK_TS3SaveAreaShortcut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_TS3SaveAreaShortcut.Location = New System.Drawing.Point(30, 85)
        Me.CK_TS3SaveAreaShortcut.Name = "CK_TS3SaveAreaShortcut"
        Me.CK_TS3SaveAreaShortcut.Size = New System.Drawing.Size(310, 16)
        Me.CK_TS3SaveAreaShortcut.TabIndex = 2
        Me.CK_TS3SaveAreaShortcut.Text = "デスクトップに「TS3ファイル保存フォルダ」のショートカットを作成"
        Me.CK_TS3SaveAreaShortcut.UseVisualStyleBackColor = True
        '
        'CK_ImageSaveAreaShortcut
        '
        Me.CK_ImageSaveAreaShortcut.AutoSize = True
        Me.CK_ImageSaveAreaShortcut.Checked = True
        Me.CK_ImageSaveAreaShortcut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_ImageSaveAreaShortcut.Location = New System.Drawing.Point(30, 38)
        Me.CK_ImageSaveAreaShortcut.Name = "CK_ImageSaveAreaShortcut"
        Me.CK_ImageSaveAreaShortcut.Size = New System.Drawing.Size(280, 16)
        Me.CK_ImageSaveAreaShortcut.TabIndex = 2
        Me.CK_ImageSaveAreaShortcut.Text = "デスクトップに「画像保存フォルダ」のショートカットを作成"
        Me.CK_ImageSaveAreaShortcut.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(118, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "TS3ファイル保存フォルダ"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "画像保存フォルダ"
        '
        'TB_TS3Box
        '
        Me.TB_TS3Box.Location = New System.Drawing.Point(131, 60)
        Me.TB_TS3Box.Name = "TB_TS3Box"
        Me.TB_TS3Box.Size = New System.Drawing.Size(209, 19)
        Me.TB_TS3Box.TabIndex = 0
        '
        'TB_PictureBox
        '
        Me.TB_PictureBox.Location = New System.Drawing.Point(131, 16)
        Me.TB_PictureBox.Name = "TB_PictureBox"
        Me.TB_PictureBox.Size = New System.Drawing.Size(209, 19)
        Me.TB_PictureBox.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(516, 474)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "設定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RB_CustomSave)
        Me.GroupBox4.Controls.Add(Me.RB_AutoSave)
        Me.GroupBox4.Location = New System.Drawing.Point(17, 277)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(301, 47)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "保存"
        '
        'RB_CustomSave
        '
        Me.RB_CustomSave.AutoSize = True
        Me.RB_CustomSave.Checked = True
        Me.RB_CustomSave.Location = New System.Drawing.Point(16, 18)
        Me.RB_CustomSave.Name = "RB_CustomSave"
        Me.RB_CustomSave.Size = New System.Drawing.Size(189, 16)
        Me.RB_CustomSave.TabIndex = 0
        Me.RB_CustomSave.TabStop = True
        Me.RB_CustomSave.Text = "保存毎に確認ダイアログを表示する"
        Me.RB_CustomSave.UseVisualStyleBackColor = True
        '
        'RB_AutoSave
        '
        Me.RB_AutoSave.AutoSize = True
        Me.RB_AutoSave.Location = New System.Drawing.Point(215, 18)
        Me.RB_AutoSave.Name = "RB_AutoSave"
        Me.RB_AutoSave.Size = New System.Drawing.Size(71, 16)
        Me.RB_AutoSave.TabIndex = 0
        Me.RB_AutoSave.Text = "自動保存"
        Me.RB_AutoSave.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RB_TS3ANDJPG)
        Me.GroupBox5.Controls.Add(Me.RB_TS3Only)
        Me.GroupBox5.Location = New System.Drawing.Point(325, 277)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(266, 47)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "保存形式"
        '
        'RB_TS3ANDJPG
        '
        Me.RB_TS3ANDJPG.AutoSize = True
        Me.RB_TS3ANDJPG.Checked = True
        Me.RB_TS3ANDJPG.Location = New System.Drawing.Point(8, 18)
        Me.RB_TS3ANDJPG.Name = "RB_TS3ANDJPG"
        Me.RB_TS3ANDJPG.Size = New System.Drawing.Size(140, 16)
        Me.RB_TS3ANDJPG.TabIndex = 0
        Me.RB_TS3ANDJPG.TabStop = True
        Me.RB_TS3ANDJPG.Text = "TS3ファイル+PNGファイル"
        Me.RB_TS3ANDJPG.UseVisualStyleBackColor = True
        '
        'RB_TS3Only
        '
        Me.RB_TS3Only.AutoSize = True
        Me.RB_TS3Only.Location = New System.Drawing.Point(162, 18)
        Me.RB_TS3Only.Name = "RB_TS3Only"
        Me.RB_TS3Only.Size = New System.Drawing.Size(98, 16)
        Me.RB_TS3Only.TabIndex = 0
        Me.RB_TS3Only.Text = "TS3ファイルのみ"
        Me.RB_TS3Only.UseVisualStyleBackColor = True
        '
        'CK_FTPAutoUpload
        '
        Me.CK_FTPAutoUpload.AutoSize = True
        Me.CK_FTPAutoUpload.Checked = True
        Me.CK_FTPAutoUpload.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_FTPAutoUpload.Location = New System.Drawing.Point(39, 144)
        Me.CK_FTPAutoUpload.Name = "CK_FTPAutoUpload"
        Me.CK_FTPAutoUpload.Size = New System.Drawing.Size(254, 16)
        Me.CK_FTPAutoUpload.TabIndex = 2
        Me.CK_FTPAutoUpload.Text = "自動アップロード時、併せてFTPアップロードを行う"
        Me.CK_FTPAutoUpload.UseVisualStyleBackColor = True
        '
        'GB_PictureSize
        '
        Me.GB_PictureSize.Controls.Add(Me.RB_Normal)
        Me.GB_PictureSize.Controls.Add(Me.RB_Midium)
        Me.GB_PictureSize.Controls.Add(Me.RB_Big)
        Me.GB_PictureSize.Controls.Add(Me.RB_Small)
        Me.GB_PictureSize.Location = New System.Drawing.Point(325, 330)
        Me.GB_PictureSize.Name = "GB_PictureSize"
        Me.GB_PictureSize.Size = New System.Drawing.Size(266, 65)
        Me.GB_PictureSize.TabIndex = 14
        Me.GB_PictureSize.TabStop = False
        Me.GB_PictureSize.Text = "画像サイズ"
        '
        'RB_Normal
        '
        Me.RB_Normal.AutoSize = True
        Me.RB_Normal.Location = New System.Drawing.Point(123, 40)
        Me.RB_Normal.Name = "RB_Normal"
        Me.RB_Normal.Size = New System.Drawing.Size(105, 16)
        Me.RB_Normal.TabIndex = 0
        Me.RB_Normal.Text = "サイズ変更しない"
        Me.RB_Normal.UseVisualStyleBackColor = True
        '
        'RB_Midium
        '
        Me.RB_Midium.AutoSize = True
        Me.RB_Midium.Checked = True
        Me.RB_Midium.Location = New System.Drawing.Point(123, 18)
        Me.RB_Midium.Name = "RB_Midium"
        Me.RB_Midium.Size = New System.Drawing.Size(89, 16)
        Me.RB_Midium.TabIndex = 0
        Me.RB_Midium.TabStop = True
        Me.RB_Midium.Text = "中（横幅256）"
        Me.RB_Midium.UseVisualStyleBackColor = True
        '
        'RB_Big
        '
        Me.RB_Big.AutoSize = True
        Me.RB_Big.Location = New System.Drawing.Point(16, 40)
        Me.RB_Big.Name = "RB_Big"
        Me.RB_Big.Size = New System.Drawing.Size(89, 16)
        Me.RB_Big.TabIndex = 0
        Me.RB_Big.Text = "大（横幅512）"
        Me.RB_Big.UseVisualStyleBackColor = True
        '
        'RB_Small
        '
        Me.RB_Small.AutoSize = True
        Me.RB_Small.Location = New System.Drawing.Point(16, 18)
        Me.RB_Small.Name = "RB_Small"
        Me.RB_Small.Size = New System.Drawing.Size(89, 16)
        Me.RB_Small.TabIndex = 0
        Me.RB_Small.Text = "小（横幅192）"
        Me.RB_Small.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CK_JoyStickMode)
        Me.GroupBox6.Location = New System.Drawing.Point(325, 401)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(266, 47)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "ジョイスティック操作"
        '
        'CK_JoyStickMode
        '
        Me.CK_JoyStickMode.AutoSize = True
        Me.CK_JoyStickMode.Checked = True
        Me.CK_JoyStickMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_JoyStickMode.Location = New System.Drawing.Point(12, 18)
        Me.CK_JoyStickMode.Name = "CK_JoyStickMode"
        Me.CK_JoyStickMode.Size = New System.Drawing.Size(174, 16)
        Me.CK_JoyStickMode.TabIndex = 2
        Me.CK_JoyStickMode.Text = "ジョイスティック操作を有効にする"
        Me.CK_JoyStickMode.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.CK_IsFTP)
        Me.GroupBox7.Controls.Add(Me.CK_FTPAutoUpload)
        Me.GroupBox7.Controls.Add(Me.TB_FTPRootPath)
        Me.GroupBox7.Controls.Add(Me.TB_FTPPassword)
        Me.GroupBox7.Controls.Add(Me.TB_FTPHostName)
        Me.GroupBox7.Controls.Add(Me.TB_FTPUserName)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 330)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(303, 167)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "FTPアップロード機能"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(37, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 12)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "パスワード"
        '
        'CK_IsFTP
        '
        Me.CK_IsFTP.AutoSize = True
        Me.CK_IsFTP.Location = New System.Drawing.Point(12, 17)
        Me.CK_IsFTP.Name = "CK_IsFTP"
        Me.CK_IsFTP.Size = New System.Drawing.Size(183, 16)
        Me.CK_IsFTP.TabIndex = 2
        Me.CK_IsFTP.Text = "FTPアップロード機能を有効にする"
        Me.CK_IsFTP.UseVisualStyleBackColor = True
        '
        'TB_FTPPassword
        '
        Me.TB_FTPPassword.Location = New System.Drawing.Point(135, 91)
        Me.TB_FTPPassword.Name = "TB_FTPPassword"
        Me.TB_FTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TB_FTPPassword.Size = New System.Drawing.Size(156, 19)
        Me.TB_FTPPassword.TabIndex = 2
        '
        'TB_FTPHostName
        '
        Me.TB_FTPHostName.Location = New System.Drawing.Point(135, 39)
        Me.TB_FTPHostName.Name = "TB_FTPHostName"
        Me.TB_FTPHostName.Size = New System.Drawing.Size(156, 19)
        Me.TB_FTPHostName.TabIndex = 3
        '
        'TB_FTPUserName
        '
        Me.TB_FTPUserName.Location = New System.Drawing.Point(135, 65)
        Me.TB_FTPUserName.Name = "TB_FTPUserName"
        Me.TB_FTPUserName.Size = New System.Drawing.Size(156, 19)
        Me.TB_FTPUserName.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(37, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 12)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "ホスト名（アドレス）"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(37, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 12)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "ユーザー名"
        '
        'TB_FTPRootPath
        '
        Me.TB_FTPRootPath.Location = New System.Drawing.Point(135, 117)
        Me.TB_FTPRootPath.Name = "TB_FTPRootPath"
        Me.TB_FTPRootPath.Size = New System.Drawing.Size(156, 19)
        Me.TB_FTPRootPath.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(37, 122)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 12)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "URLルートパス"
        '
        'Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 509)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GB_PictureSize)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Setup"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "MHFTS3 設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GB_PictureSize.ResumeLayout(False)
        Me.GB_PictureSize.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CK_DesktopShortcut As System.Windows.Forms.CheckBox
    Friend WithEvents CK_StartupShortcut As System.Windows.Forms.CheckBox
    Friend WithEvents cb_ServerName As System.Windows.Forms.ComboBox
    Friend WithEvents TB_UserName As System.Windows.Forms.TextBox
    Friend WithEvents TB_Ryoudan As System.Windows.Forms.TextBox
    Friend WithEvents TB_URL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TB_PictureBox As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel_URL As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CK_TS3SaveAreaShortcut As System.Windows.Forms.CheckBox
    Friend WithEvents CK_ImageSaveAreaShortcut As System.Windows.Forms.CheckBox
    Friend WithEvents CK_AddExtension As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_CustomSave As System.Windows.Forms.RadioButton
    Friend WithEvents RB_AutoSave As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_TS3ANDJPG As System.Windows.Forms.RadioButton
    Friend WithEvents RB_TS3Only As System.Windows.Forms.RadioButton
    Friend WithEvents GB_PictureSize As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Midium As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Big As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Small As System.Windows.Forms.RadioButton
    Friend WithEvents CK_FTPAutoUpload As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CK_JoyStickMode As System.Windows.Forms.CheckBox
    Friend WithEvents TB_TS3Box As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TB_FTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents TB_FTPHostName As System.Windows.Forms.TextBox
    Friend WithEvents TB_FTPUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CK_IsFTP As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TB_FTPRootPath As System.Windows.Forms.TextBox
End Class
