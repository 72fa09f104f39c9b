Imports System.Text

''' <summary>
''' These tests convert binary .prop files to XML through the form's convert tab, then back with
''' XMLConverter.
''' </summary>
Public Class PropertiesTests
    ''' <summary>Each value big-endian, a Byte as it is, a String as its ASCII characters.</summary>
    Private Shared Function BigEndian(ParamArray values As Object()) As Byte()
        Dim bytes As New List(Of Byte)
        For Each value As Object In values
            If TypeOf value Is String Then
                bytes.AddRange(Encoding.ASCII.GetBytes(value))
            ElseIf TypeOf value Is Byte Then
                bytes.Add(value)
            Else
                ' The GetBytes overload follows the value's runtime type, so 5UI gives four bytes
                ' and &HAUS gives two. Reversing them assumes a little-endian machine.
                Dim part As Byte() = BitConverter.GetBytes(value)
                Array.Reverse(part)
                bytes.AddRange(part)
            End If
        Next
        Return bytes.ToArray()
    End Function

    <Fact>
    Public Sub PropToXmlConvertsEveryPropInTheFolderAndBack()
        ' The count 10 comes first. Each property then gives its id, type and flags (&H10 for an
        ' array); arrays add an item count and an item size, and the items follow. The string16
        ' has length 2 followed by two UTF-16BE units, which gives "Ωa" below.
        Dim prop As Byte() = BigEndian(10UI, 1UI, &HAUS, 0US, 5UI, 2UI, &H1US, 0US, CByte(1), 3UI, &H9US, 0US, -7, 4UI, &HDUS, 0US, 1.5F,
                                       5UI, &H12US, 0US, 2UI, "hi", 6UI, &H13US, 0US, 2UI, &H3A9US, &H61US,
                                       7UI, &H20US, &H10US, 2UI, 12UI, 1UI, 2UI, 3UI, &HA0000004UI, 5UI, 6UI,
                                       8UI, &H31US, 0US, 1.5F, 2.0F, -3.0F, 9UI, &H34US, 0US, 0.25F, 0.5F, 0.75F, 1.0F,
                                       10UI, &HAUS, &H10US, 2UI, 4UI, 7UI, 8UI)
        Dim folder As String = NewFolder()
        File.WriteAllBytes(Path.Combine(folder, "a.prop"), prop)
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        ' A second file in a subfolder shows that the conversion reaches nested folders.
        File.WriteAllBytes(Path.Combine(folder, "sub", "b.prop"), BigEndian(1UI, 1UI, &HAUS, 0US, 9UI))
        Dim form As Form1 = OpenForm(NewFolder())
        form.tpages.SelectTab(3)
        form.cxmlbrowser.SelectedPath = folder
        Assert.Equal({"Browse For Folder"}, Answering(AddressOf form.cxml.PerformClick))

        Dim a As String = Path.Combine(folder, "a.prop"), b As String = Path.Combine(folder, "sub", "b.prop")
        ' For each file, the result box lists the .prop path, then the .xml path, then a blank
        ' line, with every line ending in CRLF.
        Assert.Equal(a & vbCrLf & a & ".xml" & vbCrLf & vbCrLf & b & vbCrLf & b & ".xml" & vbCrLf & vbCrLf, form.cresult.Text)
        Assert.Equal(String.Join(vbCrLf, "<?xml version=""1.0"" encoding=""utf-8""?>", "<properties>",
            "  <uint32 name=""#00000001"">5</uint32>", "  <bool name=""#00000002"">true</bool>", "  <int32 name=""#00000003"">-7</int32>",
            "  <float name=""#00000004"">1.5</float>", "  <string8 name=""#00000005"">hi</string8>", "  <string16 name=""#00000006"">Ωa</string16>",
            "  <keys name=""#00000007"">", "    <key instanceid=""#00000001"" typeid=""#00000002"" groupid=""#00000003"" />",
            "    <key instanceid=""#A0000004"" typeid=""#00000005"" groupid=""#00000006"" />", "  </keys>",
            "  <vector3 name=""#00000008"">", "    <x>1.5</x>", "    <y>2</y>", "    <z>-3</z>", "  </vector3>",
            "  <colorRGBA name=""#00000009"">", "    <r>0.25</r>", "    <g>0.5</g>", "    <b>0.75</b>", "    <a>1</a>", "  </colorRGBA>",
            "  <uint32s name=""#0000000A"">", "    <uint32>7</uint32>", "    <uint32>8</uint32>", "  </uint32s>", "</properties>"),
            File.ReadAllText(a & ".xml"))
        Assert.Contains("<uint32 name=""#00000001"">9</uint32>", File.ReadAllText(b & ".xml"))

        Dim back As New MemoryStream
        Using xml As Stream = File.OpenRead(a & ".xml")
            Call New Spore.XMLConverter().Convert(xml, back)
        End Using
        ' A byte-identical round trip also requires the array item sizes written here (12 and 4)
        ' to match the table that PropertyFile.Write uses.
        Assert.Equal(prop, back.ToArray())
        form.Close()
    End Sub

    <Fact>
    Public Sub PropToXmlNamesAnUnsupportedType()
        Dim folder As String = NewFolder()
        ' Type &H22 has no entry in the type tables, so reading fails on property &HB before any
        ' XML is written.
        File.WriteAllBytes(Path.Combine(folder, "a.prop"), BigEndian(1UI, &HBUI, &H22US, 0US, 0UI))
        Dim form As Form1 = OpenForm(NewFolder())
        form.tpages.SelectTab(3)
        form.cxmlbrowser.SelectedPath = folder
        Assert.Equal({"Browse For Folder", "An error has occured in cxml_click! Property #0000000B has unsupported type 0x0022."}, Answering(AddressOf form.cxml.PerformClick))
        form.Close()
    End Sub
End Class
