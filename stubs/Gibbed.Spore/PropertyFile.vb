' Stands in for the Gibbed.Spore library: reads and writes the binary, big-endian .prop format.
Namespace Properties
    ''' <summary>
    ''' One property. Items holds one value, or each item of an array: Boolean, Int32, UInt32,
    ''' Single or String, a key as UInt32() (instance, type, group), a vector or colour as Single().
    ''' </summary>
    Public Class PropertyValue
        Public Id As UInt32
        Public Type As UInt16
        Public IsArray As Boolean
        Public Items As New List(Of Object)
    End Class

    Public Class PropertyFile
        Public Values As New List(Of PropertyValue)

        ' The item size of each supported type; a string's varies and is written as 0.
        Private Shared ReadOnly ItemSizes As New Dictionary(Of UInt16, Integer) From {
            {&H1, 1}, {&H9, 4}, {&HA, 4}, {&HD, 4}, {&H12, 0}, {&H13, 0}, {&H20, 12},
            {&H30, 8}, {&H31, 12}, {&H32, 12}, {&H33, 16}, {&H34, 16}}
        Private Shared ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

        Public Sub Read(ByVal input As Stream)
            Dim reader As New BinaryReader(input)
            For i As UInt32 = 1 To ReadUInt32(reader)
                Dim value As New PropertyValue
                value.Id = ReadUInt32(reader)
                value.Type = BitConverter.ToUInt16(ReadBig(reader, 2), 0)
                value.IsArray = (BitConverter.ToUInt16(ReadBig(reader, 2), 0) And &H10) <> 0
                If ItemSizes.ContainsKey(value.Type) = False Then
                    Throw New NotSupportedException(String.Format("Property #{0:X8} has unsupported type 0x{1:X4}.", value.Id, value.Type))
                End If
                Dim count As UInt32 = 1
                If value.IsArray Then
                    count = ReadUInt32(reader)
                    ReadUInt32(reader)
                End If
                For j As UInt32 = 1 To count
                    value.Items.Add(ReadItem(reader, value.Type))
                Next
                Values.Add(value)
            Next
        End Sub

        Public Sub Write(ByVal output As Stream)
            Dim writer As New BinaryWriter(output)
            WriteBig(writer, BitConverter.GetBytes(Values.Count))
            For Each value As PropertyValue In Values
                WriteBig(writer, BitConverter.GetBytes(value.Id))
                WriteBig(writer, BitConverter.GetBytes(value.Type))
                WriteBig(writer, BitConverter.GetBytes(If(value.IsArray, &H10US, 0US)))
                If value.IsArray Then
                    WriteBig(writer, BitConverter.GetBytes(value.Items.Count))
                    WriteBig(writer, BitConverter.GetBytes(ItemSizes(value.Type)))
                End If
                For Each item As Object In value.Items
                    WriteItem(writer, value.Type, item)
                Next
            Next
            writer.Flush()
        End Sub

        Private Shared Function ReadItem(ByVal reader As BinaryReader, ByVal type As UInt16) As Object
            Select Case type
                Case &H1
                    Return reader.ReadByte() <> 0
                Case &H9
                    Return BitConverter.ToInt32(ReadBig(reader, 4), 0)
                Case &HA
                    Return ReadUInt32(reader)
                Case &HD
                    Return BitConverter.ToSingle(ReadBig(reader, 4), 0)
                Case &H12
                    Return Latin1.GetString(reader.ReadBytes(ReadUInt32(reader)))
                Case &H13
                    Return System.Text.Encoding.BigEndianUnicode.GetString(reader.ReadBytes(ReadUInt32(reader) * 2))
                Case &H20
                    Return New UInt32() {ReadUInt32(reader), ReadUInt32(reader), ReadUInt32(reader)}
                Case Else
                    Dim floats(ItemSizes(type) \ 4 - 1) As Single
                    For i As Integer = 0 To floats.Length - 1
                        floats(i) = BitConverter.ToSingle(ReadBig(reader, 4), 0)
                    Next
                    Return floats
            End Select
        End Function

        Private Shared Sub WriteItem(ByVal writer As BinaryWriter, ByVal type As UInt16, ByVal item As Object)
            Select Case type
                Case &H1
                    writer.Write(CByte(If(item, 1, 0)))
                Case &H9
                    WriteBig(writer, BitConverter.GetBytes(CInt(item)))
                Case &HA
                    WriteBig(writer, BitConverter.GetBytes(CUInt(item)))
                Case &HD
                    WriteBig(writer, BitConverter.GetBytes(CSng(item)))
                Case &H12
                    WriteBig(writer, BitConverter.GetBytes(CStr(item).Length))
                    writer.Write(Latin1.GetBytes(CStr(item)))
                Case &H13
                    WriteBig(writer, BitConverter.GetBytes(CStr(item).Length))
                    writer.Write(System.Text.Encoding.BigEndianUnicode.GetBytes(CStr(item)))
                Case Else
                    For Each number As Object In item
                        WriteBig(writer, BitConverter.GetBytes(number))
                    Next
            End Select
        End Sub

        Private Shared Function ReadUInt32(ByVal reader As BinaryReader) As UInt32
            Return BitConverter.ToUInt32(ReadBig(reader, 4), 0)
        End Function

        Private Shared Function ReadBig(ByVal reader As BinaryReader, ByVal length As Integer) As Byte()
            Dim bytes As Byte() = reader.ReadBytes(length)
            Array.Reverse(bytes)
            Return bytes
        End Function

        Private Shared Sub WriteBig(ByVal writer As BinaryWriter, ByVal bytes As Byte())
            Array.Reverse(bytes)
            writer.Write(bytes)
        End Sub
    End Class
End Namespace
