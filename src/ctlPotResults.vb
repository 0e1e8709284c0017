' Declares a results user control built on ctlABSForm that holds unit combo boxes, three results
' grids, phase display lists and a navigation flag, and runs designer setup when constructed.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class ctlPotResults
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Each combo box is created at field initialization and declared WithEvents, so Handles
    ''' clauses in this class can bind to its events.
    ''' </summary>
    Private WithEvents HoldupUnits As New System.Windows.Forms.ComboBox
    Private WithEvents ConditionsUnits As New System.Windows.Forms.ComboBox
    Private WithEvents HoldupSummaryUnits As New System.Windows.Forms.ComboBox
    Private WithEvents HldCompositionUnits As New System.Windows.Forms.ComboBox
    Private WithEvents SummaryUnits As New System.Windows.Forms.ComboBox
    Private WithEvents JacketHeatUnits As New System.Windows.Forms.ComboBox
    Private WithEvents JacketCoolUnits As New System.Windows.Forms.ComboBox
    Private WithEvents CoilsHeatUnits As New System.Windows.Forms.ComboBox
    Private WithEvents CoilsCoolUnits As New System.Windows.Forms.ComboBox
    Private WithEvents ExtHXHeatUnits As New System.Windows.Forms.ComboBox
    Private WithEvents ExtHXCoolUnits As New System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These grids are only declared here and stay Nothing until assigned.
    ''' </summary>
    Private JacketGrid As ResultsGrid
    Private CoilsGrid As ResultsGrid
    Private ExtHXGrid As ResultsGrid

    ''' <summary>
    ''' One displayInfo list per phase group, each Nothing until assigned.
    ''' </summary>
    Private listTotals As List(Of displayInfo)
    Private listVapors As List(Of displayInfo)
    Private listSolids As List(Of displayInfo)
    Private listLiquids As List(Of displayInfo)
    Private listLiquid1s As List(Of displayInfo)
    Private listLiquid2s As List(Of displayInfo)

    'Will prevent the user from selecting another tab during a navigate Event.
    Private isNavigating As Boolean = False

    Private mValidPhases As String = String.Empty

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' In VB, the base constructor runs first, then field initializers such as the combo boxes,
        ' then InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on explicit disposal, not on the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
