' Handles the user's edits to the reflux drum inputs on the overhead control: coolant heat
' capacity, subcooling, reflux spec liquids, drum geometry and orientation, and the level
' controller tuning boxes. Each text box commits its value in two ways, on Leave or when Enter is
' pressed, through Utils.NumberUpdate. Each unit combo converts the value in the text box it pairs
' with through Utils.UnitsUpdate. The shared isInitialising flag separates the control's own
' population of its inputs from user edits, and suppresses unit conversion and Me.Validate while
' it is set. Geometry edits raise RefluxGeometryChanged. The drum-required check box, together
' with the PressureHoldups setting, decides whether the geometry and level control groups are
' usable.
Option Strict Off
Option Explicit On

Imports System
Imports System.Text.RegularExpressions

Partial Friend Class ctlOverhead
    Inherits ctlABSForm


    ''' <summary>
    ''' Commits the typed heat capacity when focus leaves the box. Validation runs only for user
    ''' edits, not while the control is filling itself in.
    ''' </summary>
    Private Sub txtCoolantHeatCapacity2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantHeatCapacity2.Leave

        Call Utils.NumberUpdate(sender)

        If Not isInitialising Then
            Me.Validate()

        End If

    End Sub

    Private Sub txtCoolantHeatCapacity2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantHeatCapacity2.KeyPress

        ' Chr(13) is the Enter key, so Enter commits the value the same way leaving the box does.
        ' Setting e.Handled stops the text box from processing that key any further.
        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            If Not isInitialising Then
                Me.Validate()

            End If

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The conversion is skipped while initialising, so that selecting the stored unit during
    ''' population does not convert the value already in the text box. The inner isInitialising test
    ''' repeats the outer one.
    ''' </summary>
    Private Sub cmbCoolantHeatCapacityUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantHeatCapacityUOM2.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtCoolantHeatCapacity2, "", False)

            If Not isInitialising Then
                Me.Validate()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same commit-then-validate pattern as the heat capacity box, here for the degree
    ''' of subcooling.
    ''' </summary>
    Private Sub txtDegreeSubcooling2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDegreeSubcooling2.Leave

        Call Utils.NumberUpdate(sender)

        If Not isInitialising Then
            Me.Validate()

        End If
    End Sub

    Private Sub txtDegreeSubcooling2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDegreeSubcooling2.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            If Not isInitialising Then
                Me.Validate()

            End If

            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Converts the subcooling value into the newly chosen unit, and only for user changes.
    ''' </summary>
    Private Sub cmbDegreeSubcoolingUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDegreeSubcoolingUOM2.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, Me.txtDegreeSubcooling2, "", False)

            If Not isInitialising Then
                Me.Validate()

            End If
        End If


    End Sub

    ''' <summary>
    ''' With Option Strict Off, assigning the Object sender to a ComboBox variable is an implicit
    ''' cast. The choice is stored only for user changes. EnsureLiquidTagsCorrect and then
    ''' InitialiseLiquids run in both cases, so the liquid tags are brought in line with the spec
    ''' before the liquid boxes are refilled.
    ''' </summary>
    Private Sub cmbRefluxSpec_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRefluxSpec.SelectedValueChanged

        Dim comboBox1 As ComboBox

        comboBox1 = sender

        If Not isInitialising Then
            Call Utils.StringUpdate(comboBox1, "", False, False)

        End If

        Call EnsureLiquidTagsCorrect()

        Call InitialiseLiquids()

    End Sub

    ''' <summary>
    ''' Unlike the coolant boxes, the liquid boxes commit their value without calling Me.Validate.
    ''' </summary>
    Private Sub txtLiquid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLiquid1.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    Private Sub txtLiquid1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLiquid1.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    Private Sub txtLiquid2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLiquid2.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    Private Sub txtLiquid2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLiquid2.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' One unit combo serves both liquid boxes, so a change converts txtLiquid1 and txtLiquid2 in
    ''' turn.
    ''' </summary>
    Private Sub cmbRefluxSpecUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRefluxSpecUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtLiquid1, "", False)
            Call Utils.UnitsUpdate(sender, txtLiquid2, "", False)

        End If

    End Sub

    ''' <summary>
    ''' The PressureHoldups value is read before anything else. It decides whether the drum's
    ''' geometry and level control can be edited. Nothing happens when the check box is disabled.
    ''' </summary>
    Private Sub chkRefluxDrumRequired_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefluxDrumRequired.CheckedChanged

        Dim checkBox1 As CheckBox
        Dim s1 As String

        s1 = ControlContext.PressureHoldups.value

        checkBox1 = sender

        If checkBox1.Enabled = True Then

            If Not isInitialising Then
                Call Utils.BooleanUpdate(checkBox1, True)

            End If

            ' Worked cases: checked with PressureHoldups "Calculated" enables both groups. Checked
            ' with any other value disables them, and unchecked also disables them.
            If checkBox1.Checked = True Then
                If s1 <> "Calculated" Then
                    Call EnableGeometry(False)
                    Call EnableLevelControl(False)

                Else
                    Call EnableGeometry(True)
                    Call EnableLevelControl(True)
                End If
            Else
                Call EnableGeometry(False)
                Call EnableLevelControl(False)
            End If

            ' VB's And on two Booleans evaluates both sides. The drum is re-initialised only in
            ' the checked and "Calculated" case.
            If (checkBox1.Checked And s1 = "Calculated") Then

                ' During outer initialisation the flag is already set, so the drum is just filled
                ' in. For a user click, the flag is raised around InitialiseRefluxDrum so that the
                ' handlers fired by its control changes skip their updates and validation. The
                ' flag is then cleared, and the form is validated once.
                If isInitialising Then
                    Call InitialiseRefluxDrum()


                Else
                    isInitialising = True
                    Call InitialiseRefluxDrum()
                    isInitialising = False

                    Me.Validate()

                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Acts only on an enabled combo and a user change. The chosen orientation is stored first, and
    ''' then the set point is re-initialised.
    ''' </summary>
    Private Sub cmbOrientation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrientation.SelectedValueChanged

        Dim comboBox1 As ComboBox

        comboBox1 = sender

        If comboBox1.Enabled = True And Not isInitialising Then

            Call Utils.StringUpdate(comboBox1, "", False, False)

            Call InitialiseRefluxSetPoint()

            ' Worked cases: "Horizontal" labels the dimension box "Length:", and any other
            ' selection labels it "Height:".
            If comboBox1.SelectedItem = "Horizontal" Then
                lblLength.Text = "Length:"
            Else
                lblLength.Text = "Height:"
            End If

            Me.Validate()

        End If

    End Sub

    ''' <summary>
    ''' A head type change stores the choice, resets the set point and marks the geometry as changed
    ''' before validating.
    ''' </summary>
    Private Sub cmbHeadType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHeadType.SelectedValueChanged

        Dim comboBox1 As ComboBox

        comboBox1 = sender

        If comboBox1.Enabled = True And Not isInitialising Then

            Call Utils.StringUpdate(comboBox1, "", False, False)

            Call InitialiseRefluxSetPoint()

            RefluxGeometryChanged = True

            Me.Validate()

        End If

    End Sub

    ''' <summary>
    ''' Each geometry radio passes True to two of the three EnableRefluxGeometry flags and False to
    ''' the third. This one passes True, True, False. The code is written straight into
    ''' ControlContext.Drum(1).GeometrySpec rather than through a Utils helper.
    ''' </summary>
    Private Sub rbRefluxDL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRefluxDL.CheckedChanged

        Call EnableRefluxGeometry(True, True, False)

        If Not isInitialising Then
            ControlContext.Drum(1).GeometrySpec.value = "LD"

            Me.Validate()

        End If

    End Sub

    ''' <summary>
    ''' Passes True, False, True and stores "DV".
    ''' </summary>
    Private Sub rbRefluxDV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRefluxDV.CheckedChanged

        Call EnableRefluxGeometry(True, False, True)

        If Not isInitialising Then
            ControlContext.Drum(1).GeometrySpec.value = "DV"

            Me.Validate()

        End If

    End Sub

    ''' <summary>
    ''' Passes False, True, True and stores "LV".
    ''' </summary>
    Private Sub rbRefluxLV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRefluxLV.CheckedChanged

        Call EnableRefluxGeometry(False, True, True)

        If Not isInitialising Then
            ControlContext.Drum(1).GeometrySpec.value = "LV"

            Me.Validate()

        End If

    End Sub

    ''' <summary>
    ''' RefluxGeometryChanged is raised even while initialising. Only the validation waits for a
    ''' user edit.
    ''' </summary>
    Private Sub txtDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiameter.Leave

        Call Utils.NumberUpdate(sender)

        RefluxGeometryChanged = True

        If Not isInitialising Then
            Me.Validate()

        End If
    End Sub

    ''' <summary>
    ''' The Enter key path does the same as Leave: commit the value, mark the geometry changed,
    ''' validate, and swallow the key.
    ''' </summary>
    Private Sub txtDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiameter.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            RefluxGeometryChanged = True

            If Not isInitialising Then
                Me.Validate()

            End If

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' A diameter unit change converts the value but neither marks the geometry changed nor
    ''' validates.
    ''' </summary>
    Private Sub cmbDiameterUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiameterUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtDiameter, "", False)

        End If

    End Sub

    ''' <summary>
    ''' The length box, whose label reads Length or Height by orientation, follows the diameter
    ''' pattern.
    ''' </summary>
    Private Sub txtLength_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Leave

        Call Utils.NumberUpdate(sender)

        RefluxGeometryChanged = True

        If Not isInitialising Then
            Me.Validate()

        End If
    End Sub

    Private Sub txtLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLength.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            RefluxGeometryChanged = True


            If Not isInitialising Then
                Me.Validate()

            End If

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Converts the length value only. The geometry flag is left untouched.
    ''' </summary>
    Private Sub cmbLengthUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLengthUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtLength, "", False)

        End If

    End Sub

    ''' <summary>
    ''' The volume box follows the same pattern and also marks the geometry changed.
    ''' </summary>
    Private Sub txtVolume_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.Leave

        Call Utils.NumberUpdate(sender)

        RefluxGeometryChanged = True

        If Not isInitialising Then
            Me.Validate()

        End If
    End Sub

    Private Sub txtVolume_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVolume.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            RefluxGeometryChanged = True

            If Not isInitialising Then
                Me.Validate()

            End If

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Converts the volume value into the chosen unit on user changes.
    ''' </summary>
    Private Sub cmbVolumeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVolumeUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtVolume, "", False)

        End If

    End Sub

    ''' <summary>
    ''' Each set point is written twice. The first write uses the box's own Tag. The second uses a
    ''' copy of the Tag with every ".SP" replaced by ".SPo", so a tag such as "X.SP" also updates
    ''' "X.SPo". With Option Strict Off, the Object Tag is converted to a String here.
    ''' </summary>
    Private Sub txtSetPointL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetPointL1.Leave

        Dim textBox1 As TextBox
        Dim s1 As String

        textBox1 = sender

        s1 = textBox1.Tag

        Call Utils.NumberUpdate(sender)

        textBox1.Tag = Regex.Replace(s1, "\.SP", ".SPo")

        Call Utils.NumberUpdate(textBox1, "", False)

        ' Restoring the original Tag is needed. Otherwise the next edit would rewrite ".SPo" to
        ' ".SPoo" and target the wrong path.
        textBox1.Tag = s1

    End Sub

    ''' <summary>
    ''' The Tag is read before the key test, but it is used only on Enter. The double write and the
    ''' restore match the Leave handler.
    ''' </summary>
    Private Sub txtSetPointL1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetPointL1.KeyPress

        Dim textBox1 As TextBox
        Dim s1 As String

        textBox1 = sender

        s1 = textBox1.Tag

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            textBox1.Tag = Regex.Replace(s1, "\.SP", ".SPo")

            Call Utils.NumberUpdate(textBox1, "", False)

            textBox1.Tag = s1

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The second level controller's set point uses the same double write through the ".SPo" form
    ''' of its Tag.
    ''' </summary>
    Private Sub txtSetPointL2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetPointL2.Leave

        Dim textBox1 As TextBox
        Dim s1 As String

        textBox1 = sender

        s1 = textBox1.Tag

        Call Utils.NumberUpdate(sender)

        textBox1.Tag = Regex.Replace(s1, "\.SP", ".SPo")

        Call Utils.NumberUpdate(textBox1, "", False)

        textBox1.Tag = s1

    End Sub

    ''' <summary>
    ''' Enter on the second set point repeats the Leave sequence and then swallows the key.
    ''' </summary>
    Private Sub txtSetPointL2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetPointL2.KeyPress

        Dim textBox1 As TextBox
        Dim s1 As String

        textBox1 = sender

        s1 = textBox1.Tag

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            textBox1.Tag = Regex.Replace(s1, "\.SP", ".SPo")

            Call Utils.NumberUpdate(textBox1, "", False)

            textBox1.Tag = s1

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The gain, integral time and derivative time boxes commit their value without validation and
    ''' without a geometry flag.
    ''' </summary>
    Private Sub txtGainL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGainL1.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    Private Sub txtGainL1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGainL1.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub


    Private Sub txtGainL2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGainL2.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    ''' <summary>
    ''' Enter commits the second gain and swallows the key.
    ''' </summary>
    Private Sub txtGainL2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGainL2.KeyPress

        If e.KeyChar = Chr(13) Then
            Call Utils.NumberUpdate(sender)
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Commits the first controller's integral time.
    ''' </summary>
    Private Sub txtITimeL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtITimeL1.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    Private Sub txtITimeL1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtITimeL1.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    Private Sub txtITimeL2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtITimeL2.Leave

        Call Utils.NumberUpdate(sender)

    End Sub

    Private Sub txtITimeL2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtITimeL2.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' One integral time unit combo converts both controllers' values.
    ''' </summary>
    Private Sub cmbITimeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbITimeUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtITimeL1, "", False)
            Call Utils.UnitsUpdate(sender, txtITimeL2, "", False)


        End If

    End Sub

    ''' <summary>
    ''' Unlike the other Leave handlers, the derivative time is committed only when not
    ''' initialising.
    ''' </summary>
    Private Sub txtDTimeL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTimeL1.Leave

        If Not isInitialising Then
            Call Utils.NumberUpdate(sender)

        End If

    End Sub

    ''' <summary>
    ''' The Enter path has no isInitialising test, so it always commits.
    ''' </summary>
    Private Sub txtDTimeL1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDTimeL1.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The second derivative time box is guarded the same way as the first.
    ''' </summary>
    Private Sub txtDTimeL2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTimeL2.Leave

        If Not isInitialising Then
            Call Utils.NumberUpdate(sender)

        End If

    End Sub

    Private Sub txtDTImeL2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDTimeL2.KeyPress

        If e.KeyChar = Chr(13) Then

            Call Utils.NumberUpdate(sender)

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' One derivative time unit combo converts both controllers' values.
    ''' </summary>
    Private Sub cmbDTimeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDTimeUOM.SelectedValueChanged

        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtDTimeL1, "", False)
            Call Utils.UnitsUpdate(sender, txtDTimeL2, "", False)

        End If

    End Sub

    ''' <summary>
    ''' The first maximum flow box commits its value on Leave only. It has no Enter handler.
    ''' </summary>
    Private Sub txtMaxFlowL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxFlowL1.Leave

        Call Utils.NumberUpdate(sender)

    End Sub


End Class
