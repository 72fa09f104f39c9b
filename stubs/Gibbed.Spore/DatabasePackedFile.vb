' Stands in for the Gibbed.Spore library: reads the header and index of a DBPF 2.0 .package.
Namespace Package
    Public Class DatabaseIndex
        Public TypeId As UInt32
        Public GroupId As UInt32
        Public InstanceId As UInt32
        Public ChunkOffset As UInt32
        Public ChunkSize As UInt32
        Public DecompressedSize As UInt32
        Public Compressed As Boolean
        ''' <summary>The record's trailing uint16, normally 1.</summary>
        Public Unknown As UInt32
    End Class

    Public Class DatabasePackedFile
        Public Indices As New List(Of DatabaseIndex)

        Public Sub Read(ByVal input As Stream)
            Dim reader As New BinaryReader(input)
            input.Seek(0, SeekOrigin.Begin)
            Dim header As Byte() = reader.ReadBytes(96)
            If header.Length < 96 OrElse System.Text.Encoding.ASCII.GetString(header, 0, 4) <> "DBPF" OrElse BitConverter.ToUInt32(header, 4) <> 2 Then
                Throw New InvalidDataException("Not a DBPF 2.0 package.")
            End If
            Dim count As Integer = BitConverter.ToInt32(header, &H24)
            input.Seek(BitConverter.ToUInt32(header, &H40), SeekOrigin.Begin)

            Dim indexType As UInt32 = reader.ReadUInt32()
            If (indexType And 4UI) = 0 Then
                Throw New InvalidDataException("Unsupported package index type " & indexType & ".")
            End If
            Dim sharedType As UInt32 = If((indexType And 1UI) <> 0, reader.ReadUInt32(), 0UI)
            Dim sharedGroup As UInt32 = If((indexType And 2UI) <> 0, reader.ReadUInt32(), 0UI)
            reader.ReadUInt32()

            For i As Integer = 1 To count
                Dim index As New DatabaseIndex
                index.TypeId = If((indexType And 1UI) <> 0, sharedType, reader.ReadUInt32())
                index.GroupId = If((indexType And 2UI) <> 0, sharedGroup, reader.ReadUInt32())
                index.InstanceId = reader.ReadUInt32()
                index.ChunkOffset = reader.ReadUInt32()
                index.ChunkSize = reader.ReadUInt32() And &H7FFFFFFFUI
                index.DecompressedSize = reader.ReadUInt32()
                index.Compressed = reader.ReadUInt16() = &HFFFFUS
                index.Unknown = reader.ReadUInt16()
                Indices.Add(index)
            Next
        End Sub
    End Class
End Namespace
