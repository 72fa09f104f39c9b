' Provides the main window of a data-file editor with three workflows, all rooted at the folder
' held in datapath. A text search walks that folder for files of a chosen extension and fills
' reslist with one node per matching file, each holding child nodes for its matching lines.
' edit_Click records one chosen line and its file, and save_Click rewrites that file on disk, with
' an optional backup first. A package viewer reads a packed database file into DatabaseFiles,
' groups its indices by type in typeList, and lists one type's entries in fileList, using the
' hash-to-name maps that Form1_Load fills. Two recursive walkers convert between .prop and
' .prop.xml files.
Imports System.IO
Imports Gibbed.Spore.Package
Imports Gibbed.Spore.Properties
Imports Gibbed.Spore.Helpers
Imports System.Xml.XPath

Public Class Form1
    ''' <summary>
    ''' Root data folder. Form1_Load sets it from path.txt or a fixed default, and spath_Click
    ''' replaces it; search, edit and save all build their paths from it.
    ''' </summary>
    Dim datapath = ""
    ''' <summary>
    ''' Path of the file being edited, relative to datapath. edit_Click sets it, and save_Click
    ''' treats an empty value as "nothing selected".
    ''' </summary>
    Dim filename = ""
    ''' <summary>
    ''' Exact line text captured by edit_Click; save_Click searches the file for this text.
    ''' </summary>
    Dim oldtext = ""
    ''' <summary>
    ''' One shared font for hex texts, so "#XXXXXXXX" ids line up in typeList and fileList.
    ''' </summary>
    Dim MonospaceFont As New Font(FontFamily.GenericMonospace, 9)
    ''' <summary>
    ''' Maps a hash of each known name to that name; typeList_NodeMouseClick uses it to label
    ''' entries by InstanceId.
    ''' </summary>
    Private FileNames As Dictionary(Of UInt32, String)
    ''' <summary>
    ''' Maps group hashes to readable names for the group column in fileList.
    ''' </summary>
    Private GroupNames As Dictionary(Of UInt32, String)
    ''' <summary>
    ''' Indices of the package opened last; saveAllToolStripMenuItem_Click passes them on for
    ''' extraction.
    ''' </summary>
    Private DatabaseFiles As Gibbed.Spore.Package.DatabaseIndex()

    Private Sub LoadFileNames(ByVal path As String)
        ' The dictionary is created before the existence check, so a missing file leaves it empty
        ' rather than Nothing, and later ContainsKey calls still work.
        FileNames = New Dictionary(Of UInt32, String)

        If My.Computer.FileSystem.FileExists(path) = False Then
            Return
        End If

        Dim reader As TextReader = New StreamReader(path)

        While (True)
            Dim line As String = reader.ReadLine()
            If line Is Nothing Then Exit While

            ' Each line is hashed with StringHelpers.FNV and stored under that hash. A later line
            ' with the same hash overwrites an earlier one.
            Dim hash As UInt32 = StringHelpers.FNV(line)
            FileNames(hash) = line
        End While

        reader.Close()
    End Sub

    Private Sub LoadGroupNames(ByVal path As String)
        GroupNames = New Dictionary(Of UInt32, String)

        If My.Computer.FileSystem.FileExists(path) = False Then
            Return
        End If

        ' With the resolver set to Nothing and DTDs ignored, no external resources are fetched
        ' while the names file is parsed.
        Dim settings As New System.Xml.XmlReaderSettings()
        settings.XmlResolver = Nothing
        settings.DtdProcessing = System.Xml.DtdProcessing.Ignore
        Dim xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(path, settings)
        ' XPathDocument loads the whole document into memory, so the reader can be closed before
        ' the nodes are walked.
        Dim input As New XPathDocument(xmlReader)
        xmlReader.Close()
        Dim navigator As XPathNavigator = input.CreateNavigator
        Dim iterator As XPathNodeIterator = navigator.Select("/names/name")
        While iterator.MoveNext
            Dim id As String = iterator.Current.GetAttribute("id", "")
            Dim name As String = iterator.Current.Value
            Dim hash As UInt32
            ' An id of the form "(hash(text))" is hashed from its inner text. For "(hash(abc))"
            ' (length 11), Substring(6, 3) gives "abc". Any other id is parsed as a hex number by
            ' StringHelpers.GetHexNumber.
            If id.StartsWith("(hash(") = True AndAlso id.EndsWith("))") = True Then
                hash = StringHelpers.FNV(id.Substring(6, id.Length - 8))
            Else
                hash = StringHelpers.GetHexNumber(id)
            End If

            ' A repeated hash keeps the name from the last <name> element.
            GroupNames(hash) = name
        End While
    End Sub

    Private Sub PropHandleDirectory(ByVal converter As Spore.PropConverter, ByVal path As String, ByVal filter As String, ByVal recursive As Boolean)
        Dim paths As String() = IO.Directory.GetFiles(path, filter, IO.SearchOption.TopDirectoryOnly)
        For Each _path As String In paths
            ' Skips files already converted to XML, so earlier output is not fed back into the
            ' converter.
            If _path.Contains(".prop.xml") Then
                Continue For
            End If
            ' The output goes next to the input: "a.prop" becomes "a.prop.xml". FileMode.Create
            ' overwrites an existing XML file.
            Dim xmlpath As String = _path.Replace(".prop", ".prop.xml")
            cresult.AppendText(_path + vbCrLf + xmlpath + vbCrLf + vbCrLf)
            Dim file As Stream = New FileStream(_path, FileMode.Open, FileAccess.Read)
            Dim output As Stream = New FileStream(xmlpath, FileMode.Create, FileAccess.Write)
            ' Both streams are closed even when Convert throws. The exception then leaves the walk
            ' and reaches the Catch in cxml_Click, so the remaining files are not converted.
            Try
                converter.Convert(file, output)
            Finally
                file.Close()
                output.Close()
            End Try
            ' Pumps the message loop so cresult repaints and the window stays responsive during a
            ' long conversion.
            Application.DoEvents()
        Next

        If recursive = False Then
            Return
        End If

        ' Depth-first: all files in this folder are handled before any subfolder is entered.
        paths = IO.Directory.GetDirectories(path, "*", IO.SearchOption.TopDirectoryOnly)
        For Each _path As String In paths
            PropHandleDirectory(converter, _path, filter, recursive)
        Next
    End Sub

    ''' <summary>
    ''' Being Shared, this method cannot reach the form's controls, so it reports each conversion
    ''' with Console.WriteLine instead of writing to cresult.
    ''' </summary>
    Private Shared Sub XMLHandleDirectory(ByVal converter As Spore.XMLConverter, ByVal path As String, ByVal filter As String, ByVal recursive As Boolean)
        Dim paths As String() = IO.Directory.GetFiles(path, filter, IO.SearchOption.TopDirectoryOnly)
        For Each _path As String In paths
            If _path.Contains(".prop") = False Then
                Continue For
            End If
            Dim proppath As String = _path
            ' Turns "a.prop.xml" into "a.prop". An existing .prop file at that path is
            ' overwritten.
            proppath = proppath.Replace(".prop.xml", ".prop")
            Console.WriteLine("{0} => {1}", _path, proppath)
            Dim file As Stream = New FileStream(_path, FileMode.Open, FileAccess.Read)
            Dim output As Stream = New FileStream(proppath, FileMode.Create, FileAccess.Write)
            Try
                converter.Convert(file, output)
            Finally
                file.Close()
                output.Close()
            End Try
        Next

        If recursive = False Then
            Return
        End If

        paths = IO.Directory.GetDirectories(path, "*", IO.SearchOption.TopDirectoryOnly)
        For Each _path As String In paths
            XMLHandleDirectory(converter, _path, filter, recursive)
        Next
    End Sub


    Private Sub start_Click() Handles start.Click
        Dim searchpath = datapath
        ' The extension text drives both the search pattern and the later filter on file names, so
        ' it must not be empty.
        If exbox.Text = "" Then
            MsgBox("An error has occured! You must enter a file extension.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        Dim search As FileSearch
        Dim filecount As Integer = 0
        Dim file As FileInfo
        If My.Computer.FileSystem.DirectoryExists(datapath) = False Then
            MsgBox("An error has occured! Directory '" & datapath & "' does not exist! Please specify correct directory.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If
        start.Enabled = False
        Dim node As Object
        Dim line As String
        Dim lines As String()
        Dim readallt As String

        ' The two known extensions search a matching subfolder when one exists, and otherwise
        ' datapath itself. Any other text becomes the pattern "*." plus that text, so typing "txt"
        ' searches "*.txt".
        Select Case exbox.Text
            Case ".prop.xml"
                If My.Computer.FileSystem.DirectoryExists(datapath & "\prop") Then
                    searchpath = datapath & "\prop"
                End If
                search = New FileSearch(New DirectoryInfo(searchpath), "*.prop.xml", "*")
            Case ".trigger"
                If My.Computer.FileSystem.DirectoryExists(datapath & "\trigger") Then
                    searchpath = datapath & "\trigger"
                End If
                search = New FileSearch(New DirectoryInfo(searchpath), "*.trigger", "*")
            Case Else
                search = New FileSearch(New DirectoryInfo(searchpath), "*." + exbox.Text, "*")
        End Select
        ' The matched files are read from search.Files afterwards; they also set the range of the
        ' progress bar.
        search.Search(Nothing, Nothing, Nothing)
        reslist.Nodes.Clear()
        progress.Value = 0
        progress.Maximum = search.Files.Count
        For Each file In search.Files
            filecount = filecount + 1
            progress.Increment(1)
            ' This extra check requires the file's full path to contain the typed text itself.
            If file.FullName.Contains(exbox.Text) Then
                Dim rbool As Integer = 0

                readallt = My.Computer.FileSystem.ReadAllText(file.FullName)
                lines = readallt.Split(vbCr)
                For Each line In lines
                    ' The match ignores case because both sides are upper-cased. An empty search
                    ' box matches every line.
                    If UCase(line).Contains(UCase(searchbox.Text)) Then
                        ' rbool makes the file's parent node appear only once, and only when its
                        ' first matching line is found, so files with no matches never show up in
                        ' reslist.
                        If rbool = 0 Then
                            node = reslist.Nodes.Add(file.FullName)
                            rbool = 1
                        End If
                        line = line.Replace(vbCr, "")
                        line = line.Replace(vbLf, "")
                        node.Nodes.Add(line)
                    End If
                Next
                rbool = 0
            End If
        Next
        start.Enabled = True
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Computer.FileSystem.FileExists(Application.StartupPath + "\path.txt") Then
            ' path.txt holds the data folder written by spath_Click. If the file is missing or
            ' names a folder that does not exist, a fixed default is used.
            datapath = My.Computer.FileSystem.ReadAllText(Application.StartupPath + "\path.txt")
            If My.Computer.FileSystem.DirectoryExists(datapath) = False Then
                MsgBox("Invalid path! Path does not exist. Setting path to 'C:\Sporedata'", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
                datapath = "C:\Sporedata"
            End If
        Else
            MsgBox("Path file not found! Setting path to 'C:\Sporedata'", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            datapath = "C:\Sporedata"
        End If

        ' GetValue returns Nothing when the key is absent and the "" default when the value is
        ' absent, so both cases need to be handled below.
        Dim registry_path As String = DirectCast(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Electronic Arts\SPORE", "DataDir", ""), String)
        If registry_path IsNot Nothing Then
            If datapath.Length > 0 Then
                If registry_path.Length >= 2 Then
                    ' Strips one pair of surrounding double quotes from the registry value, for
                    ' example a quoted folder becomes the bare folder. Values shorter than two
                    ' characters are left alone.
                    If registry_path.Chars(0) = """"c Then
                        If registry_path.Chars(registry_path.Length - 1) = """"c Then
                            registry_path = registry_path.Substring(1, registry_path.Length - 2)
                        End If
                    End If
                End If
                Me.openDialog.InitialDirectory = registry_path
            End If
        End If

        ' Both maps are filled here, before any package can be opened, because
        ' typeList_NodeMouseClick indexes them without a null check.
        LoadFileNames(Application.StartupPath + "\data\hash_names.txt")
        LoadGroupNames(Application.StartupPath + "\data\group_names.xml")
    End Sub

    Private Sub reslist_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles reslist.NodeMouseClick
        Try
            ' Copies any clicked node, whether a file path or a matched line, to the clipboard.
            My.Computer.Clipboard.SetText(e.Node.Text)
        Catch ex As Exception
            MsgBox("An error has occured in reslist_NodeMouseClick! " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub oall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oall.Click

        If tpages.SelectedTab.Text = "Edit" Then
            MsgBox("You cannot output while editing.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        Try

            If My.Computer.FileSystem.DirectoryExists(Application.StartupPath + "\output") Then

            Else
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\output")
            End If


            ' Output is named by the local month-day-year with no zero padding, and each write
            ' below appends, so repeated outputs on the same day collect in one file.
            Dim outputfile As String = Application.StartupPath + "\output\" + CStr(My.Computer.Clock.LocalTime.Month) + "-" + CStr(My.Computer.Clock.LocalTime.Day) + "-" + CStr(My.Computer.Clock.LocalTime.Year) + ".txt"


            For Each node As TreeNode In reslist.Nodes

                ' Each file path is followed by one blank line, and each of its matched lines by
                ' three blank lines.
                My.Computer.FileSystem.WriteAllText(outputfile, node.Text + vbCrLf + vbCrLf, True)

                For Each node1 As TreeNode In node.Nodes

                    My.Computer.FileSystem.WriteAllText(outputfile, node1.Text + vbCrLf + vbCrLf + vbCrLf + vbCrLf, True)
                Next
            Next
            MsgBox("Output completed!")
        Catch ex As Exception
            MsgBox("An error has occured in oall_click! " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Switches to the Edit tab first, then loads the selected line. The parent node's path under the
    ''' data folder becomes filename and the line becomes oldtext, which save_Click later replaces.
    ''' </summary>
    Private Sub edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit.Click
        ' Because tpages_SelectedIndexChanged disables the edit button on the Edit tab, this check
        ' only matters if the handler runs some other way.
        If tpages.SelectedTab.Text = "Edit" Then
            MsgBox("You are already editing!", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        tpages.SelectTab(1)
        Try

            For Each node As TreeNode In reslist.Nodes

                ' Skips a top-level file node that is itself selected and looks for a selected
                ' child line. A null SelectedNode throws here and ends in the Catch.
                If reslist.SelectedNode.FullPath <> node.FullPath Then
                    For Each node1 As TreeNode In node.Nodes
                        If node1.IsSelected Then
                            editbox.Text = node1.Text
                            ' Removes the datapath prefix and any leading separators: with
                            ' datapath D, the node "D\prop\a.prop.xml" gives "prop\a.prop.xml".
                            ' This assumes the node path begins with the current datapath.
                            filename = node.Text.Substring(Len(datapath)).TrimStart("\"c, "/"c)
                            oldtext = node1.Text
                            Exit Sub
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox("An error has occured in edit_click! " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save.Click
        Try

            If filename = "" Then
                MsgBox("Filename is null, please select a result in search results.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
                Exit Sub
            End If

            ' Paths are rebuilt as datapath plus filename, so a datapath changed since the search
            ' can point this at a different file.
            If My.Computer.FileSystem.FileExists(datapath & "\" & filename) Then

            Else
                MsgBox("An error has occured! File " & filename & " does not exist!", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
                Exit Sub
            End If


            If savebox.Checked Then
                If My.Computer.FileSystem.DirectoryExists(Application.StartupPath + "\backups") Then
                Else
                    My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\backups")
                End If
                ' The backup keeps the file's relative path under backups. If no backup exists
                ' yet, the file is copied; otherwise the existing backup is overwritten with the
                ' current contents as ASCII, so only the state before the latest save is kept.
                If My.Computer.FileSystem.FileExists(Application.StartupPath & "\backups\" & filename) Then
                    Dim file As String
                    file = My.Computer.FileSystem.ReadAllText(datapath & "\" & filename)
                    My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\backups\" & filename, file, False, System.Text.Encoding.ASCII)
                Else
                    My.Computer.FileSystem.CopyFile(datapath & "\" & filename, Application.StartupPath & "\backups\" & filename)
                End If
            End If

            Dim contents As String
            contents = My.Computer.FileSystem.ReadAllText(datapath & "\" & filename)
            ' String.Replace changes every occurrence of oldtext in the file, not only the line
            ' that was picked. The result is written back as ASCII.
            contents = contents.Replace(oldtext, editbox.Text)
            My.Computer.FileSystem.WriteAllText(datapath & "\" & filename, contents, False, System.Text.Encoding.ASCII)

            For Each node As TreeNode In reslist.Nodes
                If reslist.SelectedNode.Parent Is node Then
                    For Each node1 As TreeNode In node.Nodes
                        ' Only the saved file's nodes are looked at, and only the first whose text
                        ' equals oldtext is updated.
                        If node1.Text = oldtext Then
                            node1.Text = editbox.Text
                            Exit For
                        End If
                    Next
                End If
            Next
            MsgBox("File saved.")
        Catch ex As Exception
            MsgBox("An error has occured in save_click! " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub tpages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpages.SelectedIndexChanged
        ' Search, output and edit are disabled while the Edit tab is shown, so the search results
        ' stay fixed during an edit.
        If tpages.SelectedTab.Text = "Edit" Then
            start.Enabled = False
            oall.Enabled = False
            edit.Enabled = False
        Else
            start.Enabled = True
            oall.Enabled = True
            edit.Enabled = True
        End If
    End Sub


    Private Sub spath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spath.Click
        Dim result As DialogResult = Me.pathdialog.ShowDialog()
        If (result = DialogResult.OK) Then
            Dim path As String = Me.pathdialog.SelectedPath
            Try
                ' datapath changes in memory first, and then the folder is saved to path.txt for
                ' Form1_Load to read at the next start. If the write fails, the in-memory change
                ' still stands.
                datapath = path
                My.Computer.FileSystem.WriteAllText(Application.StartupPath + "\path.txt", path, False, System.Text.Encoding.ASCII)
                MsgBox("Path set to " + path + " successfully!")
            Catch ex As Exception
                MsgBox("An error has occured in path_save! " + ex.Message, MsgBoxStyle.Critical)
            End Try
        ElseIf result = DialogResult.Cancel Then
            Exit Sub
        End If
    End Sub

    Private Sub openMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles openMenuItem.Click
        If openDialog.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        ' The registry folder from Form1_Load is used only until the first accepted open; after
        ' that InitialDirectory is cleared.
        If openDialog.InitialDirectory IsNot Nothing Then
            openDialog.InitialDirectory = Nothing
        End If

        Dim input As Stream = openDialog.OpenFile
        Dim package As New Gibbed.Spore.Package.DatabasePackedFile
        Try
            package.Read(input)
        Finally
            input.Close()
        End Try
        ' A snapshot of the package's indices, kept so that saving all files later can still reach
        ' them.
        Me.DatabaseFiles = package.Indices.ToArray

        ' Process the files.
        Dim typeNodes As New Dictionary(Of UInt32, TreeNode)
        typeList.Nodes.Clear()
        typeList.BeginUpdate()

        ' Setup known types.
        Dim known As New TreeNode("Known")
        Dim unknown As New TreeNode("Unknown")

        ' Add all files to type lists and create type nodes as needed.
        For i As Integer = 0 To (DatabaseFiles.Length - 1)
            Dim index As DatabaseIndex = DatabaseFiles(i)

            Dim typeNode As TreeNode = Nothing
            ' Each TypeId gets one tree node, created when that id first appears. The node's Tag
            ' holds a list of every index of that type, which typeList_NodeMouseClick later reads
            ' back.
            If typeNodes.ContainsKey(index.TypeId) = False Then
                typeNode = New TreeNode
                Dim idText As String = Gibbed.Spore.Package.Types.GetExtensionFromId(index.TypeId)
                Dim unknownExtension As Boolean = False
                If idText Is Nothing Then
                    ' A type with no known extension is shown in hex; for example, TypeId 255
                    ' becomes "#000000FF" and goes under "Unknown" in the monospace font.
                    idText = "#" + index.TypeId.ToString("X8")
                    unknownExtension = True
                End If
                typeNode.Text = idText
                typeNode.Tag = New List(Of DatabaseIndex)

                If unknownExtension = False Then
                    known.Nodes.Add(typeNode)
                Else
                    typeNode.NodeFont = MonospaceFont
                    unknown.Nodes.Add(typeNode)
                End If
                typeNodes(index.TypeId) = typeNode
            Else
                typeNode = typeNodes(index.TypeId)
            End If

            Dim indexList As List(Of DatabaseIndex) = TryCast(typeNode.Tag, List(Of DatabaseIndex))
            indexList.Add(index)
        Next

        ' A group node is added to the tree only when it has at least one type under it.
        If known.Nodes.Count > 0 Then
            typeList.Nodes.Add(known)
        End If
        If unknown.Nodes.Count > 0 Then
            typeList.Nodes.Add(unknown)
        End If

        ' Sorts the whole tree by text, both the two group nodes and the type nodes inside each.
        typeList.Sort()
        typeList.EndUpdate()

        If known.Nodes.Count > 0 Then
            known.Expand()
        ElseIf unknown.Nodes.Count > 0 Then
            unknown.Expand()
        End If
    End Sub

    Private Sub typeList_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles typeList.NodeMouseClick
        If e.Node Is Nothing Then Return
        ' The "Known" and "Unknown" group nodes have no Tag, so clicking them leaves fileList
        ' unchanged.
        If e.Node.Tag Is Nothing Then Return

        Dim indexList As List(Of DatabaseIndex) = TryCast(e.Node.Tag, List(Of DatabaseIndex))
        fileList.BeginUpdate()
        fileList.Items.Clear()
        fileList.Sorting = SortOrder.None

        For Each index As DatabaseIndex In indexList
            Dim item As New ListViewItem("")

            ' A name from FileNames is shown when the InstanceId is a known hash; otherwise the id
            ' is shown as "#" plus 8 hex digits.
            If FileNames.ContainsKey(index.InstanceId) Then
                item.Text = FileNames(index.InstanceId)
            Else
                item.Text = "#" + index.InstanceId.ToString("X8")
            End If

            If GroupNames.ContainsKey(index.GroupId) Then
                item.SubItems.Add(GroupNames(index.GroupId))
            Else
                item.SubItems.Add("#" + index.GroupId.ToString("X8")).Font = MonospaceFont
            End If

            ' The columns after the name are, in order: group, decompressed size, and a hex field.
            item.SubItems.Add(index.DecompressedSize.ToString)
            item.SubItems.Add(index.Unknown.ToString("X8")).Font = MonospaceFont

            ' The index is kept on the item so later code can get the entry back from the row.
            item.Tag = index
            fileList.Items.Add(item)
        Next

        fileList.Sorting = SortOrder.Ascending
        fileList.Sort()
        fileList.EndUpdate()
    End Sub

    Private Sub saveAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles saveAllToolStripMenuItem.Click
        ' An empty typeList means no package has been opened yet, so DatabaseFiles and openDialog
        ' do not yet refer to a package.
        If Me.typeList.Nodes.Count = 0 Then
            MsgBox("An error has occured! You must open a .package before you can save all files.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        If Me.saveAllFolderDialog.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        ' Reopens the package chosen last in openDialog; the indices in DatabaseFiles point into
        ' this stream.
        Dim source As Stream = openDialog.OpenFile
        If source Is Nothing Then
            Return
        End If

        Dim dir As String = Me.saveAllFolderDialog.SelectedPath

        Dim form As New SaveAllProgress()
        form.ShowSaveProgress(Me, source, DatabaseFiles, FileNames, GroupNames, dir)
        ' The source stream stays open until ShowSaveProgress returns, and is then closed here.
        source.Close()
    End Sub

    Private Sub cxml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cxml.Click
        Try


            If cxmlbrowser.ShowDialog <> DialogResult.OK Then
                Return
            End If

            Dim converter As New Spore.PropConverter()
            Dim path As String = cxmlbrowser.SelectedPath
            cresult.Text = ""
            ' Converts every .prop file under the chosen folder and its subfolders. The path of
            ' each file is listed in cresult as it is done.
            PropHandleDirectory(converter, path, "*.prop", True)
        Catch ex As Exception
            MsgBox("An error has occured in cxml_click! " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cprop_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If cxmlbrowser.ShowDialog <> DialogResult.OK Then
            Return
        End If

        Dim converter As New Spore.XMLConverter()
        Dim path As String = cxmlbrowser.SelectedPath
        cresult.Text = ""
        XMLHandleDirectory(converter, path, "*.prop.xml", True)
    End Sub
    ''' <summary>
    ''' The cprop button is wired to this handler, which only shows a message. The XML-to-prop
    ''' routine above is not reached from this button.
    ''' </summary>
    Private Sub cprop_Click_temp() Handles cprop.Click
        MsgBox("An error has occured! This feature has been temporarily disabled.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
    End Sub

    Private Sub credits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles credits.Click
        Dim dialog As New Credits
        dialog.ShowDialog()
    End Sub

    Private Sub sopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sopen.Click
        ' Opening in Notepad only works from the Search tab, where reslist and its selection are
        ' shown.
        If tpages.SelectedTab.Text <> "Search" Then
            MsgBox("An error has occured! You cannot open a file in Notepad when you aren't searching.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists("C:\WINDOWS\notepad.exe") = False Then
            MsgBox("An error has occured! Notepad was not found on your harddrive.", MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
            Exit Sub
        End If

        Try
            For Each node As TreeNode In reslist.Nodes

                ' A selected file node opens that file. A selected line node opens its parent
                ' file. The path is quoted so spaces survive the command line.
                If reslist.SelectedNode.FullPath <> node.FullPath Then
                    For Each node1 As TreeNode In node.Nodes
                        If node1.IsSelected Then
                            Shell("C:\WINDOWS\notepad.exe """ & node1.Parent.Text & """", AppWinStyle.NormalFocus, False)
                            Exit Sub
                        End If
                    Next
                Else
                    Shell("C:\WINDOWS\notepad.exe """ & node.Text & """", AppWinStyle.NormalFocus, False)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MsgBox("An error has occured! " + ex.Message, MsgBoxStyle.Critical, "SporeEdit v1.8 - Error")
        End Try
    End Sub

    Private Sub searchbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles searchbox.KeyDown
        ' Pressing Enter in the search box runs the same search as the start button.
        If e.KeyCode = Keys.Enter Then
            start_Click()
        End If
    End Sub
End Class
