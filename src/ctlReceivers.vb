' Holds the state, child controls and setup of a form control for receiver settings. It has a tab
' control with distillate and side-draw pages, numeric selectors for the liquid, vapour and
' reflux-dump receivers of two condensers, a DataGrid for side draws and a separate grid for
' distillate products. The constructor keeps isInitialising True across both InitializeComponent
' and InitialiseEventHandlers. Dispose releases the designer container before handing off to the
' base class.
#Region "Imports"

Imports System.Windows.Forms
Imports System.drawing
Imports System.Resources
Imports Infragistics.Win.UltraWinGrid

Imports SharedFunctions.clsMathsFunctions
Imports NORVOTOR.Events
Imports BatchSep.RXN.Components
Imports NORVOTOR.ChangeControl
Imports BatchSep.RXN
Imports BatchSep.RXN.Components.TowerAndRotatingModels
Imports Infragistics.Win

#End Region

Partial Friend Class ctlReceivers
    Inherits ctlABSForm

#Region "Declares"
    ''' <summary>
    ''' Both tables are declared WithEvents, so their row and column events can be handled by
    ''' Handles clauses in this class; assigning a new table moves those handlers to it.
    ''' </summary>
    Private WithEvents mSideDraws As DataTable
    Private WithEvents mPotSideDraws As DataTable        ' Potential Side Draws are based on the Unit - so we get into trouble if we assign the mPotSideDraws object to point at the Constant UnitStage.PotSideDraws
    ''' <summary>
    ''' A DataGridTableStyle applies only to a System.Windows.Forms.DataGrid, which here is
    ''' grdSideDraws alone, since grdDistProducts is a ctlARMGridInf.
    ''' </summary>
    Private mStyle As DataGridTableStyle
    ''' <summary>
    ''' Created together with the control, so it starts as an empty list and is never Nothing before
    ''' first use.
    ''' </summary>
    Private mACMSetCache As New ArrayList

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        ' Set before the designer code runs, so property assignments that raise events on
        ' WithEvents controls happen while the flag reads True. It is cleared only after handlers
        ' are wired; if either call throws, the flag stays True.
        isInitialising = True
        InitializeComponent()
        InitialiseEventHandlers()
        isInitialising = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer container can be Nothing when no components were added, and managed cleanup
        ' runs only on the disposing path, not from a finaliser.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is always disposed, whether or not there was a container to release.
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Column Formula"

    Private newName As String = ""
    Private RejectRow As Boolean = False
    Private nRecChanged As Boolean = False

#End Region

#Region "Distillate Product Streams Grid"

    Private bInPopulateDistProducts As Object = False

#End Region

#Region "Controls"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabReceivers As System.Windows.Forms.TabControl
    Friend WithEvents tpgDistillate As System.Windows.Forms.TabPage
    Friend WithEvents tpgSideDraws As System.Windows.Forms.TabPage
    Friend WithEvents pnlSideDraws As System.Windows.Forms.Panel
    Friend WithEvents grdSideDraws As System.Windows.Forms.DataGrid
    Friend WithEvents pnlDistReceivers As System.Windows.Forms.Panel
    Friend WithEvents lblCondenser2 As System.Windows.Forms.Label
    Friend WithEvents lblCondenser1 As System.Windows.Forms.Label
    Friend WithEvents nudVaporReceiver2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLiquid2Receiver2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLiquid1receiver2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLiquidReceiver2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVaporReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLiquid2Receiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLiquid1Receiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLiquid2Receiver As System.Windows.Forms.Label
    Friend WithEvents lblVaporReceiver As System.Windows.Forms.Label
    Friend WithEvents lblLiquid1Receiver As System.Windows.Forms.Label
    Friend WithEvents nudLiquidReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLiquidReceiver As System.Windows.Forms.Label
    Friend WithEvents lblNReceivers As System.Windows.Forms.Label
    Friend WithEvents nudNReceivers As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkRefluxDumpPresent As System.Windows.Forms.CheckBox
    Friend WithEvents lblDumpReceiver As System.Windows.Forms.Label
    Friend WithEvents nudRefluxDumpReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbldumpl2receiver As System.Windows.Forms.Label
    Friend WithEvents lbldumpl1receiver As System.Windows.Forms.Label
    Friend WithEvents nudL2RefluxDumpReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudL1RefluxDumpReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpDistProducts As System.Windows.Forms.GroupBox
    Friend WithEvents grdDistProducts As ctlARMGridInf
    Friend WithEvents HelpProviderRecievers As System.Windows.Forms.HelpProvider

#End Region

#Region "Events"

#Region "Page Changed Event"
    Public Event PageValidChanged As PageValidChangedEventHandler

#End Region

#End Region

End Class
