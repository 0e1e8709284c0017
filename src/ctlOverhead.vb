' Designer-generated partial of a user control derived from ctlABSForm, holding the controls for a
' reflux specification and for reflux-level controller tuning (gain, integral and derivative
' times, maximum flow and set point for two liquids). It also holds a message string, change
' flags, numeric fields and two events. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before disposing the base
' control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ctlOverhead
    Inherits BatchSep.ctlABSForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, any method declaring Handles on one of these fields receives its events,
    ''' and assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents rbRefluxDL As System.Windows.Forms.RadioButton
    Friend WithEvents chkRefluxDrumRequired As System.Windows.Forms.CheckBox
    Friend WithEvents cmbRefluxSpecUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtLiquid2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLiquid1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbRefluxSpec As System.Windows.Forms.ComboBox
    Friend WithEvents lblLiquid2 As System.Windows.Forms.Label
    Friend WithEvents lblLiquid1 As System.Windows.Forms.Label
    Friend WithEvents lblRefluxSpec As System.Windows.Forms.Label
    Friend WithEvents tpgRefluxLevel As System.Windows.Forms.TabPage
    Friend WithEvents txtSetPointUOM As System.Windows.Forms.TextBox
    Friend WithEvents txtSetPointL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSetPointL1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSetPoint As System.Windows.Forms.Label
    Friend WithEvents txtMaxFlowL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDTimeL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtITimeL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGainL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxFlowL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDTimeL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtITimeL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtGainL1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbDTimeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbITimeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaxFlow As System.Windows.Forms.Label
    Friend WithEvents lblDTime As System.Windows.Forms.Label
    Friend WithEvents lblITime As System.Windows.Forms.Label
    Friend WithEvents lblGain As System.Windows.Forms.Label
    Friend WithEvents lblLevelLiquid2 As System.Windows.Forms.Label
    Friend WithEvents lblLevelLiquid1 As System.Windows.Forms.Label
    Friend WithEvents txtMaxFlowUOM As System.Windows.Forms.TextBox
    Friend WithEvents HelpProviderOverhead As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' The &amp; and + operators both concatenate strings here, giving three CRLF-separated lines
    ''' that state the two conditions.
    ''' </summary>
    Private refluxMsg As String = "Reflux geometry only available if:" & _
       vbCrLf & "Reflux drum present checked" + vbCrLf & _
         "Pressure profile and holdups = Calculated"

    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Private RefluxGeometryChanged As Boolean = False
    Private bReactorConfigChanged As Boolean = False

    Private eps As Double = 0.00001
    Private Ch As Double
    Private fD As Double
    Private kD As Double
    Private Const mVAPORLIQUID As String = "Vapor-Liquid"
    Private Ta As Double

    ''' <summary>
    ''' Subscribers attach through AddHandler or Handles, using the delegate types named here.
    ''' </summary>
    Public Event ValidChanged As ValidChangedEventHandler
    Public Event PageValidChanged As PageValidChangedEventHandler

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The ctlABSForm constructor runs first, and every control field stays Nothing until
        ' InitializeComponent has run.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the container throws.
        Try
            ' A False disposing value means finalization, so the managed container is left alone
            ' in that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
