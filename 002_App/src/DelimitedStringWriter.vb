''' <summary>
''' Serializes strings into one byte stream, each as UTF-8 of its PathEncoder-encoded form followed
''' by a separator, with Nothing written as a bare separator and an empty string as a quote plus
''' separator. GetBytes snapshots the stream once and caches the array, so writes after that first
''' snapshot do not appear unless SetBytes replaces the cache.
''' </summary>
Friend Class DelimitedStringWriter

    Friend Buffer As New IO.MemoryStream
    Friend CachedBytes() As Byte
    Friend ScratchBuffer(199) As Byte

    Private Shared SeparatorBytes() As Byte = Text.Encoding.UTF8.GetBytes(PathEncoder.Separator)
    Private Shared QuoteBytes() As Byte = Text.Encoding.UTF8.GetBytes(""""c)

    Friend Sub WriteString(ByVal value As String)
        If value Is Nothing Then
            Me.Buffer.Write(SeparatorBytes, 0, SeparatorBytes.Length)
            Return
        End If
        If value.Length = 0 Then
            Me.Buffer.Write(QuoteBytes, 0, QuoteBytes.Length)
            Me.Buffer.Write(SeparatorBytes, 0, SeparatorBytes.Length)
            Return
        End If
        If value.Length = 1 Then
            If value = """"c Then
                value = ",'"""
            End If
        End If
        value = PathEncoder.Encode(value)
        Dim byteCount As Integer = Text.Encoding.UTF8.GetByteCount(value)
        ' Grows to at least double the old size. With 200 slots, 250 bytes gives 400 slots and 900
        ' bytes gives 900.
        If byteCount > Me.ScratchBuffer.Length Then
            ReDim Me.ScratchBuffer(Math.Max(byteCount, Me.ScratchBuffer.Length * 2) - 1)
        End If
        Dim written As Integer = Text.Encoding.UTF8.GetBytes(value, 0, value.Length, Me.ScratchBuffer, 0)
        Me.Buffer.Write(Me.ScratchBuffer, 0, written)
        Me.Buffer.Write(SeparatorBytes, 0, SeparatorBytes.Length)
    End Sub

    Friend Function GetBytes() As Byte()
        If Me.CachedBytes IsNot Nothing Then Return Me.CachedBytes
        ' Nothing is returned and not cached when no bytes were written, so later writes still
        ' reach a future snapshot.
        If Me.Buffer.Position = 0 Then Return Nothing
        Me.CachedBytes = Me.Buffer.ToArray
        Return Me.CachedBytes
    End Function

    Friend Sub SetBytes(ByVal bytes() As Byte)
        ' Whatever is set here is returned by GetBytes from then on, whatever the stream holds.
        Me.CachedBytes = bytes
    End Sub

End Class
