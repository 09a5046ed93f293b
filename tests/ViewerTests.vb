''' <summary>
''' Checks the viewer end to end: one test runs Program.Main on a new PNG and reads the viewer
''' form's text and picture, the other reads a file from the TS3 save area before and after copying
''' it under a new name.
''' </summary>
Public Class ViewerTests
    <Fact>
    Public Sub MainWithAPicturePathOpensTheViewerWithTheTamperMessage()
        ' The GUID in the name keeps runs from reusing one file.
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "plain" & Guid.NewGuid().ToString("N") & ".png")
        Shot(Color.Green).Save(Path, Imaging.ImageFormat.Png)
        Dim Runner As New Threading.Thread(Sub() Program.Main({Path}))
        Runner.Start()
        Dim Viewer As DG_Viewer = WaitFor(Function() Application.OpenForms.OfType(Of DG_Viewer).FirstOrDefault())
        Dim Text As String = Nothing, Picture As Image = Nothing
        ' The form runs on the runner thread, so it is read and closed through Invoke; closing it
        ' lets Main return, so the Join below finishes within ten seconds.
        Viewer.Invoke(Sub()
                          Text = Viewer.TextBox1.Text
                          Picture = Viewer.Controls.Find("pictureBox1", True).OfType(Of PictureBox).Single().Image
                          Viewer.Close()
                      End Sub)
        Assert.True(Runner.Join(10000))
        Assert.Equal(Path, Viewer.FilePath)
        Assert.Equal(New Size(200, 100), Picture.Size)
        Assert.StartsWith("画像ファイルが改ざんされている模様です。", Text)
    End Sub

    <Fact>
    Public Sub ViewerShowsTheHiddenTextOfASavedFileAndTheTamperMessageUnderAnotherName()
        FreshSettings()
        Dim Editor = SaveTwoShots()
        Dim TS3 As String = IO.Directory.GetFiles(Settings.TS3SaveArea).Single()

        Dim Text As String = ViewerText(TS3)
        Assert.StartsWith("取得日時：" & Editor.TB_GetDate.Text & vbNewLine, Text)
        Assert.EndsWith("画像1所要時間:00:00" & vbNewLine & "画像2所要時間:00:07" & vbNewLine, Text)

        Dim Renamed As String = IO.Path.Combine(IO.Path.GetDirectoryName(TS3), "MHFTS320000101000000.ts3")
        ' The copy has the same bytes, so the tamper message must come from the new name alone.
        IO.File.Copy(TS3, Renamed)
        Assert.StartsWith("画像ファイルが改ざんされている模様です。", ViewerText(Renamed))
    End Sub
End Class
