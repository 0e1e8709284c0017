Partial Friend Class ctlHeatTransfer
    Inherits ctlABSForm

#Region " Child pages "

    ''' <summary>
    ''' Tree order of the heating and cooling child pages under Heat Transfer.
    ''' </summary>
    Private Shared ReadOnly ChildNodeOrder() As String = {"Jacket Heating", "Jacket Cooling", "Coils Heating", _
        "Coils Cooling", "External Exchanger Heating", "External Exchanger Cooling"}

    ''' <summary>
    ''' Index at which a new child node goes so that the children keep the order of
    ''' ChildNodeOrder, whichever is ticked first: before the first existing child that comes
    ''' later in that order, else at the end.
    ''' </summary>
    Private Function PositionNode(ByVal node As TreeNode) As Integer
        Dim rank As Integer = Array.IndexOf(ChildNodeOrder, node.Text)
        For i As Integer = 0 To TreeNode.Nodes.Count - 1
            If Array.IndexOf(ChildNodeOrder, TreeNode.Nodes(i).Text) > rank Then Return i
        Next
        Return TreeNode.Nodes.Count
    End Function

    ' A child page's validity shows on its tree node.
    Private Sub JacketHeat_ValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

    Private Sub JacketCool_ValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

    Private Sub CoilHeat_ValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

    Private Sub CoilCoolValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

    Private Sub ExtHXHeatValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

    Private Sub ExtHXCoolValidChanged(ByVal sender As ctlABSForm)
        Utilities.ValidChangeHandler(sender)
    End Sub

#End Region

#Region " Geometry "

    ''' <summary>
    ''' Loads the jacket heights, their shared unit and the covers-head box from the model. The
    ''' page counts as initialising meanwhile, so the unit and check-box handlers write nothing
    ''' back.
    ''' </summary>
    Private Sub InitialiseJacketGeometry()
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        Utils.InitialiseText(txtJacketTopHeight)
        Utils.InitialiseText(txtJacketBottomHeight)
        Utils.InitialiseUnitsCombo(cmbJacketUOM)
        Utils.InitialiseCheckBoxTrueFalse(chkJacketCoversHead)
        isInitialising = wasInitialising
    End Sub

    ''' <summary>
    ''' Loads the coil heights, their shared unit, the coil area and its unit from the model.
    ''' </summary>
    Private Sub InitialiseCoilGeometry()
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        Utils.InitialiseText(txtCoilTopHeight)
        Utils.InitialiseText(txtCoilBottomHeight)
        Utils.InitialiseUnitsCombo(cmbCoilUOM)
        Utils.InitialiseText(txtCoilArea)
        Utils.InitialiseUnitsCombo(cmbCoilAreaUOM)
        isInitialising = wasInitialising
    End Sub

#End Region

End Class
