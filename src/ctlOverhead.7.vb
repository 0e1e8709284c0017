Partial Friend Class ctlOverhead
    Inherits ctlABSForm

    ''' <summary>
    ''' As for the first condenser: with an empty initial charge a partial second condenser must
    ''' not be specified by vapor fraction.
    ''' </summary>
    Private Sub tpgCondenser2_Validated(sender As Object, e As EventArgs)
        Dim newValid As Boolean = True
        Dim Msg As String = ""
        If ControlContext Is Nothing Then Exit Sub

        Dim oldValid As Boolean = Utils.PageValidP(CType(sender, TabPage))

        If ControlContext.InitialCond.value = "Empty" AndAlso _
                System.Text.RegularExpressions.Regex.IsMatch(ControlContext.Condenser2(1).CondenserType.value, "^(Partial)") AndAlso _
                ControlContext.Condenser2(1).PartialSpec.value = "Vapor fraction" Then
            Msg = "Partial spec = Temperature or Coolant temperature when Initial condition = Empty"
            AppendMsg(Msg)
            ErrProvider.SetError(cmbPartialCondenserSpec2, Msg)
            newValid = False
        Else
            ErrProvider.SetError(cmbPartialCondenserSpec2, "")
        End If
        'Notify change of page valid state
        If oldValid <> newValid Then RaiseEvent PageValidChanged(CType(sender, TabPage), newValid)
    End Sub

    ''' <summary>
    ''' A reflux specification must be chosen.
    ''' </summary>
    Private Sub tpgReflux_Validated(sender As Object, e As EventArgs)
        Dim newValid As Boolean = True
        Dim Msg As String = ""
        If ControlContext Is Nothing Then Exit Sub

        Dim oldValid As Boolean = Utils.PageValidP(CType(sender, TabPage))

        If CStr(ControlContext.Split.SpecType.value).Trim = "" Then
            Msg = "Reflux specification not selected"
            AppendMsg(Msg)
            ErrProvider.SetError(cmbRefluxSpec, Msg)
            newValid = False
        Else
            ErrProvider.SetError(cmbRefluxSpec, "")
        End If
        'Notify change of page valid state
        If oldValid <> newValid Then RaiseEvent PageValidChanged(CType(sender, TabPage), newValid)
    End Sub

    ''' <summary>
    ''' The level controller fields are range-checked as they are typed (NumberUpdate), so the
    ''' page holds nothing further to check; its icon is brought back to valid.
    ''' </summary>
    Private Sub tpgRefluxLevel_Validated(sender As Object, e As EventArgs)
        If ControlContext Is Nothing Then Exit Sub
        Dim oldValid As Boolean = Utils.PageValidP(CType(sender, TabPage))
        'Notify change of page valid state
        If Not oldValid Then RaiseEvent PageValidChanged(CType(sender, TabPage), True)
    End Sub

End Class
