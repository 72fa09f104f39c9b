' Stands in for the Gibbed.Spore library: RefPack decompression of compressed package entries.
Namespace Package
    Public Class RefPack
        Public Shared Function Decompress(ByVal input As Byte()) As Byte()
            Dim sizeLength As Integer = If((input(0) And &H80) <> 0, 4, 3)
            Dim position As Integer = If((input(0) And &H1) <> 0, 2 + sizeLength, 2)
            Dim size As Integer = 0
            For i As Integer = 1 To sizeLength
                size = (size << 8) Or input(position)
                position += 1
            Next

            Dim output(size - 1) As Byte
            Dim written As Integer = 0
            Do While written < size
                Dim b0 As Integer = input(position)
                Dim literal As Integer, length As Integer = 0, offset As Integer = 0
                If b0 < &H80 Then
                    Dim b1 As Integer = input(position + 1)
                    literal = b0 And 3
                    length = ((b0 And &H1C) >> 2) + 3
                    offset = ((b0 And &H60) << 3) + b1 + 1
                    position += 2
                ElseIf b0 < &HC0 Then
                    Dim b1 As Integer = input(position + 1), b2 As Integer = input(position + 2)
                    literal = b1 >> 6
                    length = (b0 And &H3F) + 4
                    offset = ((b1 And &H3F) << 8) + b2 + 1
                    position += 3
                ElseIf b0 < &HE0 Then
                    Dim b1 As Integer = input(position + 1), b2 As Integer = input(position + 2), b3 As Integer = input(position + 3)
                    literal = b0 And 3
                    length = ((b0 And &HC) << 6) + b3 + 5
                    offset = ((b0 And &H10) << 12) + (b1 << 8) + b2 + 1
                    position += 4
                ElseIf b0 < &HFC Then
                    literal = ((b0 And &H1F) << 2) + 4
                    position += 1
                Else
                    literal = b0 And 3
                    position += 1
                End If

                Array.Copy(input, position, output, written, literal)
                position += literal
                written += literal
                For i As Integer = 1 To length
                    output(written) = output(written - offset)
                    written += 1
                Next
            Loop
            Return output
        End Function
    End Class
End Namespace
