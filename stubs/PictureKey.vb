' Stand-in for the PictureKey library (PictureKey.CryptUtility), the picture-hiding library that
' the forms call and that can't be had here. It hides the message in the lowest bit of the colour
' bytes of the opaque pixels, at places that the key picks, so the picture looks unchanged and a
' file under another name (another key) does not read back.
Namespace Global.PictureKey
    Public Class CryptUtility
        ' Marks the start of a hidden message, before its length.
        Private Shared ReadOnly Magic As Byte() = System.Text.Encoding.ASCII.GetBytes("PKEY")

        ''' <summary>
        ''' Hides the message in the bitmap itself. The layout does not depend on unscaled (True for
        ''' the unscaled canvas, False for a scaled copy), so Extract reads either back the same way.
        ''' </summary>
        Public Shared Sub HideMessageInBitmap(ByVal messageStream As IO.Stream, ByVal bitmap As Bitmap, ByVal keyStream As IO.Stream, ByVal unscaled As Boolean)
            Dim Message As Byte() = ReadAll(messageStream)
            Dim Payload As New IO.MemoryStream
            Payload.Write(Magic, 0, Magic.Length)
            Payload.Write(BitConverter.GetBytes(Message.Length), 0, 4)
            Payload.Write(Message, 0, Message.Length)
            Dim Data As Byte() = Payload.ToArray()

            Dim Pixels As Imaging.BitmapData = Nothing
            Dim Buffer As Byte() = Lock(bitmap, Imaging.ImageLockMode.ReadWrite, Pixels)
            Dim Places As Integer() = PickPlaces(Buffer, ReadAll(keyStream), Data.Length * 8)
            For i As Integer = 0 To Places.Length - 1
                Dim Bit As Integer = (Data(i \ 8) >> (7 - i Mod 8)) And 1
                Buffer(Places(i)) = CByte((Buffer(Places(i)) And &HFE) Or Bit)
            Next
            Runtime.InteropServices.Marshal.Copy(Buffer, 0, Pixels.Scan0, Buffer.Length)
            bitmap.UnlockBits(Pixels)
        End Sub

        ''' <summary>
        ''' Writes the hidden message into destinationStream. Throws when the picture carries no
        ''' message under this key.
        ''' </summary>
        Public Shared Sub ExtractMessageFromBitmap(ByVal bitmap As Bitmap, ByVal keyStream As IO.Stream, ByVal destinationStream As IO.Stream)
            Dim Pixels As Imaging.BitmapData = Nothing
            Dim Buffer As Byte() = Lock(bitmap, Imaging.ImageLockMode.ReadOnly, Pixels)
            bitmap.UnlockBits(Pixels)
            Dim Key As Byte() = ReadAll(keyStream)

            Dim Head As Byte() = ReadBytes(Buffer, PickPlaces(Buffer, Key, 64), 8)
            Dim Length As Integer = BitConverter.ToInt32(Head, 4)
            If Not Head.Take(4).SequenceEqual(Magic) OrElse Length < 0 OrElse Length > Buffer.Length \ 32 Then
                Throw New InvalidOperationException("The picture carries no message under this key.")
            End If
            Dim Data As Byte() = ReadBytes(Buffer, PickPlaces(Buffer, Key, (8 + Length) * 8), 8 + Length)
            destinationStream.Write(Data, 8, Length)
        End Sub

        Private Shared Function ReadAll(ByVal Source As IO.Stream) As Byte()
            Dim Copy As New IO.MemoryStream
            Source.CopyTo(Copy)
            Return Copy.ToArray()
        End Function

        ' The pixels as 32-bit ARGB bytes; Pixels is left locked for the caller to unlock.
        Private Shared Function Lock(ByVal bitmap As Bitmap, ByVal Mode As Imaging.ImageLockMode, ByRef Pixels As Imaging.BitmapData) As Byte()
            Pixels = bitmap.LockBits(New Rectangle(0, 0, bitmap.Width, bitmap.Height), Mode, Imaging.PixelFormat.Format32bppArgb)
            Dim Buffer(Pixels.Stride * bitmap.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(Pixels.Scan0, Buffer, 0, Buffer.Length)
            Return Buffer
        End Function

        Private Shared Function ReadBytes(ByVal Buffer As Byte(), ByVal Places As Integer(), ByVal Count As Integer) As Byte()
            Dim Data(Count - 1) As Byte
            For i As Integer = 0 To Places.Length - 1
                Data(i \ 8) = CByte(Data(i \ 8) Or ((Buffer(Places(i)) And 1) << (7 - i Mod 8)))
            Next
            Return Data
        End Function

        ' The places of Count bits: blue, green and red bytes of opaque pixels, in an order drawn
        ' from the key. A shorter count gives the start of the same order.
        Private Shared Function PickPlaces(ByVal Buffer As Byte(), ByVal Key As Byte(), ByVal Count As Integer) As Integer()
            Dim Slots As New List(Of Integer)
            For p As Integer = 0 To Buffer.Length - 4 Step 4
                If Buffer(p + 3) = 255 Then Slots.AddRange({p, p + 1, p + 2})
            Next
            If Count > Slots.Count Then Throw New ArgumentException("The message is too long for the picture.")

            Dim Hash As Byte() = Security.Cryptography.SHA256.Create().ComputeHash(Key)
            Dim State As ULong = BitConverter.ToUInt64(Hash, 0) Or 1UL
            Dim Used As New HashSet(Of Integer)
            Dim Places(Count - 1) As Integer
            For i As Integer = 0 To Count - 1
                Dim Pick As Integer
                Do
                    State = State Xor (State << 13)
                    State = State Xor (State >> 7)
                    State = State Xor (State << 17)
                    Pick = CInt(State Mod CULng(Slots.Count))
                Loop Until Used.Add(Pick)
                Places(i) = Slots(Pick)
            Next
            Return Places
        End Function
    End Class
End Namespace
