' Wires the process-side inputs of ctlHeatTransfer to the shared model: drum and pot mass and heat
' capacity, the film coefficient option, agitator settings, the Nusselt correlation terms, scale
' resistance and the heat capacity grid. Numeric boxes commit their text through
' Utils.NumberUpdate when focus leaves or when Enter is pressed. Unit combos pass the chosen unit
' to their paired box through Utils.UnitsUpdate, and BSTop.ShowDescription runs when a box gains
' focus. Every combo, radio and grid handler exits at once while isInitialising is set, so filling
' the controls in code writes nothing back. Grid validity changes are passed on as
' PageValidChanged events for the tab page that holds the grid.
Imports System.Windows.Forms

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Class ctlHeatTransfer
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Leaving the box commits its text through Utils.NumberUpdate, but unlike the Enter-key path
    ''' below it does not call Validate.
    ''' </summary>
    Private Sub txtDrumMass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumMass.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtDrumMass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrumMass.KeyPress
        ' Pressing Enter commits the value at once, then runs container validation, then sets
        ' Handled so the carriage return is not processed further by the text box. Every other key
        ' falls through to the box unchanged.
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtDrumMass_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumMass.Enter
        ' The focused box itself is passed as sender, so the description shown follows whichever
        ' box has focus.
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' Same commit pattern as the drum mass box: NumberUpdate on leave, and NumberUpdate followed
    ''' by Validate on Enter.
    ''' </summary>
    Private Sub txtDrumHeatCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumHeatCapacity.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtDrumHeatCapacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrumHeatCapacity.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtDrumHeatCapacity_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumHeatCapacity.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtPotMass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotMass.Leave
        Utils.NumberUpdate(sender)
    End Sub

    ''' <summary>
    ''' Same three steps in the same order, so validation always runs after the pot mass text has
    ''' been committed.
    ''' </summary>
    Private Sub txtPotMass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotMass.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPotMass_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotMass.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtPotHeatCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotHeatCapacity.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtPotHeatCapacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotHeatCapacity.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPotHeatCapacity_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotHeatCapacity.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' One mass unit combo serves both vessels. The pot mass box is always converted, but the drum
    ''' mass box only when ControlContext.RefluxDrum.value equals "Yes". Any other value, including
    ''' an empty one, leaves the drum box as it is.
    ''' </summary>
    Private Sub cmbMassUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMassUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtPotMass)
        If ControlContext.RefluxDrum.value = "Yes" Then
            Utils.UnitsUpdate(sender, txtDrumMass)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the mass unit handler for heat capacity, with the same RefluxDrum test deciding
    ''' whether the drum box is included.
    ''' </summary>
    Private Sub cmbHeatCapacityUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHeatCapacityUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtPotHeatCapacity)
        If ControlContext.RefluxDrum.value = "Yes" Then
            Utils.UnitsUpdate(sender, txtDrumHeatCapacity)
        End If
    End Sub

#Region " Heat Transfer Coefficient "

    ''' <summary>
    ''' Column edits, added rows, changed rows and completed deletes in the grid table each trigger
    ''' Validate, unless the controls are being initialised.
    ''' </summary>
    Private Sub grdHeatCap_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdHeatCap.TableColumnChanged
        If isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    Private Sub grdHeatCap_TableRowAddComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeatCap.TableRowAddComplete
        If isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    Private Sub grdHeatCap_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHeatCap.TableRowChanged
        If isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Only the initialisation guard runs here. Revalidation after a delete is done by the
    ''' TableRowDeleteComplete handler below.
    ''' </summary>
    Private Sub grdHeatCap_TableRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHeatCap.TableRowDeleted
        If isInitialising Then Exit Sub
    End Sub

    Private Sub grdHeatCap_TableRowDeleteComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeatCap.TableRowDeleteComplete
        If isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. It reads which button is checked rather than which
    ''' one raised the event, so if both raise CheckedChanged for one click, each run ends in the
    ''' same state. Fixed stores "Fixed" in FilmHTCOptPot and enables the coefficient box, its unit
    ''' combo and EnableFixFilmCoefficient. Calculate stores "Sieder-Tate correlation" and disables
    ''' all three. With neither button checked, nothing changes, and no validation is triggered in
    ''' either case.
    ''' </summary>
    Private Sub rb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles rbFixedFilmHeatTransferCoefficient.CheckedChanged, rbCalculateFilmHeatTransferCoefficient.CheckedChanged
        If isInitialising Then Exit Sub
        If rbFixedFilmHeatTransferCoefficient.Checked Then
            ControlContext.Pot.HeatTransfer.FilmHTCOptPot.value = "Fixed"
            txtFixedFilmHeatTransferCoefficient.Enabled = True
            cmbFixedFilmHeatTransferCoefficientUOM.Enabled = True
            EnableFixFilmCoefficient(True)
        ElseIf rbCalculateFilmHeatTransferCoefficient.Checked Then
            ControlContext.Pot.HeatTransfer.FilmHTCOptPot.value = "Sieder-Tate correlation"
            txtFixedFilmHeatTransferCoefficient.Enabled = False
            cmbFixedFilmHeatTransferCoefficientUOM.Enabled = False
            EnableFixFilmCoefficient(False)
        End If
    End Sub

    ''' <summary>
    ''' The fixed film coefficient box commits the same way as the mass and heat capacity boxes.
    ''' </summary>
    Private Sub txtFixedFilmHeatTransferCoefficient_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixedFilmHeatTransferCoefficient.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtFixedFilmHeatTransferCoefficient_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFixedFilmHeatTransferCoefficient.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtFixedFilmHeatTransferCoefficient_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixedFilmHeatTransferCoefficient.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' This unit combo converts only the fixed film coefficient box.
    ''' </summary>
    Private Sub cmbFixedFilmHeatTransferCoefficientUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFixedFilmHeatTransferCoefficientUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtFixedFilmHeatTransferCoefficient)
    End Sub

    ''' <summary>
    ''' After the new agitator choice is stored, the conditions value is reset on the model item
    ''' that ControlContext.Resolve finds from the conditions combo's Tag. The conditions combo and
    ''' the four correlation boxes (coefficient f and the Reynolds, Prandtl and viscosity exponents)
    ''' are then re-initialised, and Validate runs last, after all model changes.
    ''' </summary>
    Private Sub cmbAgitator_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAgitator.SelectedIndexChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(cmbAgitator)

        ControlContext.Resolve(cmbAgitatorConditions.Tag).Reset("value")
        Utils.InitialiseCombo(cmbAgitatorConditions)
        Utils.InitialiseText(txtCoefficientf)
        Utils.InitialiseText(txtReynoldsExponentA)
        Utils.InitialiseText(txtPrandtlExponentB)
        Utils.InitialiseText(txtViscosityExponentC)
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Stores the new conditions choice and re-initialises the same four correlation boxes as the
    ''' agitator handler. Unlike that handler, it does not reset any model value through Resolve.
    ''' </summary>
    Private Sub cmbAgitatorConditions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAgitatorConditions.SelectedIndexChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(cmbAgitatorConditions)
        Utils.InitialiseText(txtCoefficientf)
        Utils.InitialiseText(txtReynoldsExponentA)
        Utils.InitialiseText(txtPrandtlExponentB)
        Utils.InitialiseText(txtViscosityExponentC)
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Agitator diameter and rotation rate each pair a number box with its own unit combo and
    ''' commit the same way as the other numeric boxes.
    ''' </summary>
    Private Sub txtAgitatorDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAgitatorDiameter.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtAgitatorDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgitatorDiameter.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtAgitatorDiameter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAgitatorDiameter.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' Converts only the agitator diameter box.
    ''' </summary>
    Private Sub cmbAgitatorDiameterUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAgitatorDiameterUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtAgitatorDiameter)
    End Sub

    Private Sub txtAgitatorRotationRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAgitatorRotationRate.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtAgitatorRotationRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgitatorRotationRate.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtAgitatorRotationRate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAgitatorRotationRate.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' Converts only the rotation rate box.
    ''' </summary>
    Private Sub cmbAgitatorRotationRateUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAgitatorRotationRateUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtAgitatorRotationRate)
    End Sub

    ' ====================================================================
    '  Nusselt Formula
    ' ====================================================================

    Private Sub txtNusseltDiameterDn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNusseltDiameterDn.Leave
        Utils.NumberUpdate(sender)
    End Sub

    ''' <summary>
    ''' The Nusselt diameter box commits and validates on Enter, and its unit combo below converts
    ''' only this box.
    ''' </summary>
    Private Sub txtNusseltDiameterDn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNusseltDiameterDn.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtNusseltDiameterDn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNusseltDiameterDn.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbNusseltDiameterDnUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNusseltDiameterDnUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtNusseltDiameterDn)
    End Sub

    ''' <summary>
    ''' Coefficient f and the three exponents are the boxes that the agitator and conditions
    ''' handlers re-initialise. Hand edits to them commit through NumberUpdate like any other
    ''' numeric box.
    ''' </summary>
    Private Sub txtCoefficientf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoefficientf.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtCoefficientf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoefficientf.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtCoefficientf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoefficientf.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtReynoldsExponentA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReynoldsExponentA.Leave
        Utils.NumberUpdate(sender)
    End Sub

    ''' <summary>
    ''' The Reynolds exponent commits and validates on Enter in the same order as the other boxes.
    ''' </summary>
    Private Sub txtReynoldsExponentA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReynoldsExponentA.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtReynoldsExponentA_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReynoldsExponentA.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtPrandtlExponentB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrandtlExponentB.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtPrandtlExponentB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrandtlExponentB.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrandtlExponentB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrandtlExponentB.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtViscosityExponentC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtViscosityExponentC.Leave
        Utils.NumberUpdate(sender)
    End Sub

    ''' <summary>
    ''' The viscosity exponent follows the same Enter-key commit and validate sequence.
    ''' </summary>
    Private Sub txtViscosityExponentC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtViscosityExponentC.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtViscosityExponentC_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtViscosityExponentC.Enter
        BSTop.ShowDescription(sender)
    End Sub

