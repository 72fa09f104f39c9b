Imports Gibbed.Spore.Helpers
Imports Gibbed.Spore.Properties

Namespace Spore
    ''' <summary>Writes the XML that PropConverter makes back as a binary .prop.</summary>
    Public Class XMLConverter
        ''' <summary>
        ''' Each child element of the root becomes one property, in document order. Nothing is
        ''' written until every element has parsed, so an error midway leaves output untouched.
        ''' </summary>
        Public Sub Convert(ByVal input As Stream, ByVal output As Stream)
            Dim document As New XmlDocument()
            ' Preserved whitespace keeps spaces in string text unchanged. Because indentation also
            ' survives as text nodes, the "*" queries below select elements only.
            document.PreserveWhitespace = True
            document.Load(input)

            Dim file As New PropertyFile()
            For Each element As XmlElement In document.DocumentElement.SelectNodes("*")
                Dim value As New PropertyValue
                value.Id = ParseId(element.GetAttribute("name"))
                Dim name As String = element.Name
                ' A name found among the TypeNames values is a single value. Any other name is
                ' treated as an array and loses its last character, so "uint32s" becomes "uint32".
                ' A name that matches neither way makes First throw an InvalidOperationException.
                value.IsArray = PropConverter.TypeNames.ContainsValue(name) = False
                If value.IsArray Then
                    name = name.Substring(0, name.Length - 1)
                End If
                value.Type = PropConverter.TypeNames.First(Function(pair) pair.Value = name).Key
                ' "." selects the element itself, so a single value reads its own text or
                ' attributes. An array reads each of its children instead.
                For Each item As XmlElement In element.SelectNodes(If(value.IsArray, "*", "."))
                    value.Items.Add(ReadItem(item, value.Type))
                Next
                file.Values.Add(value)
            Next
            file.Write(output)
        End Sub

        Private Shared Function ReadItem(ByVal element As XmlElement, ByVal type As UInt16) As Object
            Select Case type
                Case &H1
                    Return XmlConvert.ToBoolean(element.InnerText)
                Case &H9
                    Return XmlConvert.ToInt32(element.InnerText)
                Case &HA
                    Return XmlConvert.ToUInt32(element.InnerText)
                Case &HD
                    Return XmlConvert.ToSingle(element.InnerText)
                Case &H12, &H13
                    Return element.InnerText
                Case &H20
                    Return New UInt32() {ParseId(element.GetAttribute("instanceid")), ParseId(element.GetAttribute("typeid")), ParseId(element.GetAttribute("groupid"))}
                Case Else
                    ' Every remaining type is read as a vector or colour. Each child element's
                    ' text becomes one Single in document order, and the child names are not
                    ' checked.
                    Return (From axis As XmlElement In element.SelectNodes("*") Select XmlConvert.ToSingle(axis.InnerText)).ToArray()
            End Select
        End Function

        ''' <summary>An id written as #XXXXXXXX.</summary>
        Private Shared Function ParseId(ByVal text As String) As UInt32
            ' Substring(1) drops the leading "#" without checking it. For example, "#0000000A"
            ' becomes "0000000A", which parses as 10.
            Return StringHelpers.GetHexNumber(text.Substring(1))
        End Function
    End Class
End Namespace
