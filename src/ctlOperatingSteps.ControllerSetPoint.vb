' These routines keep an operating-step row's value columns in step with the simulation variables,
' which they reach through ControlContext.resolve using path strings built from ACMAttribute,
' Index and the row's "Index" column. SetControllerSetPointValueTag works out which set-point
' attribute fits the controller named in "Depends", stores that name in the row's "ValueTag" and
' writes it to NewSetPointType. SetRowValue then reads the attribute named by "ValueTag" and fills
' "Value" and "ValueUOM", so the shown value follows the tag once the tag routine has run.
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel.Design

Partial Class ctlOperatingSteps
    Inherits ATNodeControl

#Region "Private methods for setting Values in VariableTable"

    ''' <summary>
    ''' Maps the process-variable type of the controller in "Depends" to a set-point attribute name.
    ''' Any unmatched type gives an empty name, which still replaces "ValueTag" and NewSetPointType;
    ''' SetRowValue then skips that row.
    ''' </summary>
    Private Sub SetControllerSetPointValueTag(ByVal row As DataRow)
        Dim Depends As String = row("Depends")
        Dim attrName As String
        Dim ContPath As String
        Dim PVType, l As Object
        ' The drum-level names skip the ContParam lookup and go straight to NewLevel below.
        If Depends <> "DrumLevel1" And Depends <> "DrumLevel2" And Depends <> "DrumLevel" Then
            ' Chr(34) adds the quotes, so Depends "FC1" gives the path ContParam("FC1").
            ContPath = "ContParam(" & Chr(34) & Depends & Chr(34) & ")"
            PVType = ControlContext.resolve(ContPath).PVType.value
            If PVType = "Distillate mole fraction" Or PVType = "Stage mole fraction" Or PVType = "Condenser mole fraction" Or PVType = "2nd condenser mole fraction" Or PVType = "Pot mole fraction" Then
                attrName = "NewMoleFraction"
            ElseIf PVType = "Distillate mass fraction" Or PVType = "Stage mass fraction" Or PVType = "Condenser mass fraction" Or PVType = "2nd condenser mass fraction" Or PVType = "Pot mass fraction" Then
                attrName = "NewMassFraction"
            ElseIf PVType = "Reflux ratio" Then
                attrName = "NewRefluxRatio"
            ElseIf PVType = "Stage temperature" Or PVType = "Condenser temperature" Or PVType = "2nd condenser temperature" Or PVType = "Pot temperature" Then
                attrName = "NewTemperature"
            ElseIf PVType = "Pot pressure" Then
                attrName = "NewPressure"
            ElseIf PVType = "Stage liquid level" Or PVType = "Pot liquid level" Or PVType = "Drum liquid level" Then
                attrName = "NewLevel"
            ElseIf PVType = "Condenser liquid mass flow rate" Or PVType = "Condenser vapor mass flow rate" Then
                attrName = "NewMassFlow"
            ElseIf PVType = "Condenser liquid molar flow rate" Or PVType = "Condenser vapor molar flow rate" Then
                attrName = "NewMoleFlow"
            ElseIf PVType = "Column pressure drop" Then
                attrName = "NewDPCol"
            ElseIf PVType = "Pot duty" Or PVType = "Jacket heating duty" Or PVType = "Jacket cooling duty" Or PVType = "Coils heating duty" Or PVType = "Coils cooling duty" Or PVType = "External exchanger heating duty" Or PVType = "External exchanger cooling duty" Or PVType = "Pot duty" Then
                attrName = "NewPotDuty"
            ElseIf PVType = "Jacket heating T diff" Or PVType = "Jacket cooling T diff" Or PVType = "Coils heating T diff" Or PVType = "Coils cooling T diff" Or PVType = "External exchanger heating T diff" Or PVType = "External exchanger cooling T diff" Then
                attrName = "NewTDiff"
            ElseIf PVType = "Pot liquid mass holdup" Then
                attrName = "NewMassHoldup"
            ElseIf PVType = "Pot liquid mole holdup" Then
                attrName = "NewMoleHoldup"
            ElseIf PVType = "Pot liquid volume" Then
                attrName = "NewVolumeHoldup"
            Else
                ' Any PV type not listed above ends here with an empty attribute name.
                attrName = ""
            End If
        Else
            attrName = "NewLevel"
        End If

        ' With ACMAttribute "Op", Index "S1" and a row Index of 3, this builds Op("S1").Change(3),
        ' the change entry for this step row.
        ContPath = ACMAttribute & "(" & Chr(34) & Index & Chr(34) & ").Change(" & row("Index") & ")"
        ' Writes only on a difference, so an unchanged tag leaves the row's stored value as it is.
        If row("ValueTag") <> attrName Then row("ValueTag") = attrName
        l = ControlContext.resolve(ContPath)
        l.NewSetPointType.value = attrName
    End Sub

    ''' <summary>
    ''' Fills the row's value and unit from the attribute named by "ValueTag"; an empty tag or a tag
    ''' in none of the cases leaves the row as it is.
    ''' </summary>
    Private Sub SetRowValue(ByVal row As DataRow)
        Dim AttName, Vtag As String
        Vtag = row("ValueTag")
        If Vtag <> "" Then
            AttName = ACMAttribute & "(" & Chr(34) & Index & Chr(34) & ").Change(" & row("Index") & ")." & Vtag
            ' Sets isInitialising during the row writes and then restores the earlier value
            ' instead of clearing it, so a caller that already set the flag keeps it.
            Dim _oldInitialising As Boolean = isInitialising
            isInitialising = True
            Select Case Vtag
                ' Quantities with units are read in CurrentUnits, and the matching unit label goes
                ' into ValueUOM.
                Case "NewVolumeFlow", "NewMassFlow", "NewMoleFlow", "NewPressure", "NewTemperature", "NewCoolMassFlow", "NewDistMassFlow", "NewDistMoleFlow", "NewPotDuty", "NewPotTMed", "NewSubcooling", "NewPotHTC", "NewRefluxMassFlow", "NewRefluxMoleFlow", "NewPotTMedIn", "NewPotFmMed", "NewPotPSteam", "NewPotTSteam", "NewPotFmSteam", "NewMoleFraction", "NewMassFraction", "NewLevel", "NewDPCol", "NewDPStage", "NewStageDuty", "NewMassHoldup", "NewMoleHoldup", "NewVolumeHoldup", "NewSubcooledT", "NewBoilupMassFlow", "NewBoilupMoleFlow", "NewDoseMass", "NewDoseMole", "NewPotTemperature", "NewVentPressure", "NewTDiff"
                    row("Value") = Utilities.FormatValue(ControlContext.resolve(AttName).value("CurrentUnits"))
                    row("ValueUOM") = ControlContext.resolve(AttName).Units
                ' Fractions and ratios have no units, so the raw value is formatted and ValueUOM
                ' is emptied.
                Case "NewVaporFraction", "NewLiquidRec", "NewLiquid1Rec", "NewLiquid2Rec", "NewVaporRec", "NewRefluxRatio", "NewFracVap", "NewRefDumpLRec", "NewRefDumpL1Rec", "NewRefDumpL2Rec"
                    row("Value") = Utilities.FormatValue(ControlContext.resolve(AttName).value)
                    row("ValueUOM") = ""
                ' Mode settings are copied without FormatValue, keeping their raw value.
                Case "NewMode", "NewHTMode", "NewDumptoReceiver"
                    row("Value") = ControlContext.resolve(AttName).value
                    row("ValueUOM") = ""
            End Select
            isInitialising = _oldInitialising
        End If
    End Sub


#End Region
End Class
