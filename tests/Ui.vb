Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives Form1 as a user would, under Mono and Xvfb.</summary>
Friend Module Ui
    ''' <summary>
    ''' Runs the action while a timer presses the AcceptButton of each modal form that opens, and
    ''' returns the message box texts (else the form titles) that it answered.
    ''' </summary>
    Friend Function Answering(ByVal action As Action) As List(Of String)
        Dim answered As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If form.Modal AndAlso form.AcceptButton IsNot Nothing Then
                        Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        answered.Add(If(text Is Nothing, form.Text, text.GetValue(form)))
                        form.AcceptButton.PerformClick()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return answered
    End Function

    ''' <summary>
    ''' Starts Form1 with path.txt naming the data folder (none when Nothing) and, when asked, with
    ''' the name lists: "a" and "alpha" hashed; group "(hash(abc))" and 0x40404000 named "other".
    ''' </summary>
    Friend Function OpenForm(ByVal data As String, Optional ByVal names As Boolean = False) As Form1
        Dim startup As String = Application.StartupPath
        If data IsNot Nothing Then File.WriteAllText(Path.Combine(startup, "path.txt"), data)
        If names Then
            Directory.CreateDirectory(Path.Combine(startup, "data"))
            File.WriteAllText(Path.Combine(startup, "data", "hash_names.txt"), "a" & vbCrLf & "alpha" & vbCrLf)
            File.WriteAllText(Path.Combine(startup, "data", "group_names.xml"), "<names><name id=""(hash(abc))"">abc</name><name id=""0x40404000"">other</name></names>")
        End If
        Dim form As New Form1
        Try
            Answering(AddressOf form.Show)
        Finally
            File.Delete(Path.Combine(startup, "path.txt"))
            If names Then Directory.Delete(Path.Combine(startup, "data"), True)
        End Try
        Return form
    End Function

    ''' <summary>A private member of Form1, such as a control the designer made Private.</summary>
    Friend Function Member(ByVal form As Form1, ByVal name As String) As Object
        Return GetType(Form1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Raises a tree node's NodeMouseClick, as a click on it does.</summary>
    Friend Sub ClickNode(ByVal node As TreeNode)
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(node.TreeView, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
    End Sub

    ''' <summary>A new empty folder holding the given files, each a relative path and its text.</summary>
    Friend Function NewFolder(ParamArray files As String()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To files.Length - 1 Step 2
            Dim file As String = Path.Combine(folder, files(i))
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, files(i + 1))
        Next
        Return folder
    End Function
End Module
