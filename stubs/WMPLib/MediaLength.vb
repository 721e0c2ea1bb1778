' Part of the Windows Media Player stand-in: how long an item plays, read from its file as a player
' does, so that an item ends after its length.
Namespace WMPLib

    Friend Module MediaLength
        ' Kilobits a second by bitrate index, for layers I, II and III: MPEG-1, then MPEG-2 and 2.5.
        Private ReadOnly Mpeg1Rates As Integer()() = {
            New Integer() {0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448},
            New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384},
            New Integer() {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320}}
        Private ReadOnly Mpeg2Rates As Integer()() = {
            New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256},
            New Integer() {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160},
            New Integer() {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}}

        ''' <summary>The item's length in milliseconds, or 0 when its file doesn't tell it.</summary>
        Friend Function Milliseconds(file As String) As Integer
            Try
                Using stream As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Dim head(11) As Byte
                    If stream.Read(head, 0, 12) = 12 AndAlso Ascii(head, 0, 4) = "RIFF" AndAlso Ascii(head, 8, 4) = "WAVE" Then Return WaveLength(stream)
                    Return Mp3Length(stream, head)
                End Using
            Catch ex As IOException
                Return 0
            End Try
        End Function

        Private Function Ascii(data As Byte(), start As Integer, count As Integer) As String
            Return Text.Encoding.ASCII.GetString(data, start, count)
        End Function

        ' The data's size over the byte rate of the format chunk.
        Private Function WaveLength(stream As Stream) As Integer
            Dim byteRate As Integer = 0
            Dim chunk(7) As Byte
            While stream.Read(chunk, 0, 8) = 8
                Dim size As Long = BitConverter.ToUInt32(chunk, 4)
                Dim following As Long = stream.Position + size + (size And 1)
                Select Case Ascii(chunk, 0, 4)
                    Case "fmt "
                        Dim format(15) As Byte
                        If stream.Read(format, 0, 16) = 16 Then byteRate = BitConverter.ToInt32(format, 8)
                    Case "data"
                        If byteRate <= 0 Then Return 0
                        Return CInt(Math.Min(Integer.MaxValue, size * 1000 \ byteRate))
                End Select
                stream.Position = following
            End While
            Return 0
        End Function

        ' The first frame header after any ID3v2 tag gives the bitrate and the sample rate; the rest
        ' of the file is taken to be frames at that bitrate.
        Private Function Mp3Length(stream As Stream, head As Byte()) As Integer
            Dim start As Long = 0
            If Ascii(head, 0, 3) = "ID3" Then start = 10 + ((head(6) And &H7FL) << 21 Or (head(7) And &H7FL) << 14 Or (head(8) And &H7FL) << 7 Or (head(9) And &H7FL))
            stream.Position = start
            Dim buffer(65535) As Byte
            Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
            For i As Integer = 0 To count - 4
                If buffer(i) <> &HFF OrElse (buffer(i + 1) And &HE0) <> &HE0 Then Continue For
                Dim version As Integer = (buffer(i + 1) >> 3) And 3 ' 3 MPEG-1, 2 MPEG-2, 0 MPEG-2.5
                Dim layer As Integer = (buffer(i + 1) >> 1) And 3 ' 3 layer I, 2 layer II, 1 layer III
                Dim rateIndex As Integer = buffer(i + 2) >> 4
                Dim sampleRateIndex As Integer = (buffer(i + 2) >> 2) And 3
                If version = 1 OrElse layer = 0 OrElse rateIndex = 0 OrElse rateIndex = 15 OrElse sampleRateIndex = 3 Then Continue For
                Dim kilobits As Integer = If(version = 3, Mpeg1Rates, Mpeg2Rates)(3 - layer)(rateIndex)
                ' Bits over kilobits a second is milliseconds.
                Return CInt(Math.Min(Integer.MaxValue, (stream.Length - start - i) * 8 \ kilobits))
            Next
            Return 0
        End Function
    End Module

End Namespace
