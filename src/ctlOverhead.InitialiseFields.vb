' Resets the overhead page's controls and sends help requests from its tab control and tab pages
' to the shared HTML help call. InitialiseFields is the entry point. When a context exists, the
' page is enabled and the configuration is not "Pot", it marks the page as initialising and runs
' the base class first. It then resets the condenser, second condenser, reflux spec and reflux
' drum controls, attaches page validity to the base handler and validates. The isInitialising flag
' is set for this whole sequence, and bReactorConfigChanged is cleared at its end.
#Region "Imports"

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SourceGrid2
Imports SourceGrid2.Cells.Real
Imports System.Data.Odbc
Imports System.Drawing


#End Region

Partial Friend Class ctlOverhead
    Inherits ctlABSForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each HH_ handler passes its own control along with HelpProviderOverhead, so help is looked
    ''' up for the control that raised the event.
    ''' </summary>
    Private Sub HH_tabOverheadTabs(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabOverheadTabs.HelpRequested
        callHTMLHelp(ControlContext, tabOverheadTabs, HelpProviderOverhead)
    End Sub
    Private Sub HH_tpgCondenser(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgCondenser.HelpRequested
        callHTMLHelp(ControlContext, tpgCondenser, HelpProviderOverhead)
    End Sub
    Private Sub HH_tpgCondenser2(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgCondenser2.HelpRequested
        callHTMLHelp(ControlContext, tpgCondenser2, HelpProviderOverhead)
    End Sub
    Private Sub HH_tpgReflux(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgReflux.HelpRequested
        callHTMLHelp(ControlContext, tpgReflux, HelpProviderOverhead)
    End Sub
    Private Sub HH_tpgRefluxLevel(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgRefluxLevel.HelpRequested
        callHTMLHelp(ControlContext, tpgRefluxLevel, HelpProviderOverhead)
    End Sub

#End Region

#Region " Initialisation And Terminate Methods "


    Public Overrides Sub InitialiseFields()
        ' With a "Pot" configuration, a missing context or a disabled page, no control is reset
        ' and both flags keep their earlier values.
        If Not ControlContext Is Nothing AndAlso IsEnabled AndAlso ControlContext.Configuration.value <> "Pot" Then
            ' The flag is set before any control is reset and cleared only after Validate, so
            ' every reset and the validation run with it true.
            isInitialising = True

            MyBase.InitialiseFields()

            ' This gives the HH_ handlers above the same help namespace as ABDHelpProvider.
            HelpProviderOverhead.HelpNamespace = ABDHelpProvider.HelpNamespace
            InitialiseCondenser()
            InitialiseCondenser2()
            Utils.InitialiseCombo(cmbRefluxSpec, "", Nothing)
            Utils.InitialiseCheckBoxYesNo(chkRefluxDrumRequired, "")
            InitialiseRefluxDrum()

            ' Any earlier subscription is removed first, so a page initialised twice still calls
            ' the base handler once for each PageValidChanged.
            RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            ' Validate runs only after the handler is attached, so any PageValidChanged raised
            ' during validation reaches the base handler.
            Validate()

            bReactorConfigChanged = False
            isInitialising = False
        End If
    End Sub

    Private Sub InitialiseCondenser()
        ' Each text field is reset with an empty value and Nothing, and then its units combo is
        ' reset with an empty value.
        Utils.InitialiseCombo(cmbCondenserType, "", Nothing)
        Utils.InitialiseCombo(cmbPartialCondenserSpec, "", Nothing)
        Utils.InitialiseCombo(cmbSubcooledSpec, "", Nothing)
        Utils.InitialiseText(txtTemperature, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbTemperatureUOM, "")
        Utils.InitialiseText(txtVaporFraction, "", Nothing)
        Utils.InitialiseText(txtTSub, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbTSubUOM, "")
        Utils.InitialiseText(txtDegreeSubcooling, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbDegreeSubcoolingUOM, "")
        Utils.InitialiseText(txtCondensingCoeff, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbCondensingCoeffUOM, "")
        Utils.InitialiseText(txtArea, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbAreaUOM, "")
        Utils.InitialiseText(txtCoolantInletTemperature, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbCoolantInletTemperatureUOM, "")
        Utils.InitialiseText(txtCoolantMassFlow, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbCoolantMassFlowUOM, "")
        Utils.InitialiseText(txtCoolantHeatCapacity, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbCoolantHeatCapacityUOM, "")
    End Sub


#End Region

End Class
