<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CM_Open = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_Setup = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_TargetTime = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_Version = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_Support = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CM_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CM_UploadHistory1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory2 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory3 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory4 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory5 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory6 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory7 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory8 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory9 = New System.Windows.Forms.ToolStripMenuItem
        Me.CM_UploadHistory0 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.MHFTS3
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 66)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(97, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(291, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "MonsterHunterFrontierTimeStampScreenShot (MHFTS3)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(401, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ver:0.9.1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(97, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "作者：galvarel"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(97, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(374, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "MonsterHunterFrontier (C)CAPCOM CO., LTD. ALL RIGHTS RESERVED."
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "MHFTS3"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CM_Open, Me.CM_Setup, Me.CM_TargetTime, Me.CM_UploadHistory, Me.CM_Version, Me.CM_Support, Me.ToolStripSeparator1, Me.CM_Exit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(200, 186)
        '
        'CM_Open
        '
        Me.CM_Open.Enabled = False
        Me.CM_Open.Name = "CM_Open"
        Me.CM_Open.Size = New System.Drawing.Size(199, 22)
        Me.CM_Open.Text = "開く"
        Me.CM_Open.Visible = False
        '
        'CM_Setup
        '
        Me.CM_Setup.Name = "CM_Setup"
        Me.CM_Setup.Size = New System.Drawing.Size(199, 22)
        Me.CM_Setup.Text = "設定"
        '
        'CM_TargetTime
        '
        Me.CM_TargetTime.Name = "CM_TargetTime"
        Me.CM_TargetTime.Size = New System.Drawing.Size(199, 22)
        Me.CM_TargetTime.Text = "目標タイム(未設定)"
        '
        'CM_UploadHistory
        '
        Me.CM_UploadHistory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CM_UploadHistory0, Me.CM_UploadHistory1, Me.CM_UploadHistory2, Me.CM_UploadHistory3, Me.CM_UploadHistory4, Me.CM_UploadHistory5, Me.CM_UploadHistory6, Me.CM_UploadHistory7, Me.CM_UploadHistory8, Me.CM_UploadHistory9})
        Me.CM_UploadHistory.Name = "CM_UploadHistory"
        Me.CM_UploadHistory.Size = New System.Drawing.Size(199, 22)
        Me.CM_UploadHistory.Text = "最近アップロードしたファイル"
        '
        'CM_Version
        '
        Me.CM_Version.Name = "CM_Version"
        Me.CM_Version.Size = New System.Drawing.Size(199, 22)
        Me.CM_Version.Text = "バージョン情報"
        '
        'CM_Support
        '
        Me.CM_Support.Name = "CM_Support"
        Me.CM_Support.Size = New System.Drawing.Size(199, 22)
        Me.CM_Support.Text = "サポートページ"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'CM_Exit
        '
        Me.CM_Exit.Name = "CM_Exit"
        Me.CM_Exit.Size = New System.Drawing.Size(199, 22)
        Me.CM_Exit.Text = "終了"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(506, 88)
        Me.Panel1.TabIndex = 4
        '
        'CM_UploadHistory1
        '
        Me.CM_UploadHistory1.Name = "CM_UploadHistory1"
        Me.CM_UploadHistory1.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory1.Text = "Dummy1"
        '
        'CM_UploadHistory2
        '
        Me.CM_UploadHistory2.Name = "CM_UploadHistory2"
        Me.CM_UploadHistory2.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory2.Text = "Dummy2"
        '
        'CM_UploadHistory3
        '
        Me.CM_UploadHistory3.Name = "CM_UploadHistory3"
        Me.CM_UploadHistory3.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory3.Text = "Dummy3"
        '
        'CM_UploadHistory4
        '
        Me.CM_UploadHistory4.Name = "CM_UploadHistory4"
        Me.CM_UploadHistory4.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory4.Text = "Dummy4"
        '
        'CM_UploadHistory5
        '
        Me.CM_UploadHistory5.Name = "CM_UploadHistory5"
        Me.CM_UploadHistory5.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory5.Text = "Dummy5"
        '
        'CM_UploadHistory6
        '
        Me.CM_UploadHistory6.Name = "CM_UploadHistory6"
        Me.CM_UploadHistory6.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory6.Text = "Dummy6"
        '
        'CM_UploadHistory7
        '
        Me.CM_UploadHistory7.Name = "CM_UploadHistory7"
        Me.CM_UploadHistory7.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory7.Text = "Dummy7"
        '
        'CM_UploadHistory8
        '
        Me.CM_UploadHistory8.Name = "CM_UploadHistory8"
        Me.CM_UploadHistory8.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory8.Text = "Dummy8"
        '
        'CM_UploadHistory9
        '
        Me.CM_UploadHistory9.Name = "CM_UploadHistory9"
        Me.CM_UploadHistory9.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory9.Text = "Dummy9"
        '
        'CM_UploadHistory0
        '
        Me.CM_UploadHistory0.Name = "CM_UploadHistory0"
        Me.CM_UploadHistory0.Size = New System.Drawing.Size(152, 22)
        Me.CM_UploadHistory0.Text = "Dummy0"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 88)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MainForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MainForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CM_Setup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CM_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CM_TargetTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_Support As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_UploadHistory0 As System.Windows.Forms.ToolStripMenuItem

End Class
