''' <summary>
''' Drives a device plug-in's window as a user would: answers its dialogs, finds its controls, picks
''' a page of its function tree and clicks its menu. Shared by Plugin173.Tests and Plugin172.Tests.
''' </summary>
Public Module PluginDriver

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Public Sub TypePassword(ByVal dialog As Form, ByVal typed As String)
        For Each name As String In {"txtPassword", "txtPasswordConfirm"}
            For Each box As Control In dialog.Controls.Find(name, True)
                box.Text = typed
            Next
        Next
    End Sub

    ''' <summary>Types the text into the box key by key, as the keyboard hands each character to its window.</summary>
    Public Sub TypeText(ByVal box As Control, ByVal typed As String)
        Dim windowProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Const WM_CHAR As Integer = &H102
        For Each ch As Char In typed
            windowProc.Invoke(box, New Object() {Message.Create(box.Handle, WM_CHAR, New IntPtr(AscW(ch)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top (the last one opened): answer(form)
    ''' fills it in, then its default button is pressed. Returns the names of the dialogs answered.
    ''' </summary>
    Public Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim asked As New List(Of String)
        Dim pressing As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       asked.Add(form.Name)
                                       If answer IsNot Nothing Then answer(form)
                                       ' Pressed from the message loop, so that a dialog it opens is answered too.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Public Function ShowFunction(ByVal view As Form, ByVal nodeType As [Enum], ByVal viewName As String) As Form
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        Application.DoEvents()
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Public Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Public Sub ClickMenu(ByVal view As Form, ByVal name As String)
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

End Module
