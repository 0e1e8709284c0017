' Keyboard, focus and click handlers for the section control's text boxes, numeric up-downs and
' radio buttons write edited values into the model entry found through ControlContext at Route,
' then call Validate. Enter in a text box commits through txt_KeyPressOrLeave, and leaving the box
' does the same unless bInKeyPressorLeave is set. Escape restores the displayed text from the
' model or from cTPSARPack's packing data. Up-down and option handlers return early while
' isInitialising is True, so loading values into the controls does not write them back.
Imports System.Windows.Forms
Imports BelneLia.Util

Partial Friend Class ctlInternalSection
    Inherits ATNodeControl

    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txtchanged As TextBox = CType(sender, TextBox)
        If e.KeyChar = vbCr Then
            txt_KeyPressOrLeave(sender)
            e.Handled = True
            Me.Validate()
        ElseIf e.KeyChar = Chr(Keys.Escape) Then
            ' Only these packing-parameter boxes get the custom Escape restore. Any other text box
            ' is reset by Utils.InitialiseTPSARText.
            If txtchanged.Name.Equals("txtVPackSurfArea") OrElse txtchanged.Name.Equals("txtVPackFac") OrElse txtchanged.Name.Equals("txtVPackSize") OrElse txtchanged.Name.Equals("txtVPackVoidFrac") OrElse txtchanged.Name.Equals("txtVPackStichlParam1") OrElse txtchanged.Name.Equals("txtVPackStichlParam2") OrElse txtchanged.Name.Equals("txtVPackStichlParam3") Then
                Dim aTPSARChange As Object = ControlContext.Resolve(Route & "." & txtchanged.Tag)
                ' When the model's base value is exactly 1.0E+35, the text comes from the packing
                ' data if cTPSARPack is defined, or is cleared if it is not. Any other value is
                ' shown in current units.
                If Not cTPSARPack.IsDefined And aTPSARChange.Value("BaseUnits") = 1.0E+35 Then
                    txtchanged.Text = ""
                ElseIf cTPSARPack.IsDefined And aTPSARChange.Value("BaseUnits") = 1.0E+35 Then
                    Select Case txtchanged.Name
                        Case "txtVPackFac"
                            ' The stored factor is taken as 1/m, converted to base units, then
                            ' converted to the unit selected in cboVPackFacUOM. Size and surface
                            ' area follow the same pattern with their own units and combo boxes.
                            txtchanged.Text = Utilities.FormatValue(aTPSARChange.ConvertFromBaseUOM(aTPSARChange.ConvertToBaseUOM(cTPSARPack.PackData.Factor, "1/m"), cboVPackFacUOM.Text))
                        Case "txtVPackSize"
                            txtchanged.Text = Utilities.FormatValue(aTPSARChange.ConvertFromBaseUOM(aTPSARChange.ConvertToBaseUOM(cTPSARPack.PackData.PackSize, "m"), cboVPackSizeUOM.Text))
                        Case "txtVPackSurfArea"
                            If Utilities.IsStandAlone = True Then
                                ' The stored surface area is read with the unit code "m2/m3" in
                                ' stand-alone mode and "SQM/CUM" otherwise.
                                txtchanged.Text = Utilities.FormatValue(aTPSARChange.ConvertFromBaseUOM(aTPSARChange.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "m2/m3"), cboVPackSurfAreaUOM.Text))
                            Else
                                txtchanged.Text = Utilities.FormatValue(aTPSARChange.ConvertFromBaseUOM(aTPSARChange.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "SQM/CUM"), cboVPackSurfAreaUOM.Text))
                            End If
                        Case "txtVPackVoidFrac"
                            ' Void fraction and the three C values are shown as stored, with no
                            ' unit conversion.
                            txtchanged.Text = Utilities.FormatValue(cTPSARPack.PackData.VoidFraction)
                        Case "txtVPackStichlParam1"
                            txtchanged.Text = Utilities.FormatValue(cTPSARPack.PackData.C1)
                        Case "txtVPackStichlParam2"
                            txtchanged.Text = Utilities.FormatValue(cTPSARPack.PackData.C2)
                        Case "txtVPackStichlParam3"
                            txtchanged.Text = Utilities.FormatValue(cTPSARPack.PackData.C3)
                    End Select
                ElseIf txtchanged.Name.Equals("txtVPackCapacity") And aTPSARChange.Value("BaseUnits") = 1.0E+35 Then
                    txtchanged.Text = ""
                Else
                    txtchanged.Text = Utilities.FormatValue(aTPSARChange.Value("CurrentUnits"))
                End If
                aTPSARChange = Nothing
            Else
                Utils.InitialiseTPSARText(sender, Route)
            End If
            ' Marking the key handled stops the Escape character from reaching the text box.
            e.Handled = True
            Me.Validate()
        End If
        ' This runs for every key pressed in the void fraction box, not just Enter or Escape. It
        ' copies any non-empty text into the VoidFracAct entry.
        If txtchanged.Name.Equals("txtVPackVoidFrac") And txtchanged.Text <> "" Then
            ControlContext.Resolve(Route & ".VoidFracAct").value = txtchanged.Text
        End If
        txtchanged = Nothing
    End Sub


    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' While bInKeyPressorLeave is True, this exit stops a Leave raised during a commit from
        ' committing the same box again.
        If bInKeyPressorLeave = True Then
            Exit Sub
        End If
        txt_KeyPressOrLeave(sender)
        Me.Validate()
    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Entering a box only shows the field's description; no value is written.
        BSTop.ShowDescription(sender, Route)
    End Sub

    Private Sub nud_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter commits the up-down's value immediately instead of waiting for validation.
        If e.KeyChar = vbCr AndAlso Not isInitialising Then
            Utils.NumberUpdate(sender, Route)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim updown As NumericUpDown = CType(sender, NumericUpDown)
        If isInitialising Then
            Exit Sub
        End If
        ' The pass count also affects which controls are enabled and the rows of the DC table, so
        ' both are refreshed after the value is stored.
        If updown.Name.Equals("nudVTraySpecPasses") Then
            Utils.NumberUpdate(updown, Route, False, False)
            EnableControls()
            Me.BuildDCTable()
        Else
            Utils.NumberUpdate(updown, Route, False, False)
        End If
        Me.Validate()
    End Sub

    Private Sub opt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim opt As Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
        If Me.isInitialising Then
            Exit Sub
        End If
        Utils.BooleanUpdateTrueFalse(opt, Route)
        EnableControls()
        ' Valve area and valve panel form a pair. Clicking either writes both buttons' current
        ' states to the model, then refreshes enablement again.
        Select Case opt.Name
            Case "optVTrayValveArea"
                Utils.BooleanUpdateTrueFalse(opt, Route)
                Utils.BooleanUpdateTrueFalse(Me.optVTrayValvePanel, Route)
                EnableControls()
            Case "optVTrayValvePanel"
                Utils.BooleanUpdateTrueFalse(opt, Route)
                Utils.BooleanUpdateTrueFalse(Me.optVTrayValveArea, Route)
                EnableControls()
        End Select
    End Sub

    Private Sub nud_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If isInitialising Then
            Exit Sub
        End If
        ' Validation commits the value with NumberUpdate's default options, whereas ValueChanged
        ' passes False for both.
        Utils.NumberUpdate(sender, Route)
    End Sub

End Class
