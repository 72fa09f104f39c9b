''' <summary>
''' Collects the files that match a file pattern in a folder and, at any depth, in each subfolder
''' whose name matches the folder pattern.
''' </summary>
Public Class FileSearch
    Private directory As DirectoryInfo
    Private filePattern As String
    Private folderPattern As String
    Public Files As New List(Of FileInfo)

    Public Sub New(ByVal directory As DirectoryInfo, ByVal filePattern As String, ByVal folderPattern As String)
        Me.directory = directory
        Me.filePattern = filePattern
        Me.folderPattern = folderPattern
    End Sub

    ''' <summary>Nothing keeps what the constructor was given.</summary>
    Public Sub Search(ByVal directory As DirectoryInfo, ByVal filePattern As String, ByVal folderPattern As String)
        If directory Is Nothing Then directory = Me.directory
        If filePattern Is Nothing Then filePattern = Me.filePattern
        If folderPattern Is Nothing Then folderPattern = Me.folderPattern

        Files.AddRange(directory.GetFiles(filePattern))
        For Each folder As DirectoryInfo In directory.GetDirectories(folderPattern)
            Search(folder, filePattern, folderPattern)
        Next
    End Sub
End Class
