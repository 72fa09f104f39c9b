''' <summary>
''' An empty declaration: Credits gains no members or behaviour here.
''' </summary>
Public Class Credits
End Class
