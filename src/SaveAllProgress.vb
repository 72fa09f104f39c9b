Imports Gibbed.Spore.Package

Public Class SaveAllProgress
    ''' <summary>
    ''' Shows the window over the owner while every entry is read from the source and written under
    ''' basePath as group\name.extension, named as the Packages tab shows them; closes when done.
    ''' </summary>
    Public Sub ShowSaveProgress(ByVal owner As IWin32Window, ByVal source As Stream, ByVal files As DatabaseIndex(), ByVal fileNames As Dictionary(Of UInt32, String), ByVal groupNames As Dictionary(Of UInt32, String), ByVal basePath As String)
        progress.Maximum = files.Length
        Show(owner)
        For Each index As DatabaseIndex In files
            Dim folder As String = Path.Combine(basePath, NameFor(groupNames, index.GroupId))
            Dim extension As String = Types.GetExtensionFromId(index.TypeId)
            If extension Is Nothing Then
                extension = "#" + index.TypeId.ToString("X8")
            End If
            Directory.CreateDirectory(folder)

            Dim data(CInt(index.ChunkSize) - 1) As Byte
            source.Seek(index.ChunkOffset, SeekOrigin.Begin)
            source.Read(data, 0, data.Length)
            If index.Compressed Then
                data = RefPack.Decompress(data)
            End If
            File.WriteAllBytes(Path.Combine(folder, NameFor(fileNames, index.InstanceId) + "." + extension), data)

            progress.Increment(1)
            Application.DoEvents()
        Next
        Close()
    End Sub

    Private Shared Function NameFor(ByVal names As Dictionary(Of UInt32, String), ByVal id As UInt32) As String
        If names.ContainsKey(id) Then
            Return names(id)
        End If
        Return "#" + id.ToString("X8")
    End Function
End Class
