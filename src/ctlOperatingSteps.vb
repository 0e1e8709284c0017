' A user control, derived from ATNodeControl, that declares its designer-built layout: a tab
' control with two pages, a trigger group box with location, stage, variable, component and value
' inputs, and a maximum-duration box with a unit combo. It also holds grid state: a data table, a
' data view and a table style, each raising events, plus combo and numeric editors built when
' fields are initialised. The constructor runs InitializeComponent after the base constructor, and
' Dispose releases the designer components before handing off to the base class.
Partial Class ctlOperatingSteps
    Inherits ATNodeControl

    Private mRunPosition As Integer

    Private WithEvents mDataTable As DataTable
    Private WithEvents mStyle As DataGridTableStyle
    Private mNextIndex As Integer = 1


    Private mRow As Integer = 0
    Private mCol As Integer = 0
    Private mVarOpts As Object
    Private mValidPhases As String
    ''' <summary>
    ''' These field initialisers run after MyBase.New() and before InitializeComponent, so the
    ''' editors already exist when designer code runs; WithEvents lets Handles clauses attach to
    ''' them.
    ''' </summary>
    Private WithEvents ModeCombo As New ComboBox
    Private WithEvents Nud As New NumericUpDown
    Private WithEvents HTModeCombo As New ComboBox
    Private WithEvents DumpModeCombo As New ComboBox

    Public Event PageValidChanged As PageValidChangedEventHandler
    Private isNavigating As Boolean = False
    Private originator As Boolean = False

    ''' <summary>
    ''' &amp;H100 is the Win32 key-down message identifier.
    ''' </summary>
    Const WM_KEYDOWN = &H100

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit Dispose call, not during
        ' finalization, where managed objects may already be gone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on both paths, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabOpSteps As System.Windows.Forms.TabControl
    Friend WithEvents tpgEndCondition As System.Windows.Forms.TabPage
    Friend WithEvents tpgChangedParameters As System.Windows.Forms.TabPage
    Friend WithEvents lblEndCondition As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents gpbTrigger As System.Windows.Forms.GroupBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents lblComponent As System.Windows.Forms.Label
    Friend WithEvents lblVariable As System.Windows.Forms.Label
    Friend WithEvents lblStage As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents nudStage As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbVariable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbComponent As System.Windows.Forms.ComboBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox

    Friend WithEvents cmbMaxDurationUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtMaxDuration As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxDuration As System.Windows.Forms.Label
    Friend WithEvents HelpProviderOperatingSteps As System.Windows.Forms.HelpProvider
    Private WithEvents mDataView As DataView

#End Region

End Class
