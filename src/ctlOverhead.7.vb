Partial Friend Class ctlOverhead
    Inherits ctlABSForm

    Private Sub tpgCondenser2_Validated(sender As Object, e As EventArgs)
    End Sub

    Private Sub tpgReflux_Validated(sender As Object, e As EventArgs)
    End Sub

    Private Sub tpgRefluxLevel_Validated(sender As Object, e As EventArgs)
    End Sub

End Class
