Partial Friend Class ctlController
    Inherits ATNodeControl

#Region "Option lists"

    ''' <summary>
    ''' Removes from cmbPVType the process variables that the current model layout cannot have:
    ''' column, condenser, distillate and drum variables for a "Pot" configuration, the 2nd
    ''' condenser ones without a 2nd condenser, the drum level without a reflux drum, and the
    ''' jacket, coil and external exchanger ones for devices that are not ticked. A stored type
    ''' that is removed leaves the combo with no selection, which ValidatePVType reports.
    ''' </summary>
    Private Sub EnsurePVTypeCorrect()
        Dim isPot As Boolean = (ControlContext.Configuration.value = "Pot")
        Dim has2ndCondenser As Boolean = CStr(ControlContext.Condenser.CondenserType.value).Contains("2nd condenser")
        Dim hasDrum As Boolean = (ControlContext.RefluxDrum.value = "Yes")
        Dim ht As Object = ControlContext.Pot.HeatTransfer
        Dim item As String
        Dim wasInitialising As Boolean = Utils.IsInitialising
        ' The removal is initialisation: the selections it shifts must not write the PV type.
        Utils.IsInitialising = True

        For i As Integer = cmbPVType.Items.Count - 1 To 0 Step -1
            item = cmbPVType.Items(i).ToString
            Dim keep As Boolean = True
            If isPot AndAlso (item.StartsWith("Stage ") OrElse item.StartsWith("Condenser ") OrElse item.StartsWith("2nd condenser ") _
                    OrElse item.StartsWith("Distillate ") OrElse item.StartsWith("Drum ") OrElse item = "Reflux ratio" OrElse item = "Column pressure drop") Then keep = False
            If item.StartsWith("2nd condenser ") AndAlso Not has2ndCondenser Then keep = False
            If item.StartsWith("Drum ") AndAlso Not hasDrum Then keep = False
            If item.StartsWith("Jacket heating ") AndAlso Not ht.JacketHeating.value Then keep = False
            If item.StartsWith("Jacket cooling ") AndAlso Not ht.JacketCooling.value Then keep = False
            If item.StartsWith("Coils heating ") AndAlso Not ht.CoilsHeating.value Then keep = False
            If item.StartsWith("Coils cooling ") AndAlso Not ht.CoilsCooling.value Then keep = False
            If item.StartsWith("External exchanger heating ") AndAlso Not ht.ExtHXHeating.value Then keep = False
            If item.StartsWith("External exchanger cooling ") AndAlso Not ht.ExtHXCooling.value Then keep = False
            If Not keep Then cmbPVType.Items.RemoveAt(i)
        Next
        ' Each removal can shift the selection: the boxes follow the final one.
        cmbPVType_SelectedValueChanged(cmbPVType, EventArgs.Empty)
        Utils.IsInitialising = wasInitialising
    End Sub

    ''' <summary>
    ''' Removes from cmbOPLoc the output locations that the model layout does not have: the
    ''' condensers and the reflux splitter for a "Pot" configuration, the 2nd condenser without
    ''' one, the jacket on a horizontal pot, and each heating device with neither heating nor
    ''' cooling ticked. A stored location that is removed leaves no selection, which
    ''' tpgConnections_Validated reports.
    ''' </summary>
    Private Sub EnsureOPLocCorrect()
        Dim isPot As Boolean = (ControlContext.Configuration.value = "Pot")
        Dim has2ndCondenser As Boolean = CStr(ControlContext.Condenser.CondenserType.value).Contains("2nd condenser")
        Dim ht As Object = ControlContext.Pot.HeatTransfer
        Dim item As String

        For i As Integer = cmbOPLoc.Items.Count - 1 To 0 Step -1
            item = cmbOPLoc.Items(i).ToString
            Dim keep As Boolean = True
            Select Case item
                Case "Condenser", "Reflux splitter"
                    keep = Not isPot
                Case "2nd condenser"
                    keep = Not isPot AndAlso has2ndCondenser
                Case "Jacket"
                    keep = (ht.JacketHeating.value OrElse ht.JacketCooling.value) AndAlso ControlContext.Pot.Orientation.value <> "Horizontal"
                Case "Coils"
                    keep = ht.CoilsHeating.value OrElse ht.CoilsCooling.value
                Case "External exchanger"
                    keep = ht.ExtHXHeating.value OrElse ht.ExtHXCooling.value
            End Select
            If Not keep Then cmbOPLoc.Items.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds cmbPVPhase from the variable's valid values for the chosen process variable:
    ''' "Liquid" only with "Vapor-Liquid" phases, "Liquid 1"/"Liquid 2" only with two liquid
    ''' phases, no "Vapor" for a reflux ratio or for condenser/distillate fractions behind a
    ''' condenser that is not partial. The blank placeholder " " always ends the list, and the
    ''' stored phase is reselected when it is still offered.
    ''' </summary>
    Private Sub SetPhaseOptions()
        Dim phaseVar As Object = ControlContext.resolve(Route & "." & cmbPVPhase.Tag)
        Dim validPhases As String = ControlContext.ValidPhases.value
        Dim condType As String = ControlContext.Condenser.CondenserType.value
        Dim pvType As String = ""
        If cmbPVType.SelectedItem IsNot Nothing Then pvType = cmbPVType.SelectedItem.ToString
        Dim current As String = phaseVar.value
        Dim noVapor As Boolean = (pvType = "Reflux ratio") OrElse _
            (condType <> "Partial" AndAlso (pvType.StartsWith("Distillate ") OrElse pvType.StartsWith("Condenser ")))

        cmbPVPhase.Items.Clear()
        ' Only the types that take a phase, as the PV type handler has them, list any.
        If pvType.EndsWith(" fraction") OrElse (pvType = "Reflux ratio" AndAlso validPhases <> "Vapor-Liquid") Then
            For Each phase As String In phaseVar.ValidValues
                Select Case phase
                    Case " ", ""
                        ' Added once at the end.
                    Case "Liquid"
                        If validPhases = "Vapor-Liquid" Then cmbPVPhase.Items.Add(phase)
                    Case "Liquid 1", "Liquid 2"
                        If validPhases <> "Vapor-Liquid" Then cmbPVPhase.Items.Add(phase)
                    Case "Vapor"
                        If Not noVapor Then cmbPVPhase.Items.Add(phase)
                    Case Else
                        cmbPVPhase.Items.Add(phase)
                End Select
            Next
        End If
        cmbPVPhase.Items.Add(" ")
        If cmbPVPhase.Items.Contains(current) Then cmbPVPhase.SelectedItem = current
    End Sub

#End Region

#Region "Heating device settings"

    ''' <summary>
    ''' Heating or cooling option of the device at loc ("Jacket", "Coils", "External exchanger")
    ''' for the mode "Heating" or "Cooling"; "" for any other location.
    ''' </summary>
    Private Function GetHTOpt(ByVal loc As String, ByVal mode As String) As String
        Dim device As String = HTDeviceName(loc)
        If device = "" Then Return ""
        If mode = "Heating" Then
            Return ControlContext.resolve("Pot.HeatTransfer." & device & "HeatOpt").value
        ElseIf mode = "Cooling" Then
            Return ControlContext.resolve("Pot.HeatTransfer." & device & "CoolOpt").value
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Steam specification ("Pressure" or "Temperature") of the device at loc. Steam only heats,
    ''' so the cooling mode gives "".
    ''' </summary>
    Private Function GetSteamSpec(ByVal loc As String, ByVal mode As String) As String
        Dim device As String = HTDeviceName(loc)
        If device = "" OrElse mode <> "Heating" Then Return ""
        Return ControlContext.resolve("Pot.HeatTransfer." & device & "SteamSpec").value
    End Function

    ''' <summary>
    ''' Steam limiting method ("Latent heat" or maximum duty) of the device at loc; "" when
    ''' cooling.
    ''' </summary>
    Private Function GetSteamLimit(ByVal loc As String, ByVal mode As String) As String
        Dim device As String = HTDeviceName(loc)
        If device = "" OrElse mode <> "Heating" Then Return ""
        Return ControlContext.resolve("Pot.HeatTransfer." & device & "SteamLimit").value
    End Function

    Private Function HTDeviceName(ByVal loc As String) As String
        Select Case loc
            Case "Jacket" : Return "Jacket"
            Case "Coils" : Return "Coils"
            Case "External exchanger" : Return "ExtHX"
        End Select
        Return ""
    End Function

#End Region

#Region "Validation"

    ''' <summary>
    ''' The stored process variable type must be set and still offered in cmbPVType.
    ''' </summary>
    Private Function ValidatePVType() As Boolean
        Dim msg As String = ""
        Dim pvType As String = ControlContext.resolve(Route & "." & cmbPVType.Tag).value

        If pvType Is Nothing OrElse pvType.Trim = "" Then
            msg = "No process variable type selected"
        ElseIf Not cmbPVType.Items.Contains(pvType) Then
            msg = "Invalid process variable type selected"
        End If
        If msg <> "" Then
            AppendMsg(msg)
            ErrProvider.SetError(lblPVType, msg)
            Return False
        End If
        ErrProvider.SetError(lblPVType, "")
        Return True
    End Function

#End Region

#Region "Field descriptions"

    ' Connection fields take their descriptions from ContParam("n"), set point, range and
    ' tuning fields from Cont("n").
    Private Sub Field_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ShowDescription(sender, Route)
    End Sub

    Private Sub Field_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ClearHelp(Me)
    End Sub

    Private Sub FieldCont_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ShowDescription(sender, "Cont(""" & Index & """)")
    End Sub

    Private Sub FieldCont_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ClearHelp(Me)
    End Sub

#End Region

End Class
