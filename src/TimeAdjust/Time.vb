' Queries an NTP time server over UDP port 123 and turns its 48-byte reply into local date-time
' values. GetWebTime fills the shared buffer Bdata with a client request carrying the current UTC
' time, sends it, and replaces Bdata with the received datagram. The Ret* decoders, GetDecimalSec
' and SetTime all read that buffer, so they describe a server reply only after a successful
' receive. Timestamps go from GetDecimalSec (milliseconds since 1900) through RetCalDateTZone
' (calendar time shifted to the local zone), and SetTime hands the transmit timestamp to the
' Windows SetLocalTime call.
Namespace TimeAdjust
    Public Class Time
        ''' <summary>
        ''' Mirrors the Win32 SYSTEMTIME layout: eight 16-bit fields in this exact order, which
        ''' SetLocalTime reads by position, so fields must not be reordered or resized.
        ''' </summary>
        Private Structure SYSTEMTIME
            Public year As Short
            Public month As Short
            Public dayOfWeek As Short
            Public day As Short
            Public hour As Short
            Public minute As Short
            Public second As Short
            Public milliseconds As Short
        End Structure
        Private Declare Function SetLocalTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME) As Int32

        ''' <summary>
        ''' Holds 48 bytes (indices 0 to 47), the size of an NTP packet; it is both the outgoing
        ''' request and, after Receive, the reply that the decoders read.
        ''' </summary>
        Private Bdata(47) As Byte

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns the server's transmit timestamp as local time text, or a troubleshooting message
        ''' when the socket fails or times out.
        ''' </summary>
        Public Function GetWebTime() As String
            Dim Ret As String = Nothing
            ' このオブジェクトでタイムサーバーに接続します.
            Dim udpClient As New System.Net.Sockets.UdpClient
            ' Only SocketException is caught here, so the exception thrown for a short reply
            ' reaches the caller. The socket is closed either way.
            Try
                ' 接続先として時刻サーバーを指定します.
                Dim hostEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(My.Settings.TimeServer)

                ' Uses only the first address DNS returns; Connect on UDP just fixes the default
                ' peer, and no handshake takes place.
                Dim ipEndPoint As New System.Net.IPEndPoint(hostEntry.AddressList(0), 123)
                udpClient.Connect(ipEndPoint)

                ' データ送信します(取得要求).
                ' 48バイトの時刻データ(取得要求)の1バイト目には所定のヘッダーを設定する
                ' 0| 0| 0| 1| 1| 0| 1| 1
                Bdata(0) = &H1B

                ' 48バイトの時刻データ(取得要求)の41～48バイト目に現在時刻を設定する
                SetDecimalSec(40, System.DateTime.UtcNow)

                ' サーバーに要求を送信
                udpClient.Send(Bdata, Bdata.Length)

                ' 時刻サーバーから時刻データを受信します.
                ' 受信データは48バイト.
                '  1バイト目: 受信設定　バージョン　モード
                '  2バイト目: レイヤー
                '  3バイト目: ポーリング
                '  4バイト目: 精度
                '  5-8バイト目: ルート遅延
                '  9-12バイト目: ルート拡散
                ' 13-16バイト目: 参照クロック識別子
                ' 17-24バイト目: 参照タイムスタンプ (64bit形式)
                ' 25-32バイト目: 発信タイムスタンプ (64bit形式)
                ' 33-40バイト目: 受信タイムスタンプ (64bit形式)
                ' 41-48バイト目: 送信タイムスタンプ (64bit形式)

                ' A reply that does not come within 5 seconds ends in a SocketException.
                udpClient.Client.ReceiveTimeout = 5000
                ' Receive returns a new array sized to the datagram, so Bdata takes that length
                ' from here on; it also overwrites ipEndPoint with the sender's address.
                Bdata = udpClient.Receive(ipEndPoint)

                If Bdata.Length < 48 Then
                    Throw New Exception("サーバーが応答しません")
                End If

                Dim s As String = String.Empty

                s = "LI " + RetLI() + vbCrLf         '00: Leap Indicator
                s = s + "NTP ver." + RetVN() + vbCrLf  '      Version Number
                s = s + "Mode " + RetMode() + vbCrLf  '            Mode
                s = s + "Stratum " + RetStratum() + vbCrLf  '01: Stratum
                s = s + "PollInterval " + RetPollInterval() + vbCrLf '02: Poll Interval
                s = s + "Precision " + RetPrecision() + vbCrLf '03: Precision
                s = s + "RootDelay " + RetRootDelay() + vbCrLf  '04-07: Root Delay
                s = s + "RootDispersion " + RetRootDispersion() + vbCrLf  '08-11: Root Dispersion
                s = s + "ReferenceIdentifier " + RetReferenceIdentifier() + vbCrLf  '12-15: Reference Identifier
                s = s + vbCrLf
                s = s + RetCalDateTZone(GetDecimalSec(16)).ToString + " 参照タイムスタンプ ReferenceTimestamp" + vbCrLf  '16-23: Reference Timestamp
                s = s + RetCalDateTZone(GetDecimalSec(24)).ToString + "  発信タイムスタンプ OriginateTimestamp" + vbCrLf  '24-31: Originate Timestamp
                s = s + RetCalDateTZone(GetDecimalSec(32)).ToString + "  受信タイムスタンプ ReceiveTimestamp" + vbCrLf  '32-39: Receive Timestamp
                s = s + RetCalDateTZone(GetDecimalSec(40)).ToString + "  送信タイムスタンプ TransmitTimestamp" + vbCrLf  '40-47: Transmit Timestamp

                ' Offset 40 is the transmit timestamp, the moment the server sent its reply;
                ' ToString formats it with the current culture.
                Ret = RetCalDateTZone(GetDecimalSec(40)).ToString

                Return Ret

            Catch ex As System.Net.Sockets.SocketException
                MsgBox("ファイアーウォールなどを確認してください。ポートの解放はUDP(123)です。")
                Ret = Ret + "サーバーが応答しません" + vbCrLf
                Ret = Ret + "ファイアーウォールの設定などを確認してください。" + vbCrLf
                Ret = Ret + "ポートの解放はUDP(123)です。" + vbCrLf
                Return Ret
            Finally
                udpClient.Close()
            End Try
        End Function

        ''' <summary>
        ''' Leap indicator is the top two bits of byte 0. The binary string is left-padded to eight
        ''' digits so bit positions line up: &amp;H1C becomes 00011100 and yields 0.
        ''' </summary>
        Private Function RetLI() As String
            Dim Ret As String
            Dim List As String

            'LI(2進数を返します)
            List = "00000000" + Convert.ToString(Bdata(0), 2)
            List = List.Substring(Len(List) - 8)
            Select Case Convert.ToInt32(List.Substring(0, 2), 2)
                Case 0
                    Ret = "0 - 無警告 No warning"
                Case 1
                    Ret = "1 - 最後は61秒からなる Last minute has 61 seconds"
                Case 2
                    Ret = "2 - 最後は59秒からなる Last minute has 59 seconds"
                Case 3
                    Ret = "3 - アラーム (clock not synchronized)"
                Case Else
                    Ret = "x - Unknown"
            End Select

            Return Ret
        End Function

        Private Function RetVN() As String
            Dim Ver As Integer
            Dim Ret As String
            Dim List As String

            'Version Number
            List = "00000000" + Convert.ToString(Bdata(0), 2)
            List = List.Substring(Len(List) - 8)
            ' Bits 2 to 4 of the padded string; for 00011100 that is 011, version 3.
            Ver = Convert.ToInt32(List.Substring(2, 3), 2)
            Ret = Ver.ToString


            Return Ret
        End Function

        Private Function RetMode() As String
            Dim Ret As String
            Dim List As String

            'Mode
            List = "00000000" + Convert.ToString(Bdata(0), 2)
            List = List.Substring(Len(List) - 8)
            ' Mode is the low three bits; 00011100 gives 100, mode 4 (server).
            Select Case Convert.ToInt32(List.Substring(5, 3), 2)
                Case 0
                    Ret = "0 - 予約 Reserved"
                Case 1
                    Ret = "1 - 能動 Symmetric active"
                Case 2
                    Ret = "2 - 受動 Symmetric pasive"
                Case 3
                    Ret = "3 - クライアント Client"
                Case 4
                    Ret = "4 - サーバー Server"
                Case 5
                    Ret = "5 - 同報 Broadcast"
                Case 6
                    Ret = "6 - NTP制御メッセージ NTP control message(Reserved)"
                Case 7
                    Ret = "7 - プライベート Private(Reserved)"
                Case Else
                    Ret = "x - Unknown"
            End Select

            Return Ret
        End Function

        Private Function RetStratum() As String
            'Stratum
            Dim ST As Integer = Bdata(1)
            Dim Ret As String
            Select Case ST
                Case 0
                    Ret = "0 - 無指定 unspecified or unavailable"
                Case 1
                    Ret = "1 - プライマリ参照(電波時計等) primary reference (e.g. radio-clock)"
                Case 2 To 15
                    Ret = ST.ToString + "レベル - セカンダリ参照 secondary reference (via NTP or SNTP)"
                Case Else
                    Ret = ST.ToString + "レベル - 予約 reserved"
            End Select

            Return Ret
        End Function

        Private Function RetPollInterval() As String
            Dim PT As Integer
            Dim InterVal As Long
            Dim Ret As String

            PT = Bdata(2)

            ' The byte is a base-2 exponent, so byte 6 gives 64 sec; Math.Pow returns a Double
            ' that is implicitly converted to Long.
            InterVal = Math.Pow(2, PT)
            Ret = PT.ToString + " → " + InterVal.ToString + "sec"

            Return Ret
        End Function

        Private Function RetPrecision() As String
            Dim Prec As Integer
            Dim Ret As String

            Prec = Bdata(3)
            ' Reinterprets the byte as signed two's complement: 236 becomes -20.
            If Prec >= 128 Then Prec = (256 - Prec) * -1
            Ret = Prec.ToString

            Return Ret
        End Function

        Private Function RetRootDelay() As String
            Dim RootDelayMsec As Long
            Dim Ret As String

            ' Big-endian 32-bit value from bytes 4 to 7 with 16 fraction bits. Dividing by 65536
            ' gives seconds and 1000 converts them to milliseconds, so bytes 00 00 80 00 show 500
            ' msec.
            RootDelayMsec = 256 * (256 * (256 * Bdata(4) + Bdata(5)) + Bdata(6)) + Bdata(7)
            Ret = (1000 * (RootDelayMsec / 65536)).ToString + " msec(ルート遅延)"

            Return Ret
        End Function

        Private Function RetRootDispersion() As String
            Dim RootDispersionMsec As Long
            Dim Ret As String

            RootDispersionMsec = 256 * (256 * (256 * Bdata(8) + Bdata(9)) + Bdata(10)) + Bdata(11)
            Ret = (1000 * (RootDispersionMsec / 65536)).ToString + " msec(ルート拡散)"

            Return Ret
        End Function

        Private Function RetReferenceIdentifier() As String
            Dim Ret As String = Nothing
            Dim List As String

            'Version Number
            List = "00000000" + Convert.ToString(Bdata(0), 2)
            List = List.Substring(Len(List) - 8)
            Dim Ver As Integer = Convert.ToInt32(List.Substring(2, 3), 2)
            ' Bytes 12 to 15 are read by stratum. At stratum 1 they are up to four ASCII
            ' characters, with zero bytes skipped. Otherwise, for a version 3 reply only, they are
            ' an IPv4 address that is reverse-resolved.
            Select Case Bdata(1)
                Case 1
                    If Not Bdata(12) = 0 Then
                        Ret = Ret + Chr(Bdata(12))
                    End If
                    If Not Bdata(13) = 0 Then
                        Ret = Ret + Chr(Bdata(13))
                    End If
                    If Not Bdata(14) = 0 Then
                        Ret = Ret + Chr(Bdata(14))
                    End If
                    If Not Bdata(15) = 0 Then
                        Ret = Ret + Chr(Bdata(15))
                    End If
                    Ret = Ret + "←参照クロック識別子"
                Case Else
                    If Ver = 3 Then
                        Dim Address As String = Bdata(12).ToString + "." + Bdata(13).ToString + "." + Bdata(14).ToString + "." + Bdata(15).ToString
                        Try
                            Dim hostEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostByAddress(Address)
                            Ret = hostEntry.HostName + " (" + Address + ") ←上位取得先"
                        Catch ex As Exception
                            Ret = "Unknown"
                        End Try
                    Else
                        Ret = "Unknown"
                    End If
            End Select

            RetReferenceIdentifier = Ret
        End Function

        ''' <summary>
        ''' Returns whole milliseconds since 1900-01-01. The first four bytes are big-endian seconds
        ''' and the next four a big-endian fraction in units of 1/2^32; Decimal keeps the unsigned
        ''' 32-bit arithmetic exact. Seconds 1 with fraction 80 00 00 00 (2147483648) give 1000 +
        ''' 500 = 1500.
        ''' </summary>
        Private Function GetDecimalSec(ByVal offset As Byte) As Decimal
            ' 受信データの指定のオフセットから8バイトは、
            ' Int32*Int32 (Secの部分is32bit は秒、Secの部分is32bit は1/2^32秒) で表される。
            ' ミリ秒に変換してミリ秒部分を端数として返す

            Dim Num0to31 As Decimal = 0
            Dim Num32to63 As Decimal = 0

            For I As Integer = 0 To 3
                Num0to31 = 256 * Num0to31 + CDec(Bdata(offset + I))
            Next I
            For I As Integer = 4 To 7
                Num32to63 = 256 * Num32to63 + CDec(Bdata(offset + I))
            Next I

            ' Int32 を 1000倍しミリ秒部分が入る余裕を作り、さらに 2^32 (4294967296) で割り
            ' 端数を切り捨てる

            GetDecimalSec = Math.Floor((Num0to31 * 1000) + ((Num32to63 * 1000) / 4294967296D))
        End Function

        ''' <summary>
        ''' Inverse of GetDecimalSec. It writes seconds since 1900 into bytes offset to offset+3 and
        ''' the millisecond remainder, scaled to 2^32 units, into the next four, both big-endian.
        ''' </summary>
        Private Sub SetDecimalSec(ByVal offset As Byte, ByVal aday As System.DateTime)
            ' 送信データの指定のオフセットに8バイトで小数点以下を含んだ秒数を書き込む

            ' 計算用の起算日を作る
            Dim BaseDay As New System.DateTime(1900, 1, 1, 0, 0, 0)

            ' 対象の日付と起算日の差分をミリ秒で得る
            Dim ToMilliSec As Decimal = (aday - BaseDay).TotalMilliseconds

            ' 秒数, ミリ秒
            Dim SecNum As Decimal = 0
            Dim MSecNum As Decimal = 0

            SecNum = Int(ToMilliSec / 1000)     ' 秒数
            ' A 500 ms remainder becomes 500 * 4294967296 / 1000 = 2147483648, the same fraction
            ' GetDecimalSec turns back into 500.
            MSecNum = Int((ToMilliSec Mod 1000) * 4294967296D / 1000)   ' 対応するミリ秒をNTPフォーマットに直して切り捨て

            ' 秒数の書き込み
            Dim X As Decimal = SecNum
            For I As Integer = 3 To 0 Step -1
                ' Fills from the last byte backward; X / 256 keeps a fraction that the next Int(X
                ' Mod 256) truncates, so 300 writes 44 then 1.
                Bdata(offset + I) = Int(X Mod 256)
                X = X / 256
            Next I

            ' ミリ秒数の書き込み
            X = MSecNum
            For I As Integer = 7 To 4 Step -1
                Bdata(offset + I) = Int(X Mod 256)
                X = X / 256
            Next I

        End Sub

        ''' <summary>
        ''' Converts milliseconds since 1900 to a DateTime without any zone adjustment.
        ''' </summary>
        Private Function RetCalDate(ByVal msec As Decimal) As System.DateTime
            ' ミリ秒数を暦日時にする
            Dim SP As System.TimeSpan = System.TimeSpan.FromMilliseconds(CDbl(msec))

            Dim d1 As New System.DateTime(1900, 1, 1)
            d1 = d1.Add(SP)

            RetCalDate = d1
        End Function

        ''' <summary>
        ''' Works like RetCalDate, then adds the local UTC offset taken at the current moment rather
        ''' than at the timestamp's own date, giving local time.
        ''' </summary>
        Private Function RetCalDateTZone(ByVal msec As Decimal) As System.DateTime
            Dim SP As System.TimeSpan = System.TimeSpan.FromMilliseconds(CDbl(msec))

            Dim d1 As New System.DateTime(1900, 1, 1)
            d1 = d1.Add(SP)

            ' UTC オフセット
            Dim Offset As System.TimeSpan = System.TimeZone.CurrentTimeZone.GetUtcOffset(System.DateTime.Now)
            ' 現在時刻にタイムゾーンの差分を求めて加える
            d1 = d1.Add(Offset)

            RetCalDateTZone = d1
        End Function

        ''' <summary>
        ''' Sets the machine clock from the reply's transmit timestamp held in Bdata; SetLocalTime
        ''' expects local time, which is why the zone-shifted value is used.
        ''' </summary>
        Private Sub SetTime()
            Dim ST As SYSTEMTIME
            Dim Time2 As DateTime = RetCalDateTZone(GetDecimalSec(40))
            ST.year = Time2.Year
            ST.month = Time2.Month
            ' The DayOfWeek enum converts to 0 for Sunday through 6, the numbering SYSTEMTIME
            ' uses.
            ST.dayOfWeek = Time2.DayOfWeek
            ST.day = Time2.Day
            ST.hour = Time2.Hour
            ST.minute = Time2.Minute
            ST.second = Time2.Second
            ST.milliseconds = Time2.Millisecond

            SetLocalTime(ST)
        End Sub
    End Class
End Namespace
