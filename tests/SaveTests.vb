''' <summary>
''' Saves two 200x100 one-colour shots through the edit window with SaveTwoShots and checks what
''' comes out: the stacked picture in the TS3 folder, the png copy, the width setting, and the FTP
''' copy with the upload history. Pixels are compared through Colour, so that bits rewritten by the
''' hiding do not count.
''' </summary>
Public Class SaveTests
    ' A colour without the low bits, where the hidden text lives.
    Private Shared Function Colour(ByVal Value As Color) As Integer
        ' Clears bit 0 of every channel: pure green FF008000 and a variant with a changed low bit,
        ' FF008001, both give FE008000.
        Return Value.ToArgb() And &HFEFEFEFE
    End Function

    Private Shared Function Colour(ByVal Picture As Bitmap, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return Colour(Picture.GetPixel(X, Y))
    End Function

    <Fact>
    Public Sub SaveWritesTheStackedPictureWithHeaderAndTimes()
        Dim Folder As String = FreshSettings()
        ' With no shot marked, 保存 writes nothing and the window stays open for marking them.
        Dim Editor = SaveTwoShots(False)
        Assert.True(Editor.Visible)
        Assert.Empty(IO.Directory.GetFiles(Settings.TS3SaveArea))
        ' Every row is marked in the table the open window shows, and a second click saves.
        For Each Row As DataRow In Editor.DT.Rows
            Row("CK_Save") = True
        Next
        Editor.BT_Save.PerformClick()
        Dim TakenAt As DateTime = DateTime.Parse(Editor.TB_GetDate.Text)
        Assert.InRange(TakenAt, DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1))

        Dim TS3 As String = IO.Directory.GetFiles(Settings.TS3SaveArea).Single()
        Dim Name As String = IO.Path.GetFileNameWithoutExtension(TS3)
        Assert.True(IO.File.Exists(IO.Path.Combine(Settings.ImageSaveArea, Name & ".png")))
        ' Splitting on the label gives two parts only when the viewer's text holds it exactly
        ' once.
        Assert.Equal(2, ViewerText(TS3).Split({"取得日時："}, StringSplitOptions.None).Length)
        Using Picture As New Bitmap(TS3)
            ' The two shots with a one-pixel gap between them.
            Assert.Equal(New Size(200, 201), Picture.Size)
            ' The header darkens the top of the first shot only.
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 2, 2))
            ' Row 104 lies in the second shot, which starts at row 101 after the 100 rows of the
            ' first and the gap.
            Assert.Equal(Colour(Color.Blue), Colour(Picture, 2, 104))
            ' Each shot has its time at the bottom right; the first one's time of taking is wider.
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 198, 98))
            Assert.NotEqual(Colour(Color.Blue), Colour(Picture, 198, 199))
            Assert.NotEqual(Colour(Color.Green), Colour(Picture, 90, 98))
            Assert.Equal(Colour(Color.Blue), Colour(Picture, 90, 199))
        End Using
    End Sub

    <Fact>
    Public Sub SaveShrinksToTheChosenWidth()
        FreshSettings()
        Settings.PictureSize = 192
        SaveTwoShots()
        Using Picture As New Bitmap(IO.Directory.GetFiles(Settings.TS3SaveArea).Single())
            ' 192 is 0.96 of the 200-pixel width, and the height follows the same ratio to 193.
            Assert.Equal(New Size(192, 193), Picture.Size)
        End Using
    End Sub

    <Theory>
    <InlineData(False, ".png")>
    <InlineData(True, ".ts3")>
    Public Sub SaveWithFTPUploadsThePictureAndPutsItsAddressFirstInTheHistory(ByVal TS3Only As Boolean, ByVal Extension As String)
        Dim Folder As String = FreshSettings()
        Settings.OutputTS3Only = TS3Only
        Dim Served As String = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "ftp")).FullName
        Using Server As Process = ServeFTP(Served)
            Try
                ' Filling every slot shows the shift: the new address goes first, each old entry
                ' moves down one, and old9 drops out.
                For i As Integer = 0 To 9
                    UploadHistoryList(i) = "old" & i
                Next
                SaveTwoShots()
            Finally
                ' Killed in Finally so the server stops even when saving throws.
                Server.Kill()
            End Try
        End Using
        Dim TS3 As String = IO.Directory.GetFiles(Settings.TS3SaveArea).Single()
        Dim Name As String = IO.Path.GetFileNameWithoutExtension(TS3) & Extension
        Assert.Equal(IO.File.ReadAllBytes(TS3), IO.File.ReadAllBytes(IO.Path.Combine(Served, Name)))
        Assert.Equal({"http://shots.example/mhf/" & Name, "old0", "old1", "old2", "old3", "old4", "old5", "old6", "old7", "old8"}, UploadHistoryList)
    End Sub
End Class
