Imports System.Reflection

''' <summary>
''' These tests cover the Search tab's searching, copying, editing, output, saved path and menu
''' refusals.
''' </summary>
Public Class SearchTabTests
    Private Shared Function Results(ByVal form As Form1) As String()
        ' Each line node is paired with its file node's text. Sorting makes the comparison
        ' independent of the order in which files were searched.
        Return (From node As TreeNode In form.reslist.Nodes, line As TreeNode In node.Nodes Select node.Text & ": " & line.Text).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub SearchListsMatchingLinesOfEachFile()
        ' The folder is built from path and content pairs, with one file two levels deep and
        ' .trigger files both inside and outside the trigger folder.
        Dim data As String = NewFolder("a.txt", "x" & vbCrLf & "A Needle" & vbCrLf, "sub/deep/b.txt", "needle b", "c.txt", "none",
                                       "trigger/t.trigger", "needle t", "out.trigger", "needle out")
        Dim form As Form1 = OpenForm(data)
        form.searchbox.Text = "needle"
        form.exbox.Text = "txt"
        form.start.PerformClick()
        ' The match ignores case, since "A Needle" is found by "needle". c.txt does not match, and
        ' no .trigger file is listed under the txt extension.
        Assert.Equal({Path.Combine(data, "a.txt") & ": A Needle", Path.Combine(data, "sub/deep/b.txt") & ": needle b"}, Results(form))

        ' Enter in the search box searches too; .trigger keeps to the trigger subfolder.
        form.exbox.Text = ".trigger"
        ' OnKeyDown is protected, so reflection calls it to simulate pressing Enter in the search
        ' box.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.searchbox, {New KeyEventArgs(Keys.Enter)})
        ' out.trigger also contains "needle" but lies outside the trigger folder, so it is not
        ' listed.
        Assert.Equal({Path.Combine(data, "trigger/t.trigger") & ": needle t"}, Results(form))

        form.exbox.Text = ""
        Assert.Equal({"An error has occured! You must enter a file extension."}, Answering(AddressOf form.start.PerformClick))
        form.Close()
    End Sub

    <Fact>
    Public Sub ClickingAResultCopiesItsText()
        Dim form As Form1 = OpenForm(NewFolder("a.txt", "the line"))
        form.exbox.Text = "txt"
        form.start.PerformClick()
        ClickNode(form.reslist.Nodes(0).Nodes(0))
        Assert.Equal("the line", Clipboard.GetText())
        form.Close()
    End Sub

    <Fact>
    Public Sub EditAndSaveReplaceTheLineAndKeepABackup()
        Dim data As String = NewFolder("trigger/one.trigger", "a=1" & vbCrLf & "b=2" & vbCrLf)
        ' The backup keeps the file's path relative to the data folder, under a backups folder
        ' beside the program.
        Dim backups As String = Path.Combine(Application.StartupPath, "backups")
        Dim form As Form1 = OpenForm(data)
        form.searchbox.Text = "b="
        form.start.PerformClick()
        form.reslist.SelectedNode = form.reslist.Nodes(0).Nodes(0)
        form.edit.PerformClick()
        Assert.Equal("Edit", form.tpages.SelectedTab.Text)
        ' While editing, the Start, Output and Edit buttons are all disabled.
        Assert.False(form.start.Enabled OrElse form.oall.Enabled OrElse form.edit.Enabled)
        form.editbox.Text = "b=3"
        Try
            Assert.Equal({"File saved."}, Answering(AddressOf form.save.PerformClick))
            Assert.Equal("a=1" & vbCrLf & "b=3" & vbCrLf, File.ReadAllText(Path.Combine(data, "trigger/one.trigger")))
            Assert.Equal("a=1" & vbCrLf & "b=2" & vbCrLf, File.ReadAllText(Path.Combine(backups, "trigger/one.trigger")))
            Assert.Equal("b=3", form.reslist.Nodes(0).Nodes(0).Text)
        Finally
            ' The backups folder is removed even after a failed assertion, so it cannot affect
            ' later runs.
            Directory.Delete(backups, True)
        End Try
        form.Close()

        form = OpenForm(data)
        form.tpages.SelectTab(1)
        ' A fresh form has no selected result, so Save refuses with a message.
        Assert.Equal({"Filename is null, please select a result in search results."}, Answering(AddressOf form.save.PerformClick))
        form.Close()
    End Sub

    <Fact>
    Public Sub OutputAppendsTheResultsToTheDaysFile()
        Dim now As Date = Date.Now
        ' The output file is named month-day-year.txt with no zero padding.
        Dim output As String = Path.Combine(Application.StartupPath, "output", now.Month & "-" & now.Day & "-" & now.Year & ".txt")
        Dim form As Form1 = OpenForm(NewFolder("a.txt", "found"))
        form.exbox.Text = "txt"
        form.start.PerformClick()
        Directory.CreateDirectory(Path.GetDirectoryName(output))
        File.WriteAllText(output, "earlier" & vbCrLf)
        Try
            Assert.Equal({"Output completed!"}, Answering(AddressOf form.oall.PerformClick))
            ' The output appends the file node's text, a blank line, the matching line, and then
            ' blank lines.
            Dim expected As String = "earlier" & vbCrLf & form.reslist.Nodes(0).Text & vbCrLf & vbCrLf & "found" & vbCrLf & vbCrLf & vbCrLf & vbCrLf
            Assert.Equal(expected, File.ReadAllText(output))

            form.tpages.SelectTab(1)
            ' Off the Search tab, Output does nothing at all: no message appears and the file is
            ' unchanged.
            Assert.Empty(Answering(AddressOf form.oall.PerformClick))
            Assert.Equal(expected, File.ReadAllText(output))
        Finally
            Directory.Delete(Path.GetDirectoryName(output), True)
        End Try
        form.Close()
    End Sub

    <Fact>
    Public Sub SetPathIsReadBackAtTheNextStart()
        Dim data As String = NewFolder("a.txt", "needle")
        Dim form As Form1 = OpenForm(Nothing)
        form.pathdialog.SelectedPath = data
        Try
            ' Setting the path reports it and stores it in path.txt beside the program.
            Assert.Equal({"Browse For Folder", "Path set to " & data & " successfully!"}, Answering(AddressOf form.spath.PerformClick))
            form.Close()
            form = New Form1
            ' A new form shows no message at start-up, and the stored path is used by the search
            ' below.
            Assert.Empty(Answering(AddressOf form.Show))
        Finally
            ' path.txt is deleted so that later tests start without a stored path.
            File.Delete(Path.Combine(Application.StartupPath, "path.txt"))
        End Try
        form.exbox.Text = "txt"
        form.start.PerformClick()
        Assert.Equal(Path.Combine(data, "a.txt"), form.reslist.Nodes(0).Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub NotepadIsRefusedOffTheSearchTabAndWhereItIsMissing()
        Dim form As Form1 = OpenForm(NewFolder())
        Assert.Equal({"An error has occured! Notepad was not found on your harddrive."}, Answering(AddressOf form.sopen.PerformClick))
        form.tpages.SelectTab(1)
        ' The test expects one refusal on the Search tab and a different one when another tab is
        ' selected.
        Assert.Equal({"An error has occured! You cannot open a file in Notepad when you aren't searching."}, Answering(AddressOf form.sopen.PerformClick))
        form.Close()
    End Sub

    <Fact>
    Public Sub CreditsOpensItsDialog()
        Dim form As Form1 = OpenForm(NewFolder())
        Assert.Equal({"Credits"}, Answering(AddressOf form.credits.PerformClick))
        form.Close()
    End Sub
End Class
