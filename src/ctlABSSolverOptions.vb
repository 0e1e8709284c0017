' Designer-side half of a partial form class, derived from ctlABSForm, that declares the controls
' of a solver options panel: numeric, text and combo inputs with their labels, a check box, a
' tooltip and a help provider. The fields are WithEvents so that handlers declared with Handles in
' the other part of the class can bind to them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlABSSolverOptions
    Inherits ctlABSForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False, as on the finalizer path, the managed components are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nudVF13_MaxIter As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVF13_MaxAbsStep As System.Windows.Forms.Label
    Friend WithEvents lblVF13_PrintLevel As System.Windows.Forms.Label
    Friend WithEvents lblVF13_MaxIter As System.Windows.Forms.Label
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProviderAbsSolverOptions As System.Windows.Forms.HelpProvider
    Friend WithEvents cmbIntegrator As System.Windows.Forms.ComboBox
    Friend WithEvents lblIntegrator As System.Windows.Forms.Label
    Friend WithEvents TxtCommunicationInterval As System.Windows.Forms.TextBox
    Friend WithEvents lblCommunicationInterval As System.Windows.Forms.Label
    Friend WithEvents chkInterpolate As System.Windows.Forms.CheckBox
    Friend WithEvents txtVF13_MaxAbsStep As System.Windows.Forms.TextBox
    Friend WithEvents cmbComIntervalUnits As System.Windows.Forms.ComboBox

    Private Route As String
End Class
