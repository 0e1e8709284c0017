' Holds the declarations for a partial setup control derived from BatchSep.ctlABSForm:
' bottom-geometry numbers, phase-option label constants, a dictionary of hidden tree nodes, the
' child controls and two change-notification events. The controls are declared WithEvents, so any
' Handles clause written against these fields stays bound when a field is assigned a new control.
' Every field and event here is only declared; the numeric fields start at zero and the reference
' fields start as Nothing until other code of the class assigns them.
Imports System.Collections.Generic
Imports CDC
Imports CDC.MolecularWeightCalculator
Imports CDC.SpecialFunctions
Imports Reaction.Classes
Imports XmlFunctions
Imports SepMain.Classes

Partial Friend Class ctlSetup
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Ch, fD and kD are plain Double fields with no initializer, so each reads as zero until
    ''' something assigns it.
    ''' </summary>
    Private Ch As Double 'Bottom Clearance
    Private fD As Double ' Bottom Dish Profile depth
    Private kD As Double 'Top to bottom knuckle diameter ratio
    ''' <summary>
    ''' The phase-option labels are compile-time constants; Vapor-Liquid-Liquid and
    ''' Vapor-Liquid-FreeWater each have a twin that differs only by the Condenser suffix.
    ''' </summary>
    Private Const mLIQUIDONLY As String = "Liquid-Only"
    Private Const mVAPORONLY As String = "Vapor-Only"
    Private Const mVAPORLIQUID As String = "Vapor-Liquid"
    Private Const mVAPORLIQUIDLIQUID As String = "Vapor-Liquid-Liquid"
    Private Const mVAPORLIQUIDLIQUIDCONDENSER As String = "Vapor-Liquid-LiquidCondenser"
    Private Const mVAPORLIQUIDFREEWATER As String = "Vapor-Liquid-FreeWater"
    Private Const mVAPORLIQUIDFREEWATERCONDENSER As String = "Vapor-Liquid-FreeWaterCondenser"
    Private Const mSOLIDLIQUID As String = "Solid-Liquid"
    Private Const mVAPORLIQUIDSOLID As String = "Vapor-Liquid-Solid"
    ''' <summary>
    ''' Keyed by Integer and never created here, so it is Nothing until assigned; calling Add with a
    ''' key already present throws, while assigning through the indexer replaces the stored node.
    ''' </summary>
    Private mHideNodes As Dictionary(Of Integer, TreeNode)

    Private Ta As Double

    ''' <summary>
    ''' WithEvents fields unhook handlers from the old control and hook them to the new one whenever
    ''' the field is reassigned.
    ''' </summary>
    Friend WithEvents rbBatchDistillationColumn As System.Windows.Forms.RadioButton
    Friend WithEvents lblNumberOfStages As System.Windows.Forms.Label
    Friend WithEvents nudNumberOfStages As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbValidPhases1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblValidPhases1 As System.Windows.Forms.Label
    Friend WithEvents HelpProviderSetup As System.Windows.Forms.HelpProvider
    Friend WithEvents grpPotOnly As GroupBox
    Friend WithEvents grpSimOption As GroupBox
    Friend WithEvents cmbSimulateExperiment As ComboBox
    Friend WithEvents rbSimulateExperiment As RadioButton
    Friend WithEvents rbExecuteOperatingSteps As RadioButton
    Friend WithEvents grpShortcutSpecifications As GroupBox
    Friend WithEvents cmbVentUOM As ComboBox
    Friend WithEvents txtVent As TextBox
    Friend WithEvents lblVent As Label
    Friend WithEvents chkVentVapor As CheckBox
    Friend WithEvents cmbSpecifyTemperatureUOM As ComboBox
    Friend WithEvents txtSpecifyTemperature As TextBox
    Friend WithEvents cmbSpecifyDutyUOM As ComboBox
    Friend WithEvents txtSpecifyDuty As TextBox
    Friend WithEvents rbSpecifyTemperature As RadioButton
    Friend WithEvents rbSpecifyDuty As RadioButton
    Friend WithEvents lblReactorVolume As Label
    Friend WithEvents txtReactorVolume As TextBox
    Friend WithEvents cmbReactorVolumeUOM As ComboBox
    Friend WithEvents grpModelDetail As GroupBox
    Friend WithEvents rbDetailed As RadioButton
    Friend WithEvents rbShortcut As RadioButton
    Friend WithEvents grpKeyCompAPlus As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblKeyComponentsAPlus As Label
    Friend WithEvents btnRemoveNComponentsAPlus As Button
    Friend WithEvents btnRemove1ComponentAPlus As Button
    Friend WithEvents btnAddNComponentsAPlus As Button
    Friend WithEvents btnAdd1ComponentAPlus As Button
    Friend WithEvents lstAllComponentsAPlus As ListBox
    Friend WithEvents lstKeyComponentsAPlus As ListBox
    Friend WithEvents lblAllComponentsAPlus As Label

    ''' <summary>
    ''' RaiseEvent on either event does nothing when no handler is attached, so raising them before
    ''' any listener subscribes is harmless.
    ''' </summary>
    Public Event PageValidChanged As PageValidChangedEventHandler
    Public Event ValidChanged As ValidChangedEventHandler

    ''' <summary>
    ''' Declared as an IContainer that starts as Nothing until the class assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabSetupTabs As System.Windows.Forms.TabControl
    Friend WithEvents tpgConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents tpgPhases As System.Windows.Forms.TabPage
    Friend WithEvents grpInterPhaseMassTransfer As System.Windows.Forms.GroupBox
    Friend WithEvents lblMassTransferRate As System.Windows.Forms.Label
    Friend WithEvents cmbKLAsolidUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtKLAsolid As System.Windows.Forms.TextBox
    Friend WithEvents lblKLAsolid As System.Windows.Forms.Label
    Friend WithEvents cmbKLAgasUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtKLAgas As System.Windows.Forms.TextBox
    Friend WithEvents lblKLAgas As System.Windows.Forms.Label
    ''' <summary>
    ''' These two radio buttons exclude each other automatically only if they share the same parent
    ''' container.
    ''' </summary>
    Friend WithEvents rbModelMassTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents rbAssumePhaseEquilibrium As System.Windows.Forms.RadioButton
    Friend WithEvents gpbKeyComp As System.Windows.Forms.GroupBox
    Friend WithEvents lblKeyCompInfo As System.Windows.Forms.Label
    Friend WithEvents lblKeyComponents As System.Windows.Forms.Label
    Friend WithEvents btnRemoveNComponents As System.Windows.Forms.Button
    Friend WithEvents btnRemove1Component As System.Windows.Forms.Button

End Class
