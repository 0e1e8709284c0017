' Checks a controller's process-variable settings and returns False when a value is out of range
' or not allowed. It reads the set point, range limits, phase, variable type and condenser type
' through ControlContext. ValidateSetPoint marks the set-point label through ErrProvider and
' appends a message. ValidatePVPhase only returns its result. Both look up their values again on
' each call.
Option Explicit On

Imports System.Text.RegularExpressions

Partial Friend Class ctlController
    Inherits ATNodeControl

#Region "Windows Form Designer generated code "

#End Region

#Region "Data Validation"
    Private Function ValidateSetPoint() As Boolean

        ' While the control is initialising, validation is skipped and the set point counts as
        ' valid.
        If isInitialising Then Return True

        Dim Descriptor, sMsg As String
        Dim SPValue As Double

        Descriptor = "Cont(""" & Index & """)"
        SPValue = ControlContext.resolve(Descriptor).SP.value

        Dim PVMax As Double = ControlContext.resolve(Descriptor).PVMax.value
        Dim PVMin As Double = ControlContext.resolve(Descriptor).PVMin.value

        ' Both bounds are inclusive: with PVMin 0 and PVMax 100, a set point of 100 passes and
        ' 100.5 fails.
        If SPValue < PVMin Or SPValue > PVMax Then
            sMsg = "Set point must be in range " & PVMin.ToString & " to " & PVMax.ToString
            AppendMsg(sMsg)
            ErrProvider.SetError(lblPVSetPoint, sMsg)
            Return False
        Else
            ' Setting an empty error removes any earlier marker once the value is back in range.
            ErrProvider.SetError(lblPVSetPoint, "")
            Return True
        End If
    End Function

    Private Function ValidatePVPhase() As Boolean
        Dim PVPhaseValue As String = String.Empty
        Dim Descriptor As String = String.Empty
        Dim x As Boolean = True
        Dim ValidPhases As String = String.Empty
        Dim Variable As String = String.Empty
        Dim [Partial] As String = String.Empty

        ' A disabled phase selector counts as valid.
        If Not cmbPVPhase.Enabled Then Return x

        Descriptor = ACMAttribute & "(""" & Index & """)"
        PVPhaseValue = ControlContext.resolve(Descriptor).PVPhase.value
        Variable = ControlContext.resolve(Descriptor & ".PVType").value
		ValidPhases = ControlContext.ValidPhases.value
        [Partial] = ControlContext.Condenser.CondenserType.value

        ' A phase value that begins with a space is rejected outright.
        If (System.Text.RegularExpressions.Regex.IsMatch(PVPhaseValue, "^ ")) Then
            Return False
        End If

        ' For vapor-liquid systems, Liquid 1 and Liquid 2 are rejected. Otherwise plain Liquid is
        ' rejected. Both branches reject Vapor for stage temperature or liquid level, and for
        ' distillate fractions unless the condenser is Partial.
        If ValidPhases = "Vapor-Liquid" Then
            If PVPhaseValue = "Liquid 1" Then x = False
            If PVPhaseValue = "Liquid 2" Then x = False
            If PVPhaseValue = "Vapor" Then
                If Variable = "Stage temperature" Then x = False
                If Variable = "Stage liquid level" Then x = False
                If [Partial] <> "Partial" Then
                    If Variable = "Distillate mole fraction" Then x = False
                    If Variable = "Distillate mass fraction" Then x = False
                End If
            End If
        Else
            If PVPhaseValue = "Liquid" Then x = False
            If PVPhaseValue = "Vapor" Then
                If Variable = "Stage temperature" Then x = False
                If Variable = "Stage liquid level" Then x = False
                If [Partial] <> "Partial" Then
                    If Variable = "Distillate mole fraction" Then x = False
                    If Variable = "Distillate mass fraction" Then x = False
                End If
            End If
        End If
        Return x

    End Function

#End Region

End Class