#End Region

#Region "fouling correction"
    '' ====================================================================
    ''  Scale Resistance
    '' ====================================================================

    Private Sub txtScaleResistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleResistance.Leave
        ' Scale resistance follows the same pattern: commit on leave, commit and validate on
        ' Enter, and convert when its unit combo changes.
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub txtScaleResistance_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScaleResistance.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtScaleResistance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleResistance.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbScaleResistanceUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbScaleResistanceUOM.SelectedValueChanged
        ' The guard keeps unit conversion from running while the combo is filled during
        ' initialisation.
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtScaleResistance)
    End Sub
#End Region

#Region " Valid Changed Handler "

    ''' <summary>
    ''' Maps a grid whose validity changed to its tab page and raises PageValidChanged with that
    ''' page and the grid's Valid flag. The sender must be a ctlARMGridInf, otherwise DirectCast
    ''' throws InvalidCastException. Matching uses reference identity, so only grdHeatLoss and
    ''' grdHeatCap raise the event, and any other grid raises nothing.
    ''' </summary>
    Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
        ' Hook up to the ValidChanged event of the rxngrids so we know when
        ' to check page complete status.
        Dim obj As ctlARMGridInf = DirectCast(sender, ctlARMGridInf)
        Dim thePage As TabPage


        ' The two tests are separate Ifs rather than ElseIf, but one object cannot be both grids,
        ' so at most one event is raised per call.
        If obj Is grdHeatLoss Then
            thePage = tpgHeatLoss
            RaiseEvent PageValidChanged(thePage, obj.Valid)
        End If
        If obj Is grdHeatCap Then
            thePage = tpgHeatCapacity
            RaiseEvent PageValidChanged(thePage, obj.Valid)
        End If
    End Sub

#End Region

End Class
