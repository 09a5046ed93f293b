' Polls a game controller through winmm.dll and turns button presses into events. IsJoyStick finds
' the first device that answers a query and stores its ID in JoyID, which MyTick then reads.
' StartJoyStickCapture and StopJoyStickCapture only start and stop a Windows Forms timer, whose
' Tick handler is wired in the constructor. On each tick the button bitmask is read. In
' CaptureMode a matching two-button combination raises its event, while in SettingMode the raw
' mask is reported.
Imports System.Runtime.InteropServices  '　DLL を使うのに必要となる。
Imports System.Threading  'タイマ

Imports System.IO  'ファイル入出力
Imports System.Text  '文字コード


Class JoyStick

    ''' <summary>
    ''' Asks joyGetPosEx to fill in the dwButtons bitmask.
    ''' </summary>
    Const JOY_RETURNBUTTONS = &H80

    '        pji.dwButtons = (SEの丸ボタン　+ SEのシカクボタン)
    'すると、Ｘボタン(0x4)と▲(0x1)が押されて、
    '０お方目にセットされて帰ってくる
    'LONG dwButtonNumber;	// 背二名目ボタンの状態？？
    'LONG dwPOV;		// PointOfView ハット  {　()　になっていて悔しい　}
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure JOYINFOEX
        Public dwSize As Integer
        Public dwFlags As Integer
        Public dwXpos As Integer
        Public dwYpos As Integer
        Public dwZpos As Integer
        Public dwRpos As Integer
        Public dwUpos As Integer
        Public dwVpos As Integer
        Public dwButtons As Integer
        Public dwButtonNumber As Integer
        Public dwPOV As Integer
        Public dwReserved1 As Integer
        Public dwReserved2 As Integer
    End Structure


    'ボタンの定数定義
    Public JBT_SANKAKU As Integer = 1
    ''' <summary>
    ''' Each button is one bit of dwButtons, so a combination of buttons is the sum of distinct
    ''' bits.
    ''' </summary>
    Public JBT_MARU As Integer = 2
    Public JBT_BATU As Integer = 4
    Public JBT_SIKAKU As Integer = 8
    Public JBT_START As Integer = 1 << 8       '  256
    Public JBT_SELECT As Integer = 1 << 9      '  512
    Public JBT_L1 As Integer = 1 << 6       '   64
    Public JBT_L2 As Integer = 1 << 4       '  16
    Public JBT_R1  As Integer = 1 << 7       '   128
    Public JBT_R2 As Integer = 1 << 5       '   32

    ''' <summary>
    ''' SELECT+START is 512+256 = 768, SELECT+R2 is 544, SELECT+× is 516 and SELECT+○ is 514; every
    ''' combination shares the SELECT bit and differs only in the second button.
    ''' </summary>
    Public JoyStickEvent_StopWatch As Integer = JBT_SELECT + JBT_START      '  ストップウォッチ開始　（SELCT＋START）
    Public JoyStickEvent_Add As Integer = JBT_SELECT + JBT_R2     '  追加撮影　（SELECT + R2ボタン）
    Public JoyStickEvent_Quit As Integer = JBT_SELECT + JBT_BATU    '　破棄（SELECT+×）
    Public JoyStickEvent_Save As Integer = JBT_SELECT + JBT_MARU    '　保存（SELECT+○）

    ''' <summary>
    ''' Stays 0 until IsJoyStick finds a responding device, so capture before that call polls device
    ''' 0.
    ''' </summary>
    Public JoyID As Integer

    'ストップウォッチイベント
    Public Event StopWatch()
    '追加撮影イベント
    Public Event Add()
    '破棄
    Public Event Quit()
    '保存
    Public Event Save()

    'ジョイスティックボタン問い合わせ返信　（Parameter = ジョイスティック押下ナンバー）
    Public Event RetJoyStickButtons(ByVal RetNo As Integer)

    'ジョイスティックのキャプチャー方式
    Public Enum JoyStickCaptureType
        CaptureMode = 1         'ジョイスティックイベントを使用する
        SettingMode = 2         'ジョイスティックの具合を確認するのに使用する
    End Enum
    Dim _JoyStickCaptureMode As JoyStickCaptureType
    Public Property JoyStickCaptureMode() As JoyStickCaptureType
        Get
            Return _JoyStickCaptureMode
        End Get
        Set(ByVal value As JoyStickCaptureType)
            _JoyStickCaptureMode = value
        End Set
    End Property


    ' コンストラクタ
    Public Sub New()
        ' Handled from construction onward, so Start and Stop only gate the ticks.
        AddHandler timer.Tick, AddressOf MyTick    'タイマーイベントでサブルーチンを起動する

    End Sub

    Declare Function joyGetPosEx Lib "winmm.dll" (ByVal uJoyID As UInt32, _
                       ByRef pji As JOYINFOEX) As Integer

    ' 接続されているジョイスティックの個数を調べる。
    Declare Function joyGetNumDevs Lib "winmm.dll" () As Integer


    ' 戻り値はTrueで、Me.JoyID にジョイスティックＩＤを返す。
    ' ない場合はＦalseを返す。
    Public Function IsJoyStick() As Boolean
        Dim ji As JOYINFOEX
        Dim ndevs As Integer

        ' 接続されているジョイスティックの個数を調べる。

        ndevs = joyGetNumDevs()

        If ndevs = 0 Then
            ' ジョイスティックはない
            Return False
        End If

        ' 最初に見つかった有効なジョイスティックを使用する。 
        Dim id As Long
        ' joyGetPosEx expects dwSize to hold the structure size, which is 52 bytes for these 13
        ' Integer fields.
        ji.dwSize = Len(ji)
        ji.dwFlags = JOY_RETURNBUTTONS
        For id = 0 To ndevs - 1
            ' A zero return means the device answered.
            If (joyGetPosEx(id, ji) = 0) Then
                ' 見つかった
                JoyID = id
                Exit For
            End If
        Next

        ' Without Exit For, id has run past the last device: none answered.
        If id = ndevs Then
            Return False
        End If

        Return True
    End Function

    Public Sub JoyStickSetting()

    End Sub

    Dim timer As New System.Windows.Forms.Timer() 'タイマー

    Public Sub StartJoyStickCapture()
        timer.Start() 'タイマースタート）
    End Sub

    Public Sub StopJoyStickCapture()
        timer.Stop() 'タイマーストップ）
    End Sub


    Public Sub MyTick(ByVal sender As Object, ByVal e As EventArgs)

        Dim ji As JOYINFOEX

        ji.dwSize = Len(ji)
        ji.dwFlags = JOY_RETURNBUTTONS

        joyGetPosEx(JoyID, ji)

        ' If no mode was ever assigned, the field is still 0, which matches neither case, so ticks
        ' do nothing.
        Select Case JoyStickCaptureMode
            Case JoyStickCaptureType.CaptureMode
                ' Compared by equality, so holding any extra button changes the sum and raises no
                ' event; for example, SELECT+START+○ gives 770.
                Select Case ji.dwButtons
                    Case JoyStickEvent_StopWatch
                        RaiseEvent StopWatch()      'ストップウォッチ開始
                    Case JoyStickEvent_Add
                        RaiseEvent Add()            '追加撮影
                    Case JoyStickEvent_Quit
                        RaiseEvent Quit()           '破棄
                    Case JoyStickEvent_Save
                        RaiseEvent Save()           '保存
                End Select

            Case JoyStickCaptureType.SettingMode
                ' Reports the whole mask, for example 768 while SELECT and START are held.
                RaiseEvent RetJoyStickButtons(ji.dwButtons)
        End Select

    End Sub


End Class
