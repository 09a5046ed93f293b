''' <summary>
''' Edits the timer settings kept in My.Settings: a target time in seconds, whether that target is
''' used, and whether counting goes up. Load turns the stored seconds into a minutes-and-seconds
''' picker value. OK converts it back and saves. The checkbox enables or disables the picker and
''' GroupBox1 together.
''' </summary>
Public Class TargetTimeDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only minutes and seconds are read, so 12:34 becomes 12*60+34 = 754, and the largest
        ' storable value is 3599.
        My.Settings.TargetTime = CInt(Format(DateTimePicker1.Value, "mm")) * 60 + CInt(Format(DateTimePicker1.Value, "ss"))
        My.Settings.IsTargetTime = CK_TargetTime.Checked
        My.Settings.CountUp = RB_CountUp.Checked
        My.Settings.Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TargetTimeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "mm分ss秒"
        ' Seconds are added to midnight on 2000-01-01, so 754 shows as 12分34秒. A stored value of
        ' 3600 or more spills into hours, which this format hides.
        DateTimePicker1.Value = DateAdd(DateInterval.Second, My.Settings.TargetTime, DateSerial(2000, 1, 1))
        CK_TargetTime.Checked = My.Settings.IsTargetTime
        RB_CountUp.Checked = My.Settings.CountUp
        ' Only the picker is set here, while GroupBox1 follows the checkbox only through
        ' CheckedChanged.
        If CK_TargetTime.Checked = True Then
            DateTimePicker1.Enabled = True
        Else
            DateTimePicker1.Enabled = False
        End If
    End Sub

    Private Sub CK_TargetTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_TargetTime.CheckedChanged
        If CK_TargetTime.Checked Then
            DateTimePicker1.Enabled = True
            GroupBox1.Enabled = True
        Else
            DateTimePicker1.Enabled = False
            GroupBox1.Enabled = False
        End If

    End Sub

End Class
