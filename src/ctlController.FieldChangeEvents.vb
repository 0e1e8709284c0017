Partial Friend Class ctlController
    Inherits ATNodeControl

#Region "Validation"

    ''' <summary>
    ''' Runs both tab checks, then the base validation, and returns Valid as it stands afterwards.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        tabController_Validated(tabController, New EventArgs)
        MyBase.Validate()
        Return Valid
    End Function

    Private Sub tabController_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabController.Validated
        ' Cleared first so the help shows only the messages from this pass.
        ErrorMsg = ""
        tpgConnections_Validated(tpgConnections, e)
        tpgParameters_Validated(tpgParameters, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub

#End Region

#Region "Connections"

    ' Connection fields live under ContParam("n") (Route). While the page loads, InitialiseFields
    ' sets up the dependent fields itself, so these handlers do nothing then.
    Private Sub cmbPVPhase_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPVPhase.SelectedValueChanged, cmbPVComponent.SelectedValueChanged, cmbOPPhase.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), Route)
        Validate()
    End Sub

    Private Sub nudPVStage_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPVStage.ValueChanged
        If isInitialising Then Exit Sub
        Utils.NumberUpdate(CType(sender, NumericUpDown), Route)
        Validate()
    End Sub

    Private Sub nudPVStage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudPVStage.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(CType(sender, NumericUpDown), Route)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A new location shows its own output fields and rebuilds the output types.
    ''' </summary>
    Private Sub cmbOPLoc_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOPLoc.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), Route)
        InitialiseOPArea()
        Validate()
    End Sub

    ''' <summary>
    ''' The charge stream's or side draw's flow basis and the device's heating mode decide which
    ''' output types are offered, so the list is rebuilt keeping the current choice.
    ''' </summary>
    Private Sub cmbOPCharge_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOPCharge.SelectedValueChanged, cmbOPSideDraw.SelectedValueChanged, cmbOPHTMode.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), Route)
        EnsureOPTypeCorrect(True)
        Validate()
    End Sub

    ''' <summary>
    ''' The output range takes the units of the chosen output type.
    ''' </summary>
    Private Sub cmbOPType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOPType.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), Route)
        UpdateOPUOMs()
        Validate()
    End Sub

#End Region

#Region "Parameters"

    ' Set point, range and tuning fields live under Cont("n").
    Private Sub txtPVSetPoint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPVSetPoint.KeyPress
        If e.KeyChar = vbCr Then
            txtPVSetPoint_Leave(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    Private Sub txtParameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPVMin.Leave, txtPVMax.Leave, _
            txtOPMin.Leave, txtOPMax.Leave, txtGain.Leave, txtITime.Leave, txtDTime.Leave, txtLag.Leave
        Utils.NumberUpdate(CType(sender, TextBox), "Cont(""" & Index & """)")
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtParameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPVMin.KeyPress, txtPVMax.KeyPress, _
            txtOPMin.KeyPress, txtOPMax.KeyPress, txtGain.KeyPress, txtITime.KeyPress, txtDTime.KeyPress, txtLag.KeyPress
        If e.KeyChar = vbCr Then
            txtParameter_Leave(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    Private Sub cmbITimeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbITimeUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(CType(sender, ComboBox), txtITime, "Cont(""" & Index & """)", False)
            Validate()
        End If
    End Sub

    Private Sub cmbDTimeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDTimeUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(CType(sender, ComboBox), txtDTime, "Cont(""" & Index & """)", False)
            Validate()
        End If
    End Sub

    Private Sub cmbLagUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLagUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(CType(sender, ComboBox), txtLag, "Cont(""" & Index & """)", False)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' The checked button's Tag ("Direct" or "Reverse") is written to Action.
    ''' </summary>
    Private Sub rbAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDirect.Click, rbReverse.Click
        If isInitialising Then Exit Sub
        Utils.StringUpdate(gpbAction, "Cont(""" & Index & """)")
        Validate()
    End Sub

    Private Sub chkPVTrack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPVTrack.CheckedChanged
        ' BooleanUpdate flags the steps dirty before it looks at initialising, so it is held back here.
        If isInitialising Then Exit Sub
        Utils.BooleanUpdate(CType(sender, CheckBox), "Cont(""" & Index & """)", True)
        Validate()
    End Sub

#End Region

End Class
