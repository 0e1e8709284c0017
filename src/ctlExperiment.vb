' Declares the state and controls of an experiment page built on ATNodeControl, plus its disposal.
' The fields hold measurement data in a sorted string map, a list, a DataTable, row and column
' selections and column counts, along with flags for change, tab and paste state, a prompt dialog
' reference and a Thread slot. Dispose releases the designer component container and then hands
' off to the base class.
Imports System.Threading
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    Private htMeasurementSet As SortedDictionary(Of String, String)
    Private arrNewMeasurement As ArrayList
    Private arrColumnSel As List(Of String)
    Private arrRowSel As List(Of Double)
    Private iColumnNumber As Integer  'number of existing dependent variables in measurement table
    Private iNewColumnNumber As Integer
    ''' <summary>
    ''' Created with the instance, so the table is an empty DataTable rather than Nothing before any
    ''' rows or columns are added.
    ''' </summary>
    Private mTable As DataTable = New DataTable
    Private bExperimentChanged As Boolean 'set true when changing from unused to used
    Private frm As dlgPromptInfo
    Private SavingThread As Thread 'thread for saving experiment and responses
    Private oExperiment As Object

    Private bPreTab As Boolean 'Set True, when call cmanager.RequestTabChange() to show dlgPromptInfo

    'control declarations
    Friend WithEvents tpgDoses As System.Windows.Forms.TabPage
    Friend WithEvents grpDoses As System.Windows.Forms.GroupBox
    Friend WithEvents grdDoses As BatchSep.ctlARMGridInf
    Friend WithEvents HelpProviderExperiment As System.Windows.Forms.HelpProvider

    Private bPasting As Boolean

    ''' <summary>
    ''' Raised through the PageValidChangedEventHandler delegate, so handlers must match that
    ''' delegate's signature.
    ''' </summary>
    Public Event PageValidChanged As PageValidChangedEventHandler

#Region " Windows Forms Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpReactorComposition As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents grpReactorInitialCharge As System.Windows.Forms.GroupBox
    Friend WithEvents cboReactorMmTotMTotUnits As System.Windows.Forms.ComboBox
    Friend WithEvents txtReactorMmTotMTot As System.Windows.Forms.TextBox
    Friend WithEvents lblReactorAmount As System.Windows.Forms.Label
    Friend WithEvents cboReactorChargeBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblReactorChargeBasis As System.Windows.Forms.Label
    Friend WithEvents cboReactorPressureUnits As System.Windows.Forms.ComboBox
    Friend WithEvents txtReactorPressure As System.Windows.Forms.TextBox
    Friend WithEvents lblReactorPressure As System.Windows.Forms.Label
    Friend WithEvents cboReactorTUnits As System.Windows.Forms.ComboBox
    Friend WithEvents txtReactorT As System.Windows.Forms.TextBox
    Friend WithEvents lblReactorTemp As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CMSMeasurement As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExcludeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncludeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraGridExcelExporter1 As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter

    ''' <summary>
    ''' Win32 keybd_event binding from user32.dll that synthesizes a keystroke. bVk is the
    ''' virtual-key code, bScan the hardware scan code, and dwFlags selects options such as key-up.
    ''' </summary>
    Private Declare Unicode Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, _
                ByVal bScan As Byte, ByVal dwFlags As Int32, ByVal dwExtraInfo As Int32)

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True, meaning Dispose was called
        ' from code rather than from the finalizer.
        If disposing Then
            ' The container can be Nothing when the designer created no components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base class always gets to release its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
