''' <summary>
''' "Multiple Batches Results" page (stand-alone only): the batch the run has reached (BatchNumber,
''' which the event handler reads at each batch end) against the settings of the operating steps
''' manager's Multiple Batches tab that bound it: the end condition, and the number of batches run
''' for a fixed number of batches, otherwise the maximum number of batches.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlMultipleBatchesResults
    Inherits ctlABSForm

    Friend WithEvents grdMultipleBatchesResults As BatchSep.ResultsGrid

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The grid is built before UpdateResults, which fills its value cells.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        MyBase.InitialiseFields()
        Call IniGrid()
        Call UpdateResults()
    End Sub

    ''' <summary>
    ''' One header row, then one row per variable: name and value (these have no units). Each value
    ''' cell's Tag holds its variable path relative to the block.
    ''' </summary>
    Private Sub IniGrid()
        Dim lPath As String = ControlContext.GetPath
        Dim labels() As String = {"Batch number", "End condition", "Number of batches"}
        Dim vars() As String = {"BatchNumber", "EndCondition", "NumberOfBatches"}
        ' The holdup-change end conditions run up to MaxNumberOfBatches, as on the Multiple
        ' Batches tab.
        If ControlContext.EndCondition.value <> "Fixed number of batches" Then
            labels(2) = "Maximum number of batches"
            vars(2) = "MaxNumberOfBatches"
        End If

        grdMultipleBatchesResults.Redim(0, 0)
        grdMultipleBatchesResults.Redim(labels.Length + 1, 2)
        grdMultipleBatchesResults.FixedRows = 1
        grdMultipleBatchesResults.FixedColumns = 1
        grdMultipleBatchesResults(0, 0) = New CellColTLHeaderResultsGrid
        Dim CellHead As New CellColHeaderResultsGrid("Value")
        CellHead.CBText = ""
        grdMultipleBatchesResults(0, 1) = CellHead

        For lPos As Integer = 1 To labels.Length
            Dim Cell As New CellRowHeaderResultsGrid(labels(lPos - 1))
            Cell.CBText = lPath & "." & vars(lPos - 1)
            grdMultipleBatchesResults(lPos, 0) = Cell
            CellHead.CBText = CellHead.CBText & Cell.CBText & vbCrLf
            Dim CellData As New CellDataResultsGrid("")
            CellData.CBText = Cell.CBText
            CellData.Tag = vars(lPos - 1)
            grdMultipleBatchesResults(lPos, 1) = CellData
        Next lPos
    End Sub

    Public Overrides Sub UpdateResults()
        For lPos As Integer = 1 To grdMultipleBatchesResults.RowsCount - 1
            grdMultipleBatchesResults(lPos, 1).Value = ControlContext.Resolve(CStr(grdMultipleBatchesResults(lPos, 1).Tag)).Value
        Next lPos
        Utilities.ResizeGrid(grdMultipleBatchesResults)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdMultipleBatchesResults = New BatchSep.ResultsGrid
        Me.SuspendLayout()
        '
        'grdMultipleBatchesResults
        '
        Me.grdMultipleBatchesResults.AutoSizeMinHeight = 10
        Me.grdMultipleBatchesResults.AutoSizeMinWidth = 10
        Me.grdMultipleBatchesResults.AutoStretchColumnsToFitWidth = False
        Me.grdMultipleBatchesResults.AutoStretchRowsToFitHeight = False
        Me.grdMultipleBatchesResults.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdMultipleBatchesResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdMultipleBatchesResults.ContextMenuStyle = CType(0, SourceGrid2.ContextMenuStyle)
        Me.grdMultipleBatchesResults.CustomSort = False
        Me.grdMultipleBatchesResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMultipleBatchesResults.FocusStyle = CType(0, SourceGrid2.FocusStyle)
        Me.grdMultipleBatchesResults.GridToolTipActive = True
        Me.grdMultipleBatchesResults.Location = New System.Drawing.Point(0, 0)
        Me.grdMultipleBatchesResults.Name = "grdMultipleBatchesResults"
        Me.grdMultipleBatchesResults.Size = New System.Drawing.Size(566, 441)
        Me.grdMultipleBatchesResults.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdMultipleBatchesResults.TabIndex = 0
        '
        'ctlMultipleBatchesResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdMultipleBatchesResults)
        Me.Name = "ctlMultipleBatchesResults"
        Me.Size = New System.Drawing.Size(566, 441)
        Me.ResumeLayout(False)

    End Sub

End Class
