' Fills the advanced settings tab from the shared ControlContext and writes user edits back
' through the Utils update routines. InitialiseFields loads every field, then enables or disables
' groups from the context's initial condition, configuration, pressure holdups, reflux drum and
' valid phases. After that it attaches change handlers to the controls in the total reflux and
' misc groups, and to the performance group only when stand-alone. The isInitialising flag is
' shared by all of this: while it is True, the leave, combo and checkbox handlers skip their
' updates, so filling controls never writes values back.
Partial Public Class ctlAdvanced
    Inherits ctlABSForm

#Region " Code used to make control DLL COM accessible"
    Private Sub HH_TabAdvanced(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles TabAdvanced.HelpRequested
        Utilities.callHTMLHelp(ControlContext, TabAdvanced, HelpProviderAdvanced)
    End Sub
    Private Sub HH_tpgMain(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgMain, HelpProviderAdvanced)
    End Sub

    Public Sub New()
        MyBase.New()
        ' The flag is raised before InitializeComponent so that handlers checking it ignore events
        ' raised while the designer builds the controls.
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        isInitialising = False
    End Sub
#End Region

#Region " Set fields if active tab "
    Public Overrides Sub InitialiseFields()
        ' With no context or a disabled tab, nothing is filled and no handlers are attached.
        If ControlContext Is Nothing OrElse Not IsEnabled Then Exit Sub
        Me.isInitialising = True
        Try
            MyBase.InitialiseFields()
            'must set the helpnamespace as its assigned at run-time
            HelpProviderAdvanced.HelpNamespace = ABDHelpProvider.HelpNamespace
            InitialiseMain()
            AddHandlers(grpTotalReflux)
            AddHandlers(grpMisc)

            If Utilities.IsStandAlone Then
                AddHandlers(grpPerformance)
            End If

        Catch ex As Exception
            Dim Msg As String = ex.Message & ControlChars.CrLf & ex.Source & ControlChars.CrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & ControlChars.CrLf & Msg)
        End Try
        ' This reset sits after the Try/Catch, so the flag is cleared even when an exception was
        ' reported in the message box.
        Me.isInitialising = False

    End Sub

    Private Sub InitialiseMain()
        Utils.InitialiseCombo(cmbFixedPHoldupFlowMeth, "", ttToolTip)
        Utils.InitialiseText(txtInitRelTol, "", ttToolTip)
        Utils.InitialiseText(txtInitAbsTol, "", ttToolTip)
        Utils.InitialiseCheckBoxYesNo(chkLegacy, "")
        Utils.InitialiseCheckBoxYesNo(chkTearHoldups, "")
        Utils.InitialiseCombo(cmbPropertyMode, "", ttToolTip)
        Utils.InitialiseCombo(cmbDrumKLLSpec, "", ttToolTip)
        ' The option is removed after the combo is filled, so it cannot be chosen on this tab.
        cmbDrumKLLSpec.Items.Remove("KLL correlation")
        Utils.InitialiseCheckBoxTrueFalse(chkTearViscosity, "")
        Utils.InitialiseCheckBoxTrueFalse(chkUpdateResults, "")

        ' The group is enabled only for initial condition "Total reflux" with a configuration
        ' other than "Pot". For example, "Total reflux" with "Pot" disables it.
        If ControlContext.InitialCond.value <> "Total reflux" Or ControlContext.Configuration.value = "Pot" Then
            grpTotalReflux.Enabled = False
        Else
            grpTotalReflux.Enabled = True
            ' Fixed holdups enable only the flow method combo, while "Calculated" enables only the
            ' tolerances and tear check box, so just one side is editable.
            If ControlContext.PressureHoldups.value <> "Calculated" Then
                cmbFixedPHoldupFlowMeth.Enabled = True
                txtInitAbsTol.Enabled = False
                txtInitRelTol.Enabled = False
                chkTearHoldups.Enabled = False
            Else
                cmbFixedPHoldupFlowMeth.Enabled = False
                txtInitAbsTol.Enabled = True
                txtInitRelTol.Enabled = True
                chkTearHoldups.Enabled = True
            End If
        End If
        ' The KLL spec is editable only when a reflux drum is present and the phases are not
        ' "Vapor-Liquid".
        If ControlContext.RefluxDrum.value = "Yes" And ControlContext.ValidPhases.value <> "Vapor-Liquid" Then
            lblDrumKLLSpec.Enabled = True
            cmbDrumKLLSpec.Enabled = True
        Else
            lblDrumKLLSpec.Enabled = False
            cmbDrumKLLSpec.Enabled = False
        End If
        grpPerformance.Enabled = Utilities.IsStandAlone
    End Sub

    ''' <summary>
    ''' The method recurses into Panels, so controls nested in panels also get handlers, but other
    ''' container types inside the group are not searched.
    ''' </summary>
    Private Sub AddHandlers(ByVal Parent As System.Windows.Forms.Control)
        For Each ctl As Control In Parent.Controls
            If TypeOf ctl Is System.Windows.Forms.Panel Then
                AddHandlers(ctl)
            End If
            If TypeOf ctl Is System.Windows.Forms.TextBox Then
                AddHandler ctl.Leave, AddressOf txt_Leave
                AddHandler ctl.KeyPress, AddressOf txt_KeyPress
            End If
            If TypeOf ctl Is System.Windows.Forms.ComboBox Then
                AddHandler DirectCast(ctl, System.Windows.Forms.ComboBox).SelectedValueChanged, AddressOf cmb_SelectedValueChanged
            End If
            If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                AddHandler DirectCast(ctl, System.Windows.Forms.CheckBox).CheckedChanged, AddressOf chk_CheckedChanged
            End If
        Next
    End Sub

    'Event Handlers For Main Controls
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not isInitialising Then Utils.NumberUpdate(sender)
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txt As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)
        ' Enter commits the number at once. The flag is raised around the update so flag-checking
        ' handlers skip events during it, and Handled stops the key from reaching the text box.
        If e.KeyChar = vbCr Then
            isInitialising = True
            Utils.NumberUpdate(txt, "", False)
            e.Handled = True
            isInitialising = False
        End If
    End Sub
    Private Sub cmb_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmb As System.Windows.Forms.ComboBox = DirectCast(sender, System.Windows.Forms.ComboBox)
        If isInitialising Then Exit Sub
        Utils.StringUpdate(cmb, "", False, False)
    End Sub
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim chk As System.Windows.Forms.CheckBox = DirectCast(sender, System.Windows.Forms.CheckBox)
        If isInitialising Then Exit Sub
        ' Only the two True/False check boxes pass False as the last argument; every Yes/No box
        ' passes True. Name is read late-bound because sender is typed as Object.
        If sender.Name = "chkTearViscosity" Or sender.name = "chkUpdateResults" Then
            Utils.BooleanUpdate(chk, "", False)
        Else
            Utils.BooleanUpdate(chk, "", True)
        End If
    End Sub
#End Region

End Class
