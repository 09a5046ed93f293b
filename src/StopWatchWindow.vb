''' <summary>
''' Shows a stopwatch that counts up from zero or down toward My.Settings.TargetTime, depending on
''' My.Settings.CountUp. Load places the window at the bottom-right of its screen's working area,
''' draws the starting text, then starts Timer1 and the Stopwatch SW. Each tick then redraws Label1
''' from SW.Elapsed. IsCount gates that redraw, so StopStopWatch freezes the display while SW keeps
''' running and ElapsedTime still advances. When IsTargetTime is set, the background flashes during
''' the last minute before the target and stays red after it.
''' </summary>
Public Class StopWatchWindow
    Private SW As Stopwatch
    Private IsCount As Boolean

    Public ReadOnly Property ElapsedTime()
        Get
            Return Format(SW.Elapsed.Minutes, "00") + ":" + Format(SW.Elapsed.Seconds, "00")
        End Get
    End Property

    Private Sub StopWatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ControlBox = Not ControlBox
        StartPosition = FormStartPosition.Manual
        Dim DestX As Integer = Screen.GetWorkingArea(Me).Width - Me.Width
        Dim DestY As Integer = Screen.GetWorkingArea(Me).Height - Me.Height
        DesktopLocation = New Point(DestX, DestY)

        If My.Settings.CountUp Then
            Label1.Text = "00:00.00"
        Else
            Dim targ As Double = Math.Abs((My.Settings.TargetTime))
            Dim bmin As String = Format(Math.Floor(targ / 60), "00")
            Dim bsec As String = Format(Math.Floor(targ Mod 60), "00")
            ' Keeps two decimals of the fractional second, so a target of 90.5 shows as -01:30.50.
            Dim bmsec As String = Format(Math.Round(targ - Math.Floor(targ), 2), ".00")

            Label1.Text = "-" + bmin + ":" + bsec + bmsec
        End If
        Me.Refresh()

        IsCount = True

        Timer1.Enabled = True
        SW = New Stopwatch
        SW.Start()
    End Sub

    Public Sub StopStopWatch()
        IsCount = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If SW.IsRunning And IsCount Then
            Dim elapsed As TimeSpan = SW.Elapsed
            If My.Settings.CountUp Then
                Label1.Text = Format(elapsed.Minutes, "00") + ":" + Format(elapsed.Seconds, "00") + Format(Math.Floor(elapsed.Milliseconds / 10) / 100, ".00")
            Else
                Dim targ As Double = Math.Abs((My.Settings.TargetTime - elapsed.TotalSeconds))
                Dim bmin As String = Format(Math.Floor(targ / 60), "00")
                Dim bsec As String = Format(Math.Floor(targ Mod 60), "00")
                Dim bmsec As String = Format((Math.Floor(targ * 100) Mod 100) / 100, ".00")
                ' Targ is the absolute gap, so the sign comes from this test: a target of 60 with
                ' 65.2 s elapsed gives +00:05.20.
                If elapsed.TotalSeconds > My.Settings.TargetTime Then
                    Label1.Text = "+" + bmin + ":" + bsec + bmsec
                Else
                    Label1.Text = "-" + bmin + ":" + bsec + bmsec
                End If
            End If

            If My.Settings.IsTargetTime Then
                If elapsed.TotalSeconds > My.Settings.TargetTime Then
                    BackColor = Color.Red
                ElseIf elapsed.TotalSeconds > My.Settings.TargetTime - 60 Then
                    ' The flash comes from toggling the colour once per tick.
                    If BackColor = Color.White Then
                        BackColor = Color.Red
                    Else
                        BackColor = Color.White
                    End If
                End If
            End If
        End If
    End Sub
End Class
