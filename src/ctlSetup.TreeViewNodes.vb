#Region "Imports"

Imports System.Drawing.Text

#End Region

Partial Friend Class ctlSetup
    Inherits ctlABSForm

#Region "Enumerators"

    Private Enum RunMode
        Dynamic = 0
        Optimization = 1
        Estimation = 2
    End Enum

    Private Enum HeadType
        Flat = 1
        Elliptical = 2
        Hemispherical = 4
        Conical = 8
        Torispherical = 16
    End Enum

    Private Enum ABSRunMode
        Simulation = 0
        Fitting
        Optimization
    End Enum

#End Region

#Region "Delegates"

    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)

    Public Delegate Sub ValidChangedEventHandler(ByVal sender As ctlABSForm)

#End Region

#Region "Controls"

#End Region

#Region "Private Fields"

#End Region

#Region "Private Methods"

#Region "Window-level private methods"

    Private Sub RemoveInvalidNodesFromTreeView(ByVal strArr() As String, ByVal bExclude As Boolean)
        Const STR_Pot As String = "Pot"
        Const STR_Detailed As String = "Detailed"
        Const STR_Fitting As String = "Fitting"
        Const STR_OperationSteps As String = "Operating steps"
        Const STR_HeatTransfer As String = "Heat Transfer"
        Const STR_PotGeometry As String = "Pot Geometry"
        Const STR_InitialConditions As String = "Initial Conditions"

        ' The settings are compared as text, so the constants above must match these values
        ' exactly.
        Dim bPot As String = CType(Me.ControlContext.Configuration.value, String)
        Dim bDetailed As String = CType(Me.ControlContext.Pot.ModelDetail.value, String)
        Dim strSimOption As String = CType(Me.ControlContext.SimOption.value, String)
        Dim strFitting As String = CType(Me.ControlContext.AbsRunMode.value, String)

        Try
            'Need to do this in two passes because if we remove a "parent node"
            'at the same time its children are also removed 
            'If we try to remove child nodes along with the parent, 
            'we would run into an exception since there is no direct parent-child relationship
            mHideNodes = New Dictionary(Of Int32, TreeNode)

            'Loop through the root level tree nodes to construct the index list 
            'of root-level nodes to be removed
            For Each tvwN As TreeNode In BSTop.tvwNodeTree.Nodes
                ' When bExclude is True the listed names are hidden; when False every root node
                ' not listed is hidden. Only root nodes are checked, and their children go with
                ' them.
                If (strArr.Contains(tvwN.Text) = bExclude) Then
                    ' Heat Transfer and Pot Geometry stay visible unless the configuration is Pot
                    ' with a model detail other than Detailed.
                    If Not (tvwN.Text = STR_HeatTransfer Or tvwN.Text = STR_PotGeometry) OrElse (bPot = STR_Pot And bDetailed <> STR_Detailed) Then
                        'Initial Conditions node is different from other bc it may only include children
                        If (tvwN.Text <> STR_InitialConditions OrElse (strFitting = STR_Fitting Or ((strSimOption <> STR_OperationSteps And bPot = STR_Pot And bDetailed <> STR_Detailed)))) Then
                            ' Keyed by index, which is unique among root nodes, so Add cannot hit
                            ' a duplicate key.
                            mHideNodes.Add(tvwN.Index, tvwN)
                        End If
                    End If
                End If
            Next

            'Now remove the nodes
            For Each tvwN As KeyValuePair(Of Int32, TreeNode) In mHideNodes
                ' Removal happens only after the scan, so the collection being looped over above
                ' is not changed mid-loop.
                BSTop.tvwNodeTree.Nodes.Remove(tvwN.Value)
            Next

        Catch ex As Exception
            ' Nodes removed before a failure stay removed; the error is shown and the method
            ' returns.
            Dim strMsgCore As String = (ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace)
            Call Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsgCore)
            Return
        End Try
    End Sub

#End Region

#End Region

#Region "Event Methods"

#Region "Control Events"

#Region "tabSetupTabs Events"
     Private Sub HH_tabSetupTabs(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabSetupTabs.HelpRequested
        Call Utilities.callHTMLHelp(Me.ControlContext, Me.tabSetupTabs, Me.HelpProviderSetup)
    End Sub
  Private Sub HH_tpgConfiguration(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgConfiguration.HelpRequested
    Call Utilities.callHTMLHelp(Me.ControlContext, Me.tpgConfiguration, Me.HelpProviderSetup)
  End Sub
  Private Sub HH_tpgPhases(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgPhases.HelpRequested
    Call Utilities.callHTMLHelp(Me.ControlContext, Me.tpgPhases, Me.HelpProviderSetup)
  End Sub
  Private Sub HH_tpgReactions(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgReactions.HelpRequested
    Call Utilities.callHTMLHelp(Me.ControlContext, Me.tpgReactions, Me.HelpProviderSetup)
  End Sub
#End Region

#End Region

#End Region

End Class
