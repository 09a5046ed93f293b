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
        Settings.Reset()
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
    ''' Opens the edit window on two shots, "00:00" with the header and "00:07", and saves them as a
    ''' user does with 保存. Returns the window, closed.
    ''' </summary>
    Public Function SaveTwoShots() As Global.MHFTS3.MHFTS3
        Dim Table As New DataTable
        Table.Columns.Add("CK_Save", GetType(Boolean))
        Table.Columns.Add("Time", GetType(String))
        Table.Columns.Add("Image", GetType(Image))
        Table.Columns.Add("CK_Enable", GetType(Boolean))
        Table.Rows.Add(True, "00:00", Shot(Color.Green), True)
        Table.Rows.Add(True, "00:07", Shot(Color.Blue), False)
        Dim Editor As New Global.MHFTS3.MHFTS3 With {.DT = Table}
        Editor.Show()
        Pump(300)
        Editor.BT_Save.PerformClick()
        Return Editor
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
