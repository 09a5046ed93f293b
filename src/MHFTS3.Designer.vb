<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MHFTS3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MHFTS3))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CB_ServerName = New System.Windows.Forms.ComboBox
        Me.CK_UserInfo = New System.Windows.Forms.CheckBox
        Me.TB_Commnet = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TB_URL = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TB_Ryoudan = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TB_UserName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TB_GetDate = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BT_Save = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RB_Normal = New System.Windows.Forms.RadioButton
        Me.RB_Midium = New System.Windows.Forms.RadioButton
        Me.RB_Big = New System.Windows.Forms.RadioButton
        Me.RB_Small = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RB_TS3Only = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.BT_Disposed = New System.Windows.Forms.Button
        Me.GB_FTPUpload = New System.Windows.Forms.GroupBox
        Me.CB_FTPUpload = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GB_FTPUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CB_ServerName)
        Me.GroupBox1.Controls.Add(Me.CK_UserInfo)
        Me.GroupBox1.Controls.Add(Me.TB_Commnet)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TB_URL)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TB_Ryoudan)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TB_UserName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TB_GetDate)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(654, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 419)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "埋め込み情報"
        '
        'CB_ServerName
        '
        Me.CB_ServerName.Enabled = False
        Me.CB_ServerName.FormattingEnabled = True
        Me.CB_ServerName.Location = New System.Drawing.Point(23, 102)
        Me.CB_ServerName.Name = "CB_ServerName"
        Me.CB_ServerName.Size = New System.Drawing.Size(175, 20)
        Me.CB_ServerName.TabIndex = 5
        '
        'CK_UserInfo
        '
        Me.CK_UserInfo.AutoSize = True
        Me.CK_UserInfo.Checked = True
        Me.CK_UserInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CK_UserInfo.Location = New System.Drawing.Point(57, 239)
        Me.CK_UserInfo.Name = "CK_UserInfo"
        Me.CK_UserInfo.Size = New System.Drawing.Size(141, 16)
        Me.CK_UserInfo.TabIndex = 4
        Me.CK_UserInfo.Text = "ユーザー情報を埋め込む"
        Me.CK_UserInfo.UseVisualStyleBackColor = True
        Me.CK_UserInfo.Visible = False
        '
        'TB_Commnet
        '
        Me.TB_Commnet.Location = New System.Drawing.Point(23, 284)
        Me.TB_Commnet.Multiline = True
        Me.TB_Commnet.Name = "TB_Commnet"
        Me.TB_Commnet.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TB_Commnet.Size = New System.Drawing.Size(175, 121)
        Me.TB_Commnet.TabIndex = 3
        Me.TB_Commnet.Text = "Nothing"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 269)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "コメント"
        '
        'TB_URL
        '
        Me.TB_URL.Enabled = False
        Me.TB_URL.Location = New System.Drawing.Point(24, 214)
        Me.TB_URL.Name = "TB_URL"
        Me.TB_URL.Size = New System.Drawing.Size(175, 19)
        Me.TB_URL.TabIndex = 3
        Me.TB_URL.Text = "Nothing"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "URL名"
        '
        'TB_Ryoudan
        '
        Me.TB_Ryoudan.Enabled = False
        Me.TB_Ryoudan.Location = New System.Drawing.Point(24, 177)
        Me.TB_Ryoudan.Name = "TB_Ryoudan"
        Me.TB_Ryoudan.Size = New System.Drawing.Size(175, 19)
        Me.TB_Ryoudan.TabIndex = 3
        Me.TB_Ryoudan.Text = "Nothing"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "猟団名"
        '
        'TB_UserName
        '
        Me.TB_UserName.Enabled = False
        Me.TB_UserName.Location = New System.Drawing.Point(24, 140)
        Me.TB_UserName.Name = "TB_UserName"
        Me.TB_UserName.Size = New System.Drawing.Size(175, 19)
        Me.TB_UserName.TabIndex = 3
        Me.TB_UserName.Text = "Nothing"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "ユーザー名"
        '
        'TB_GetDate
        '
        Me.TB_GetDate.Enabled = False
        Me.TB_GetDate.Location = New System.Drawing.Point(24, 34)
        Me.TB_GetDate.Name = "TB_GetDate"
        Me.TB_GetDate.Size = New System.Drawing.Size(175, 19)
        Me.TB_GetDate.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "鯖名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "取得日時"
        '
        'BT_Save
        '
        Me.BT_Save.Location = New System.Drawing.Point(724, 438)
        Me.BT_Save.Name = "BT_Save"
        Me.BT_Save.Size = New System.Drawing.Size(75, 23)
        Me.BT_Save.TabIndex = 3
        Me.BT_Save.Text = "保存"
        Me.BT_Save.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(114, 313)
        Me.DataGridView1.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SplitContainer1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(636, 331)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(630, 313)
        Me.SplitContainer1.SplitterDistance = 114
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(515, 313)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RB_Normal)
        Me.GroupBox3.Controls.Add(Me.RB_Midium)
        Me.GroupBox3.Controls.Add(Me.RB_Big)
        Me.GroupBox3.Controls.Add(Me.RB_Small)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 351)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(222, 81)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "画像サイズ"
        '
        'RB_Normal
        '
        Me.RB_Normal.AutoSize = True
        Me.RB_Normal.Location = New System.Drawing.Point(111, 51)
        Me.RB_Normal.Name = "RB_Normal"
        Me.RB_Normal.Size = New System.Drawing.Size(105, 16)
        Me.RB_Normal.TabIndex = 0
        Me.RB_Normal.TabStop = True
        Me.RB_Normal.Text = "サイズ変更しない"
        Me.RB_Normal.UseVisualStyleBackColor = True
        '
        'RB_Midium
        '
        Me.RB_Midium.AutoSize = True
        Me.RB_Midium.Location = New System.Drawing.Point(111, 18)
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
        Me.RB_Big.Location = New System.Drawing.Point(16, 51)
        Me.RB_Big.Name = "RB_Big"
        Me.RB_Big.Size = New System.Drawing.Size(89, 16)
        Me.RB_Big.TabIndex = 0
        Me.RB_Big.TabStop = True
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
        Me.RB_Small.TabStop = True
        Me.RB_Small.Text = "小（横幅192）"
        Me.RB_Small.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RB_TS3Only)
        Me.GroupBox4.Controls.Add(Me.RadioButton6)
        Me.GroupBox4.Location = New System.Drawing.Point(243, 351)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 81)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "保存形式"
        '
        'RB_TS3Only
        '
        Me.RB_TS3Only.AutoSize = True
        Me.RB_TS3Only.Location = New System.Drawing.Point(25, 51)
        Me.RB_TS3Only.Name = "RB_TS3Only"
        Me.RB_TS3Only.Size = New System.Drawing.Size(98, 16)
        Me.RB_TS3Only.TabIndex = 7
        Me.RB_TS3Only.Text = "TS3ファイルのみ"
        Me.RB_TS3Only.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(25, 18)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(140, 16)
        Me.RadioButton6.TabIndex = 8
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "TS3ファイル+PNGファイル"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'BT_Disposed
        '
        Me.BT_Disposed.Location = New System.Drawing.Point(801, 438)
        Me.BT_Disposed.Name = "BT_Disposed"
        Me.BT_Disposed.Size = New System.Drawing.Size(75, 23)
        Me.BT_Disposed.TabIndex = 3
        Me.BT_Disposed.Text = "破棄"
        Me.BT_Disposed.UseVisualStyleBackColor = True
        '
        'GB_FTPUpload
        '
        Me.GB_FTPUpload.Controls.Add(Me.CB_FTPUpload)
        Me.GB_FTPUpload.Location = New System.Drawing.Point(425, 351)
        Me.GB_FTPUpload.Name = "GB_FTPUpload"
        Me.GB_FTPUpload.Size = New System.Drawing.Size(200, 81)
        Me.GB_FTPUpload.TabIndex = 7
        Me.GB_FTPUpload.TabStop = False
        Me.GB_FTPUpload.Text = "FTPアップロード"
        '
        'CB_FTPUpload
        '
        Me.CB_FTPUpload.AutoSize = True
        Me.CB_FTPUpload.Location = New System.Drawing.Point(23, 19)
        Me.CB_FTPUpload.Name = "CB_FTPUpload"
        Me.CB_FTPUpload.Size = New System.Drawing.Size(171, 16)
        Me.CB_FTPUpload.TabIndex = 0
        Me.CB_FTPUpload.Text = "保存時にFTPアップロードを行う"
        Me.CB_FTPUpload.UseVisualStyleBackColor = True
        '
        'MHFTS3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 469)
        Me.Controls.Add(Me.GB_FTPUpload)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BT_Disposed)
        Me.Controls.Add(Me.BT_Save)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MHFTS3"
        Me.Text = "MHFTS3 編集"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GB_FTPUpload.ResumeLayout(False)
        Me.GB_FTPUpload.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TB_URL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TB_Ryoudan As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TB_UserName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_GetDate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_Commnet As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CK_UserInfo As System.Windows.Forms.CheckBox
    Friend WithEvents BT_Save As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Midium As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Big As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Small As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_TS3Only As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents BT_Disposed As System.Windows.Forms.Button
    Friend WithEvents CB_ServerName As System.Windows.Forms.ComboBox
    Friend WithEvents GB_FTPUpload As System.Windows.Forms.GroupBox
    Friend WithEvents CB_FTPUpload As System.Windows.Forms.CheckBox

End Class
