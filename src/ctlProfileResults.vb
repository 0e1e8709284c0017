' Defines the fields of a results user control built on ctlABSForm, which shows six categories of
' results (TPFQ, composition, holdup, reactions, properties and flooding), each on its own tab
' page. Each page pairs a ResultsGrid with a Current radio button, an Op radio button and an
' OpStep combo box, and most pages also have a basis combo box. Per-category ArrayLists, unit
' combo boxes and flags hold the state shared by the control's handlers. The constructor must run
' InitializeComponent after the base constructor so that the WithEvents controls exist before any
' handler fires.
#Region "Imports"
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
#End Region

Partial Friend Class ctlProfileResults
  Inherits ctlABSForm

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, never during finalization,
        ' and only if it was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base dispose runs on both paths, so the inherited form's cleanup still happens when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The tab control holds the six result pages declared below.
    ''' </summary>
    Friend WithEvents tabProfileResults As System.Windows.Forms.TabControl
  Friend WithEvents tpgTPFQ As System.Windows.Forms.TabPage
    Friend WithEvents tpgComposition As System.Windows.Forms.TabPage
    Friend WithEvents tpgHoldups As System.Windows.Forms.TabPage
    Friend WithEvents tpgReactions As System.Windows.Forms.TabPage
    Friend WithEvents tpgProperties As System.Windows.Forms.TabPage
    Friend WithEvents grdTPFQ As BatchSep.ResultsGrid
    Friend WithEvents grdCompositions As BatchSep.ResultsGrid
    Friend WithEvents lblCompView As System.Windows.Forms.Label
    Friend WithEvents cboCompView As System.Windows.Forms.ComboBox
  Friend WithEvents lblCompBasis As System.Windows.Forms.Label
  Friend WithEvents cboCompBasis As System.Windows.Forms.ComboBox
  Friend WithEvents grdHoldup As BatchSep.ResultsGrid
  Friend WithEvents lblHoldupBasis As System.Windows.Forms.Label
  Friend WithEvents cboHoldupBasis As System.Windows.Forms.ComboBox
  Friend WithEvents grdReactions As BatchSep.ResultsGrid
  Friend WithEvents grdProperties As BatchSep.ResultsGrid
  Friend WithEvents lblTPFQBasis As System.Windows.Forms.Label
  Friend WithEvents cboTPFQBasis As System.Windows.Forms.ComboBox
  Friend WithEvents pnlDummy As System.Windows.Forms.Panel
  Friend WithEvents tpgFlooding As System.Windows.Forms.TabPage

  ''' <summary>
  ''' Each category repeats the same trio of controls: the Current and Op radio buttons and the
  ''' OpStep combo box.
  ''' </summary>
  Friend WithEvents rbTPFQOp As Windows.Forms.RadioButton
  Friend WithEvents rbTPFQCurrent As Windows.Forms.RadioButton
  Friend WithEvents cboTPFQOpStep As Windows.Forms.ComboBox
  Friend WithEvents cboCompOpStep As Windows.Forms.ComboBox
  Friend WithEvents rbCompOp As Windows.Forms.RadioButton
  Friend WithEvents rbCompCurrent As Windows.Forms.RadioButton
  Friend WithEvents cboHoldupOpStep As Windows.Forms.ComboBox
  Friend WithEvents rbHoldupOp As Windows.Forms.RadioButton
  Friend WithEvents rbHoldupCurrent As Windows.Forms.RadioButton
  Friend WithEvents cboPropOpStep As Windows.Forms.ComboBox
  Friend WithEvents rbPropOp As Windows.Forms.RadioButton
  Friend WithEvents rbPropCurrent As Windows.Forms.RadioButton
  Friend WithEvents cboFloodOpStep As Windows.Forms.ComboBox
  Friend WithEvents rbFloodOp As Windows.Forms.RadioButton
  Friend WithEvents rbFloodCurrent As Windows.Forms.RadioButton
  Friend WithEvents cboReactionsOpStep As Windows.Forms.ComboBox
  Friend WithEvents rbReactionsOp As Windows.Forms.RadioButton
  Friend WithEvents rbReactionsCurrent As Windows.Forms.RadioButton
  Friend WithEvents HelpProviderProfileResults As Windows.Forms.HelpProvider
  Friend WithEvents grdFlooding As BatchSep.ResultsGrid

#End Region

  ''' <summary>
  ''' There is one list per result category, and each stays Nothing until assigned.
  ''' </summary>
  Private listTPFQ As System.Collections.ArrayList
  Private listComposition As System.Collections.ArrayList
  Private listHoldup As System.Collections.ArrayList
  Private listReaction As System.Collections.ArrayList
  Private listProperties As System.Collections.ArrayList
  Private listFlooding As System.Collections.ArrayList

  ''' <summary>
  ''' These unit combo boxes are created by their field initializers when the control is
  ''' constructed, not by the designer; only four of the six categories have one.
  ''' </summary>
  Private WithEvents tpfqUnits As New System.Windows.Forms.ComboBox
  Private WithEvents holdupUnits As New System.Windows.Forms.ComboBox
  Private WithEvents reactionUnits As New System.Windows.Forms.ComboBox
  Private WithEvents propertiesUnits As New System.Windows.Forms.ComboBox

  Private isNavigating As Boolean = False
  ''' <summary>
  ''' The two bases differ by one, with arrays starting at 1 and rows at 0.
  ''' </summary>
  Private arrayBase As Integer = 1
  Private rowBase As Integer = 0
  Private rootPath As String
  Private numberStages As Integer
  ''' <summary>
  ''' Declared as Object, so any member access on it is late-bound.
  ''' </summary>
  Private holdupVars As Object
  Private bHasDrum As Boolean = False
  Private bHasCondenser2 As Boolean = False

  ''' <summary>
  ''' InitializeComponent follows MyBase.New so that the base control is set up before the child
  ''' controls are created.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

End Class
