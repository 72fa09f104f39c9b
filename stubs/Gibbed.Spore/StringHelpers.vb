' Stands in for the Gibbed.Spore library: the name hashing and id parsing the program calls.
Namespace Helpers
    Public Class StringHelpers
        ''' <summary>32-bit FNV-1 of the name in lower case.</summary>
        Public Shared Function FNV(ByVal text As String) As UInt32
            Dim hash As UInt64 = &H811C9DC5UL
            For Each b As Byte In System.Text.Encoding.UTF8.GetBytes(text.ToLowerInvariant())
                hash = ((hash * &H1000193UL) And &HFFFFFFFFUL) Xor b
            Next
            Return CUInt(hash)
        End Function

        ''' <summary>A hex number such as 0x40404000; the 0x is optional.</summary>
        Public Shared Function GetHexNumber(ByVal text As String) As UInt32
            If text.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                text = text.Substring(2)
            End If
            Return UInt32.Parse(text, Globalization.NumberStyles.AllowHexSpecifier)
        End Function
    End Class
End Namespace
