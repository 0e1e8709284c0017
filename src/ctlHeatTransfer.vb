' Declares the state of a heat-transfer page built on ctlABSForm: six ctlPotHT fields paired as
' heat and cool for the jacket, the coil and the external exchanger, a PageValidChanged event for
' listeners, and the Windows Forms controls the page shows. Every control is a Friend WithEvents
' field, so handlers bound through a Handles clause follow whichever instance is assigned to the
' field.
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Friend Class ctlHeatTransfer
    Inherits ctlABSForm
#Region "Member Variables"
    'Converger Pot and Jacket
    Private JacketHeat As ctlPotHT
    ''' <summary>
    ''' Each location has one heating and one cooling ctlPotHT field; like any reference field, each
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private JacketCool As ctlPotHT
    'Convergers Drum and Coil
    Private CoilHeat As ctlPotHT
    Private CoilCool As ctlPotHT
    'Convergers External HX
    Private ExtHXHeat As ctlPotHT
    Private ExtHXCool As ctlPotHT

    ''' <summary>
    ''' Public so any holder of the control can subscribe; a RaiseEvent in this class does nothing
    ''' when no handler is attached.
    ''' </summary>
    Public Event PageValidChanged As PageValidChangedEventHandler

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves any Handles-bound
    ''' handlers to that control; Friend keeps them reachable throughout the assembly.
    ''' </summary>
    Friend WithEvents chkHeatLoss As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeatCapacities As System.Windows.Forms.CheckBox
    Friend WithEvents tabHeatTransfer As System.Windows.Forms.TabControl
    Friend WithEvents pnlHeatLossHeatCapacity As System.Windows.Forms.Panel
    Friend WithEvents tpgProcessSideHTC As System.Windows.Forms.TabPage
    Friend WithEvents rbCalculateFilmHeatTransferCoefficient As System.Windows.Forms.RadioButton
    Friend WithEvents rbFixedFilmHeatTransferCoefficient As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each numeric input pairs a TextBox for the value with a ComboBox for its unit, so the text
    ''' alone does not fix the quantity and both must be read together.
    ''' </summary>
    Friend WithEvents cmbFixedFilmHeatTransferCoefficientUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtFixedFilmHeatTransferCoefficient As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdHeatLoss As BatchSep.ctlARMGridInf
    Friend WithEvents grdSideDuty As BatchSep.ctlARMGridInf
    Friend WithEvents grdHeatCap As BatchSep.ctlARMGridInf
    Friend WithEvents lblVesselWallThermalConductivity As System.Windows.Forms.Label
    Friend WithEvents lblVEsselWallThickness As System.Windows.Forms.Label
    Friend WithEvents txtVesselWallThickness As System.Windows.Forms.TextBox
    Friend WithEvents txtVesselWallThermalConductivity As System.Windows.Forms.TextBox
    Friend WithEvents cmbVesselWallThermalConductUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVesselWallThicknessUOM As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds the inputs of a Sieder-Tate style correlation, Nu = f·Re^a·Pr^b·(viscosity ratio)^c,
    ''' with the coefficient f and the exponents a, b and c each entered in its own box.
    ''' </summary>
    Friend WithEvents grpSiederTate As System.Windows.Forms.GroupBox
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
    Friend WithEvents lblAgitatorRotationRate As System.Windows.Forms.Label
    Friend WithEvents cmbAgitatorRotationRateUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtAgitatorRotationRate As System.Windows.Forms.TextBox
    Friend WithEvents cmbAgitatorDiameterUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtAgitatorDiameter As System.Windows.Forms.TextBox
    Friend WithEvents lblAgitatorDiameter As System.Windows.Forms.Label
    Friend WithEvents cmbAgitatorConditions As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAgitator As System.Windows.Forms.ComboBox
    Friend WithEvents lblAgitatorConditions As System.Windows.Forms.Label
    Friend WithEvents lblAgitator As System.Windows.Forms.Label
    Friend WithEvents grpWallHeatTransfer As System.Windows.Forms.GroupBox
    Friend WithEvents lblScaleResistance As System.Windows.Forms.Label
    Friend WithEvents cmbScaleResistanceUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtScaleResistance As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A HelpProvider shows help only for controls given help settings on it.
    ''' </summary>
    Friend WithEvents HelpProviderHeatTransfer As System.Windows.Forms.HelpProvider
End Class
