Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbMeasurement As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeasurement As System.Windows.Forms.Label
    Friend WithEvents cmbExperiment As System.Windows.Forms.ComboBox
    Friend WithEvents lblExperiment As System.Windows.Forms.Label
    Friend WithEvents HelpProviderFittingCase As System.Windows.Forms.HelpProvider

    'The Control Context is one for the whole class
    Private Shared shControlContext As Object

    Private bFittingCaseChanged As Boolean
    ''' <summary>
    ''' Typed as Object, this starts as Nothing, so any reader must handle Nothing before comparing
    ''' or converting it.
    ''' </summary>
    Private ModifiedSinceLastFit As Object

    'the tables of Correlation data' per experiment
    Dim TableCorrelation As DataTable
    'datasets for charts
    Dim htDSAll As Hashtable
    Dim dsAll As DataSet
    ' Arrangement of the Correlation tables
    Dim htColumns As Hashtable
    Dim Status As String ' A string to represent the status of Pending or Busy

    ''' <summary>
    ''' RaiseEvent on these does nothing when no handler is attached, so the control does not depend
    ''' on a listener being present.
    ''' </summary>
    Public Event ValidChanged As ValidChangedEventHandler
    Public Event PageValidChanged As PageValidChangedEventHandler

    ''' <summary>
    ''' The debugger steps over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may never have been created, so the Nothing check keeps Dispose from
        ' failing on a control with no tracked components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether or not disposing is True, so the inherited control always releases its
        ' own resources; during finalization only this base call runs.
        MyBase.Dispose(disposing)
    End Sub

End Class
