Imports Gibbed.Spore.Properties

Namespace Spore
    ''' <summary>
    ''' Writes a binary .prop as XML: one element a line, named after the property's type (plus "s"
    ''' for an array, with one element per item), its id as #XXXXXXXX in the name attribute.
    ''' </summary>
    Public Class PropConverter
        ''' <summary>
        ''' Type codes the two converters share, mapped to XML element names. XMLConverter looks
        ''' these up by value, so each name must stay unique, and no name may equal another name
        ''' plus "s", which is how an array element is named. A type missing here fails at the
        ''' TypeNames lookup in Convert with a KeyNotFoundException.
        ''' </summary>
        Friend Shared ReadOnly TypeNames As New Dictionary(Of UInt16, String) From {
            {&H1, "bool"}, {&H9, "int32"}, {&HA, "uint32"}, {&HD, "float"}, {&H12, "string8"}, {&H13, "string16"},
            {&H20, "key"}, {&H30, "vector2"}, {&H31, "vector3"}, {&H32, "colorRGB"}, {&H33, "vector4"}, {&H34, "colorRGBA"}}

        ''' <summary>
        ''' The whole .prop is parsed before the writer exists, so a file that PropertyFile.Read
        ''' rejects leaves output empty.
        ''' </summary>
        Public Sub Convert(ByVal input As Stream, ByVal output As Stream)
            Dim file As New PropertyFile()
            file.Read(input)

            Dim settings As New XmlWriterSettings()
            settings.Indent = True
            ' The Search tab splits files on CR.
            settings.NewLineChars = vbCrLf
            Dim writer As XmlWriter = XmlWriter.Create(output, settings)
            writer.WriteStartElement("properties")
            For Each value As PropertyValue In file.Values
                Dim name As String = TypeNames(value.Type)
                ' An array element is named after its type plus "s" and holds one child per item,
                ' so two uint32 items give <uint32s> with two <uint32> children. A single value
                ' has exactly one item, which is written straight into its element.
                writer.WriteStartElement(If(value.IsArray, name + "s", name))
                ' Ids become "#" followed by eight upper-case hex digits, so 10 gives "#0000000A".
                ' XMLConverter.ParseId drops the first character to read the id back.
                writer.WriteAttributeString("name", "#" + value.Id.ToString("X8"))
                For Each item As Object In value.Items
                    If value.IsArray Then writer.WriteStartElement(name)
                    WriteItem(writer, value.Type, item)
                    If value.IsArray Then writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            ' Closing flushes the XML. XmlWriterSettings.CloseOutput is left at its default of
            ' False, so the caller's stream stays open.
            writer.Close()
        End Sub

        Private Shared Sub WriteItem(ByVal writer As XmlWriter, ByVal type As UInt16, ByVal item As Object)
            Select Case type
                Case &H12, &H13
                    writer.WriteString(item)
                Case &H20
                    Dim key As UInt32() = item
                    ' Key items are read in the order instance, type, group, and this order must
                    ' match XMLConverter.ReadItem.
                    writer.WriteAttributeString("instanceid", "#" + key(0).ToString("X8"))
                    writer.WriteAttributeString("typeid", "#" + key(1).ToString("X8"))
                    writer.WriteAttributeString("groupid", "#" + key(2).ToString("X8"))
                Case &H30 To &H34
                    ' Colour types 0x32 and 0x34 use the letters rgba and the other vector types
                    ' use xyzw. axes(i) is a single Char, so a vector2 writes x and y, and a
                    ' colorRGB writes r, g and b.
                    Dim axes As String = If(type = &H32 OrElse type = &H34, "rgba", "xyzw")
                    Dim floats As Single() = item
                    For i As Integer = 0 To floats.Length - 1
                        writer.WriteElementString(axes(i), XmlConvert.ToString(floats(i)))
                    Next
                Case Else
                    ' The overload is picked from the item's runtime type by late binding. A
                    ' Boolean therefore writes "true" or "false", and the float 1.5 writes "1.5".
                    writer.WriteString(XmlConvert.ToString(item))
            End Select
        End Sub
    End Class
End Namespace
