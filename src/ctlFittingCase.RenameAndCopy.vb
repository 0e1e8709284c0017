Option Strict Off
Option Explicit On

Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

#Region " Renaming "

    ''' <summary>
    ''' Called by the node manager while the set briefly holds both names: the values under the
    ''' old route are copied to the new one and the validity flag moves with them.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)

        Dim newRoute As String = ACMAttribute & "(""" & newName & """)"

        ' Copied through the old Route, so this runs before Route changes at the end.
        ctlExperiment.CopyRouteValues(ControlContext, Route, newRoute)

        ' Read under the old attribute name before ACMValidAtt is repointed.
        Dim wasValid As Boolean = ControlContext.resolve(ACMValidAtt).value
        ACMValidAtt = "FittingCasesValid(""" & newName & """)"
        ControlContext.resolve(ACMValidAtt).value = wasValid

        ' Index and Route change last.
        Index = newName
        Route = newRoute

    End Sub

    ''' <summary>
    ''' Called by the node manager's Copy once the target's row is added: the values under this
    ''' route are copied to the target's route.
    ''' </summary>
    Public Overrides Sub Copy(ByVal target As ATNodeControl)
        ctlExperiment.CopyRouteValues(ControlContext, Route, target.Route)
    End Sub

#End Region

End Class
