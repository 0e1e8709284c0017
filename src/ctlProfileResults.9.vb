Partial Friend Class ctlProfileResults
    Inherits ctlABSForm

    Private Sub BuildFloodingTable()
    End Sub
    Private Sub UpdateTPFQ()
    End Sub
    Private Sub UpdateCompositions()
    End Sub
    Private Sub UpdateHoldups()
    End Sub
    Private Sub UpdateProperties()
    End Sub
    Private Sub UpdatePropertiesTable()
    End Sub
    Private Sub UpdateFlooding()
    End Sub
    Private Sub UpdateFloodingTable()
    End Sub
    Private Sub UpdateReactions()
    End Sub

End Class
