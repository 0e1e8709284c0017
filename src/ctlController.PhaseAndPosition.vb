' Keeps the controller panel's model paths and combo boxes consistent as the user picks
' process-variable and output settings. Rename hands each bound control's Tag, with the old and
' new route, to the Utils copy helpers, moves the validity flag to a key built from the new name,
' and only then updates Index, because the earlier steps build old paths from it. The helpers
' rebuild unit labels, decide which phase, charge, side-draw and heat-transfer selectors are
' usable for the chosen location and type, and slide the output-type row into a freed slot. The
' cascade checkbox writes its state to the model unless the panel is initialising.
Imports System.Math
Imports System.Runtime.InteropServices
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SourceGrid2
Imports SourceGrid2.Cells.Editors
Imports SourceGrid2.Cells

Partial Friend Class ctlController
    Inherits ATNodeControl

    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)

#Region "Overrides"

    Public Overrides Sub Rename(ByVal newName As String)

        ' Captured before Route is overwritten below. For newName TC2 the new route is the
        ' ACMAttribute text followed by ("TC2").
        Dim oldRoute As String = Me.Route
        Dim newRoute As String = Me.ACMAttribute & "(""" & newName & """)"

        Me.Route = newRoute

        Utils.CopyStringValue(Me.cmbPVType.Tag, oldRoute, newRoute)
        Utils.CopyIntegerValue(Me.nudPVStage.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbPVPhase.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbPVComponent.Tag, oldRoute, newRoute)

        Utils.CopyStringValue(Me.cmbOPLoc.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbOPType.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbOPCharge.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbOPSideDraw.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.cmbOPPhase.Tag, oldRoute, newRoute)

        ' These controls are keyed on the Cont("...") path instead. Index still holds the old name
        ' here, which is why it is reassigned only at the end.
        oldRoute = "Cont(""" & Me.Index & """)"
        newRoute = "Cont(""" & newName & """)"
        Utils.CopyStringValue(Me.txtPVMin.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.txtPVMax.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.txtOPMin.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.txtOPMax.Tag, oldRoute, newRoute)

        Utils.CopyStringValue(Me.txtPVSetPoint.Tag, oldRoute, newRoute)
        Utils.CopyStringValue(Me.txtGain.Tag, oldRoute, newRoute)
        Utils.CopyRealValue(Me.txtITime.Tag, oldRoute, newRoute)
        Utils.CopyRealValue(Me.txtDTime.Tag, oldRoute, newRoute)
        Utils.CopyRealValue(Me.txtLag.Tag, oldRoute, newRoute)

        ' The flag is read under the old key before ACMValidAtt is replaced, then stored under the
        ' new key. The old key is not cleared here.
        Dim flag As Boolean = Me.ControlContext.resolve(ACMValidAtt).value
        Me.ACMValidAtt = "ControllersValid(" & Chr(34) & newName & Chr(34) & ")"
        Me.ControlContext.resolve(Me.ACMValidAtt).value = flag

        ' Change notifications go out only when the panel is hosted, not in standalone mode.
        If Utilities.IsStandAlone = False Then
            Me.ControlContext.RaiseParameterChanged(Me.ACMValidAtt)
            Me.ControlContext.RaiseParameterChanged("AllControllersValid")
        End If

        ' Must come last, because the Cont route above is built from the old Index.
        Me.Index = newName

    End Sub

    Public Overrides Sub Delete()
        MyBase.Dispose()
    End Sub

#End Region

#Region "Helpers"

    Private Sub UpdatePVUOMs()
        ' For Index TC1 these are Cont("TC1") and ContParam("TC1"). Standalone mode refreshes
        ' variables and reads units from the Cont path. Hosted mode reads them from ContParam.
        Dim str1 As String = "Cont(" & Chr(34) & Me.Index & Chr(34) & ")"
        Dim str2 As String = "ContParam(" & Chr(34) & Me.Index & Chr(34) & ")"

        If Utilities.IsStandAlone Then
            Me.ControlContext.UpdateVariables(str1)
        End If

        If Utilities.IsStandAlone Then
            Me.InitialiseSPUOM(txtPVSetPointUOM, str1)
            Me.InitialiseSPUOM(txtPVMinUOM, str1)
            Me.InitialiseSPUOM(txtPVMaxUOM, str1)
        Else
            Me.InitialiseSPUOM(txtPVSetPointUOM, str2)
            Me.InitialiseSPUOM(txtPVMinUOM, str2)
            Me.InitialiseSPUOM(txtPVMaxUOM, str2)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors UpdatePVUOMs, but only for the two output range labels, since the output has no
    ''' setpoint.
    ''' </summary>
    Private Sub UpdateOPUOMs()

        Dim str1 As String = "Cont(" & Chr(34) & Me.Index & Chr(34) & ")"
        Dim str2 As String = "ContParam(" & Chr(34) & Me.Index & Chr(34) & ")"

        If Utilities.IsStandAlone Then
            Me.ControlContext.UpdateVariables(str1)
        End If

        If Utilities.IsStandAlone Then
            Me.InitialiseOPUOM(txtOPMinUOM, str1)
            Me.InitialiseOPUOM(txtOPMaxUOM, str1)
        Else
            Me.InitialiseOPUOM(txtOPMinUOM, str2)
            Me.InitialiseOPUOM(txtOPMaxUOM, str2)
        End If

    End Sub

    Private Sub EnsurePVPhase()

        Dim str1 As String
        Dim att As String = Me.ACMAttribute & "(" & Chr(34) & Me.Index & Chr(34) & ")"
        str1 = Me.ControlContext.resolve(att).PVType.value

        ' With a condenser that is not Partial, a stage-1 measurement cannot be vapor, so that
        ' choice is removed from the list.
        If CStr(Me.ControlContext.Condenser.CondenserType.value) <> "Partial" Then
            If Me.ControlContext.resolve(att).PVStage.value = 1 Then
                If Me.cmbPVPhase.Items.Contains("Vapor") Then
                    Me.cmbPVPhase.Items.Remove("Vapor")
                End If
            End If
        End If

        ' A list holding only the blank entry leaves nothing to choose, so the selector is
        ' disabled.
        If Me.cmbPVPhase.Items.Count = 1 And Me.cmbPVPhase.Items.Item(0) = " " Then
            EnablePVPhase(False)
        ElseIf Me.cmbPVPhase.Items.Count = 2 Or Me.cmbPVPhase.Items.Count = 1 Then
            EnablePVPhase(False)
            Me.cmbPVPhase.Items.Remove(" ")
            Me.cmbPVPhase.SelectedIndex = 0
            Me.cmbPVPhase.Items.Add(" ")
        Else
            ' With several phases, the selector is enabled only for PV types that depend on phase.
            ' Stage temperature, stage liquid level and an empty or blank type keep it disabled.
            If str1 = "Stage temperature" Or str1 = "Stage liquid level" Or str1 = "" Or str1 = " " Then
                EnablePVPhase(False)
            Else
                EnablePVPhase(True)
            End If
        End If
    End Sub

    Private Sub EnsureOPPhase()

        Dim str1 As String
        Dim str2 As String

        str1 = Me.cmbOPType.SelectedItem.ToString

        Select Case str1

            ' The charge selector belongs only to charge flow and the side-draw selector only to
            ' side-draw flow.
            Case "Flow rate of charge"
                EnableOPCharge(True)
                EnableOPSideDraw(False)
                EnableOPPhase(False)

            Case "Side draw flow rate"
                EnableOPCharge(False)
                EnableOPSideDraw(True)
                EnableOPPhase(False)

            Case "Distillate mole flow rate", "Distillate mass flow rate", _
                 "Reflux mole flow rate", "Reflux mass flow rate", "Reflux ratio"

                EnableOPCharge(False)
                EnableOPSideDraw(False)

                str2 = Me.ControlContext.ValidPhases.value

                ' A phase choice matters only when the valid phases include a second liquid or
                ' free water. Otherwise the blank is selected before the selector is disabled, so
                ' an earlier phase is not kept.
                If str2 = "Vapor-Liquid-Liquid" Or str2 = "Vapor-Liquid-LiquidCondenser" _
                    Or str2 = "Vapor-Liquid-FreeWater" Or str2 = "Vapor-Liquid-FreeWaterCondenser" Then
                    EnableOPPhase(True)
                Else
                    Me.cmbOPPhase.SelectedItem = " "
                    EnableOPPhase(False)
                End If

            Case Else
                EnableOPCharge(False)
                EnableOPSideDraw(False)
                EnableOPPhase(False)

        End Select
    End Sub

    Private Sub EnsureOPPosition()

        Dim str1 As String
        Dim str2 As String
        Dim p1 As Point
        Dim p2 As Point

        ' These two locations act as slots. When the heat-transfer mode combo is hidden, the
        ' output-type row takes its slot. Otherwise the row moves to the phase combo's slot.
        p1 = Me.cmbOPHTMode.Location
        p2 = Me.cmbOPPhase.Location

        str1 = Me.cmbOPLoc.SelectedItem.ToString

        ' A location outside these cases leaves placement and the other selectors unchanged, but
        ' the type combo is still enabled below.
        Select Case str1

            Case "Condenser", "2nd condenser"
                PositionOPType(p1)
                EnableOPHTMode(False)
                EnableOPCharge(False)
                EnableOPSideDraw(False)
                EnableOPPhase(False)

            Case "Charge stream"
                PositionOPType(p2)
                EnableOPHTMode(False)
                EnableOPCharge(True)
                EnableOPSideDraw(False)
                EnableOPPhase(False)

            Case "Side draw"
                PositionOPType(p2)
                EnableOPHTMode(False)
                EnableOPCharge(False)
                EnableOPSideDraw(True)
                EnableOPPhase(False)

            Case "Jacket", "Coils", "External exchanger"
                PositionOPType(p2)
                EnableOPHTMode(True)
                EnableOPCharge(False)
                EnableOPSideDraw(False)
                EnableOPPhase(False)

            Case "Reflux splitter"

                EnableOPHTMode(False)
                EnableOPCharge(False)
                EnableOPSideDraw(False)

                str2 = Me.ControlContext.ValidPhases.value

                PositionOPType(p1)

                If str2 = "Vapor-Liquid-Liquid" Or str2 = "Vapor-Liquid-LiquidCondenser" _
                    Or str2 = "Vapor-Liquid-FreeWater" Or str2 = "Vapor-Liquid-FreeWaterCondenser" Then
                    EnableOPPhase(True)
                Else
                    Me.cmbOPPhase.SelectedItem = " "
                    EnableOPPhase(False)
                End If

        End Select

        EnableOPType(True)

    End Sub

    Private Sub PositionOPType(ByVal p1 As Point)

        ' The label keeps its own X and takes the slot's Y, so it stays on the same row as the
        ' moved combo.
        Dim p2 As New Point(Me.lblOPType.Location().X, p1.Y)
        Me.cmbOPType.Location = p1
        Me.lblOPType.Location = p2

    End Sub

    ''' <summary>
    ''' Checks that the selected charge stream or side draw still exists in the model's list. If it
    ''' does not, an empty entry is added and selected, which drops the stale choice. The check
    ''' applies only to the flow-rate output types listed, and any other att value does nothing.
    ''' </summary>
    Private Sub EnsureStreamExists(ByVal att As String)
        Dim found As Boolean = False
        Dim items As Object
        Dim item As String

        Select Case att
            Case "ChargeStreams"
                If Me.cmbOPLoc.SelectedItem = "Charge stream" AndAlso _
                    (Me.cmbOPType.SelectedItem = "Mass flow rate" Or Me.cmbOPType.SelectedItem = "Mole flow rate" Or Me.cmbOPType.SelectedItem = "Volume flow rate") Then
                    ' Standalone mode checks ChargeStreams. Hosted mode checks AllChargeStreams.
                    If Utilities.IsStandAlone Then
                        items = Me.ControlContext.ChargeStreams.value
                    Else
                        items = Me.ControlContext.AllChargeStreams.value
                    End If
                    For Each item In items
                        If item = Me.cmbOPCharge.SelectedItem Then
                            found = True
                        End If
                    Next
                    If Not found Then
                        Me.cmbOPCharge.Items.Add("")
                        Me.cmbOPCharge.SelectedItem = ""
                    End If
                End If
            Case "SDRec"
                If Me.cmbOPLoc.SelectedItem = "Side draw" AndAlso _
                    (Me.cmbOPType.SelectedItem = "Mass flow rate" Or Me.cmbOPType.SelectedItem = "Mole flow rate") Then
                    items = Me.ControlContext.SDRec.value
                    For Each item In items
                        If item = Me.cmbOPSideDraw.SelectedItem Then
                            found = True
                        End If
                    Next
                    If Not found Then
                        Me.cmbOPSideDraw.Items.Add("")
                        Me.cmbOPSideDraw.SelectedItem = ""
                    End If
                End If
        End Select
    End Sub

#End Region

#Region "Tab Pages"

    Private Sub HH_tabController(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles tabController.HelpRequested
        ' Each help handler passes its own control, so the help lookup can tell the tab strip and
        ' the two pages apart.
        Utilities.callHTMLHelp(Me.ControlContext, Me.tabController, Me.HelpProviderController)
    End Sub

    Private Sub HH_tpgConnections(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles tpgConnections.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgConnections, Me.HelpProviderController)
    End Sub

    Private Sub HH_tpgParameters(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles tpgParameters.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgParameters, Me.HelpProviderController)
    End Sub

#End Region

#Region "Cascade Options"

    Private Sub ChkCascade_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCascade.CheckedChanged

        ' handles the checkbox CheckedChanged event.
        Dim chkBox As CheckBox = CType(sender, CheckBox)
        ' For Index TC1 and a Tag of Cascade this gives Cont("TC1").Cascade.
        Dim pathName As String = "Cont(" & Chr(34) & Me.Index & Chr(34) & ")." & chkBox.Tag
        ' CheckState becomes 0 for unchecked, 1 for checked and 2 for indeterminate.
        Dim value As Double = chkBox.CheckState

        ' Skipped while values are being loaded, so filling the form neither marks the operation
        ' steps dirty nor writes back to the model.
        If Not Me.isInitialising Then

            Utils.FlagOpStepsDirty()
            Me.ControlContext.resolve(pathName).value = value
            Me.Validate()
        End If
    End Sub

#End Region

End Class
