Imports System.Text

''' <summary>
''' These tests drive Form1's package commands on small packages built on disk. Ids in the Abc group
''' and the instances &amp;H50C5D7E and &amp;H4320045B show up as the names "abc", "a" and "alpha".
''' </summary>
Public Class PackageTests
    Private Const Png As UInt32 = &H2F7D0004UI
    Private Const Abc As UInt32 = &H439C2F4BUI ' FNV of "abc"; "a" gives &H050C5D7E, "alpha" &H4320045B.

    ''' <summary>
    ''' Writes a .package with the given index type. An entry with an original is stored
    ''' compressed as its data.
    ''' </summary>
    Private Shared Function BuildPackage(ByVal indexType As UInt32, ParamArray entries As (Type As UInt32, Group As UInt32, Instance As UInt32, Data As Byte(), Original As Byte())()) As String
        Dim stream As New MemoryStream
        Dim writer As New BinaryWriter(stream)
        ' A blank 96-byte header is written first and patched at the end. The entry data follows
        ' back to back from offset 96, which is where the offset counter in the index loop starts.
        writer.Write(New Byte(95) {})
        For Each entry In entries
            writer.Write(entry.Data)
        Next
        Dim indexOffset As UInt32 = stream.Position
        writer.Write(indexType)
        ' When a shared flag is set, only the first entry's type or group is stored and the
        ' records leave that field out. The entries passed in must already agree on it.
        If (indexType And 1UI) <> 0 Then writer.Write(entries(0).Type)
        If (indexType And 2UI) <> 0 Then writer.Write(entries(0).Group)
        writer.Write(0UI)
        Dim offset As UInt32 = 96
        For Each entry In entries
            If (indexType And 1UI) = 0 Then writer.Write(entry.Type)
            If (indexType And 2UI) = 0 Then writer.Write(entry.Group)
            writer.Write(entry.Instance)
            writer.Write(offset)
            ' The top bit of the size is set here; DatabasePackedFile.Read masks it off with
            ' &H7FFFFFFF.
            writer.Write(CUInt(entry.Data.Length) Or &H80000000UI)
            writer.Write(CUInt(If(entry.Original, entry.Data).Length))
            ' &HFFFF marks an entry as compressed. The reader sets Compressed only for that exact
            ' value.
            writer.Write(If(entry.Original Is Nothing, 0US, &HFFFFUS))
            writer.Write(1US)
            offset += entry.Data.Length
        Next
        Dim indexSize As UInt32 = stream.Position - indexOffset
        ' The magic, version 2, the entry count at &H24 and the index offset at &H40 are the
        ' fields that DatabasePackedFile.Read checks or uses. It does not read the values at &H2C
        ' and &H3C.
        For Each field In {(0, &H46504244UI), (4, 2UI), (&H24, CUInt(entries.Length)), (&H2C, indexSize), (&H3C, 3UI), (&H40, indexOffset)}
            stream.Position = field.Item1
            writer.Write(field.Item2)
        Next
        Dim file As String = Path.Combine(NewFolder(), "test.package")
        IO.File.WriteAllBytes(file, stream.ToArray())
        Return file
    End Function

    Private Shared Sub OpenPackage(ByVal form As Form1, ByVal file As String)
        form.openDialog.FileName = file
        Dim open As ToolStripMenuItem = Member(form, "openMenuItem")
        ' The open dialog's FileName is preset, so clicking Open loads this file.
        Answering(AddressOf open.PerformClick)
    End Sub

    Private Shared Function Bytes(ByVal text As String) As Byte()
        Return Encoding.ASCII.GetBytes(text)
    End Function

    ''' <summary>
    ''' Bit 4 is required by the reader. Bits 1 and 2 add a shared type and a shared group, so 4 to
    ''' 7 cover all four combinations.
    ''' </summary>
    <Theory, InlineData(4UI), InlineData(5UI), InlineData(6UI), InlineData(7UI)>
    Public Sub OpenListsTheTypesAndClickingOneListsItsFiles(ByVal indexType As UInt32)
        Dim sharedType As Boolean = (indexType And 1UI) <> 0, sharedGroup As Boolean = (indexType And 2UI) <> 0
        ' With a shared type, only the first entry's Png is stored, so the other entries must use
        ' Png as well.
        Dim other As UInt32 = If(sharedType, Png, &H12345678UI)
        Dim form As Form1 = OpenForm(NewFolder(), names:=True)
        OpenPackage(form, BuildPackage(indexType, (Png, Abc, &H50C5D7EUI, Bytes("png!"), Nothing),
                                       (other, If(sharedGroup, Abc, &H40404000UI), &H4320045BUI, Bytes("xyz"), Nothing),
                                       (other, If(sharedGroup, Abc, 7UI), &HDEADBEEFUI, Bytes("12"), Nothing)))

        Dim typeList As TreeView = Member(form, "typeList")
        Dim fileList As ListView = Member(form, "fileList")
        Dim types As TreeNode() = (From root As TreeNode In typeList.Nodes, type As TreeNode In root.Nodes Select type).ToArray()
        Assert.Equal(If(sharedType, {"Known\png"}, {"Known\png", "Unknown\#12345678"}), types.Select(Function(type) type.FullPath))
        Dim rows As New List(Of String)
        For Each type As TreeNode In types
            ClickNode(type)
            rows.AddRange(From item As ListViewItem In fileList.Items Select String.Join("|", From cell As ListViewItem.ListViewSubItem In item.SubItems Select cell.Text))
        Next
        ' The expected rows show group &H40404000 named "other" and group 7, which has no name,
        ' shown as #00000007.
        Dim groups As String() = If(sharedGroup, {"abc", "abc"}, {"other", "#00000007"})
        ' Rows are sorted ordinally, so "#" sorts before lowercase letters. The third column is
        ' each entry's data length (2, 3 and 4 bytes). The last column matches the trailing 1 that
        ' BuildPackage writes in every record.
        Assert.Equal({"#DEADBEEF|" & groups(1) & "|2|00000001", "alpha|" & groups(0) & "|3|00000001", "a|abc|4|00000001"}, rows.OrderBy(Function(row) row, StringComparer.Ordinal))
        form.Close()
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNoPackageSaysSo()
        Dim form As Form1 = OpenForm(NewFolder())
        ' The text is longer than 96 bytes, so the header is read whole and then rejected by its
        ' magic rather than by its length.
        Dim file As String = Path.Combine(NewFolder("x.package", "not a package at all, but long enough to hold a whole header of ninety-six bytes........"), "x.package")
        Assert.Throws(Of InvalidDataException)(Sub() OpenPackage(form, file))
        form.Close()
    End Sub

    <Fact>
    Public Sub SaveAllWritesEveryFileUnderItsGroupAndName()
        ' RefPack: 4 literals; 2-, 3- and 4-byte copies, the first overlapping; the stop with a literal.
        Dim compressed As Byte() = {&H10, &HFB, 0, 0, &H19, &HE0, &H61, &H62, &H63, &H64, &HD, 1, &H65, &H81, &H80, &HC, &H66, &H67, &HC0, 0, &HE, 1, &HFD, &H68}
        Dim form As Form1 = OpenForm(NewFolder(), names:=True)
        ' The second entry is flagged compressed and records its original length of 25. Save All
        ' must decompress it to get the text asserted below.
        OpenPackage(form, BuildPackage(4UI, (Png, Abc, &H50C5D7EUI, Bytes("png!"), Nothing),
                                       (&H12345678UI, 7UI, &HDEADBEEFUI, compressed, Bytes("abcdedededefgabcdedededeh"))))
        Dim target As String = NewFolder()
        CType(Member(form, "saveAllFolderDialog"), FolderBrowserDialog).SelectedPath = target
        Dim saveAll As ToolStripMenuItem = Member(form, "saveAllToolStripMenuItem")
        Answering(AddressOf saveAll.PerformClick)

        ' Groups become folders and instances become file names through SaveAllProgress.NameFor.
        ' An unnamed id and an unknown type both fall back to "#" followed by eight hex digits.
        Assert.Equal("png!", File.ReadAllText(Path.Combine(target, "abc", "a.png")))
        Assert.Equal("abcdedededefgabcdedededeh", File.ReadAllText(Path.Combine(target, "#00000007", "#DEADBEEF.#12345678")))
        Assert.Equal(2, Directory.GetFiles(target, "*", SearchOption.AllDirectories).Length)
        ' The progress window closes itself once the last entry is written.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(open) TypeOf open Is SaveAllProgress)
        form.Close()
    End Sub

    <Fact>
    Public Sub SaveAllBeforeAnyPackageIsOpenGivesItsMessage()
        Dim form As Form1 = OpenForm(NewFolder())
        Dim target As String = NewFolder()
        CType(Member(form, "saveAllFolderDialog"), FolderBrowserDialog).SelectedPath = target
        Dim saveAll As ToolStripMenuItem = Member(form, "saveAllToolStripMenuItem")
        Assert.Equal({"An error has occured! You must open a .package before you can save all files."}, Answering(AddressOf saveAll.PerformClick))
        ' Refusing to save without a package must also leave the chosen folder empty.
        Assert.Empty(Directory.GetFileSystemEntries(target))
        form.Close()
    End Sub
End Class
