' Partial declaration of a designer-generated reaction model node control that inherits
' ATNodeControl and holds the form controls, including three Infragistics grids, custom-model
' variable and equation grids, context menus, panels, and help and error providers. It also holds
' the control's working state: a kinetics configuration object, reaction index arrays, name and
' number-format strings, a custom reaction object, a late-bound simulator reference, a change flag
' and two validity events. The layout code that creates and arranges these controls lives in the
' other part of this partial class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class subscribe to a control's events through Handles
    ''' clauses, and assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblDHRReaction As System.Windows.Forms.Label
    Friend WithEvents cboDHRRxn As System.Windows.Forms.ComboBox
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRxnDel As System.Windows.Forms.Button
    ''' <summary>
    ''' UltraGrid comes from the Infragistics WinGrid library rather than WinForms, so its layout
    ''' and events follow that library's API.
    ''' </summary>
    Friend WithEvents grdRxnAct As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdActCls As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnActDel As System.Windows.Forms.Button
    ''' <summary>
    ''' Three context menus follow, each declared with a copy-with-headers item, a copy item and a
    ''' paste item.
    ''' </summary>
    Friend WithEvents CMSOrderForward As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyWithHeadersForwardTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyForwardTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteForwardTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSOrderReverse As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopywithheadersReverseTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyReverseTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteReverseTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSAdsConcExp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopywithheadersAdsConcExpTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyAdsConcExpTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteAdsConcExpTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSectionDHRxn As System.Windows.Forms.Panel
    Friend WithEvents cmbTRefUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtTRef As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtdHRxn As System.Windows.Forms.TextBox
    Friend WithEvents cmbdHRxnUOM As System.Windows.Forms.ComboBox
    Friend WithEvents optDhRxnSpec As System.Windows.Forms.RadioButton
    Friend WithEvents optdHRxnCalc As System.Windows.Forms.RadioButton
    Friend WithEvents lblDhRxn As System.Windows.Forms.Label
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents grpDefineVariables As System.Windows.Forms.GroupBox
    Friend WithEvents grdDefineVariables As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' ErrorProvider shows an error icon beside a control when it is given error text for that
    ''' control.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpDefineEquations As System.Windows.Forms.GroupBox
    Friend WithEvents grdDefineEquations As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnRateExpression As System.Windows.Forms.Button
    Friend WithEvents HelpProviderReactionModel As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCustomDelete As System.Windows.Forms.Button

    ' ** SINGLE INSTANCE OR STATIC
    Private KinProc As KINPROCLib.ProcCfg
    '** ACM state
    Public IsACMUpToDate As Boolean
    ''' <summary>
    ''' Declared with the ValidChangedEventHandler delegate, so every subscriber must match that
    ''' delegate's signature.
    ''' </summary>
    Public Event ValidChanged As ValidChangedEventHandler
    Private iRxn As Integer

    'Reaction Index array used for transferring Kinetic Parameters to Simulators
    Private KinRxnIndex() As Short
    ''' <summary>
    ''' Short arrays default to Nothing until they are sized, so they must be allocated before any
    ''' element is read.
    ''' </summary>
    Private EquilRxnIndex() As Short

    'Pointer to ARMControlContext for tprel.log and event logging for history (copied from ctlArmOptions)
    Private ARMControlContext As Object

    Private RxnName As String
    Private ReactionModelName As String
    Private NumFormSci As String
    Private NumFormGen As String

    ' Custom Reaction Model
    Private m_CR As CustomReaction
    ''' <summary>
    ''' Declared As Object, so member calls on it are late-bound and resolved only at run time.
    ''' </summary>
    Private oSim As Object

    'Flag used to indicate formatting changes on data format

    Private bReactionModelChanged As Boolean

    ''' <summary>
    ''' A second validity event, typed by PageValidChangedEventHandler and kept separate from
    ''' ValidChanged.
    ''' </summary>
    Public Event PageValidChanged As PageValidChangedEventHandler

End Class
