''' <summary>
''' Shows the image at FilePath in a scrolling panel and displays the text hidden inside it.
''' FilePath must be set before the form loads. On load, the picture is shown in an auto-sized
''' picture box. A key stream is then fetched by the file's base name, and PictureKey.CryptUtility
''' extracts the hidden bytes from the bitmap into a memory stream. Those bytes are decoded as
''' UTF-16 into TextBox1.
''' </summary>
Public Class DG_Viewer
    Private Bmp As System.Drawing.Bitmap

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private _FilePath As String = Nothing
    Public Property FilePath As String
        Get
            Return _FilePath
        End Get
        Set(ByVal value As String)
            _FilePath = value
        End Set
    End Property


    Private Sub DG_Viewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Bmp = New Bitmap(FilePath)
        Dim panel1 As New Panel()
        panel1.Name = "panel1"
        panel1.Location = New Point(13, 13)
        panel1.Size = New Size(530, 260)
        panel1.AutoScroll = True

        Dim pictureBox1 As New PictureBox
        pictureBox1.Name = "pictureBox1"
        pictureBox1.Location = New Point(0, 0)
        pictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        pictureBox1.Image = Image.FromFile(FilePath)
        panel1.Controls.Add(pictureBox1)
        Me.Controls.Add(panel1)

        Dim FileName As String = System.IO.Path.GetFileNameWithoutExtension(FilePath)
        Dim DestinationStream As System.IO.Stream = New System.IO.MemoryStream
        ' The key is chosen by base name alone, so "C:\img\photo.png" asks for the key of "photo".
        Dim KeyStream As System.IO.Stream = Program.GetKeyStream(FileName)
        Try
            PictureKey.CryptUtility.ExtractMessageFromBitmap(Bmp, KeyStream, DestinationStream)
            ' Extraction leaves the stream positioned at its end, so without rewinding ReadToEnd
            ' would return an empty string.
            DestinationStream.Seek(0, System.IO.SeekOrigin.Begin)
            Dim sr As New System.IO.StreamReader(DestinationStream, System.Text.Encoding.Unicode)
            Dim HiddenText As String = sr.ReadToEnd
            TextBox1.Text = HiddenText
        Catch ex As Exception
            ' Any exception during extraction or decoding lands here, showing a message that the
            ' image appears tampered with and its embedded information cannot be reproduced.
            TextBox1.Text = "画像ファイルが改ざんされている模様です。" + vbCrLf + "埋め込み情報を再現できません。"
        End Try
    End Sub
End Class
