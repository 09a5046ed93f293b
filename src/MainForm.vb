' Runs a tray-resident form that drives timed screen-capture sessions from four global Ctrl+Shift
' hotkeys, with joystick events optionally wired to the same handlers. The first S press creates
' the DataTable DT, captures the foreground window's client area and shows a topmost stopwatch.
' Later S or A presses add rows that hold the elapsed time and a new capture. E ends the session
' and either runs AutoSave, which stacks the checked shots into one image with a hidden text
' message, or hands DT to a dialog; Q discards the session. IsCreateStopwatchWindow, DT and
' Form_StopWatch are the shared session state, so A and E only act after S and show an error
' balloon otherwise.
Imports System.Runtime.InteropServices   'P/Invokeを行うために必要なライブラリ
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Media
Public Class MainForm
    ''' <summary>
    ''' Bit values for the fdwSound argument of winmm's PlaySound, OR-ed together. SND_ALIAS_ID and
    ''' SND_RESOURCE are not single bits: they already contain SND_ALIAS (&amp;H10000) and
    ''' SND_MEMORY (&amp;H4).
    ''' </summary>
    <Flags()> _
Public Enum PlaySoundFlags As Integer
        SND_SYNC = &H0             ' play synchronously (default)
        SND_ASYNC = &H1            ' play asynchronously
        SND_NODEFAULT = &H2        ' no default sound event
        SND_MEMORY = &H4           ' lpszSoundName points to a memory file
        SND_LOOP = &H8             ' loop the sound until next sndPlaySound
        SND_NOSTOP = &H10          ' don't stop any currently playing sound
        SND_NOWAIT = &H2000        ' don't wait if the driver is busy
        SND_ALIAS = &H10000        ' name is a registry alias
        SND_ALIAS_ID = &H110000    ' alias is a predefined ID
        SND_FILENAME = &H20000     ' name is file name
        SND_RESOURCE = &H40004     ' name is resource name or atom
        SND_PURGE = &H40           ' purge non-static events for task
        SND_APPLICATION = &H80     ' look for application specific association
    End Enum

    ' OS側では、デフォルトの音声として「Default Sound」で登録
    ' （Win32APIでは「.Default」でアクセスする）
#Region "ホットKey周り"
    ''' <summary>
    ''' CharSet.Auto marshals pszSound as a wide string on current Windows. Callers pass IntPtr.Zero
    ''' for hmod because they name a file or an alias, not a resource.
    ''' </summary>
    <DllImport("winmm.dll", EntryPoint:="PlaySound", CharSet:=CharSet.Auto)> _
    Private Shared Function PlaySound( _
        ByVal pszSound As String, _
        ByVal hmod As IntPtr, _
        ByVal fdwSound As PlaySoundFlags) As Boolean
    End Function

    ''' <summary>
    ''' The window handle is declared as Integer, so every caller converts the form handle with
    ''' Handle.ToInt32(). The id chosen here is what comes back in WParam of WM_HOTKEY.
    ''' </summary>
    Private Declare Function RegisterHotKey Lib "user32" ( _
        ByVal hwnd As Integer, _
        ByVal id As Integer, _
        ByVal fsModifiers As Integer, _
        ByVal vk As Integer) As Integer
    Private Declare Function UnregisterHotKey Lib "user32" ( _
        ByVal hwnd As Integer, _
        ByVal id As Integer) As Integer

    ''' <summary>
    ''' Windows posts this message to the window that registered the hotkey when the key combination
    ''' is pressed anywhere.
    ''' </summary>
    Private Const WM_HOTKEY As Integer = &H312
    Private Const WM_USER As Integer = &H400

    ''' <summary>
    ''' The ids are offset from WM_USER so the four values are distinct. Each one is used three
    ''' times: registration, the WndProc dispatch and unregistration, so all three places must
    ''' change together.
    ''' </summary>
    Private Const WM_MyHotkeyId_S As Integer = WM_USER + 1 '撮影
    Private Const WM_MyHotKeyId_E As Integer = WM_USER + 2 '出力
    Private Const WM_MyHotKeyId_A As Integer = WM_USER + 3 '追加
    Private Const WM_MyHotKeyId_Q As Integer = WM_USER + 4 '撮影モード解除

    ''' <summary>
    ''' The values match the modifier bits RegisterHotKey expects, and the combined members OR them
    ''' together, e.g. CONTROL_SHIFT = 2 Or 4 = 6.
    ''' </summary>
    Private Enum ModifierFlags As Integer  '修飾キーを示す値
        None = 0
        ALT = 1
        CONTROL = 2
        SHIFT = 4
        WIN = 8
        CONTROL_ALT = CONTROL Or ALT
        CONTROL_SHIFT = CONTROL Or SHIFT
        CONTROL_ALT_SHIFT = CONTROL Or ALT Or SHIFT
        ALT_SHIFT = ALT Or SHIFT
    End Enum

    ''' <summary>
    ''' All four hotkeys share Ctrl+Shift and differ only in the letter. The Keys values double as
    ''' the virtual-key codes passed as vk.
    ''' </summary>
    Private Const MyHotkeyModifier1 As ModifierFlags = ModifierFlags.CONTROL_SHIFT '修飾キー
    Private Const MyHotkeyModifier2 As ModifierFlags = ModifierFlags.CONTROL_SHIFT '修飾キー
    Private Const MyHotkeyModifier3 As ModifierFlags = ModifierFlags.CONTROL_SHIFT '修飾キー
    Private Const MyHotkeyModifier4 As ModifierFlags = ModifierFlags.CONTROL_SHIFT '修飾キー
    Private Const MyHotkeyVirtualKey1 As Keys = Keys.S 'キー
    Private Const MyHotkeyVirtualKey2 As Keys = Keys.E 'キー
    Private Const MyHotkeyVirtualKey3 As Keys = Keys.A 'キー
    Private Const MyHotkeyVirtualKey4 As Keys = Keys.Q 'キー

    'WndProcプロシージャーをオーバーライドする
    'Windowメッセージがアプリケーションに送られたら
    'このプロシージャーで処理できる。
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Only WM_HOTKEY is intercepted. Every other message falls straight through to the base
        ' handler below.
        Select Case m.Msg
            '登録したホットキーが入力された場合
            Case WM_HOTKEY
                ' WParam carries the id given to RegisterHotKey, so these cases must match the ids
                ' used in MainForm_Load.
                Select Case m.WParam.ToInt32()
                    Case WM_MyHotkeyId_S
                        Call Hotkey_S()
                    Case WM_MyHotKeyId_E
                        Call Hotkey_E()
                    Case WM_MyHotKeyId_A
                        Call Hotkey_A()
                    Case WM_MyHotKeyId_Q
                        Call Hotkey_Q()
                End Select
        End Select
        ' This runs for hotkey messages too, so the form's default processing is never skipped.
        MyBase.WndProc(m)
    End Sub
