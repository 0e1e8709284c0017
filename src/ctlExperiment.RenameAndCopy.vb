Partial Friend Class ctlExperiment
    Inherits ATNodeControl

#Region " Renaming "

    ''' <summary>
    ''' Called by the node manager while the set briefly holds both names: the values under the
    ''' old route are copied to the new one and the validity flag moves with them.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)

        Dim newRoute As String = ACMAttribute & "(""" & newName & """)"

        ' Copied through the old Route, so this runs before Route changes at the end.
        CopyRouteValues(ControlContext, Route, newRoute)

        ' Read under the old attribute name before ACMValidAtt is repointed.
        Dim wasValid As Boolean = ControlContext.resolve(ACMValidAtt).value
        ACMValidAtt = "ExperimentsValid(""" & newName & """)"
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
        CopyRouteValues(ControlContext, Route, target.Route)
    End Sub

    ''' <summary>
    ''' Copies every variable found under oldRoute to the same relative name under newRoute, units
    ''' first so the value is written in the source's units. Used by the Rename and Copy overrides
    ''' here and in ctlFittingCase.
    ''' </summary>
    Friend Shared Sub CopyRouteValues(ByVal context As Object, ByVal oldRoute As String, ByVal newRoute As String)

        Dim R As String = context.Resolve(oldRoute).GetPath
        Dim P As Object
        For Each P In context.Resolve(oldRoute).FindMatchingVariables("~", "", "", True, False, False, False)
            Dim N As String = P.Name
            Dim Units As String
            ' Variables without units throw when Units is read late-bound.
            Try
                Units = P.Units
            Catch ex As Exception
                Units = ""
            End Try
            ' "Blk.Experiments("E1").Reactor.T" under R "Blk.Experiments("E1")" becomes "Reactor.T".
            If N.StartsWith(R) Then N = N.Substring(R.Length + 1)
            Dim F As Object = context.Resolve(newRoute & "." & N)
            If Units <> "" Then F.Units = Units
            F.Value = P.Value
        Next

    End Sub

#End Region

End Class
