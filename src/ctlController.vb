' Designer-side half of a partial user control that extends ATNodeControl and holds its Windows
' Forms child controls: a tab control with connection and parameter pages, group boxes with combo
' boxes and a stage selector for choosing a process variable and an output, and text boxes for
' range limits. The constructor builds these controls, and Dispose releases the component
' container before the base control cleans up.
Partial Friend Class ctlController
    Inherits ATNodeControl

    Public Event PageValidChanged As PageValidChangedEventHandler

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these fields WithEvents lets Handles clauses bind to them, and assigning a new
    ''' control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents tabController As System.Windows.Forms.TabControl
    Friend WithEvents tpgConnections As System.Windows.Forms.TabPage
    Friend WithEvents tpgParameters As System.Windows.Forms.TabPage
    Friend WithEvents grpProcessVar As System.Windows.Forms.GroupBox
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents lblPVType As System.Windows.Forms.Label
    Friend WithEvents lblPVStage As System.Windows.Forms.Label
    Friend WithEvents lblPVComponent As System.Windows.Forms.Label
    Friend WithEvents lblPVPhase As System.Windows.Forms.Label
    Friend WithEvents cmbPVType As System.Windows.Forms.ComboBox
    Friend WithEvents nudPVStage As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbPVPhase As System.Windows.Forms.ComboBox
    Friend WithEvents lblOPType As System.Windows.Forms.Label
    Friend WithEvents cmbOPType As System.Windows.Forms.ComboBox
    Friend WithEvents lblOPChargeStream As System.Windows.Forms.Label
    Friend WithEvents lblOPPhase As System.Windows.Forms.Label
    Friend WithEvents cmbOPPhase As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPVComponent As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOPCharge As System.Windows.Forms.ComboBox
    Friend WithEvents gpbRanges As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Range limits arrive as TextBox strings, so they must be parsed before any numeric use.
    ''' </summary>
    Friend WithEvents txtPVMin As System.Windows.Forms.TextBox
    Friend WithEvents lblPVRangeMin As System.Windows.Forms.Label
    Friend WithEvents lblPVRangeMax As System.Windows.Forms.Label
    Friend WithEvents lblOPRangeMin As System.Windows.Forms.Label
    Friend WithEvents lblOPRangeMax As System.Windows.Forms.Label
    Friend WithEvents txtPVMax As System.Windows.Forms.TextBox
    Friend WithEvents txtOPMin As System.Windows.Forms.TextBox

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The base constructor runs first so ATNodeControl is set up before InitializeComponent
        ' creates and adds the child controls.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container may be Nothing, and when disposing is False no managed objects
        ' are touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
