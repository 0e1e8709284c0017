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
        If gpbGeometry.Enabled AndAlso Not RefluxGeometryValid() Then newValid = False
        'Notify change of page valid state
        If oldValid <> newValid Then RaiseEvent PageValidChanged(CType(sender, TabPage), newValid)
    End Sub

    ''' <summary>
    ''' The reflux drum's geometry, checked and completed as ctlPotGeometry does the pot's: the
    ''' dimension the spec leaves out is worked out from the other two (both heads are of the
    ''' drum's one head type), all three must be valid, and after an edit has set
    ''' RefluxGeometryChanged the derived value is written to Drum(1).
    ''' </summary>
    Private Function RefluxGeometryValid() As Boolean
        Dim newValid As Boolean = True
        Dim geo As String = ControlContext.Drum(1).GeometrySpec.value
        Dim headtype As String = ControlContext.Drum(1).HeadType.value
        Dim height As Double = ControlContext.Drum(1).Length.value
        Dim diameter As Double = ControlContext.Drum(1).Diameter.value
        Dim volume As Double = ControlContext.Drum(1).V.value
        Dim errMsg As String = ""

        Select Case geo
            Case "LD"
                volume = CalculateVolume(headtype, headtype, diameter, height)
            Case "DV"
                height = CalculateHeight(headtype, headtype, diameter, volume)
            Case "LV"
                diameter = CalculateDiameter(headtype, headtype, height, volume)
        End Select

        If diameter <= 0 Then
            errMsg = "Invalid diameter for reflux drum, " & diameter
            AppendMsg(errMsg)
            ErrProvider.SetError(lblDiameter, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblDiameter, "")
        End If

        If volume <= 0 Then
            errMsg = "Invalid volume for reflux drum, " & volume
            AppendMsg(errMsg)
            ErrProvider.SetError(lblVolume, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblVolume, "")
        End If

        If (headtype = "Flat" And height <= 0) Or height < 0 Then
            errMsg = "Invalid height for reflux drum " & height
            AppendMsg(errMsg)
            ErrProvider.SetError(lblLength, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblLength, "")
        End If

        If newValid And RefluxGeometryChanged Then
            RefluxGeometryChanged = False
            Select Case geo
                Case "LD"
                    If ControlContext.Drum(1).V.value <> volume Then ControlContext.Drum(1).V.value = volume
                Case "DV"
                    If ControlContext.Drum(1).Length.value <> height Then ControlContext.Drum(1).Length.value = height
                Case "LV"
                    If ControlContext.Drum(1).Diameter.value <> diameter Then ControlContext.Drum(1).Diameter.value = diameter
            End Select
        End If
        Return newValid
    End Function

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
