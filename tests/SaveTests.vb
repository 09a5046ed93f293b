Public Class SaveTests
    ' A colour without the low bits, where the hidden text lives.
    Private Shared Function Colour(ByVal Value As Color) As Integer
        Return Value.ToArgb() And &HFEFEFEFE
    End Function

    Private Shared Function Colour(ByVal Picture As Bitmap, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return Colour(Picture.GetPixel(X, Y))
    End Function

    <Fact>
    Public Sub SaveWritesTheStackedPictureWithHeaderAndTimes()
        Dim Folder As String = FreshSettings()
        Dim Editor = SaveTwoShots()
        Dim TakenAt As DateTime = DateTime.Parse(Editor.TB_GetDate.Text)
        Assert.InRange(TakenAt, DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1))

        Dim TS3 As String = IO.Directory.GetFiles(Settings.TS3SaveArea).Single()
        Dim Name As String = IO.Path.GetFileNameWithoutExtension(TS3)
        Assert.True(IO.File.Exists(IO.Path.Combine(Settings.ImageSaveArea, Name & ".png")))
        Using Picture As New Bitmap(TS3)
            Assert.Equal(New Size(200, 200), Picture.Size)
            ' The header darkens the top of the first shot only.
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 2, 2))
            Assert.Equal(Colour(Color.Blue), Colour(Picture, 2, 103))
            ' Each shot has its time at the bottom right; the first one's time of taking is wider.
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 198, 98))
            Assert.NotEqual(Colour(Color.Blue), Colour(Picture, 198, 198))
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 90, 98))
            Assert.Equal(Colour(Color.Blue), Colour(Picture, 90, 198))
        End Using
    End Sub

    <Fact>
    Public Sub SaveShrinksToTheChosenWidth()
        FreshSettings()
        Settings.PictureSize = 192
        SaveTwoShots()
        Using Picture As New Bitmap(IO.Directory.GetFiles(Settings.TS3SaveArea).Single())
            Assert.Equal(New Size(192, 192), Picture.Size)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWithFTPUploadsThePictureAndPutsItsAddressFirstInTheHistory()
        Dim Folder As String = FreshSettings()
        Dim Served As String = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "ftp")).FullName
        Using Server As Process = Process.Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 2122 -w -d " & Served & " -u tester -P secret")
            Try
                Threading.Thread.Sleep(1500)
                Settings.IsFTP = True
                Settings.FTPHostName = "127.0.0.1:2122"
                Settings.FTPUserName = "tester"
                Settings.FTPPassword = "secret"
                Settings.FTPRootPath = "http://shots.example/mhf/"
                For i As Integer = 0 To 9
                    UploadHistoryList(i) = "old" & i
                Next
                SaveTwoShots()
            Finally
                Server.Kill()
            End Try
        End Using
        Dim Name As String = IO.Path.GetFileNameWithoutExtension(IO.Directory.GetFiles(Settings.TS3SaveArea).Single()) & ".png"
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(Settings.ImageSaveArea, Name)), IO.File.ReadAllBytes(IO.Path.Combine(Served, Name)))
        Assert.Equal({"http://shots.example/mhf/" & Name, "old0", "old1", "old2", "old3", "old4", "old5", "old6", "old7", "old8"}, UploadHistoryList)
    End Sub
End Class
