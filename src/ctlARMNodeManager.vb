' Extends the node manager with copy, export and import of named nodes listed in NodeTable. Adding
' a row to NodeTable is followed at once by looking up Nodes under the same name, so the code
' relies on that entry existing right after the row is added. Export and import are shown only for
' the reaction models set, and their enabled state follows EnableButtons.
Imports RxnXML
Imports System.Windows.Forms.DialogResult
Imports AspenCustomModelerLibrary

Friend Class ctlARMNodeManager
    Inherits ctlNodeManager

    Sub New(ByVal name As String, ByVal ACMSet As String, ByVal ACMAtt As String)
        ' isInitialising is True only while the designer setup and field assignments run.
        isInitialising = True
        InitializeComponent()
        mNodeName = name
        ACMSetName = ACMSet
        ACMAttribute = ACMAtt
        ' The exact match "ReactionModelsSet" decides visibility of both export and import.
        btnExport.Visible = ACMSetName = "ReactionModelsSet"
        btnImport.Visible = ACMSetName = "ReactionModelsSet"
        isInitialising = False
    End Sub

    Public Overrides Sub EnableButtons(ByVal state As Boolean)
        MyBase.EnableButtons(state)
        'if its enabled  - depends on state else
        If IsEnabled Then
            btnCopy.Enabled = state
            btnImport.Enabled = state
            btnExport.Enabled = state
        Else
            btnCopy.Enabled = False
            btnImport.Enabled = False
            btnExport.Enabled = False
        End If
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' DoingCopy is reset on both the cancelled path and the normal path.
        DoingCopy = True

        Dim index As Integer
        Dim OrigName As String
        Dim NewName As String
        Dim NodeCntrls As ATNodeControl
        Dim CopiedNodeCntrls As ATNodeControl

        ' The index selects a row in NodeView, the view, and not directly in NodeTable.
        index = grdNodes.CurrentRowIndex
        OrigName = CType(NodeView(index).Row.Item("Name"), String)
        NodeCntrls = CType(Nodes.Item(OrigName), ATNodeControl)

        ' The proposed name comes from the tree node text, for example "Copy R1", and GetNodeName
        ' checks it against NodeTable.
        NewName = "Copy " + TreeNode.Text
        NewName = Utilities.GetNodeName(NewName, "", NodeTable)
        ' Nothing (the dialog cancelled) adds no row; the original name is refused there as not unique.
        If NewName Is Nothing Then
            DoingCopy = False
            Exit Sub
        Else
            If NewName <> OrigName Then
                ' Count taken before the add equals the new row's index, so the added row becomes
                ' the current row.
                grdNodes.CurrentRowIndex = NodeTable.Rows.Count
                Dim CopiedRow As DataRow = NodeTable.NewRow
                CopiedRow.Item("Name") = NewName
                NodeTable.Rows.Add(CopiedRow)
                CopiedNodeCntrls = CType(Nodes.Item(NewName), ATNodeControl)
                ' The new node's settings are filled from the original, and InitialiseFields then
                ' refreshes its fields from them.
                NodeCntrls.Copy(CopiedNodeCntrls)
                CopiedNodeCntrls.InitialiseFields()
            End If
        End If

        DoingCopy = False

    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim rxOb As New ReactionGeneral
        Dim application As Object
        Dim index As Integer
        Dim name As String

        application = ControlContext.Application
        index = grdNodes.CurrentRowIndex
        name = CType(NodeView(index).Row.Item("Name"), String)
        ' Exports the node in the current grid row under its Name.
        rxOb.AMExport(application, name)
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim rxOb As New ReactionGeneral
        Dim application As Object
        Dim NewDataRow As DataRow
        Dim name As String
        Dim found As Boolean = False
        Dim NodeControl As ATNodeControl
        Dim AttributeName As String
        Dim Node As TreeNode = Nothing

        application = ControlContext.Application
        ' name is tested after the load; an empty name means nothing is added or refreshed.
        rxOb.AMLoad(CType(application, AspenCustomModeler), name)

        If name <> "" Then
            ' Linear search by name decides whether the loaded node is new or already listed.
            For Each NewDataRow In NodeTable.Rows
                If NewDataRow.Item("Name") = name Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then
                grdNodes.CurrentRowIndex = NodeTable.Rows.Count
                NewDataRow = NodeTable.NewRow
                NewDataRow.Item("Name") = name
                NodeTable.Rows.Add(NewDataRow)
                NodeControl = CType(Nodes.Item(name), ATNodeControl)

            Else
                ' For a node that is already listed, the library script runs first, and then the
                ' control is rebound to the resolved reaction.
                BSTop.ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "UpdateReactionModels")

                NodeControl = CType(Nodes.Item(name), ATNodeControl)

                AttributeName = NodeControl.ACMValidAtt
                ' The attribute is saved, cleared while ControlContext is reassigned, and restored
                ' afterwards.
                NodeControl.ACMValidAtt = Nothing
                NodeControl.ControlContext = BSTop.ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(name)
                NodeControl.ACMValidAtt = AttributeName

                NodeControl.InitialiseFields()
                ' Selecting and focusing the tree node brings the refreshed node into view.
                Node = NodeControl.TreeNode
                Node.TreeView.SelectedNode = Node
                Node.TreeView.Focus()
            End If
        End If
    End Sub
End Class