#End Region
    ''' <summary>
    ''' Created in Hotkey_S and disposed in Hotkey_E or Hotkey_Q. The flag below is True exactly
    ''' between those points and gates every hotkey handler.
    ''' </summary>
    Private Form_StopWatch As StopWatchWindow  'タイムを撮影するフォーム
    Private IsCreateStopwatchWindow As Boolean = False

#Region "再表示シーケンス"
    ''' <summary>
    ''' Used to make the stopwatch topmost without activating it, so the game window keeps the
    ''' foreground and stays the target of CaptureActiveWindow.
    ''' </summary>
    Private Declare Auto Function SetWindowPos Lib "user32" ( _
           ByVal hwnd As IntPtr, _
           ByVal hWndInsertAfter As Integer, _
           ByVal x As Integer, _
           ByVal y As Integer, _
           ByVal cx As Integer, _
           ByVal cy As Integer, _
           ByVal wFlags As Integer) As Integer
    Private Const HWND_TOP As Integer = 0 'Z オーダーの先頭に配置
    Private Const HWND_BOTTOM As Integer = 1 'Z オーダーの最後に配置
    Private Const HWND_TOPMOST As Integer = -1 '最前面ウィンドウを他のすべての非最前面ウィンドウの上に配置
    ''' <summary>
    ''' Callers combine NOSIZE and NOMOVE, so the zero x, y, cx and cy they pass are ignored and
    ''' only the Z order and visibility change.
    ''' </summary>
    Private Const SWP_NOSIZE As Integer = &H1 '現在のサイズを維持。パラメータ `cx および `cy は無視されます。
    Private Const SWP_NOMOVE As Integer = &H2 '現在の位置を維持。パラメータ `x および `y は無視されます。
    Private Const SWP_NOACTIVATE As Integer = &H10 'ウィンドウをアクティベートしない。ウィンドウ既存のアクティベーション順序での位置を変更。
    Private Const SWP_SHOWWINDOW As Integer = &H40 'ウィンドウを表示。
    Private Const SWP_NOSENDCHANGING As Integer = &H400 'ウィンドウが WM_WINDOWPOSCHANGING メッセージをうけとるのを抑制 (WM_WINDOWPOSCHANGED メッセージの受信は抑制されない) 。

#End Region

#Region "ジョイスティック"
    ''' <summary>
    ''' True while joystick capture is running, which is separate from whether a device was found at
    ''' load. ErrorBalloon reads it to pick its message.
    ''' </summary>
    Private IsJoyStick As Boolean = False
    ''' <summary>
    ''' Always constructed in MainForm_Load, so MyJoystickCheckedChanged can call into it even when
    ''' no device was detected.
    ''' </summary>
    Private JoystickDevice As JoyStick
#End Region

