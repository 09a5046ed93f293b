Public Class TimeTests
    <Fact>
    Public Sub GetWebTimeGivesTheLocalServersTime()
        FreshSettings()
        Dim Answer As String = New TimeAdjust.Time().GetWebTime()
        Assert.InRange(DateTime.Parse(Answer), DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1))
    End Sub
End Class
