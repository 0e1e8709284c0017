' Declares the state, child controls and events of a control derived from ATNodeControl that
' collects heating inputs: heating option, duty, steam conditions, heating medium flow and
' temperature, boilup, thermal fluid properties and heat transfer coefficient settings. Every
' child control is a Friend WithEvents field, so methods of the class can bind to its events with
' Handles clauses, and those bindings follow whatever control is later assigned to the field. Two
' public events let a host react when the control's validity changes. A Boolean flag and an
' equipment type field hold per-instance state the class's methods can share.
Imports System.ComponentModel
Partial Class ctlPotHT
    Inherits ATNodeControl

#Region "Declarations"
    ''' <summary>
    ''' A class-level Dim declares a private field, and a Boolean field starts as False until code
    ''' of the class sets it.
    ''' </summary>
    Dim isHeating As Boolean
#End Region


#Region "Enumerations"
    ''' <summary>
    ''' Kept per instance, so two controls of this class can hold different equipment types.
    ''' </summary>
    Private eType As EquipmentType
#End Region

#Region " Component Designer generated code "

    ''' <summary>
    ''' Boilup can be entered on a mass basis here or on a mole basis below, and each text box is
    ''' paired with the combo box declared next to it for its unit.
    ''' </summary>
    Friend WithEvents txtMassBoilup As System.Windows.Forms.TextBox
    Friend WithEvents lblMassBoilup As System.Windows.Forms.Label
    Friend WithEvents cmbMassBoilupUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtMoleBoilup As System.Windows.Forms.TextBox
    Friend WithEvents lblMoleBoilup As System.Windows.Forms.Label
    Friend WithEvents cmbMoleBoilupUOM As System.Windows.Forms.ComboBox
    Friend WithEvents grpThermalFluidProperties As System.Windows.Forms.GroupBox
    Friend WithEvents lblThermalConductivity As System.Windows.Forms.Label
    Friend WithEvents txtThermalConductivity As System.Windows.Forms.TextBox
    Friend WithEvents cmbThermalConductivityUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblThermalViscosity As System.Windows.Forms.Label
    Friend WithEvents txtThermalViscosity As System.Windows.Forms.TextBox
    Friend WithEvents cmbThermalViscosityUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblDensity As System.Windows.Forms.Label
    Friend WithEvents txtDensity As System.Windows.Forms.TextBox
    Friend WithEvents cmbDensityUOM As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Radio buttons that share a container are mutually exclusive in Windows Forms, so the user
    ''' either picks a named fluid from cmbSelectThermalFluid or types conductivity, viscosity and
    ''' density directly.
    ''' </summary>
    Friend WithEvents rdSpecifyFluidProperties As System.Windows.Forms.RadioButton
    Friend WithEvents rdSelectThermalFluid As System.Windows.Forms.RadioButton
    Friend WithEvents grpHeatTransferCoefficient As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two give the same either-or choice for the overall heat transfer coefficient, next to
    ''' the text box and unit combo declared below.
    ''' </summary>
    Friend WithEvents rdCompute As System.Windows.Forms.RadioButton
    Friend WithEvents rdUseOpt As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSelectThermalFluid As System.Windows.Forms.ComboBox
    Friend WithEvents txtHeatTransferCoefficient As System.Windows.Forms.TextBox
    Friend WithEvents cmbHeatTransferCoefficientUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblHeatTransferCoefficient As System.Windows.Forms.Label
    ''' <summary>
    ''' A HelpProvider shows help for the controls it is attached to when the user presses F1.
    ''' </summary>
    Friend WithEvents HelpProviderPotHT As System.Windows.Forms.HelpProvider
    Friend WithEvents grpFilmHTC As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Sieder-Tate inputs are a coefficient f, exponents A, B and C, and two diameters with
    ''' their own unit combos.
    ''' </summary>
    Friend WithEvents grpSiederTate As System.Windows.Forms.GroupBox
    Friend WithEvents lblHydraulicDiameterDh As System.Windows.Forms.Label
    Friend WithEvents cmbHydraulicDiameterDhUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtHydraulicDiameterDh As System.Windows.Forms.TextBox
    Friend WithEvents lblViscosityExponentC As System.Windows.Forms.Label
    Friend WithEvents txtViscosityExponentC As System.Windows.Forms.TextBox
    Friend WithEvents lblPrandtlExponentB As System.Windows.Forms.Label
    Friend WithEvents txtPrandtlExponentB As System.Windows.Forms.TextBox
    Friend WithEvents txtReynoldsExponentA As System.Windows.Forms.TextBox
    Friend WithEvents lblReynoldsExponentA As System.Windows.Forms.Label
    Friend WithEvents txtCoefficientf As System.Windows.Forms.TextBox
    Friend WithEvents lblCoefficientf As System.Windows.Forms.Label
    Friend WithEvents lblNusseltDiameterDn As System.Windows.Forms.Label
    Friend WithEvents cmbNusseltDiameterDnUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtNusseltDiameterDn As System.Windows.Forms.TextBox
    Friend WithEvents cmbFixedFilmHeatTransferCoefficientUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtFixedFilmHeatTransferCoefficient As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Picks between computing the film coefficient from the Sieder-Tate inputs above and entering
    ''' a fixed value with its unit.
    ''' </summary>
    Friend WithEvents rbCalculateFilmHTCSiederTate As System.Windows.Forms.RadioButton
    Friend WithEvents rbFixedFilmHeatTransferCoefficient As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot bind to this tab page's events
    ''' through the field.
    ''' </summary>
    Dim tempTpgFlimHTC As TabPage
#End Region

    ''' <summary>
    ''' RaiseEvent on an event with no attached handler does nothing, so the control works with or
    ''' without a listener.
    ''' </summary>
    Public Event PageValidChanged As PageValidChangedEventHandler
    ''' <summary>
    ''' Kept apart from PageValidChanged so a host can subscribe to either validity signal on its
    ''' own.
    ''' </summary>
    Public Event ValidChanged As ValidChangedEventHandler

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbHeatingCoefficientUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtHeatingCoefficient As System.Windows.Forms.TextBox
    Friend WithEvents cmbHeatingTemperatureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtHeatingTemperature As System.Windows.Forms.TextBox
    Friend WithEvents lblHeatingTemperature As System.Windows.Forms.Label

    Friend WithEvents cmbDutyUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtDuty As System.Windows.Forms.TextBox
    Friend WithEvents lblDuty As System.Windows.Forms.Label
    ''' <summary>
    ''' Paired with lblHeatingOption.
    ''' </summary>
    Friend WithEvents cmbHeatingOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblHeatingOption As System.Windows.Forms.Label
    Friend WithEvents lblSteamP As System.Windows.Forms.Label
    Friend WithEvents cmbSteamPUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtSteamP As System.Windows.Forms.TextBox
    Friend WithEvents cmbSteamTUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtSteamT As System.Windows.Forms.TextBox
    Friend WithEvents lblSteamT As System.Windows.Forms.Label
    ''' <summary>
    ''' Steam is described by pressure, temperature, a spec choice, a limit choice, a maximum duty
    ''' and a mass flow, each numeric value with its own unit combo.
    ''' </summary>
    Friend WithEvents lblSteamSpec As System.Windows.Forms.Label
    Friend WithEvents cmbSteamSpec As System.Windows.Forms.ComboBox
    Friend WithEvents lblSteamLimit As System.Windows.Forms.Label
    Friend WithEvents cmbSteamLimit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMaxDutyUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtMaxDuty As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxDuty As System.Windows.Forms.Label
    Friend WithEvents cmbSteamMassFlowUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtSteamMassFlow As System.Windows.Forms.TextBox
    Friend WithEvents lblSteamMassFlow As System.Windows.Forms.Label
    ''' <summary>
    ''' The heating medium is described by inlet temperature, mass flow and specific heat capacity,
    ''' each with its own unit combo.
    ''' </summary>
    Friend WithEvents txtInletMedT As System.Windows.Forms.TextBox
    Friend WithEvents lblInletMedT As System.Windows.Forms.Label
    Friend WithEvents cmbInletMedTUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMedMassFlowUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtMedMassFlow As System.Windows.Forms.TextBox
    Friend WithEvents lblMedMassFlow As System.Windows.Forms.Label
    Friend WithEvents lblMedSpHtCap As System.Windows.Forms.Label
    Friend WithEvents txtMedSpHtCap As System.Windows.Forms.TextBox
    Friend WithEvents cmbMedSpHtCapUOM As System.Windows.Forms.ComboBox

End Class
