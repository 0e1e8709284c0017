Partial Friend Class ctlReactionModel
    Inherits BatchSep.ATNodeControl

#Region " Renaming "

    ''' <summary>
    ''' Called by the node manager while the set briefly holds both names: a structure is added
    ''' under the new name, filled from the old one (as Copy does), the page is bound to it, and
    ''' the old structure is removed last.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)

        Dim oldName As String = Index
        Dim oldContext As Object = ControlContext

        Utils.AddReactionModel(newName)

        ' Read under the old attribute name before ACMValidAtt is repointed.
        Dim wasValid As Boolean = BSTop.ControlContext.resolve(ACMValidAtt).value

        ' ACMValidAtt is cleared while ControlContext is swapped (as the import does), because the
        ' ControlContext setter resolves it on the new structure.
        ACMValidAtt = Nothing
        ControlContext = BSTop.ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(newName)
        Route = ControlContext.GetPath
        CopyReactionModel(oldContext)

        ACMValidAtt = "ReactionModelsValid(""" & newName & """)"
        BSTop.ControlContext.resolve(ACMValidAtt).value = wasValid

        Index = newName
        Utils.RemoveReactionModel(oldName)

    End Sub

#End Region

End Class
