' Stands in for the Gibbed.Spore library: the extensions of the known package type ids.
Namespace Package
    Public Class Types
        Private Shared ReadOnly Extensions As New Dictionary(Of UInt32, String) From {
            {&HB1B104UI, "prop"}, {&H2B9F662UI, "soundProp"}, {&HE6BCE5UI, "gmdl"},
            {&H2F4E681BUI, "rw4"}, {&H2F4E681CUI, "raster"}, {&H2F7D0004UI, "png"}}

        ''' <summary>The extension of a type id, or Nothing when the id is not known.</summary>
        Public Shared Function GetExtensionFromId(ByVal id As UInt32) As String
            Dim extension As String = Nothing
            Extensions.TryGetValue(id, extension)
            Return extension
        End Function
    End Class
End Namespace
