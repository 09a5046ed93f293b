<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Waiting for the forms while their messages are handled, fresh settings, and private members.
''' </summary>
Module Helpers
    Public ReadOnly Property Settings As Global.MHFTS3.My.MySettings
        Get
            Return Global.MHFTS3.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Handles this thread's messages until Probe gives a value, for 20 seconds at most.
    ''' </summary>
    Public Function WaitFor(Of T)(ByVal Probe As Func(Of T)) As T
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(20)
        Do
            Application.DoEvents()
            Dim Value As T = Probe()
            If Value IsNot Nothing AndAlso Not Value.Equals(False) Then Return Value
            Threading.Thread.Sleep(50)
        Loop While DateTime.Now < Deadline
        Throw New TimeoutException("Nothing came within 20 seconds.")
    End Function

    ''' <summary>
    ''' Handles this thread's messages for the given time.
    ''' </summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Deadline As DateTime = DateTime.Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While DateTime.Now < Deadline
    End Sub

    ''' <summary>
    ''' The default settings, past the first start, with the time server on this machine and both
    ''' save folders in a new temporary folder, which it returns.
    ''' </summary>
    Public Function FreshSettings() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mhfts3-test-" & Guid.NewGuid().ToString("N"))
        For Each Setting As Configuration.SettingsProperty In Settings.Properties
            If Setting.Attributes.ContainsKey(GetType(Configuration.UserScopedSettingAttribute)) Then Settings(Setting.Name) = Convert.ChangeType(Setting.DefaultValue, Setting.PropertyType)
        Next
        Settings("TimeServer") = "127.0.0.1"
        Settings.InitializedFlag = True
        Settings.ImageSaveArea = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Image")).FullName
        Settings.TS3SaveArea = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "TS3")).FullName
        Return Folder
    End Function

    ''' <summary>
    ''' A private field of the form.
    ''' </summary>
    Public Function Field(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Target)
    End Function

    ''' <summary>
    ''' A shot of one colour.
    ''' </summary>
    Public Function Shot(ByVal Colour As Color) As Bitmap
        Dim Picture As New Bitmap(200, 100)
        Graphics.FromImage(Picture).Clear(Colour)
        Return Picture
    End Function

    ''' <summary>
    ''' Opens the edit window on two shots, "00:00" with the header and "00:07", both marked for
    ''' saving or neither, and saves them as a user does with 保存. Returns the window.
    ''' </summary>
    Public Function SaveTwoShots(Optional ByVal Marked As Boolean = True) As Global.MHFTS3.MHFTS3
        Dim Table As New DataTable
        Table.Columns.Add("CK_Save", GetType(Boolean))
        Table.Columns.Add("Time", GetType(String))
        Table.Columns.Add("Image", GetType(Image))
        Table.Columns.Add("CK_Enable", GetType(Boolean))
        Table.Rows.Add(Marked, "00:00", Shot(Color.Green), True)
        Table.Rows.Add(Marked, "00:07", Shot(Color.Blue), False)
        Dim Editor As New Global.MHFTS3.MHFTS3 With {.DT = Table}
        Editor.Show()
        Pump(300)
        Editor.BT_Save.PerformClick()
        Return Editor
    End Function

    ''' <summary>
    ''' Starts an FTP server on 127.0.0.1:2122 that stores into Served, and points the settings at
    ''' it with the URL root http://shots.example/mhf/.
    ''' </summary>
    Public Function ServeFTP(ByVal Served As String) As Process
        Dim Server As Process = Process.Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 2122 -w -d " & Served & " -u tester -P secret")
        Threading.Thread.Sleep(1500)
        Settings.IsFTP = True
        Settings.FTPHostName = "127.0.0.1:2122"
        Settings.FTPUserName = "tester"
        Settings.FTPPassword = "secret"
        Settings.FTPRootPath = "http://shots.example/mhf/"
        Return Server
    End Function

    ''' <summary>
    ''' The text that the viewer shows for the file.
    ''' </summary>
    Public Function ViewerText(ByVal Path As String) As String
        Using Viewer As New DG_Viewer With {.FilePath = Path}
            Viewer.Show()
            Pump(200)
            Return Viewer.TextBox1.Text
        End Using
    End Function
End Module

''' <summary>
''' MainForm started as the program shows it, its hotkeys pressed as a user does, and the dialogs
''' that it opens answered.
''' </summary>
Module TrayHelpers
    ''' <summary>
    ''' Shows MainForm and waits until the splash has hidden it again.
    ''' </summary>
    Public Function StartMainForm() As MainForm
        Dim Tray As New MainForm
        Tray.Show()
        WaitFor(Function() Not Tray.Visible)
        Return Tray
    End Function

    ''' <summary>
    ''' Releases the hotkeys and the pad, leaves capture mode and disposes the form.
    ''' </summary>
    Public Sub StopMainForm(ByVal Tray As MainForm)
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        For Id As Integer = &H401 To &H404
            GetType(MainForm).GetMethod("UnregisterHotKey", Flags).Invoke(Nothing, {Tray.Handle.ToInt32(), Id})
        Next
        CType(Field(Tray, "JoystickDevice"), Global.MHFTS3.JoyStick).StopJoyStickCapture()
        GetType(MainForm).GetMethod("Hotkey_Q", Flags).Invoke(Tray, Nothing)
        Tray.Dispose()
    End Sub

    ''' <summary>
    ''' Presses Ctrl+Shift+Key on the X display.
    ''' </summary>
    Public Sub Press(ByVal Key As String)
        Process.Start(New ProcessStartInfo("xdotool", "key ctrl+shift+" & Key) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>
    ''' Once a dialog of type T opens, runs Answer on it (the newest, where several are open).
    ''' </summary>
    Public Sub WhenOpen(Of T As Form)(ByVal Answer As Action(Of T))
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  Dim Dialog As T = Application.OpenForms.OfType(Of T).LastOrDefault()
                                  If Dialog IsNot Nothing AndAlso Dialog.Visible Then
                                      Poll.Dispose()
                                      Answer(Dialog)
                                  End If
                              End Sub
        Poll.Start()
    End Sub

    ''' <summary>
    ''' Puts first on PATH an xdg-open that records what it is given; returns the record's path.
    ''' </summary>
    Public Function RecordOpened() As String
        Dim Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "mhfts3-open-" & Guid.NewGuid().ToString("N"))).FullName
        Dim Record As String = IO.Path.Combine(Folder, "opened.txt")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & Record & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x " & IO.Path.Combine(Folder, "xdg-open")) With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Record
    End Function
End Module
