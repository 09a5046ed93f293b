''' <summary>
''' Lets the user pick and save captured images. The caller sets DT before the form loads, and Load
''' binds it to the grid and restores the header fields and options from My.Settings. On save, every
''' row with CK_Save checked has its image stacked top to bottom into one bitmap, with a 1-pixel gap
''' between images. The stacked bitmap may then be scaled down to the chosen width. A text message
''' is built in _EncryptData from the header fields and each image's time. That message is hidden in
''' the bitmap with a key derived from the timestamped file name, and the result is written as a PNG
''' with a .ts3 extension. The file can then be copied as .png and uploaded over FTP.
''' </summary>
Public Class MHFTS3
    Public Property DT As DataTable
    ''' <summary>
    ''' The save handler fills this in two steps: header lines first, then one line per saved image.
    ''' It is cleared when nothing is checked, so a later click doesn't reuse the old header.
    ''' </summary>
    Private _EncryptData As String = Nothing 'メッセージング文字列

    Private Sub MHFTS3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This flips whatever the designer set rather than setting a fixed value.
        MaximizeBox = Not MaximizeBox
        MinimizeBox = Not MinimizeBox

        '鯖名の選択肢追加
        CB_ServerName.Items.Add("Nothing")
        CB_ServerName.Items.Add("1鯖")
        CB_ServerName.Items.Add("2鯖")
        CB_ServerName.Items.Add("3鯖")

        '現在の設定をセット
        CB_ServerName.Text = My.Settings.ServerName
        TB_UserName.Text = My.Settings.UserName
        TB_Ryoudan.Text = My.Settings.RyoudanName
        TB_URL.Text = My.Settings.URL
        RB_TS3Only.Checked = My.Settings.OutputTS3Only

        'System.Windows.Forms.DataGridView用のデータを持ったデータテーブルのソースを設定する
        DataGridView1.DataSource = DT

        'Image列とCK_Enable列は非表示
        DataGridView1.Columns("Image").Visible = False
        DataGridView1.Columns("CK_Enable").Visible = False

        '値変更禁止
        DataGridView1.Columns("Time").ReadOnly = True

        'レイアウト整形・選択・追加・変更・リサイズ禁止
        DataGridView1.AutoResizeColumns()
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeColumns = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.MultiSelect = False
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        'FTPアップロード設定に応じてチェックボックスを反映
        If My.Settings.IsFTP Then
            GB_FTPUpload.Enabled = True
            CB_FTPUpload.Checked = True
        Else
            GB_FTPUpload.Enabled = False
            CB_FTPUpload.Checked = False
        End If

        '設定値からラジオボタン設定
        Select Case My.Settings.PictureSize
            Case 192
                RB_Small.Checked = True
            Case 256
                RB_Midium.Checked = True
            Case 512
                RB_Big.Checked = True
            Case 9999
                RB_Normal.Checked = True
        End Select


        ''現在のタイムスタンプを取得し、最新時間を取得
        Dim time As New TimeAdjust.Time()
        ' This text is written into the message header and is also passed with each row's time
        ' when the elapsed time is drawn.
        TB_GetDate.Text = time.GetWebTime()

        '現在のフォーカスを保存ボタンにセット
        BT_Save.Focus()

    End Sub

    '確認されていない情報のセル色変更
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Rows with CK_Enable set are locked and greyed here. The save handler adds a header only
        ' to these rows.
        If e.RowIndex >= 0 AndAlso DataGridView1.Rows(e.RowIndex).Cells("CK_Enable").Value = True Then
            DataGridView1.Rows(e.RowIndex).ReadOnly = True
            DataGridView1.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Gray
        End If
    End Sub

    'グリッドのカレントが変わると画像更新
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.CurrentRow Is Nothing Then Return
        ' The bitmap is taken from the row as it stands. Edits made at save time are not shown
        ' here.
        PictureBox1.Image = DataGridView1.CurrentRow.Cells("Image").Value
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
    End Sub

    '保存ボタン押下処理
    Private Sub BT_Save_Click(sender As Object, e As EventArgs) Handles BT_Save.Click
        '暗号化用文字列初期化
        Dim headerText As String = Nothing
        headerText += "取得日時：" & TB_GetDate.Text & vbNewLine
        headerText += "鯖名：" & CB_ServerName.Text & vbNewLine
        headerText += "ユーザー名：" & TB_UserName.Text & vbNewLine
        headerText += "猟団名：" & TB_Ryoudan.Text & vbNewLine
        headerText += "URL名：" & TB_URL.Text & vbNewLine
        headerText += "コメント：" & TB_Commnet.Text & vbNewLine
        headerText += "PoweredBy MHFTS3" & vbNewLine
        headerText += "サポートページ http://support.example/mhfts3.html" & vbNewLine
        _EncryptData += headerText

        Dim sourceTable As DataTable = DataGridView1.DataSource '現在のグリッドのデータソース
        Dim SaveBitmap As Bitmap '保存用ビットマップ
        Dim g As Graphics '保存用ビットマップ加工用変数
        Dim totalHeight As Integer = 0   '高さ


        '書き込み用データサイズ取得
        Dim totalSize As New Rectangle
        For Each dr As DataRow In sourceTable.Rows
            If dr("CK_Save") = True Then
                ' Width is taken from the last checked row, so all kept images are expected to
                ' share one width. Each image is followed by its 1-pixel gap, the last one's not
                ' kept.
                totalSize.Width = CType(dr("Image"), Image).Width
                totalSize.Height += CType(dr("Image"), Image).Height + 1
            End If
        Next
        ' With no row checked there is nothing to save, and the dialog stays open.
        If totalSize.Width = 0 Then
            _EncryptData = Nothing
            Return
        End If
        ' The last row added one extra pixel of gap, so it is removed here. For example, heights
        ' 300 and 200 give 502, so the bitmap is 501 high, and the second image is drawn at y=301.
        SaveBitmap = New Bitmap(totalSize.Width, totalSize.Height - 1)
        g = Graphics.FromImage(SaveBitmap)
        totalHeight = 0

        '書き込み用データ作成ループ
        Dim c As Integer = 1
        For Each dr As DataRow In sourceTable.Rows
            If dr("CK_Save") = True Then
                Dim loopBmp As Bitmap = CType(dr("Image"), Bitmap)

                '未確認データの場合はヘッダー付与
                If dr("CK_Enable") = True Then
                    ' The height of the returned image is not checked against the height worked
                    ' out above.
                    loopBmp = Program.ImageAddHeader(loopBmp, headerText)
                End If


                '画像インデックス順に名前を付与
                _EncryptData += "画像" & c.ToString & "所要時間:" & dr("Time").ToString() + vbNewLine

                ' This passes the row's time together with the fetched date.
                loopBmp = Program.ImageAddElapsedTime(loopBmp, dr("Time").ToString(), TB_GetDate.Text)

                c += 1
                g.DrawImage(loopBmp, 0, totalHeight)
                totalHeight += loopBmp.Height + 1
            End If
        Next
        Dim SaveWidth As Integer '保存幅サイズ
        If RB_Small.Checked = True Then
            SaveWidth = 192
        ElseIf RB_Midium.Checked = True Then
            SaveWidth = 256
        ElseIf RB_Big.Checked = True Then
            SaveWidth = 512
        Else
            ' 9999 works as "keep the original size" unless the stacked width is larger than that.
            SaveWidth = 9999
        End If

        '変換処理
        Dim doResize As Boolean = False
        Dim Ratio As Single
        If SaveWidth < totalSize.Width Then
            ' For example, 256 over a width of 1024 gives 0.25. A height of 799 then becomes
            ' 199.75, which converts to 200.
            Ratio = SaveWidth / totalSize.Width
            doResize = True
        Else
            Ratio = 1.0
            ' With no scaling, ResizeBitmap is still created but never drawn on, and SaveBitmap is
            ' the one written.
            SaveWidth = totalSize.Width
            doResize = False
        End If

        Dim SaveHeight As Integer = CType(Ratio * SaveBitmap.Height, Integer)
        Dim ResizeBitmap As New Bitmap(SaveWidth, SaveHeight)
        Dim g2 As Graphics = Graphics.FromImage(ResizeBitmap)

        If doResize Then
            g2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g2.DrawImage(SaveBitmap, 0, 0, SaveWidth, SaveHeight)
        End If

        Dim SaveTime As DateTime = DateTime.Now
        Dim FileName As String = "MHFTS3"
        Dim TS3SaveArea As String = My.Settings.TS3SaveArea & System.IO.Path.DirectorySeparatorChar
        Dim PNGSaveArea As String = My.Settings.ImageSaveArea & System.IO.Path.DirectorySeparatorChar
        ' The timestamp has one-second resolution, so two saves in the same second would produce
        ' the same name.
        FileName += Format(SaveTime, "yyyyMMddHHmmss") & ".ts3"

        '暗号化
        Dim MessageStream As System.IO.Stream = Program.GetMessageStream(_EncryptData)
        ' The key comes from the name without its extension. Anything reading the file later can
        ' therefore rebuild it from the file name.
        Dim KeyStream As System.IO.Stream = Program.GetKeyStream(System.IO.Path.GetFileNameWithoutExtension(FileName))

        If doResize Then
            ' The message must be hidden before Save so that it ends up in the written PNG. Each
            ' branch passes a different final flag.
            PictureKey.CryptUtility.HideMessageInBitmap(MessageStream, ResizeBitmap, KeyStream, False)

            'ファイル書き込み
            ResizeBitmap.Save(TS3SaveArea & FileName, System.Drawing.Imaging.ImageFormat.Png)
        Else
            PictureKey.CryptUtility.HideMessageInBitmap(MessageStream, SaveBitmap, KeyStream, True)

            'ファイル書き込み
            SaveBitmap.Save(TS3SaveArea & FileName, System.Drawing.Imaging.ImageFormat.Png)
        End If

        'PNG出力・FTPアップロード処理
        If Not RB_TS3Only.Checked() Then
            ' File.Copy does not overwrite by default, so an existing file with the same name
            ' makes this throw.
            System.IO.File.Copy(TS3SaveArea & FileName, PNGSaveArea & System.IO.Path.GetFileNameWithoutExtension(FileName) & ".png")
        End If
        If My.Settings.IsFTP And CB_FTPUpload.Checked Then
            ' This uploads the PNG copy, or the .ts3 file when TS3-only leaves no copy.
            If RB_TS3Only.Checked() Then
                Program.FTPUpload(TS3SaveArea & FileName)
            Else
                Program.FTPUpload(PNGSaveArea & System.IO.Path.GetFileNameWithoutExtension(FileName) & ".png")
            End If
        End If
        ' The graphics objects and bitmaps are released only on the success path. The form then
        ' closes, so each successful save ends the dialog.
        g.Dispose()
        g2.Dispose()
        SaveBitmap.Dispose()
        ResizeBitmap.Dispose()

        Me.Close()
    End Sub

    '破棄ボタン押下処理
    Private Sub BT_Disposed_Click(sender As Object, e As EventArgs) Handles BT_Disposed.Click
        '保存せずに終了
        Me.Close()
    End Sub

End Class
