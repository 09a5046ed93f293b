''' <summary>
''' A settings form that copies values from My.Settings into its controls on load and, when Button1
''' is clicked, writes them back, saves, and then makes the disk and registry match the check boxes.
''' That sync step creates the image and TS3 folders, adds or deletes the desktop, startup and
''' folder shortcuts, and registers or removes the .ts3 association. It then raises
''' JoystickCheckedChanged and FTPCheckedChanged before closing. While the form is open, the
''' CheckedChanged handlers keep the FTP fields enabled or disabled by the same rule the load code
''' applies.
''' </summary>
Public Class Setup

    Private Sub Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Not inverts whatever ControlBox the designer set, so the title-bar buttons shown are the
        ' opposite of the designer value.
        Me.ControlBox = Not Me.ControlBox
        'コンボボックス項目作成
        cb_ServerName.Items.Add("Nothing")
        cb_ServerName.Items.Add("1鯖")
        cb_ServerName.Items.Add("2鯖")
        cb_ServerName.Items.Add("3鯖")
        '値反映
        cb_ServerName.Text = My.Settings.ServerName
        TB_UserName.Text = My.Settings.UserName
        TB_Ryoudan.Text = My.Settings.RyoudanName
        TB_URL.Text = My.Settings.URL
        CK_DesktopShortcut.Checked = My.Settings.DesktopShortcut
        CK_StartupShortcut.Checked = My.Settings.StartupShortcut
        CK_AddExtension.Checked = My.Settings.AddExtension
        ' Setting TB_URL.Text above has already run TB_URL_TextChanged; this check can only turn
        ' the link on, never off.
        If TB_URL.Text <> "Nothing" Then
            LinkLabel_URL.Enabled = True
        End If

        TB_PictureBox.Text = My.Settings.ImageSaveArea
        CK_ImageSaveAreaShortcut.Checked = My.Settings.ImageSaveAreaShortcut
        TB_TS3Box.Text = My.Settings.TS3SaveArea
        CK_TS3SaveAreaShortcut.Checked = My.Settings.TS3SaveAreaShortcut

        ' Assigning these can fire RB_AutoSave_CheckedChanged before CK_IsFTP is loaded, so the
        ' FTP block at the end must stay last to recompute the enabled states.
        RB_AutoSave.Checked = My.Settings.AutoSave
        RB_TS3Only.Checked = My.Settings.OutputTS3Only

        ' Maps the stored size to a radio button: 192 small, 256 medium, 512 big, 9999 normal. Any
        ' other value checks none, and a later OK then saves 9999 unless a size was picked.
        Select Case My.Settings.PictureSize
            Case 192
                RB_Small.Checked = True
            Case 256
                RB_Midium.Checked = True
            Case 512
                RB_Big.Checked = True
            Case 9999
                RB_Normal.Checked = True
        End Select

        CK_JoyStickMode.Checked = My.Settings.IsJoystick

        ' FTP機能
        CK_IsFTP.Checked = My.Settings.IsFTP
        ' Setting CK_IsFTP.Checked above may already have run CK_IsFTP_CheckedChanged, but the If
        ' below recomputes everything from the loaded values anyway.
        TB_FTPHostName.Text = My.Settings.FTPHostName
        TB_FTPPassword.Text = My.Settings.FTPPassword
        TB_FTPUserName.Text = My.Settings.FTPUserName
        TB_FTPRootPath.Text = My.Settings.FTPRootPath
        CK_FTPAutoUpload.Checked = My.Settings.FTPAutoUpload
        If CK_IsFTP.Checked Then
            TB_FTPHostName.Enabled = True
            TB_FTPPassword.Enabled = True
            TB_FTPUserName.Enabled = True
            TB_FTPRootPath.Enabled = True

            ' FTP auto-upload is enabled only when FTP is on and auto-save is chosen. The same
            ' rule is repeated in CK_IsFTP_CheckedChanged and RB_AutoSave_CheckedChanged, so all
            ' three must change together.
            If RB_AutoSave.Checked Then
                CK_FTPAutoUpload.Enabled = True
            Else
                CK_FTPAutoUpload.Enabled = False
            End If
        Else
            TB_FTPHostName.Enabled = False
            TB_FTPPassword.Enabled = False
            TB_FTPUserName.Enabled = False
            TB_FTPRootPath.Enabled = False
            CK_FTPAutoUpload.Enabled = False
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '値反映
        My.Settings.ServerName = IIf(cb_ServerName.Text = "", "Nothing", cb_ServerName.Text)
        My.Settings.UserName = IIf(TB_UserName.Text = "", "Nothing", TB_UserName.Text)
        My.Settings.RyoudanName = IIf(TB_Ryoudan.Text = "", "Nothing", TB_Ryoudan.Text)
        My.Settings.URL = IIf(TB_URL.Text = "", "Nothing", TB_URL.Text)
        My.Settings.DesktopShortcut = CK_DesktopShortcut.Checked
        My.Settings.StartupShortcut = CK_StartupShortcut.Checked
        My.Settings.AddExtension = CK_AddExtension.Checked

        ' Folder paths are stored as typed. An empty folder box makes no folder below.
        My.Settings.ImageSaveArea = TB_PictureBox.Text
        My.Settings.ImageSaveAreaShortcut = CK_ImageSaveAreaShortcut.Checked
        My.Settings.TS3SaveArea = TB_TS3Box.Text
        My.Settings.TS3SaveAreaShortcut = CK_TS3SaveAreaShortcut.Checked

        My.Settings.AutoSave = RB_AutoSave.Checked
        My.Settings.OutputTS3Only = RB_TS3Only.Checked

        ' The first checked button wins; with none of the three checked, the else branch stores
        ' 9999, the same value load maps to RB_Normal.
        If RB_Small.Checked = True Then
            My.Settings.PictureSize = 192
        ElseIf RB_Midium.Checked = True Then
            My.Settings.PictureSize = 256
        ElseIf RB_Big.Checked = True Then
            My.Settings.PictureSize = 512
        Else
            My.Settings.PictureSize = 9999
        End If

        My.Settings.IsJoystick = CK_JoyStickMode.Checked

        ' FTP機能
        My.Settings.IsFTP = CK_IsFTP.Checked
        My.Settings.FTPHostName = TB_FTPHostName.Text
        My.Settings.FTPPassword = TB_FTPPassword.Text
        My.Settings.FTPUserName = TB_FTPUserName.Text
        My.Settings.FTPRootPath = TB_FTPRootPath.Text
        My.Settings.FTPAutoUpload = CK_FTPAutoUpload.Checked

        ' Set on every OK click, whether or not any value changed.
        My.Settings.InitializedFlag = True


        ' Saving before the folder, shortcut and registry steps keeps the settings stored even if
        ' one of those later steps throws.
        My.Settings.Save()

        'ショートカットやレジストリなどを作成
        Dim image As String = My.Settings.ImageSaveArea
        Dim ts3 As String = My.Settings.TS3SaveArea
        ' And evaluates both sides, but Exists on an empty path just returns False; only the image
        ' <> "" test keeps CreateDirectory away from an empty path. CreateDirectory also makes any
        ' missing parent folders.
        If image <> "" And System.IO.Directory.Exists(image) = False Then
            System.IO.Directory.CreateDirectory(image)
        End If
        If ts3 <> "" And System.IO.Directory.Exists(ts3) = False Then
            System.IO.Directory.CreateDirectory(ts3)
        End If
        ' Each helper both creates and deletes, so every OK click brings the shortcuts and file
        ' association in line with the check boxes, whatever existed before.
        Call CreateDeskTopShortcut()      'デスクトップショートカット作成
        Call CreateStartupShortcut()      'スタートアップショートカット作成
        Call CreateImageFolderShortcut()  'デスクトップに画像保存フォルダへのショートカット作成
        Call CreateTS3FolderShortcut()    'デスクトップにTS3保存フォルダへのショートカット作成
        Call AddExtension()               'TS3拡張子の関連付け

        ' Both events are raised after Save and before Close, so handlers can read the new
        ' My.Settings values.
        If CK_JoyStickMode.Checked Then
            'ジョイスティック操作は、あればメニューのチェックOFF, なければメニューのチェックON
            RaiseEvent JoystickCheckedChanged(True)
        Else
            RaiseEvent JoystickCheckedChanged(False)
        End If

        If CK_IsFTP.Checked Then
            RaiseEvent FTPCheckedChanged(True)
        Else
            RaiseEvent FTPCheckedChanged(False)
        End If

        Me.Close()
    End Sub

    'デスクトップにWScriptで本プログラムのショートカットを作成
    Private Sub CreateDeskTopShortcut()
        ' Uses late-bound COM through CreateObject. Saving a shortcut to an existing path replaces
        ' it, so repeated OK clicks leave one link.
        Dim DesktopPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim ShortCutPath As String = DesktopPath & "\" & "MHFTS3.lnk"
        If CK_DesktopShortcut.Checked = True Then
            Dim sh = CreateObject("WScript.Shell")
            Dim shellLink = sh.CreateShortcut(ShortCutPath)
            shellLink.Description = "MHFTS3"
            shellLink.TargetPath = Application.ExecutablePath
            shellLink.Save()
        Else
            ' File.Delete does not throw when the file is absent, so leaving the box unchecked on
            ' later runs is harmless.
            System.IO.File.Delete(ShortCutPath)
        End If
    End Sub

    'スタートアップフォルダにWScriptで本プログラムのショートカットを作成
    Private Sub CreateStartupShortcut()
        ' A link in the current user's Startup folder makes the program start at logon.
        Dim StartupPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        Dim ShortCutPath As String = StartupPath & "\" & "MHFTS3.lnk"
        If CK_StartupShortcut.Checked = True Then
            Dim sh = CreateObject("WScript.Shell")
            Dim shellLink = sh.CreateShortcut(ShortCutPath)
            shellLink.Description = "MHFTS3"
            shellLink.TargetPath = Application.ExecutablePath
            shellLink.Save()
        Else
            System.IO.File.Delete(ShortCutPath)
        End If
    End Sub

    Private Sub CreateImageFolderShortcut()
        Dim DesktopPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim ShortCutPath As String = DesktopPath & "\" & "MHFTS3_Image.lnk"
        If CK_ImageSaveAreaShortcut.Checked = True Then
            Dim sh = CreateObject("WScript.Shell")
            Dim shellLink = sh.CreateShortcut(ShortCutPath)
            shellLink.Description = "MHFTS3_Image"
            ' Targets the folder typed in the box; Button1_Click has just created it when the path
            ' was not empty.
            shellLink.TargetPath = TB_PictureBox.Text
            shellLink.Save()
        Else
            System.IO.File.Delete(ShortCutPath)
        End If
    End Sub

    Private Sub CreateTS3FolderShortcut()
        Dim DesktopPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim ShortCutPath As String = DesktopPath & "\" & "MHFTS3_TS3.lnk"
        If CK_TS3SaveAreaShortcut.Checked = True Then
            Dim sh = CreateObject("WScript.Shell")
            Dim shellLink = sh.CreateShortcut(ShortCutPath)
            shellLink.Description = "MHFTS3_TS3"
            ' Same pattern as the image shortcut, pointing at the TS3 folder created in
            ' Button1_Click.
            shellLink.TargetPath = TB_TS3Box.Text
            shellLink.Save()
        Else
            System.IO.File.Delete(ShortCutPath)
        End If
    End Sub

    ''' <summary>
    ''' Writes under HKEY_CLASSES_ROOT: the .ts3 key names progKey, and progKey holds the
    ''' description, the open verb and the icon. Unchecking removes both trees.
    ''' </summary>
    Private Sub AddExtension()
        If CK_AddExtension.Checked = True Then
            'レジストリに登録する拡張子
            Dim extension As String = ".ts3"

            'レジストリに登録するコマンドライン
            Dim commandLine As String = """" & Application.ExecutablePath & """ ""%1"""

            '関連付けに使用するキーの名前 ProductNameは例えばMHFTS3_~
            Dim progKey As String = Application.ProductName

            'キーの説明
            Dim keyDescription As String = "MonsterHunterFronteirTimeStampScreenShot"
            ' [動詞]をクリックした時に実行されるコマンドを登録
            Dim commandVerb As String = "open"                  '動詞
            Dim commandVerbName As String = "MHFTS3で開く(&O)" '実際のメニューに表示される項目
            Dim iconLocation As String = Application.ExecutablePath    'アイコンの場所
            Dim iconIndex As Integer = 0                    'アイコンのインデックス

            '拡張子をプログラムに関連付ける
            Dim extKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(extension)
            ' The .ts3 key's default value names progKey. Under progKey, shell\open\command holds
            ' the command line, for example "C:\app\MHFTS3.exe" "%1".
            extKey.SetValue("", progKey)
            extKey.Close()

            'progKeyで使用するコマンドを登録する
            Dim verbKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(progKey)
            ' The progKey default value is the file type description that the shell shows for .ts3
            ' files.
            verbKey.SetValue("", keyDescription)
            ' verbKey is reassigned to each deeper subkey in turn, building
            ' progKey\shell\open\command one level at a time.
            verbKey = verbKey.CreateSubKey("shell\" & commandVerb)
            verbKey.SetValue("", commandVerbName)
            verbKey = verbKey.CreateSubKey("command")
            verbKey.SetValue("", commandLine)
            verbKey.Close()

            'アイコンを登録する
            Dim iconKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(progKey & "\DefaultIcon")
            ' Produces "path,0", which points the shell at the first icon resource inside the
            ' executable.
            iconKey.SetValue("", iconLocation & "," & iconIndex.ToString())
            iconKey.Close()
        Else
            Dim extension As String = ".ts3"
            Dim progKey As String = Application.ProductName
            '拡張子とプログラムの関連付けを削除する
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree(extension, False)
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree(progKey, False)
        End If
    End Sub

    Private Sub TB_URL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_URL.TextChanged
        ' The link is enabled only for text that is neither empty nor the "Nothing" placeholder
        ' Button1_Click stores.
        If TB_URL.Text <> "Nothing" And TB_URL.Text <> "" Then
            LinkLabel_URL.Enabled = True
        Else
            LinkLabel_URL.Enabled = False
        End If
    End Sub

    Private Sub LinkLabel_URL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel_URL.Click
        LinkLabel_URL.LinkVisited = True
        ' Opens the text currently in the box, even if it has not been saved yet.
        Program.OpenWithSystem(TB_URL.Text)
    End Sub

    'FTP機能を実行するか
    Private Sub CK_IsFTP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_IsFTP.CheckedChanged


        ' Same rule as the load block: FTP fields follow this box, and auto-upload also needs
        ' RB_AutoSave.
        If CK_IsFTP.Checked Then
            TB_FTPHostName.Enabled = True
            TB_FTPPassword.Enabled = True
            TB_FTPUserName.Enabled = True
            TB_FTPRootPath.Enabled = True
            If RB_AutoSave.Checked Then
                CK_FTPAutoUpload.Enabled = True
            Else
                CK_FTPAutoUpload.Enabled = False
            End If
        Else
            TB_FTPHostName.Enabled = False
            TB_FTPPassword.Enabled = False
            TB_FTPUserName.Enabled = False
            TB_FTPRootPath.Enabled = False
            CK_FTPAutoUpload.Enabled = False
        End If
    End Sub

    Private Sub RB_AutoSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_AutoSave.CheckedChanged

        ' When FTP is off, auto-upload stays disabled as CK_IsFTP_CheckedChanged left it. Picking
        ' another radio button also raises this handler with RB_AutoSave unchecked.
        If CK_IsFTP.Checked Then
            If RB_AutoSave.Checked Then
                CK_FTPAutoUpload.Enabled = True
            Else
                CK_FTPAutoUpload.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each event is raised once per OK click, with Value set to the check box state at that
    ''' moment.
    ''' </summary>
    Public Event JoystickCheckedChanged(ByVal Value As Boolean)
    Public Event FTPCheckedChanged(ByVal Value As Boolean)
End Class
