' Test support, not a test: starts the control as the start program (host/) does, on the host
' stand-in, and answers the modal dialogs the code opens while a test acts (each message box is
' recorded and closed; another dialog is handed to Answer, then closed if still open).
Imports AspenCustomModelerLibrary
Imports BatchSep

Friend NotInheritable Class Session
    Implements IDisposable

    Public ReadOnly Host As New AspenCustomModeler()
    Public ReadOnly Block As ModelObject
    Public ReadOnly Control As ctlBatchSep
    Public ReadOnly Window As New Form With {.Size = New Size(1000, 720)}
    Public ReadOnly Messages As New List(Of String)
    Public Answer As Action(Of Form)
    ''' <summary>When True, message boxes that ask are answered Yes instead of closed.</summary>
    Public Yes As Boolean
    Private ReadOnly Watcher As New Timer With {.Interval = 20}
    Private ReadOnly Answered As New List(Of Form)

    Public Sub New(Optional ByVal prepare As Action(Of AspenCustomModeler, ModelObject) = Nothing, Optional ByVal components As String() = Nothing)
        Host.Simulation.Flowsheet.Properties.SetComponents(If(components, {"WATER", "METHANOL", "ETHANOL"}))
        Block = Host.Simulation.Flowsheet.AddBlock("B1")
        If prepare IsNot Nothing Then prepare(Host, Block)
        AddHandler Watcher.Tick, AddressOf AnswerDialogs
        Watcher.Start()
        Control = New ctlBatchSep()
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\\BelneLia\\AMSystem\\" + Control.InternalVersion + "\\dir")
            key.SetValue("bin", IO.Path.GetDirectoryName(New Uri(GetType(ctlBatchSep).Assembly.CodeBase).LocalPath))
        End Using
        Control.Dock = DockStyle.Fill
        Window.Controls.Add(Control)
        Window.Show()
        Control.ControlContext = Block
        ' The component timer's first tick (CheckComponentListChange) reinitialises the open page
        ' 3 s after the start; a user acts after it, and so does a test however slowly it runs.
        If Control.ComponentChangeTimer.Enabled Then Control.CheckComponentListChange()
        Pump()
    End Sub

    ''' <summary>The tree node with this text, at any depth (Nothing when there is none).</summary>
    Public Function Node(ByVal text As String) As TreeNode
        For Each n As TreeNode In All(Control.tvwNodeTree.Nodes)
            If n.Text = text Then Return n
        Next
        Return Nothing
    End Function

    Public Iterator Function All(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        For Each n As TreeNode In nodes
            Yield n
            For Each c As TreeNode In All(n.Nodes)
                Yield c
            Next
        Next
    End Function

    ''' <summary>Selects the node as a user's click does and returns its page.</summary>
    Public Function Open(ByVal text As String) As ctlABSForm
        Dim n As TreeNode = Node(text)
        Assert.NotNull(n)
        Control.tvwNodeTree.SelectedNode = n
        Pump()
        Return CType(n.Tag, ctlABSForm)
    End Function

    ''' <summary>Types into a text box as a user does: focus, text, then leave it.</summary>
    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Focus()
        box.Text = text
        Control.tvwNodeTree.Focus()
        Pump()
    End Sub

    ''' <summary>Picks an item from a grid cell's drop-down list as a user does (open, choose, Enter).</summary>
    Public Sub PickCell(ByVal dgv As DataGridView, ByVal row As Integer, ByVal key As Object, ByVal text As String)
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(row).Cells(key)
        dgv.BeginEdit(True)
        Pump()
        Dim list As ListBox = dgv.Controls.OfType(Of ListBox)().Single()
        list.SelectedItem = list.Items.Cast(Of Object)().First(Function(i) i.ToString() = text)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New KeyEventArgs(Keys.Enter)})
        Pump()
    End Sub

    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f Is Window OrElse Not f.Visible Then Continue For
            If Not Answered.Contains(f) Then Answered.Add(f)
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes")
                If Yes AndAlso b IsNot Nothing Then b.PerformClick()
            ElseIf Answer IsNot Nothing Then
                Dim act As Action(Of Form) = Answer
                Answer = Nothing
                act(f)
            End If
            If Not f.IsDisposed AndAlso f.Visible Then f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watcher.Stop()
        ' The code leaves the dialogs it showed to the finalizer, which under Mono may fail in GDI+.
        For Each f As Form In Answered
            f.Dispose()
        Next
        Window.Close()
        Window.Dispose()
        ' libgdiplus is not safe against the finalizer thread freeing fonts while a test draws:
        ' finalize between tests, while nothing else draws.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
