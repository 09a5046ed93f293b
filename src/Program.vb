''' <summary>
''' The start of the program, and the members that the forms share: the upload history, the
''' drawing of the header and the times on the shots, the streams for hiding the text, and the
''' FTP upload.
''' </summary>
Module Program

    ''' <summary>
    ''' The ten most recent upload addresses, newest first. "Nothing" marks an empty slot.
    ''' </summary>
    Public UploadHistoryList(9) As String

    ''' <summary>
    ''' With a .ts3 path as its argument, as the file association runs it, the viewer opens that
    ''' file. Without one, MainForm starts in the tray.
    ''' </summary>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        If args.Length > 0 Then
            Dim Viewer As New DG_Viewer
            Viewer.FilePath = args(0)
            Application.Run(Viewer)
        Else
            Application.Run(New MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Opens the address or file with the system's handler. Mono's shell execute never falls back
    ''' to xdg-open, so on Unix xdg-open is started directly.
    ''' </summary>
    Public Sub OpenWithSystem(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & Target & """")
        Else
            Process.Start(Target)
        End If
    End Sub

    ''' <summary>
    ''' Writes the header text over the top of the shot. The result keeps the shot's size.
    ''' </summary>
    Public Function ImageAddHeader(ByVal Picture As Bitmap, ByVal HeaderText As String) As Bitmap
        Dim Result As New Bitmap(Picture.Width, Picture.Height, Imaging.PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(Result), HeaderFont As New Font(FontFamily.GenericSansSerif, 9)
            g.DrawImage(Picture, 0, 0, Picture.Width, Picture.Height)
            Dim Area As SizeF = g.MeasureString(HeaderText, HeaderFont, Picture.Width)
            Using Back As New SolidBrush(Color.FromArgb(160, Color.Black))
                g.FillRectangle(Back, 0, 0, Area.Width, Area.Height)
            End Using
            g.DrawString(HeaderText, HeaderFont, Brushes.White, New RectangleF(0, 0, Picture.Width, Area.Height))
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' Writes the shot's elapsed time ("mm:ss") in its bottom right corner. The starting shot,
    ''' whose time is "00:00", gets the time of taking instead. The result keeps the shot's size.
    ''' </summary>
    Public Function ImageAddElapsedTime(ByVal Picture As Bitmap, ByVal Time As String, ByVal TakenAt As String) As Bitmap
        Dim Text As String = IIf(Time = "00:00", TakenAt, Time)
        Dim Result As New Bitmap(Picture.Width, Picture.Height, Imaging.PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(Result), TimeFont As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)
            g.DrawImage(Picture, 0, 0, Picture.Width, Picture.Height)
            Dim Area As SizeF = g.MeasureString(Text, TimeFont)
            Dim X As Single = Math.Max(0, Picture.Width - Area.Width)
            Dim Y As Single = Math.Max(0, Picture.Height - Area.Height)
            Using Back As New SolidBrush(Color.FromArgb(160, Color.Black))
                g.FillRectangle(Back, X, Y, Area.Width, Area.Height)
            End Using
            g.DrawString(Text, TimeFont, Brushes.Yellow, X, Y)
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' The text to hide, in UTF-16 as DG_Viewer reads it back.
    ''' </summary>
    Public Function GetMessageStream(ByVal Text As String) As IO.Stream
        Return New IO.MemoryStream(System.Text.Encoding.Unicode.GetBytes(Text))
    End Function

    ''' <summary>
    ''' The key for hiding, made from the file name without extension, so that a renamed file
    ''' does not open.
    ''' </summary>
    Public Function GetKeyStream(ByVal Name As String) As IO.Stream
        Return New IO.MemoryStream(System.Text.Encoding.Unicode.GetBytes(Name))
    End Function

    ''' <summary>
    ''' Uploads the file to the FTP server of the settings (host or host:port), then puts its
    ''' address, the URL root path joined with the file name, at the top of the upload history.
    ''' </summary>
    Public Sub FTPUpload(ByVal FilePath As String)
        Dim FileName As String = System.IO.Path.GetFileName(FilePath)
        Dim Request As Net.FtpWebRequest = CType(Net.WebRequest.Create("ftp://" & My.Settings.FTPHostName & "/" & FileName), Net.FtpWebRequest)
        Request.Method = Net.WebRequestMethods.Ftp.UploadFile
        Request.Credentials = New Net.NetworkCredential(My.Settings.FTPUserName, My.Settings.FTPPassword)
        Dim Data As Byte() = IO.File.ReadAllBytes(FilePath)
        Request.ContentLength = Data.Length
        Using Upload As IO.Stream = Request.GetRequestStream()
            Upload.Write(Data, 0, Data.Length)
        End Using
        Request.GetResponse().Close()

        For i As Integer = 9 To 1 Step -1
            UploadHistoryList(i) = UploadHistoryList(i - 1)
        Next
        UploadHistoryList(0) = My.Settings.FTPRootPath.TrimEnd("/"c) & "/" & FileName
    End Sub
End Module
