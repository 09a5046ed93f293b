''' <summary>
''' Clicks the tray menu items of MainForm and checks their effects on the settings, files,
''' registry, menu text and the process. A dialog that an item opens is answered by a WhenOpen
''' handler set up before the click, and the checks follow the click with no waiting, so they rely
''' on the click returning only after its dialog has closed. Exit is run through Program.Main on its
''' own thread, so that its message loop can end and be joined.
''' </summary>
Public Class TrayMenuTests
    <Fact>
    Public Sub SetupSavesSettingsMakesFoldersShortcutsAndAssociationAndTellsTheTray()
        Dim Folder As String = FreshSettings()
        Dim Startup As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MHFTS3.lnk"
        ' An old startup shortcut is left in place so that unchecking CK_StartupShortcut must
        ' remove it.
        IO.File.WriteAllText(Startup, "old")
        Dim Tray As MainForm = StartMainForm()
        Try
            ' The history item is not available before Setup has saved with FTP on, and is
            ' afterwards.
            Assert.False(Tray.CM_UploadHistory.Available)
            WhenOpen(Of Setup)(Sub(Dialog)
                                   Dialog.cb_ServerName.Text = "2鯖"
                                   Dialog.TB_UserName.Text = "hunter"
                                   Dialog.TB_Ryoudan.Text = ""
                                   Dialog.TB_PictureBox.Text = ""
                                   ' A TS3 folder that does not exist yet, which Setup has to
                                   ' make.
                                   Dialog.TB_TS3Box.Text = IO.Path.Combine(Folder, "Stamps")
                                   Dialog.CK_StartupShortcut.Checked = False
                                   Dialog.CK_IsFTP.Checked = True
                                   Dialog.CK_JoyStickMode.Checked = False
                                   Dialog.Button1.PerformClick()
                               End Sub)
            ' As when started through the file association, from another folder.
            Environment.CurrentDirectory = Folder
            Tray.CM_Setup.PerformClick()

            Assert.Equal("2鯖", Settings.ServerName)
            Assert.Equal("hunter", Settings.UserName)
            Assert.Equal("Nothing", Settings.RyoudanName)
            Assert.True(Settings.IsFTP)
            Assert.False(Settings.IsJoystick)
            Assert.True(Settings.InitializedFlag)
            Assert.True(IO.Directory.Exists(IO.Path.Combine(Folder, "Stamps")))

            Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            ' The shortcut is the text that WshShortcut.Save writes: TargetPath on the first line,
            ' Description on the second.
            Dim Shortcut As String() = IO.File.ReadAllLines(IO.Path.Combine(Desktop, "MHFTS3.lnk"))
            Assert.Equal("Description=MHFTS3", Shortcut(1))
            Assert.True(IO.File.Exists(Shortcut(0).Substring("TargetPath=".Length)))
            Assert.Contains("TargetPath=" & IO.Path.Combine(Folder, "Stamps"), IO.File.ReadAllText(IO.Path.Combine(Desktop, "MHFTS3_TS3.lnk")))
            Assert.False(IO.File.Exists(Startup))

            ' The .ts3 extension maps to the product name, whose open command ends with the quoted
            ' "%1", so the viewer gets the file as args(0) in Main.
            Dim ProgKey As String = Application.ProductName
            Assert.Equal(ProgKey, Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".ts3").GetValue(""))
            Assert.EndsWith(""" ""%1""", Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ProgKey & "\shell\open\command").GetValue(""))

            Assert.True(Tray.CM_UploadHistory.Available)
            Assert.False(Field(Tray, "IsJoyStick"))
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub TargetTimeIsStoredAndShownInTheMenu()
        FreshSettings()
        Dim Tray As MainForm = StartMainForm()
        Try
            Assert.Equal("目標タイム（未設定）", Tray.CM_TargetTime.Text)
            WhenOpen(Of TargetTimeDialog)(Sub(Dialog)
                                              Dialog.CK_TargetTime.Checked = True
                                              ' Only the time of day counts: 12 minutes 34 seconds
                                              ' is 12 × 60 + 34 = 754 seconds.
                                              Dialog.DateTimePicker1.Value = New DateTime(2000, 1, 1, 0, 12, 34)
                                              Dialog.RB_CountDown.Checked = True
                                              Dialog.OK_Button.PerformClick()
                                          End Sub)
            Tray.CM_TargetTime.PerformClick()
            Assert.Equal(754, Settings.TargetTime)
            Assert.True(Settings.IsTargetTime)
            Assert.False(Settings.CountUp)
            Assert.Equal("目標タイム（12分34秒）", Tray.CM_TargetTime.Text)

            WhenOpen(Of TargetTimeDialog)(Sub(Dialog)
                                              ' Unchecking the target brings the menu back to its
                                              ' unset text.
                                              Dialog.CK_TargetTime.Checked = False
                                              Dialog.OK_Button.PerformClick()
                                          End Sub)
            Tray.CM_TargetTime.PerformClick()
            Assert.Equal("目標タイム（未設定）", Tray.CM_TargetTime.Text)
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub StopwatchCountsDownAndTurnsRedPastTheTargetOrCountsUp()
        FreshSettings()
        Settings.CountUp = False
        Settings.IsTargetTime = True
        Settings.TargetTime = 90
        Using Watch As New StopWatchWindow
            Watch.Show()
            ' Counting down from 90 seconds starts at minus 01:30.00.
            Assert.Equal("-01:30.00", Watch.Label1.Text)
            ' Dropping the target to 0 while the window runs must turn the sign to + and, past the
            ' target, the back colour red.
            Settings.TargetTime = 0
            WaitFor(Function() Watch.Label1.Text.StartsWith("+"))
            Pump(200)
            Assert.Equal(Color.Red, Watch.BackColor)
        End Using
        Settings.CountUp = True
        Using Watch As New StopWatchWindow
            Watch.Show()
            Assert.Equal("00:00.00", Watch.Label1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UploadHistoryMenuListsTheEntriesAndOpensOne()
        FreshSettings()
        ' OpenWithSystem starts xdg-open on Unix, and RecordOpened puts a recording one first on
        ' PATH, so its file lists what was opened.
        Dim Opened As String = RecordOpened()
        Dim Tray As MainForm = StartMainForm()
        Try
            For i As Integer = 0 To 9
                ' Slots 5 to 9 hold the string "Nothing", the empty marker.
                UploadHistoryList(i) = IIf(i < 5, "http://shots.example/" & i & ".png", "Nothing")
            Next
            ' The menu is opened so that its items take their text from the list: the index, a
            ' space, then the entry.
            Tray.ContextMenuStrip1.Show(10, 10)
            Pump(200)
            Assert.Equal("0 http://shots.example/0.png", Tray.CM_UploadHistory0.Text)
            Assert.Equal("9 Nothing", Tray.CM_UploadHistory9.Text)
            Tray.ContextMenuStrip1.Close()

            ' The empty slot 9 is clicked first; only slot 3's address may then be recorded.
            Tray.CM_UploadHistory9.PerformClick()
            Tray.CM_UploadHistory3.PerformClick()
            WaitFor(Function() IO.File.Exists(Opened))
            ' The extra pump lets a late second call add its line before the record is read.
            Pump(300)
            Assert.Equal({"http://shots.example/3.png"}, IO.File.ReadAllLines(Opened))
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub SupportOpensThePage()
        FreshSettings()
        Dim Opened As String = RecordOpened()
        Dim Tray As MainForm = StartMainForm()
        Try
            Tray.CM_Support.PerformClick()
            WaitFor(Function() IO.File.Exists(Opened))
            Assert.Equal({"http://galvarel.example/mhfts3.html"}, IO.File.ReadAllLines(Opened))
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub VersionShowsTheSplashThenHidesIt()
        FreshSettings()
        Dim Tray As MainForm = StartMainForm()
        Try
            Dim SeenVisible As Boolean = False
            ' The test thread does not pump between the click and Join, so the splash's showing is
            ' caught from a second thread, stopping at the first True or after 4 seconds.
            Dim Watcher As New Threading.Thread(Sub()
                                                    Dim Deadline As DateTime = DateTime.Now.AddSeconds(4)
                                                    Do Until SeenVisible OrElse DateTime.Now > Deadline
                                                        SeenVisible = Tray.Visible
                                                        Threading.Thread.Sleep(20)
                                                    Loop
                                                End Sub)
            Watcher.Start()
            Tray.CM_Version.PerformClick()
            Watcher.Join()
            Assert.True(SeenVisible)
            Assert.False(Tray.Visible)
        Finally
            StopMainForm(Tray)
        End Try
    End Sub

    <Fact>
    Public Sub ExitSavesTheHistoryAndEndsTheProgram()
        FreshSettings()
        ' Main runs on its own thread so that its Application.Run can end through Exit and be
        ' joined.
        Dim Runner As New Threading.Thread(Sub() Program.Main({}))
        Runner.Start()
        Dim Tray As MainForm = WaitFor(Function() Application.OpenForms.OfType(Of MainForm).FirstOrDefault(Function(Form) Form.IsHandleCreated AndAlso Not Form.Visible))
        ' Invoke runs the filling and the click on the thread that owns the form.
        Tray.Invoke(Sub()
                        For i As Integer = 0 To 9
                            UploadHistoryList(i) = "http://shots.example/" & i & ".png"
                        Next
                        Tray.CM_Exit.PerformClick()
                    End Sub)
        Assert.True(Runner.Join(10000))
        ' Reload reads the stored settings back, so the checks see what Exit saved rather than
        ' values kept in memory.
        Settings.Reload()
        Assert.Equal("http://shots.example/0.png", Settings.UploadHistory0)
        Assert.Equal("http://shots.example/9.png", Settings.UploadHistory9)
        Assert.False(Tray.NotifyIcon1.Visible)
    End Sub
End Class