#Region "キャプチャ"
    '画面キャプチャ
    <DllImport("user32.dll", EntryPoint:="GetDC")> _
    Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll", EntryPoint:="GetForegroundWindow")> _
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function
    <DllImport("user32.dll", EntryPoint:="GetClientRect")> _
    Private Shared Function GetClientRect(ByVal hwnd As IntPtr, ByRef lpRect As Rectangle) As Integer
    End Function
    <DllImport("gdi32.dll", EntryPoint:="BitBlt")> _
    Private Shared Function BitBlt(ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="ReleaseDC")> _
    Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As IntPtr
    End Function
    ''' <summary>
    ''' This raster operation copies source pixels to the destination unchanged.
    ''' </summary>
    Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' Copies the client area of whatever window has the foreground into a new Bitmap by blitting
    ''' from the window DC into the bitmap's HDC. The returned bitmap belongs to the caller.
    ''' GetClientRect fills a Win32 RECT (left, top, right, bottom) into a Rectangle (X, Y, Width,
    ''' Height). This works because the client left and top are 0, e.g. a 800x600 client gives RECT
    ''' 0,0,800,600, read as Width 800 and Height 600.
    ''' </summary>
    Public Shared Function CaptureActiveWindow() As Bitmap
        Dim hwnd As IntPtr = GetForegroundWindow()
        Dim hdc As IntPtr = GetDC(hwnd)
        Dim rect As New Rectangle
        GetClientRect(hwnd, rect)
        Dim bmp As New Bitmap(rect.Width, rect.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' While the HDC is held, the Graphics cannot be drawn on. It must be released before
        ' Dispose, which is the order used below.
        Dim hDCBitmap As IntPtr = g.GetHdc
        BitBlt(hDCBitmap, 0, 0, bmp.Width, bmp.Height, hdc, 0, 0, SRCCOPY)
        g.ReleaseHdc(hDCBitmap)
        g.Dispose()
        ' Pairs with GetDC above. The window DC is released only after the copy is done.
        ReleaseDC(hwnd, hdc)

        Return bmp
    End Function
#End Region

#Region "タイム集計"
    ''' <summary>
    ''' Runs at the start of each session, so a fresh table replaces any earlier one. AutoSave reads
    ''' these column names by string, so renaming one here must be matched there.
    ''' </summary>
    Private Sub CreateDataTable()
        DT = New DataTable
        'Columnを作る
        DT.Columns.Add("CK_Save", GetType(Boolean)) '保存対象にするか
        DT.Columns.Add("Time", GetType(String)) '計測タイム
        DT.Columns.Add("Image", GetType(Image)) '撮影画像
        DT.Columns.Add("CK_Enable", GetType(Boolean)) '画像の上にヘッダーを表示するか
    End Sub
#End Region
    ''' <summary>
    ''' Nothing until the first S press, and set back to Nothing by Hotkey_Q.
    ''' </summary>
    Private DT As DataTable '内部計算用のデータテーブル

#Region "ホットKEY処理"
    ''' <summary>
    ''' Toggles on the session flag. The first press starts a session with a "00:00" row. Each later
    ''' press stops the stopwatch and records a row with its elapsed time while the session stays
    ''' open. Both paths play the shutter sound with WaitToComplete, so the handler blocks the UI
    ''' thread until the sound ends.
    ''' </summary>
    Public Sub Hotkey_S()
        'ストップウォッチを開始
        Dim shutterSound As System.IO.Stream = My.Resources.shutter '再生するサウンドデータを取得

        '撮影モードに入っていない時
        If IsCreateStopwatchWindow = False Then
            'データテーブル・ストップウォッチ・スクリーンショットを保存するコレクションを定義する
            Call CreateDataTable()
            Dim NewRow As DataRow = DT.NewRow
            ' The flag is set before the capture and window creation, so the next S press takes
            ' the else branch.
            IsCreateStopwatchWindow = True

            ' Only this first row gets CK_Enable True. Rows added later use False, so AutoSave
            ' draws the text header on the first shot only.
            NewRow("CK_Save") = True
            NewRow("Time") = "00:00"
            ' Captured before the stopwatch window exists, so the stopwatch cannot appear over the
            ' shot.
            NewRow("Image") = CaptureActiveWindow() '画像※
            NewRow("CK_Enable") = True

            DT.Rows.Add(NewRow) '行をデータテーブルに登録する

            ' A new stopwatch window is created each session. Reading Handle in SetWindowPos
            ' creates the window handle before Show makes it visible.
            Form_StopWatch = New StopWatchWindow
            SetWindowPos(Form_StopWatch.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_SHOWWINDOW Or SWP_NOACTIVATE Or SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOSENDCHANGING)
            Form_StopWatch.Show() 'ストップウォッチを前面表示
            My.Computer.Audio.Play(shutterSound, AudioPlayMode.WaitToComplete) 'シャッター音を再生

        Else
            'ストップウォッチを止める
            Form_StopWatch.StopStopWatch()
            ' Hidden before capturing so the topmost stopwatch is not over the client area during
            ' the BitBlt. It is shown again right after the row is added.
            Form_StopWatch.Hide()

            '行を作る
            Dim NewRow As DataRow = DT.NewRow
            'データをセット
            NewRow("CK_Save") = True
            ' Read after StopStopWatch, so the row holds the stopped time.
            NewRow("Time") = Form_StopWatch.ElapsedTime
            NewRow("Image") = CaptureActiveWindow() '画像※
            NewRow("CK_Enable") = False
            'データテーブルに行を追加
            DT.Rows.Add(NewRow)
            ' Restores topmost placement without taking focus from the captured window.
            SetWindowPos(Form_StopWatch.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_SHOWWINDOW Or SWP_NOACTIVATE Or SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOSENDCHANGING)
            Form_StopWatch.Show() 'ストップウォッチを再表示
            My.Computer.Audio.Play(shutterSound, AudioPlayMode.WaitToComplete) 'シャッター音を再生
        End If
    End Sub

    ''' <summary>
    ''' Records an intermediate shot like the second branch of Hotkey_S, but without calling
    ''' StopStopWatch, so the stopwatch keeps running. Outside a session it shows the error balloon
    ''' instead.
    ''' </summary>
    Public Sub Hotkey_A()
        '撮影モードに入っている時
        If IsCreateStopwatchWindow = True Then
            Form_StopWatch.Hide()

            '行を作る
            Dim NewRow As DataRow = DT.NewRow
            'データをセット
            NewRow("CK_Save") = True
            NewRow("Time") = Form_StopWatch.ElapsedTime
            NewRow("Image") = CaptureActiveWindow() '画像※
            NewRow("CK_Enable") = False
            'データテーブルに行を追加
            DT.Rows.Add(NewRow)
            SetWindowPos(Form_StopWatch.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_SHOWWINDOW Or SWP_NOACTIVATE Or SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOSENDCHANGING)
            Form_StopWatch.Show() 'ストップウォッチを再表示
            Dim shutterSound As System.IO.Stream = My.Resources.shutter '再生するサウンドデータを取得
            My.Computer.Audio.Play(shutterSound, AudioPlayMode.WaitToComplete) 'シャッター音を再生
        Else
            Call ErrorBalloon()
        End If
    End Sub
    ''' <summary>
    ''' Ends the session. The stopwatch is disposed and the flag cleared before saving, so the next
    ''' S press starts a new table. DT itself is kept so AutoSave or the dialog can read it.
    ''' </summary>
    Private Sub Hotkey_E()
        If IsCreateStopwatchWindow = True Then
            ' SND_FILENAME plays the file of that name. SND_NODEFAULT keeps it silent if none is
            ' found.
            PlaySound("start.wav", IntPtr.Zero, PlaySoundFlags.SND_FILENAME Or PlaySoundFlags.SND_NODEFAULT)
            ' After this, Form_StopWatch refers to a disposed window until Hotkey_S creates a new
            ' one.
            Form_StopWatch.Dispose()
            IsCreateStopwatchWindow = False
            If My.Settings.AutoSave = True Then
                Call AutoSave()
            Else
                ' The dialog gets the same DataTable instance, not a copy, and ShowDialog blocks
                ' until it closes.
                Dim TS3Form As New MHFTS3
                TS3Form.DT = DT
                TS3Form.ShowDialog(Me)
            End If
        Else
            Call ErrorBalloon()
        End If

    End Sub
    ''' <summary>
    ''' Plays the system default sound through its alias, then shows a tray balloon for 3000 ms. The
    ''' text adds the joystick button combination only while joystick capture is active.
    ''' </summary>
    Private Sub ErrorBalloon()
        Dim Message As String = Nothing
        If IsJoyStick = True Then
            Message = "撮影モードはCtrl+Shift+[S]キー" & vbCrLf & "または、SELECTボタン+STARTボタンです。"
        Else
            Message = "撮影モードはCtrl+Shift+[S]キーです。"
        End If
        PlaySound(".Default", IntPtr.Zero, PlaySoundFlags.SND_ALIAS Or PlaySoundFlags.SND_NODEFAULT)
        NotifyIcon1.BalloonTipTitle = "撮影モードに入っていません"
        NotifyIcon1.BalloonTipText = Message
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error
        NotifyIcon1.ShowBalloonTip(3000)
    End Sub
    ''' <summary>
    ''' Drops the session without saving: the table is released and the stopwatch disposed. Unlike A
    ''' and E, pressing it outside a session does nothing and shows no balloon.
    ''' </summary>
    Private Sub Hotkey_Q()
        If IsCreateStopwatchWindow = True Then
            DT = Nothing
            Form_StopWatch.Dispose()
            IsCreateStopwatchWindow = False
        End If
    End Sub
#End Region

#Region "唯一EXIT項目"
    ''' <summary>
    ''' Writes the ten history slots back to settings in the same order MainForm_Load reads them,
    ''' then hides the tray icon, unregisters the hotkeys by their ids and exits.
    ''' </summary>
    Private Sub CM_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Exit.Click
        'ユーザー設定を保存
        My.Settings.UploadHistory0 = UploadHistoryList(0)
        My.Settings.UploadHistory1 = UploadHistoryList(1)
        My.Settings.UploadHistory2 = UploadHistoryList(2)
        My.Settings.UploadHistory3 = UploadHistoryList(3)
        My.Settings.UploadHistory4 = UploadHistoryList(4)
        My.Settings.UploadHistory5 = UploadHistoryList(5)
        My.Settings.UploadHistory6 = UploadHistoryList(6)
        My.Settings.UploadHistory7 = UploadHistoryList(7)
        My.Settings.UploadHistory8 = UploadHistoryList(8)
        My.Settings.UploadHistory9 = UploadHistoryList(9)
        My.Settings.Save()

        ' Hidden before exit so the icon does not stay in the notification area after the process
        ' ends.
        Me.NotifyIcon1.Visible = False
        'アンロード
        UnregisterHotKey(Me.Handle.ToInt32(), WM_MyHotkeyId_S)
        UnregisterHotKey(Me.Handle.ToInt32(), WM_MyHotKeyId_E)
        UnregisterHotKey(Me.Handle.ToInt32(), WM_MyHotKeyId_A)
        Application.Exit()
    End Sub
#End Region

    ''' <summary>
    ''' Shows the form for three seconds. Refresh and DoEvents paint it first, because Sleep then
    ''' blocks the UI thread and the form cannot repaint or respond until it is hidden.
    ''' </summary>
    Private Sub CM_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Version.Click
        Me.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Call System.Threading.Thread.Sleep(3000)
        Me.Visible = False
    End Sub


#Region "FormVisible"

    ''' <summary>
    ''' The handlers let changes made in the setup form take effect on this form right away.
    ''' Setup.Visible reads the default instance of Setup, not SetupForm: if that instance is
    ''' showing, it is hidden and reshown; otherwise the new SetupForm is shown modally and then
    ''' disposed.
    ''' </summary>
    Private Sub CM_Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Setup.Click
        Dim SetupForm As New Setup
        '通知領域のメニュー操作でFTPアップロードが変わる場合通知する
        AddHandler SetupForm.JoystickCheckedChanged, AddressOf MyJoystickCheckedChanged
        AddHandler SetupForm.FTPCheckedChanged, AddressOf MyFTPCheckedChanged

        If Setup.Visible = False Then
            SetupForm.ShowDialog(Me)
        Else
            Setup.Visible = False
            Setup.Visible = True
        End If
        SetupForm.Dispose()
    End Sub

    '通知領域のメニュー操作でFTPアップロードが変わる場合通知する
    Private Sub MyFTPCheckedChanged(ByVal Value As Boolean)
        If Value = True Then
            CM_UploadHistory.Visible = True
        Else
            CM_UploadHistory.Visible = False
        End If
    End Sub

    '通知領域のメニュー操作でJoystickモードが変わる場合通知する
    Private Sub MyJoystickCheckedChanged(ByVal Value As Boolean)
        If Value = True Then
            If IsJoyStick = False Then
                JoystickDevice.JoyStickCaptureMode = JoyStick.JoyStickCaptureType.CaptureMode
                JoystickDevice.StartJoyStickCapture()
                IsJoyStick = True
            End If
        Else
            If IsJoyStick = True Then
                JoystickDevice.JoyStickCaptureMode = JoyStick.JoyStickCaptureType.CaptureMode
                JoystickDevice.StopJoyStickCapture()
                IsJoyStick = False
            End If
        End If
    End Sub
    Private Sub CM_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Open.Click
    End Sub

    ''' <summary>
    ''' The menu text is rebuilt after the modal dialog closes, because the dialog may change the
    ''' settings. TargetTime is in seconds, e.g. 125 gives Floor(125 / 60) = 2 minutes and 125 Mod
    ''' 60 = 5 seconds.
    ''' </summary>
    Private Sub CM_TargetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_TargetTime.Click
        Dim TargetTimeDlg As New TargetTimeDialog
        TargetTimeDlg.ShowDialog(Me)
        TargetTimeDlg.Dispose()
        If My.Settings.IsTargetTime = True Then
            Dim Minutes As Integer = CInt(Math.Floor(My.Settings.TargetTime / 60))
            Dim Seconds As Integer = My.Settings.TargetTime Mod 60
            CM_TargetTime.Text = "目標タイム（" & Minutes.ToString & "分" & Seconds.ToString & "秒）"
        Else
            CM_TargetTime.Text = "目標タイム（未設定）"
        End If
    End Sub
#End Region

#Region "AUTOSAVE FUNCTION"
    ''' <summary>
    ''' Builds one output file from the current DT. A text header is made from settings and a time
    ''' string. Checked shots are stacked vertically, with the header on rows where CK_Enable is set
    ''' and an elapsed-time overlay on each. The result is downscaled to the PictureSize width when
    ''' wider, a text message is hidden in it with a filename-derived key, and it is saved as PNG.
    ''' An optional .png copy and an FTP upload follow.
    ''' </summary>
    Private Sub AutoSave()
        '取得時刻START
        Dim TimeClient As New TimeAdjust.Time
        ' This one time string is used both in the header text and in every ImageAddElapsedTime
        ' call below.
        Dim TempDateTime As String = TimeClient.GetWebTime

        'ヘッダー(テキスト)作成部分
        Dim Message As String = Nothing
        ' The header text is both the start of the hidden message and the text drawn onto shots
        ' with CK_Enable set.
        Dim Header As String = Nothing
        Header &= "取得日時：" & TempDateTime & vbCrLf
        Header &= "鯖名：" & My.Settings.ServerName & vbCrLf
        Header &= "ユーザー名：" & My.Settings.UserName & vbCrLf
        Header &= "猟団名：" & My.Settings.RyoudanName & vbCrLf
        Header &= "URL名：" & My.Settings.URL & vbCrLf
        Header &= "PoweredBy MHFTS3" & vbCrLf
        Header &= "サポートページ http://galvarel.example/mhfts3.html" & vbCrLf

        Message &= Header
        '取得時刻END
        '画像を合成
        '直方体の幅
        Dim Width As Integer = 0
        '直方体の高さ
        Dim Height As Integer = 0
        ' Width takes the width of the last checked shot, so all shots are assumed to share one
        ' width. Height is the sum of the checked shots' heights and the 1-pixel gaps between them.
        For Each Data As DataRow In DT.Rows
            If Data("CK_Save") = True Then
                Width = CType(Data.Item("Image"), Image).Width
                ' Example: two checked 800x600 shots give Height 601 + 601 = 1202 and a canvas of
                ' 800x1201.
                Height += CType(Data.Item("Image"), Image).Height + 1 '画像の数だけ+の合計の高さにする
            End If
        Next

        ' If no row has CK_Save checked, Width stays 0 and this Bitmap constructor throws. The
        ' last shot's gap is not kept.
        Dim bmp As New System.Drawing.Bitmap(Width, Height - 1)
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
        ' Vertical position of the next shot. Each shot advances it by its height plus 1, leaving
        ' a one-pixel row between shots, e.g. offsets 0 and 601 for two 600-pixel shots.
        Dim Offset As Integer = 0

        '画像のリストを縦に描写。チェックを外しているものは表示されない。
        Dim Num As Integer = 1
        For Each Data As DataRow In DT.Rows
            If Data("CK_Save") = True Then
                'チェックが入っていれば
                Dim ShotImage As Bitmap = CType(Data.Item("Image"), Image) 'データから画像を取り出す
                If Data("CK_Enable") = True Then ShotImage = ImageAddHeader(ShotImage, Header) 'カスタムヘッダーを付与
                Message &= "画像" & Num.ToString & "所要時間:" & Data("Time").ToString & vbCrLf '所要時間を表示

                '0.6.1時刻調整
                ShotImage = ImageAddElapsedTime(ShotImage, Data("Time").ToString, TempDateTime) '0秒の場合取得タイムを表示する

                Num += 1
                g.DrawImage(ShotImage, 0, Offset) 'キャンバスに書き出し
                Offset += ShotImage.Height + 1 '次の書き出す場所を設定
            End If
        Next

        '設定サイズと画像の大きさのバランスを見て、倍率をどうするか決める
        Dim IntPictureSize As Integer = My.Settings.PictureSize  '出力画像の幅

        ' Worked case: PictureSize 600 and a canvas 800 wide give ResizeRatio 0.75. A 1201-pixel
        ' height becomes 900.75, which CType rounds to 901.
        Dim ResizeRatio As Single
        Dim IsResize As Boolean = False
        '設定サイズより大きい場合は縮小する
        If IntPictureSize < bmp.Width Then
            ResizeRatio = IntPictureSize / bmp.Width
            IsResize = True
        Else
            ResizeRatio = 1
            ' With no resize, the width is set to the canvas width, but in that case resultImg is
            ' never drawn into and bmp is the image that gets saved.
            IntPictureSize = Width
            IsResize = False
        End If
        'リサイズ後縦幅
        Dim NewSizeHeight As Integer = CType(ResizeRatio * bmp.Height, Integer)
        'リサイズ後のサイズを定義する
        Dim resultImg As Bitmap = New Bitmap(IntPictureSize, NewSizeHeight)
        Dim result As Graphics = Graphics.FromImage(resultImg)
        '--------- 画像縮小処理 --------
        If IsResize = True Then
            ' High-quality bicubic interpolation is applied to the downscale of the whole stacked
            ' canvas.
            result.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            result.DrawImage(bmp, 0, 0, IntPictureSize, NewSizeHeight)
        End If

        ' The name is a fixed prefix, a 14-digit local timestamp to the second and the .ts3
        ' extension. The same base name is reused for the .png copy and for the key below.
        Dim Filename As String = "MHFTS3"
        ' A separator is appended so the folder settings can be joined directly with the file
        ' name.
        Dim TS3Path As String = My.Settings.TS3SaveArea & System.IO.Path.DirectorySeparatorChar
        Dim ImagePath As String = My.Settings.ImageSaveArea & System.IO.Path.DirectorySeparatorChar
        Dim SaveDateTime As DateTime = DateTime.Now
        Filename &= Format(SaveDateTime, "yyyyMMddHHmmss") & ".ts3"


        'テキスト部分をバイナリ化して埋め込む
        Dim TextStream As IO.Stream = GetMessageStream(Message)
        'キー部分をバイナリ化して読み込み
        Dim KeyStream As IO.Stream = GetKeyStream(System.IO.Path.GetFileNameWithoutExtension(Filename))
        ' The message is hidden in whichever bitmap is saved: the resized image or the original
        ' canvas. The final Boolean argument differs between the two calls.
        If IsResize = True Then
            PictureKey.CryptUtility.HideMessageInBitmap(TextStream, resultImg, KeyStream, False)
            ' PNG is lossless, so the pixel values written by HideMessageInBitmap are stored
            ' unchanged despite the .ts3 extension.
            resultImg.Save(TS3Path & Filename, ImageFormat.Png)
        Else
            PictureKey.CryptUtility.HideMessageInBitmap(TextStream, bmp, KeyStream, True)
            bmp.Save(TS3Path & Filename, ImageFormat.Png)
        End If

        ' The copy has the same bytes under a .png name in the image folder. File.Copy is called
        ' without overwrite, so an existing file of that name makes it throw.
        If My.Settings.OutputTS3Only = False Then
            File.Copy(TS3Path & Filename, ImagePath & System.IO.Path.GetFileNameWithoutExtension(Filename) & ".png")
        End If
        'FTPアップロード
        If My.Settings.IsFTP = True And My.Settings.FTPAutoUpload = True Then
            ' This uploads the .png copy, or the .ts3 file when OutputTS3Only leaves no copy.
            If My.Settings.OutputTS3Only = True Then
                FTPUpload(TS3Path & Filename)
            Else
                FTPUpload(ImagePath & System.IO.Path.GetFileNameWithoutExtension(Filename) & ".png")
            End If
        End If
        ' The canvas, its Graphics and the resized image are disposed here. The shot images stay
        ' owned by DT.
        g.Dispose()
        result.Dispose()
        bmp.Dispose()
        resultImg.Dispose()

    End Sub
#End Region

    ''' <summary>
    ''' Startup order: menu texts from settings, hotkey registration on the form's handle, joystick
    ''' wiring, default save folders, then the upload history list.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'ユーザー設定ファイルで目標タイムが設定されている場合設定する
        If My.Settings.IsTargetTime = True Then
            Dim Minutes As Integer = CInt(Math.Floor(My.Settings.TargetTime / 60))
            Dim Seconds As Integer = My.Settings.TargetTime Mod 60
            CM_TargetTime.Text = "目標タイム（" & Minutes.ToString & "分" & Seconds.ToString & "秒）"
        Else
            CM_TargetTime.Text = "目標タイム（未設定）"
        End If
        'FTPの設定状況を確認
        If My.Settings.IsFTP = True Then
            ' Same visibility rule as MyFTPCheckedChanged, applied at startup.
            CM_UploadHistory.Visible = True
        Else
            CM_UploadHistory.Visible = False
        End If


        'ホットキー登録
        RegisterHotKey(Me.Handle.ToInt32(), WM_MyHotkeyId_S, MyHotkeyModifier1, MyHotkeyVirtualKey1)
        ' Each call pairs one id from the WndProc dispatch with Ctrl+Shift and one letter. The
        ' enum and Keys values convert to the Integer parameters.
        RegisterHotKey(Me.Handle.ToInt32(), WM_MyHotKeyId_E, MyHotkeyModifier2, MyHotkeyVirtualKey2)
        RegisterHotKey(Me.Handle.ToInt32(), WM_MyHotKeyId_A, MyHotkeyModifier3, MyHotkeyVirtualKey3)
        RegisterHotKey(Me.Handle.ToInt32(), WM_MyHotKeyId_Q, MyHotkeyModifier4, MyHotkeyVirtualKey4)

        'ジョイスティックがPCに接続されていた場合組み込む
        JoystickDevice = New JoyStick
        ' The joystick's events call the same four handlers as the keyboard hotkeys, but they are
        ' attached only if a device is detected at this point.
        If JoystickDevice.IsJoyStick() = True Then
            AddHandler JoystickDevice.StopWatch, AddressOf Hotkey_S
            AddHandler JoystickDevice.Save, AddressOf Hotkey_E
            AddHandler JoystickDevice.Add, AddressOf Hotkey_A
            AddHandler JoystickDevice.Quit, AddressOf Hotkey_Q
        End If
        '以前のジョイスティックの状態
        IsJoyStick = My.Settings.IsJoystick
        ' Capture starts from the saved setting alone. It does not depend on the IsJoyStick()
        ' device check above.
        If IsJoyStick = True Then
            '今回のジョイスティックの状態が接続されている前提で、起動時Joystickモードをスタートする
            JoystickDevice.JoyStickCaptureMode = JoyStick.JoyStickCaptureType.CaptureMode
            JoystickDevice.StartJoyStickCapture()
        End If


        ' The defaults sit under the current working directory, which is not necessarily the
        ' program's folder.
        Dim ImageFolder, TS3Folder As String
        '画像出力先が指定されていない場合起動中のフォルダを指定。サブフォルダは作成する
        ImageFolder = System.IO.Directory.GetCurrentDirectory() & System.IO.Path.DirectorySeparatorChar & "MHFTS3_Image"
        TS3Folder = System.IO.Directory.GetCurrentDirectory() & System.IO.Path.DirectorySeparatorChar & "MHFTS3_TS3"

        ' "Nothing" is the settings value meaning no folder is chosen. The folder is then stored,
        ' and created when it does not exist yet.
        If My.Settings.ImageSaveArea = "Nothing" Then
            System.IO.Directory.CreateDirectory(ImageFolder)
            My.Settings.ImageSaveArea = ImageFolder
            My.Settings.Save()
        End If

        If My.Settings.TS3SaveArea = "Nothing" Then
            System.IO.Directory.CreateDirectory(TS3Folder)
            My.Settings.TS3SaveArea = TS3Folder
            My.Settings.Save()
        End If
        ' Ten fixed slots, one per setting. CM_Exit_Click writes them back in the same order.
        UploadHistoryList(0) = My.Settings.UploadHistory0
        UploadHistoryList(1) = My.Settings.UploadHistory1
        UploadHistoryList(2) = My.Settings.UploadHistory2
        UploadHistoryList(3) = My.Settings.UploadHistory3
        UploadHistoryList(4) = My.Settings.UploadHistory4
        UploadHistoryList(5) = My.Settings.UploadHistory5
        UploadHistoryList(6) = My.Settings.UploadHistory6
        UploadHistoryList(7) = My.Settings.UploadHistory7
        UploadHistoryList(8) = My.Settings.UploadHistory8
        UploadHistoryList(9) = My.Settings.UploadHistory9

    End Sub

    ''' <summary>
    ''' The form shows as a three-second splash and is then hidden. On first run the setup form
    ''' opens, but without the JoystickCheckedChanged and FTPCheckedChanged handlers that
    ''' CM_Setup_Click attaches, so changes made there do not reach this form until the next start.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Refresh()
        Application.DoEvents()
        System.Threading.Thread.Sleep(3000)
        Me.Visible = False
        '初回起動時は設定画面を表示する
        If My.Settings.InitializedFlag = False Then
            Dim SetupForm As New Setup
            SetupForm.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The support menu passes a fixed address to OpenWithSystem.
    ''' </summary>
    Private Sub CM_Support_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Support.Click
        OpenWithSystem("http://galvarel.example/mhfts3.html")

    End Sub

    ''' <summary>
    ''' The texts are rebuilt every time the menu opens, so they show the current list. Each gets a
    ''' digit and a space, the two characters MyUploadHistory_Click strips off.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        CM_UploadHistory0.Text = "0" & " " & UploadHistoryList(0)
        CM_UploadHistory1.Text = "1" & " " & UploadHistoryList(1)
        CM_UploadHistory2.Text = "2" & " " & UploadHistoryList(2)
        CM_UploadHistory3.Text = "3" & " " & UploadHistoryList(3)
        CM_UploadHistory4.Text = "4" & " " & UploadHistoryList(4)
        CM_UploadHistory5.Text = "5" & " " & UploadHistoryList(5)
        CM_UploadHistory6.Text = "6" & " " & UploadHistoryList(6)
        CM_UploadHistory7.Text = "7" & " " & UploadHistoryList(7)
        CM_UploadHistory8.Text = "8" & " " & UploadHistoryList(8)
        CM_UploadHistory9.Text = "9" & " " & UploadHistoryList(9)
    End Sub

    ''' <summary>
    ''' Recovers the entry by dropping the first two characters of the clicked item's text, e.g. "3
    ''' abc.png" becomes "abc.png". The text is read late-bound through the Object sender.
    ''' </summary>
    Private Sub MyUploadHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_UploadHistory1.Click, CM_UploadHistory2.Click, CM_UploadHistory3.Click, CM_UploadHistory4.Click, CM_UploadHistory5.Click, CM_UploadHistory6.Click, CM_UploadHistory7.Click, CM_UploadHistory8.Click, CM_UploadHistory9.Click, CM_UploadHistory0.Click

        Dim FullPath As String = sender.text
        '先頭の番号と空白を取り除く
        FullPath = Microsoft.VisualBasic.Right(FullPath, FullPath.Length - 2)

        ' "Nothing" marks an empty slot, the same marker the folder settings use, so empty slots
        ' open nothing.
        If FullPath <> "Nothing" Then
            OpenWithSystem(FullPath)
        End If
    End Sub

End Class
