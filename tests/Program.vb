<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program through AppGlobals.Main in a fresh copy of its folder, and hands its
''' window to a test once the window is idle; the message loop ends when the test returns.
''' </summary>
Module Program
    Public Sub Run(ByVal test As Action(Of ForQcmd))
        Dim folder As String = CopyProgram()
        Directory.SetCurrentDirectory(folder)
        Dim failure As Exception = Nothing
        Dim idle As EventHandler = Nothing
        idle = Sub(sender, e)
                   RemoveHandler Application.Idle, idle
                   Try
                       test(Application.OpenForms.OfType(Of ForQcmd)().Single())
                   Catch ex As Exception
                       failure = ex
                   End Try
                   Application.ExitThread()
               End Sub
        AddHandler Application.Idle, idle
        AppGlobals.Main()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(folder, True)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Raises an event through its protected On... method, as the control itself does.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' Raises a control's Click as a mouse click does.
    ''' </summary>
    Public Sub Click(ByVal control As Control)
        Raise(control, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Clicks a list row: the selection moves, then the list's Click follows.
    ''' </summary>
    Public Sub Pick(ByVal form As ForQcmd, ByVal row As Integer)
        form.ListBoxCmlb.SelectedIndex = row
        Click(form.ListBoxCmlb)
    End Sub

    ''' <summary>
    ''' Clicks the tree node, root or child, that has this text.
    ''' </summary>
    Public Sub Choose(ByVal form As ForQcmd, ByVal text As String)
        Click(form.TreeView1)
        form.TreeView1.SelectedNode = form.TreeView1.Nodes.Cast(Of TreeNode)() _
            .SelectMany(Function(root) New TreeNode() {root}.Concat(root.Nodes.Cast(Of TreeNode)())) _
            .First(Function(node) node.Text = text)
    End Sub

    ''' <summary>
    ''' The words of the rows listed now, read through the program's own DecodeText.
    ''' </summary>
    Public Function Listed() As String()
        Return AppGlobals.mytable.Rows.Cast(Of DataRow)().Select(Function(r) AppGlobals.DecodeText(r(0).ToString(), 20)).ToArray()
    End Function

    ''' <summary>
    ''' A fresh copy of the program's folder: the built program and its data.
    ''' </summary>
    Public Function CopyProgram() As String
        Dim source As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "qcmd-" & Guid.NewGuid().ToString("N"))
        For Each f As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim target As String = folder & f.Substring(source.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Types a keyword and clicks 搜索.
    ''' </summary>
    Public Sub Search(ByVal form As ForQcmd, ByVal keyword As String)
        form.TextBoxGjc.Text = keyword
        form.ButtonSs.PerformClick()
    End Sub
End Module
