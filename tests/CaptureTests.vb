''' <summary>
''' Drives MainForm through its hotkeys and a pad, and checks the table of shots it keeps in the
''' private field DT. Each test resets the settings, starts the form as the tray does, sends
''' Ctrl+Shift keys or writes the pad file, and lets WaitFor pump messages until the expected state
''' shows. The Finally blocks call StopMainForm so that the hotkeys, the pad and capture mode are
''' released before the next test runs.
''' </summary>
Public Class CaptureTests
    ''' <summary>
    ''' Reads DT by reflection; the tests take Nothing to mean that capture mode is off, as it is
    ''' before the first shot and again after q.
    ''' </summary>
    Private Shared Function Shots(ByVal Tray As MainForm) As DataTable
        Return CType(Field(Tray, "DT"), DataTable)
    End Function

    <Fact>
    Public Sub StartCreatesTheDefaultFoldersAndOpensSetupTheFirstTime()
        Dim Folder As String = FreshSettings()
        Settings.ImageSaveArea = "Nothing"
        Settings.TS3SaveArea = "Nothing"
        Settings.InitializedFlag = False
        ' The default folders are expected inside the current directory, so it is set to the fresh
        ' temporary folder.
        Environment.CurrentDirectory = Folder
        ' The image folder is there from an earlier start; the TS3 folder is not.
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "MHFTS3_Image"))
        Dim SetupShown As Boolean = False
        ' Set up before the start; its WinForms timer also ticks inside a modal dialog's loop, so
        ' Setup is answered however the form shows it.
        WhenOpen(Of Setup)(Sub(Dialog)
                               SetupShown = True
                               Dialog.Close()
                           End Sub)
        Dim Tray As MainForm = StartMainForm()
        Try
            WaitFor(Function() SetupShown)
            Assert.Equal(IO.Path.Combine(Folder, "MHFTS3_Image"), Settings.ImageSaveArea)
            Assert.Equal(IO.Path.Combine(Folder, "MHFTS3_TS3"), Settings.TS3SaveArea)
            Assert.True(IO.Directory.Exists(Settings.ImageSaveArea))
            Assert.True(IO.Directory.Exists(Settings.TS3SaveArea))
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub HotkeysShootAddAndQuit()
        FreshSettings()
        Dim Tray As MainForm = StartMainForm()
        Try
            ' Adding before any s must not enter capture mode: the balloon title tells so and DT
            ' stays Nothing.
            Press("a")
            WaitFor(Function() Tray.NotifyIcon1.BalloonTipTitle = "撮影モードに入っていません")
            Assert.Null(Shots(Tray))

            Press("s")
            WaitFor(Function() Shots(Tray) IsNot Nothing AndAlso Shots(Tray).Rows.Count = 1)
            ' The 1.2-second pump puts the second shot at least a second after the first, so its
            ' time reads 00:01 to 00:09 and never 00:00.
            Pump(1200)
            Press("s")
            WaitFor(Function() Shots(Tray).Rows.Count = 2)
            Press("a")
            WaitFor(Function() Shots(Tray).Rows.Count = 3)
            Dim Times As String() = Shots(Tray).Rows.Cast(Of DataRow).Select(Function(Row) Row("Time").ToString()).ToArray()
            Assert.Equal("00:00", Times(0))
            Assert.Matches("^00:0[1-9]$", Times(1))
            ' CK_Enable is True only on the first shot, the one that SaveTwoShots pairs with the
            ' header.
            Assert.True(Shots(Tray).Rows(0)("CK_Enable"))
            Assert.False(Shots(Tray).Rows(1)("CK_Enable"))

            Press("q")
            WaitFor(Function() Shots(Tray) Is Nothing)
            Assert.False(Field(Tray, "IsCreateStopwatchWindow"))
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Theory>
    <InlineData(False, ".png")>
    <InlineData(True, ".ts3")>
    Public Sub EndWithAutoSaveWritesTheStackedShotsUnderTheTimeOfSavingAndUploadsThem(ByVal TS3Only As Boolean, ByVal Extension As String)
        Dim Folder As String = FreshSettings()
        Settings.AutoSave = True
        ' 9999 is wider than the shots, so no shrinking happens and the picture's size is the
        ' stacked shots' size.
        Settings.PictureSize = 9999
        Settings.OutputTS3Only = TS3Only
        Settings.FTPAutoUpload = True
        Dim Served As String = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "ftp")).FullName
        Dim Server As Process = ServeFTP(Served)
        Dim Tray As MainForm = StartMainForm()
        Try
            Press("s")
            WaitFor(Function() Shots(Tray) IsNot Nothing)
            Press("s")
            WaitFor(Function() Shots(Tray).Rows.Count = 2)
            ' A second is taken off because the name keeps only whole seconds: with Now at
            ' 10:00:05.7, Before is 10:00:04.7, and a save at 10:00:05.9, named 10:00:05, still
            ' lies in range.
            Dim Before As DateTime = DateTime.Now.AddSeconds(-1)
            Press("e")
            Dim TS3 As String = WaitFor(Function() IO.Directory.GetFiles(Settings.TS3SaveArea).SingleOrDefault())
            Dim Name As String = IO.Path.GetFileNameWithoutExtension(TS3)
            Assert.Matches("^MHFTS3\d{14}$", Name)
            Assert.InRange(DateTime.ParseExact(Name.Substring(6), "yyyyMMddHHmmss", Nothing), Before, DateTime.Now)
            Assert.NotEqual(TS3Only, IO.File.Exists(IO.Path.Combine(Settings.ImageSaveArea, Name & ".png")))
            ' Either way the server receives the ts3 bytes; only the uploaded name's extension
            ' follows OutputTS3Only.
            Assert.Equal(IO.File.ReadAllBytes(TS3), IO.File.ReadAllBytes(IO.Path.Combine(Served, Name & Extension)))
            Dim Taken As Image() = Shots(Tray).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("Image"), Image)).ToArray()
            Using Picture As New Bitmap(TS3)
                ' Two 200x100 shots would give 200 by 100 + 1 + 100 = 201, the 1 being the gap
                ' between them.
                Assert.Equal(New Size(Taken(1).Width, Taken(0).Height + 1 + Taken(1).Height), Picture.Size)
            End Using
        Finally
            Server.Kill()
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub PadSelectAndStartEntersCaptureMode()
        FreshSettings()
        Dim Buttons As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(Buttons, "0")
        ' A pad that does not answer is not found.
        Environment.SetEnvironmentVariable("MHFTS3_JOYSTICK", Buttons & ".unplugged")
        Assert.False(New Global.MHFTS3.JoyStick().IsJoyStick())
        Environment.SetEnvironmentVariable("MHFTS3_JOYSTICK", Buttons)
        Dim Tray As MainForm = StartMainForm()
        Try
            ' SELECT+START held for a moment, from another thread: while it is held, each tick shoots.
            Dim Hold As New Threading.Thread(Sub()
                                                 IO.File.WriteAllText(Buttons, "768")
                                                 Threading.Thread.Sleep(300)
                                                 IO.File.WriteAllText(Buttons, "0")
                                             End Sub)
            ' The buttons are written from another thread so that the UI thread keeps pumping in
            ' WaitFor during the 300 ms hold.
            Hold.Start()
            WaitFor(Function() Shots(Tray) IsNot Nothing)
            Hold.Join()
            Assert.Equal("00:00", Shots(Tray).Rows(0)("Time"))
            Assert.True(Field(Tray, "IsCreateStopwatchWindow"))
        Finally
            ' Cleared so that forms in later tests find no pad.
            Environment.SetEnvironmentVariable("MHFTS3_JOYSTICK", Nothing)
            StopMainForm(Tray)
        End Try
    End Sub
End Class
