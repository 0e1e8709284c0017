Partial Friend Class ctlSetup
    Inherits ctlABSForm

    ' this module is the code for controlling the form for a Batch Distillation Column Model
    Dim bReactorConfigChanged As Boolean = False   ' to determine if the reactor configuration has changed
    Dim PotGeometryChanged As Boolean = False   ' to determine if the pot geometry has changed

    Dim eps As Double = 0.00001
    Dim strFittingNodes() As String = {"Species", "Configuration", "Reaction Models", "Material Addition", "Experiments", "Fitting Cases", "Reporting", "Solver options"}
    Dim strNotSimuOptimTankNodes() As String = {"OverHead", "Pressure/Holdups", "Internals", "Efficiencies", "Initial Conditions", "Heat Transfer", "Pot Geometry", "Profile Results", "Condenser Results", "Second Condenser Results", "Reflux Results", "Distillate Results"}
    Dim strNotSimuOptimTankOverheadCondenserNodes() As String = {"Internals", "Efficiencies", "Heat Transfer"}
    Dim strNotSimuOptiomBatchDistillationColumnNodes() As String = {"Experiments", "Fitting Cases"}

    Public VarMap As New Collections.Hashtable

    Public Sub New()
        ' isInitialising is set before the designer builds the controls and cleared only after
        ' every tab page has gone through AddHandlers, so the whole of construction runs with the
        ' flag True.
        isInitialising = True
        InitializeComponent()
        ' tabSetupTabs is declared without New, so this loop has to come after
        ' InitializeComponent. Only the pages present at this point go through AddHandlers; pages
        ' added later are not wired here.
        For Each tp As TabPage In tabSetupTabs.TabPages
            AddHandlers(tp)
        Next
        isInitialising = False
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so it is checked before use. Managed parts are released only
        ' when disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class has to run in both cases, including when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
