Partial Class ctlInternalSection
    Inherits ATNodeControl

    Public Event PageValidChanged As PageValidChangedEventHandler
    Dim isCalculatedHoldups As Boolean = False
    Dim is2Stages As Boolean = False
    Friend WithEvents HelpProviderInternalSection As System.Windows.Forms.HelpProvider
    Dim bInKeyPressorLeave As Boolean = False
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents fraSection As System.Windows.Forms.GroupBox
    Friend WithEvents lblStartStage As System.Windows.Forms.Label
    Friend WithEvents lblEndStage As System.Windows.Forms.Label
    Friend WithEvents lblSectionType As System.Windows.Forms.Label
    Friend WithEvents nudStartStage As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEndStage As System.Windows.Forms.NumericUpDown
    Friend WithEvents tpgDesign As System.Windows.Forms.TabPage
    Friend WithEvents tpgLayout As System.Windows.Forms.TabPage
    Friend WithEvents tpgDowncomers As System.Windows.Forms.TabPage
    Friend WithEvents tpgStichlmair As System.Windows.Forms.TabPage
    Friend WithEvents fraTrays As System.Windows.Forms.GroupBox
    Friend WithEvents lblTrayDia As System.Windows.Forms.Label
    Friend WithEvents lblTraySpacing As System.Windows.Forms.Label
    Friend WithEvents lblTrayWeirHeight As System.Windows.Forms.Label
    Friend WithEvents lblTrayLwD As System.Windows.Forms.Label
    Friend WithEvents lblTrayPcntAA As System.Windows.Forms.Label
    Friend WithEvents lblTrayPcntHA As System.Windows.Forms.Label
    Friend WithEvents lblTrayDisCoeff As System.Windows.Forms.Label
    Friend WithEvents txtTrayDia As System.Windows.Forms.TextBox
    Friend WithEvents txtTraySpacing As System.Windows.Forms.TextBox
    Friend WithEvents txtTrayWeirHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtTrayLwD As System.Windows.Forms.TextBox
    Friend WithEvents txtTrayPcntAA As System.Windows.Forms.TextBox
    Friend WithEvents txtTrayPcntHA As System.Windows.Forms.TextBox
    Friend WithEvents txtTrayDisCoeff As System.Windows.Forms.TextBox
    Friend WithEvents fraPacking As System.Windows.Forms.GroupBox
    Friend WithEvents txtPackVoidage As System.Windows.Forms.TextBox
    Friend WithEvents txtPackSpecSurf As System.Windows.Forms.TextBox
    Friend WithEvents txtPackHETP As System.Windows.Forms.TextBox
    Friend WithEvents txtPackDia As System.Windows.Forms.TextBox
    Friend WithEvents lblPackVoidage As System.Windows.Forms.Label
    Friend WithEvents lblPackSpecSurf As System.Windows.Forms.Label
    Friend WithEvents lblPackHETP As System.Windows.Forms.Label
    Friend WithEvents lblPackDia As System.Windows.Forms.Label
    Friend WithEvents cboSectionType As System.Windows.Forms.ComboBox
    Friend WithEvents grpLevaCoef As System.Windows.Forms.GroupBox
    Friend WithEvents txtC3_Leva As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtC2_Leva As System.Windows.Forms.TextBox
    Friend WithEvents lblC2 As System.Windows.Forms.Label
    Friend WithEvents fraVPackStichlParams As System.Windows.Forms.GroupBox
    Friend WithEvents txtVPackStichlParam3 As System.Windows.Forms.TextBox
    Friend WithEvents txtVPackStichlParam2 As System.Windows.Forms.TextBox
    Friend WithEvents txtVPackStichlParam1 As System.Windows.Forms.TextBox
    Friend WithEvents lblVPackStichlParams As System.Windows.Forms.Label
    Friend WithEvents fraVPackParam As System.Windows.Forms.GroupBox
    Friend WithEvents txtVPackVoidFrac As System.Windows.Forms.TextBox
    Friend WithEvents lblVPackVoidFrac As System.Windows.Forms.Label
    Friend WithEvents cboVPackSurfAreaUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtVPackSurfArea As System.Windows.Forms.TextBox
    Friend WithEvents lblVPackSurfArea As System.Windows.Forms.Label
    Friend WithEvents pnlVTrayDesign As System.Windows.Forms.Panel
    Friend WithEvents fraVTrayDesign As System.Windows.Forms.GroupBox
    Friend WithEvents cboVTrayFloodCalc As System.Windows.Forms.ComboBox
    Friend WithEvents txtVTrayFoaming As System.Windows.Forms.TextBox
    Friend WithEvents lblVTrayFoaming As System.Windows.Forms.Label
    Friend WithEvents lblVTraySecEff As System.Windows.Forms.Label
    Friend WithEvents lblVTrayFloodCalc As System.Windows.Forms.Label
    Friend WithEvents txtVTraySecEff As System.Windows.Forms.TextBox
End Class
