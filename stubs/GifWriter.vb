' A small GIF89a writer for the weather stand-in: an exact palette (System.Drawing's GIF encoder
' under Mono alters palette colours), palette index 0 optionally transparent, and either one
' picture or an endlessly looping animation of same-sized frames. Written from the GIF format.
Imports System.Collections.Generic
Imports System.IO

Public Module GifWriter
    ' palette: ARGB values (alpha is not stored), at most 256. frames: one palette index per pixel,
    ' row by row. delay: hundredths of a second per frame; the last frame of a loop stays 4 times as long.
    Public Function Encode(w As Integer, h As Integer, palette As IList(Of Integer), frames As IList(Of Byte()),
                           transparent As Boolean, Optional delay As Integer = 40) As Byte()
        Dim bits = 1
        While (1 << bits) < palette.Count
            bits += 1
        End While
        Dim o As New MemoryStream()
        o.Write(Text.Encoding.ASCII.GetBytes("GIF89a"), 0, 6)
        Put16(o, w) : Put16(o, h)
        o.WriteByte(CByte(&HF0 Or (bits - 1))) : o.WriteByte(0) : o.WriteByte(0) ' global colour table follows
        For i = 0 To (1 << bits) - 1
            Dim c = If(i < palette.Count, palette(i), 0)
            o.WriteByte(CByte((c >> 16) And 255)) : o.WriteByte(CByte((c >> 8) And 255)) : o.WriteByte(CByte(c And 255))
        Next
        If frames.Count > 1 Then ' NETSCAPE2.0 extension: loop forever
            o.WriteByte(&H21) : o.WriteByte(&HFF) : o.WriteByte(11)
            o.Write(Text.Encoding.ASCII.GetBytes("NETSCAPE2.0"), 0, 11)
            o.Write(New Byte() {3, 1, 0, 0, 0}, 0, 5)
        End If
        For f = 0 To frames.Count - 1
            ' Graphic control: frames of a loop are disposed to the background; index 0 may be transparent.
            o.WriteByte(&H21) : o.WriteByte(&HF9) : o.WriteByte(4)
            o.WriteByte(CByte(If(frames.Count > 1, 8, 0) Or If(transparent, 1, 0)))
            Put16(o, If(frames.Count > 1 AndAlso f = frames.Count - 1, delay * 4, delay)) : o.WriteByte(0) : o.WriteByte(0)
            o.WriteByte(&H2C) : Put16(o, 0) : Put16(o, 0) : Put16(o, w) : Put16(o, h) : o.WriteByte(0)
            Lzw(o, frames(f), Math.Max(2, bits))
        Next
        o.WriteByte(&H3B)
        Return o.ToArray()
    End Function

    Private Sub Put16(o As Stream, v As Integer)
        o.WriteByte(CByte(v And 255)) : o.WriteByte(CByte((v >> 8) And 255))
    End Sub

    ' Variable-width LZW (up to 12 bits, clear code when the table is full), packed least significant
    ' bit first into sub-blocks of at most 255 bytes.
    Private Sub Lzw(o As Stream, px As Byte(), minBits As Integer)
        o.WriteByte(CByte(minBits))
        Dim clear = 1 << minBits, nextCode = clear + 2, width = minBits + 1
        Dim dict As New Dictionary(Of Integer, Integer)()
        Dim buf As New List(Of Byte)(), acc = 0, nacc = 0
        Dim emit = Sub(cd As Integer)
                       acc = acc Or (cd << nacc) : nacc += width
                       While nacc >= 8
                           buf.Add(CByte(acc And 255)) : acc >>= 8 : nacc -= 8
                       End While
                   End Sub
        emit(clear)
        Dim prefix As Integer = px(0), code As Integer
        For i = 1 To px.Length - 1
            Dim k As Integer = px(i), key = (prefix << 8) Or k
            If dict.TryGetValue(key, code) Then
                prefix = code
            Else
                emit(prefix)
                dict(key) = nextCode : nextCode += 1
                If nextCode - 1 >= (1 << width) AndAlso width < 12 Then width += 1
                If nextCode = 4096 Then emit(clear) : dict.Clear() : nextCode = clear + 2 : width = minBits + 1
                prefix = k
            End If
        Next
        ' The last code, then a clear so that the end code goes out at the starting width.
        emit(prefix) : emit(clear) : width = minBits + 1 : emit(clear + 1)
        If nacc > 0 Then buf.Add(CByte(acc And 255))
        For i = 0 To buf.Count - 1 Step 255
            Dim n = Math.Min(255, buf.Count - i)
            o.WriteByte(CByte(n))
            For j = 0 To n - 1
                o.WriteByte(buf(i + j))
            Next
        Next
        o.WriteByte(0)
    End Sub
End Module
