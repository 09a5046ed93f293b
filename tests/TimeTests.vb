''' <summary>
''' Asks the time server set by FreshSettings on this machine, then one that takes the request and
''' never answers, which must give the no-answer message.
''' </summary>
Public Class TimeTests
    <Fact>
    Public Sub GetWebTimeGivesTheLocalServersTime()
        FreshSettings()
        Dim Answer As String = New TimeAdjust.Time().GetWebTime()
        Assert.InRange(DateTime.Parse(Answer), DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1))

        ' A server that never answers gives the message, once the firewall hint is closed.
        Using Silent As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Parse("127.0.0.2"), 123))
            ' The UDP socket bound above keeps the port open without replying, so the request
            ' waits rather than being refused.
            Settings("TimeServer") = "127.0.0.2"
            Dim Asker As New Threading.Thread(Sub()
                                                  WhenOpen(Of Form)(Sub(Hint) Hint.Close())
                                                  Answer = New TimeAdjust.Time().GetWebTime()
                                              End Sub) With {.IsBackground = True}
            Asker.Start()
            Assert.True(Asker.Join(20000))
            Assert.StartsWith("サーバーが応答しません", Answer)
        End Using
    End Sub
End Class
