' Holds the settings and public events of a user control that shows a DataTable in an Infragistics
' UltraGrid, with a right-click menu offering Copy with headers, Copy and Paste. Most properties
' only store a value in a private field. Only the TableName setter does more: it names the
' DataTable and binds the grid to it. So a caller that wants a different table must set Table
' first and then TableName. The designer section builds the grid and the menu, and the grid takes
' the whole control.
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlARMGridInf
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Backing fields for the public properties below. Nothing in this file reads them beyond
    ''' returning them from their getters.
    ''' </summary>
    Private mTableName As String
    Private mFormName As String
    Private mACMSetName As String
    Private mACMIntSetName As String
    Private mACMIntParamName As String
    Private mbIndexIsComponentList As Boolean = False
    Private mbIndexIsComponentSet As Boolean = False
    Private mParentRoute As String
    Private mACMAttribute As String
    Private mIndexColumnName As String = "Component"
    Private mIntegerIndex As Integer = 1
    ''' <summary>
    ''' Declared WithEvents, so any Handles clauses on mTable follow whichever table is assigned
    ''' through the Table property. It starts as an empty, unnamed table.
    ''' </summary>
    Private WithEvents mTable As DataTable = New DataTable()
    Private mbHasUnitsRow As Boolean = True
    Private mbAutoValueChange As Boolean = False
    Private mIsInitialising As Boolean = False
    Private mbAllowAddNewRow As Boolean = False
    Private mbAllowDeleteRow As Boolean = False
    Private mbAllowIndexEdit As Boolean = False
    Private mbHideIndexColumn As Boolean = False
    Private mbAllowTotalsRow As Boolean = False
    Private mbAllowEdit As Boolean = True
    Private mHasSections As Boolean = False
    Private mbStageOverlapAllowed As Boolean = False
    Private mLowStage As Integer = 1
    Private mHighStage As Integer = 1
    Private isDeleting As Boolean = False
    Private isEditing As Boolean = False
    Private time1 As Boolean = True
    Private isRMBClick As Boolean = False
    ''' <summary>
    ''' Declared together on one line, so both are Integer and start at 0.
    ''' </summary>
    Private RMBRow, RMBCol As Integer
    Private bRevertChange As Boolean = False

    ''' <summary>
    ''' A public field with no property wrapper, initialised to an empty string.
    ''' </summary>
    Public strValueName As String = String.Empty

    ' ColumnChanged Event occurs once a DataTable Cell contents has been modified
    Public Event TableColumnChanged As System.Data.DataColumnChangeEventHandler
    ' RowChanged Event occurs once a DataRow has been modified - use this to detect a new row has been successfully added
    Public Event TableRowChanged As System.Data.DataRowChangeEventHandler
    ' RowDeleting Event occurs before a DataRow is deleted
    Public Event TableRowDeleting As System.Data.DataRowChangeEventHandler
    ' RowDeleted Event occurs after a DataRow has been deleted
    Public Event TableRowDeleted As System.Data.DataRowChangeEventHandler
    ' RowAddComplete Event occurs once a DataRow has been added and ACM updated
    Public Event TableRowAddComplete As EventHandler
    ' RowDeleteComplete Event occurs once a DataRow has been deleted and ACM updated
    Public Event TableRowDeleteComplete As EventHandler
    Public Event TableNewRow As System.Data.DataTableNewRowEventHandler

    ''' <summary>
    ''' Uses the UltraWinGrid delegate type rather than a System.Data one, unlike the Table events
    ''' above.
    ''' </summary>
    Public Event BeforeRowsDeleted As BeforeRowsDeletedEventHandler

    ' GridClick Event occurs once the grid has been clicked
    Public Event GridClick As EventHandler

    ''' <summary>
    ''' The only setter in this file with a side effect: it both renames and rebinds.
    ''' </summary>
    Public Property TableName() As String
        Get
            Return mTableName
        End Get
        Set(ByVal value As String)
            mTableName = value
            ' When the value is Nothing, the field is cleared but the table name and the grid
            ' binding stay unchanged.
            If value IsNot Nothing Then
                mTable.TableName = value
                ' Binds to whatever Table currently returns. Replacing Table later does not rebind
                ' the grid until TableName is set again to a value other than Nothing.
                Grid.DataSource = Table
            End If
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return mFormName
        End Get
        Set(ByVal value As String)
            mFormName = value
        End Set
    End Property

    Public Property ACMSetName() As String
        Get
            Return mACMSetName
        End Get
        Set(ByVal value As String)
            mACMSetName = value
        End Set
    End Property

    Public Property ACMIntSetName() As String
        Get
            Return mACMIntSetName
        End Get
        Set(ByVal value As String)
            mACMIntSetName = value
        End Set
    End Property

    Public Property ACMIntParamName() As String
        Get
            Return mACMIntParamName
        End Get
        Set(ByVal value As String)
            mACMIntParamName = value
        End Set
    End Property

    Public Property ParentRoute() As String
        Get
            Return mParentRoute
        End Get
        Set(ByVal value As String)
            mParentRoute = value
        End Set
    End Property

    Public Property ACMAttribute() As String
        Get
            Return mACMAttribute
        End Get
        Set(ByVal value As String)
            mACMAttribute = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "Component". Changing it does not rename any column already in the table.
    ''' </summary>
    Public Property IndexColumnName() As String
        Get
            Return mIndexColumnName
        End Get
        Set(ByVal value As String)
            mIndexColumnName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns mIntegerIndex, which starts at 1. Nothing in this file increments it.
    ''' </summary>
    Public Property NextIndex() As Integer
        Get
            Return mIntegerIndex
        End Get
        Set(ByVal value As Integer)
            mIntegerIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The setter only swaps the field. The grid's DataSource and the table name are left as they
    ''' were, which is why TableName must be set afterwards to bind the new table.
    ''' </summary>
    Public Property Table() As DataTable
        Get
            Return mTable
        End Get
        Set(ByVal value As DataTable)
            mTable = value
        End Set
    End Property

    Public Property HasUnitsRow() As Boolean
        Get
            Return mbHasUnitsRow
        End Get
        Set(ByVal value As Boolean)
            mbHasUnitsRow = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the designer-created grid, so callers can adjust its layout and events directly. It
    ''' is Nothing until InitializeComponent has run.
    ''' </summary>
    Public ReadOnly Property Grid() As UltraGrid
        Get
            Return grdGrid
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base control's member of the same name. Code holding a ctlABSForm
    ''' reference reaches the base member, not this flag.
    ''' </summary>
    Public Shadows Property IsInitialising() As Boolean
        Get
            Return mIsInitialising
        End Get
        Set(ByVal value As Boolean)
            mIsInitialising = value
        End Set
    End Property

    Public Property AutoValueChange() As Boolean
        Get
            Return mbAutoValueChange
        End Get
        Set(ByVal value As Boolean)
            mbAutoValueChange = value
        End Set
    End Property

    Public Property AllowAddnewRow() As Boolean
        Get
            Return mbAllowAddNewRow
        End Get
        Set(ByVal value As Boolean)
            mbAllowAddNewRow = value
        End Set
    End Property

    Public Property AllowDeleteRow() As Boolean
        Get
            Return mbAllowDeleteRow
        End Get
        Set(ByVal value As Boolean)
            mbAllowDeleteRow = value
        End Set
    End Property

    Public Property AllowIndexEdit() As Boolean
        Get
            Return mbAllowIndexEdit
        End Get
        Set(ByVal value As Boolean)
            mbAllowIndexEdit = value
        End Set
    End Property

    Public Property AllowTotalsRow() As Boolean
        Get
            Return mbAllowTotalsRow
        End Get
        Set(ByVal value As Boolean)
            mbAllowTotalsRow = value
        End Set
    End Property

    Public Property AllowEdit() As Boolean
        Get
            Return mbAllowEdit
        End Get
        Set(ByVal value As Boolean)
            mbAllowEdit = value
        End Set
    End Property

    Public Property HideIndexColumn() As Boolean
        Get
            Return mbHideIndexColumn
        End Get
        Set(ByVal value As Boolean)
            mbHideIndexColumn = value
        End Set
    End Property

    Public Property IndexIsComponentList() As Boolean
        Get
            Return mbIndexIsComponentList
        End Get
        Set(ByVal value As Boolean)
            mbIndexIsComponentList = value
        End Set
    End Property

    Public Property IndexIsComponentSet() As Boolean
        Get
            Return mbIndexIsComponentSet
        End Get
        Set(ByVal value As Boolean)
            mbIndexIsComponentSet = value
        End Set
    End Property

    ''' <summary>
    ''' LowStage and HighStage both default to 1, and their setters accept any integer without
    ''' comparing the two.
    ''' </summary>
    Public Property LowStage() As Integer
        Get
            Return mLowStage
        End Get
        Set(ByVal value As Integer)
            mLowStage = value
        End Set
    End Property

    Public Property HighStage() As Integer
        Get
            Return mHighStage
        End Get
        Set(ByVal value As Integer)
            mHighStage = value
        End Set
    End Property

    Public Property StageOverlapAllowed() As Boolean
        Get
            Return mbStageOverlapAllowed
        End Get
        Set(ByVal value As Boolean)
            mbStageOverlapAllowed = value
        End Set
    End Property

    Public Property HasSections() As Boolean
        Get
            Return mHasSections
        End Get
        Set(ByVal value As Boolean)
            mHasSections = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run before TableName is set, because that setter writes to
    ''' grdGrid.DataSource.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose even if disposing the component container
        ' throws.
        Try
            ' When the call comes from a finalizer, disposing is False, and the components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlARMGridInf))
        Me.grdGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteTSMI = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdGrid
        '
        Me.grdGrid.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grdGrid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdGrid.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste
        Me.grdGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.[Select]
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.grdGrid.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance1
        Me.grdGrid.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGrid.Location = New System.Drawing.Point(0, 0)
        Me.grdGrid.Name = "grdGrid"
        Me.grdGrid.Size = New System.Drawing.Size(359, 295)
        Me.grdGrid.TabIndex = 0
        Me.grdGrid.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersTSMI, Me.CopyTSMI, Me.PasteTSMI})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 70)
        '
        'CopyWithHeadersTSMI
        '
        Me.CopyWithHeadersTSMI.Enabled = False
        Me.CopyWithHeadersTSMI.Name = "CopyWithHeadersTSMI"
        Me.CopyWithHeadersTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyWithHeadersTSMI.Text = "Copy with headers"
        '
        'CopyTSMI
        '
        Me.CopyTSMI.Name = "CopyTSMI"
        Me.CopyTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyTSMI.Text = "Copy"
        '
        'PasteTSMI
        '
        Me.PasteTSMI.Name = "PasteTSMI"
        Me.PasteTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteTSMI.Text = "Paste"
        '
        'ctlARMGridInf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdGrid)
        Me.Name = "ctlARMGridInf"
        Me.Size = New System.Drawing.Size(359, 295)
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Created in InitializeComponent and docked to fill the control. Its UpdateMode of
    ''' OnCellChangeOrLostFocus pushes edits to the bound DataTable when a cell changes or the grid
    ''' loses focus.
    ''' </summary>
    Friend WithEvents grdGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Attached to grdGrid as its context menu, so a right-click on the grid opens these three
    ''' items.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyTSMI As ToolStripMenuItem
    Friend WithEvents PasteTSMI As ToolStripMenuItem
    ''' <summary>
    ''' The designer creates this item with Enabled set to False, so it shows greyed out until code
    ''' enables it.
    ''' </summary>
    Friend WithEvents CopyWithHeadersTSMI As ToolStripMenuItem
End Class
