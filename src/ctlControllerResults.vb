''' <summary>
''' Displays a grid with one row per controller in ControlContext, showing the setpoint, process
''' value, output and the units for each. InitialiseFields builds the grid once through IniGrid and
''' then fills it through UpdateResults. IniGrid stores the controller names in controlList starting
''' at index 1, lays out the headers and empty cells, and gives each cell a CBText expression built
''' from ControlContext.GetPath. UpdateGrid and UpdateUnits find each row's controller by its
''' controlList index, so IniGrid must run first and the controller count must not change in
''' between. Help requests on the tab are passed to callHTMLHelp.
''' </summary>
Friend Class ctlControllerResults
    Inherits ctlABSForm

    ''' <summary>
    ''' Holds the controller names so that entry n belongs to grid row n; element 0 is never filled.
    ''' </summary>
    Private controlList() As String

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Public Overrides Sub InitialiseFields()
        grdControllerResults.HidePlot()
        MyBase.InitialiseFields()
        HelpProviderControllerResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        ' The grid must be laid out and controlList filled before UpdateResults, because the
        ' update methods index both by row.
        Call IniGrid()
        Call UpdateResults()

    End Sub

    Private Sub IniGrid()

        ' Clear the redim the grid
        grdControllerResults.Redim(0, 0)

        Dim lControl As Object

        ' With no controllers, the grid stays at 0 by 0 and controlList is left unassigned;
        ' UpdateResults makes the same count check, so the update methods never read the empty
        ' list.
        If ControlContext.Controllers.Value.Count <> 0 Then
            ' ReDim with Count gives indices 0 to Count; for example, three controllers give
            ' indices 0 to 3, and the names go into 1 to 3 to match grid rows 1 to 3.
            ReDim controlList(ControlContext.Controllers.Value.Count)
            Dim lPos As Integer = 0
            For Each lControl In ControlContext.Controllers.Value
                lPos += 1
                Me.controlList(lPos) = lControl
            Next
            ' Row 0 holds the headers and rows 1 to Count the controllers; column 0 is the row
            ' header, 1 SP, 2 PV, 3 PV units, 4 OP, 5 OP units.
            grdControllerResults.Redim(ControlContext.Controllers.Value.Count + 1, 6)

            grdControllerResults.FixedRows = 1
            grdControllerResults.FixedColumns = 1

            Dim lPath As String = ControlContext.GetPath

            Dim Cell As CellRowHeaderResultsGrid
            Dim CellData As CellDataResultsGrid
            grdControllerResults(0, 0) = New CellColTLHeaderResultsGrid

            Dim CellHead As CellColHeaderResultsGrid
            CellHead = New CellColHeaderResultsGrid("SP")
            With CellHead
                .IsSelectable = True
                .CBText = ""
                For lPos = 1 To ControlContext.Controllers.Value.Count
                    ' Joins one SP_calc expression per controller, with CRLF only between entries;
                    ' for path P and controllers A and B this gives P.SP_calc("A"), CRLF,
                    ' P.SP_calc("B").
                    .CBText = .CBText & lPath & ".SP_calc(""" & Me.controlList(lPos) & """)"
                    If lPos <> ControlContext.Controllers.Value.Count Then
                        .CBText = .CBText & vbCrLf
                    End If
                Next
            End With
            grdControllerResults(0, 1) = CellHead

            ' ======================================================================
            ' Add the PV column
            ' ======================================================================
            CellHead = New CellColHeaderResultsGrid("PV")
            With CellHead
                .IsSelectable = True
                .CBText = ""
                For lPos = 1 To ControlContext.Controllers.Value.Count
                    .CBText = .CBText & lPath & ".Cont(""" & Me.controlList(lPos) & """).PV"
                    If lPos <> ControlContext.Controllers.Value.Count Then
                        .CBText = .CBText & vbCrLf
                    End If
                Next
            End With
            grdControllerResults(0, 2) = CellHead

            ' ======================================================================
            ' Add the PV units
            ' ======================================================================
            CellHead = New CellColHeaderResultsGrid("SP/PV Units")
            With CellHead
                ' The units headers cannot be selected and get no CBText, unlike the SP, PV and OP
                ' headers.
                .IsSelectable = False
            End With
            grdControllerResults(0, 3) = CellHead

            ' ======================================================================
            ' Add the OP column
            ' ======================================================================
            CellHead = New CellColHeaderResultsGrid("OP")
            With CellHead
                .IsSelectable = True
                .CBText = ""
                For lPos = 1 To ControlContext.Controllers.Value.Count
                    .CBText = .CBText & lPath & ".Cont(""" & Me.controlList(lPos) & """).OP"
                    If lPos <> ControlContext.Controllers.Value.Count Then
                        .CBText = .CBText & vbCrLf
                    End If
                Next
            End With
            grdControllerResults(0, 4) = CellHead

            ' ======================================================================
            ' Add the OP units
            ' ======================================================================
            CellHead = New CellColHeaderResultsGrid("OP Units")
            With CellHead
                .IsSelectable = False
            End With
            grdControllerResults(0, 5) = CellHead

            ' ======================================================================
            ' Add the components
            ' ======================================================================

            ' Add the row column 
            For lPos = 1 To ControlContext.Controllers.Value.Count
                Cell = New CellRowHeaderResultsGrid(controlList(lPos))
                ' The row header carries three lines for its controller: the SP_calc, PV and OP
                ' expressions, the same ones used by that row's cells in columns 1, 2 and 4.
                Cell.CBText = lPath & ".SP_calc(""" & controlList(lPos) & """)" & vbCrLf & lPath & ".Cont(""" & controlList(lPos) & """).PV" & vbCrLf & lPath & ".Cont(""" & controlList(lPos) & """).OP"
                grdControllerResults(lPos, 0) = Cell
            Next lPos

            ' Add the data cells
            ' ==================
            ' The SP
            For lPos = 1 To ControlContext.Controllers.Value.Count
                ' Data cells start empty; UpdateGrid writes their values.
                CellData = New CellDataResultsGrid("")
                CellData.CBText = lPath & ".SP_calc(""" & controlList(lPos) & """)"
                grdControllerResults(lPos, 1) = CellData
                ' Add the current PV output (shows this units regardless of the CurrentUnitsID). The
                ' units column below is used for the PV units.
                CellData = New CellDataResultsGrid("")
                CellData.CBText = lPath & ".Cont(""" & controlList(lPos) & """).PV"
                grdControllerResults(lPos, 2) = CellData

                ' Add the current OP output - show the OP in the units as shown in the column header
                ' ==================================================================================
                CellData = New CellDataResultsGrid("")
                CellData.CBText = lPath & ".Cont(""" & controlList(lPos) & """).OP"
                grdControllerResults(lPos, 4) = CellData


            Next lPos
            ' Column 3 gets the PV units and column 5 the OP units for the same controller;
            ' UpdateUnits later rewrites both.
            Dim lUnitsControlset As Object

            For lPos = 1 To ControlContext.Controllers.Value.Count

                ' Add the units for the PV
                lUnitsControlset = ControlContext.Cont(Me.controlList(lPos))

                CellData = New CellDataResultsGrid(lUnitsControlset.PV.Units)
                grdControllerResults(lPos, 3) = CellData

                ' Add the units for the OP
                lUnitsControlset = ControlContext.Cont(Me.controlList(lPos))

                CellData = New CellDataResultsGrid(lUnitsControlset.OP.Units)
                grdControllerResults(lPos, 5) = CellData
            Next lPos

        End If
    End Sub
    Public Overrides Sub UpdateResults()
        ' Skipped with no controllers, since controlList and the data rows exist only when IniGrid
        ' found at least one.
        If ControlContext.Controllers.Value.Count <> 0 Then
            Call UpdateGrid()
            Call UpdateUnits()
            ' Runs after the values and units are written, so the grid is sized to the new text.
            Call ResizeGrid(grdControllerResults)
        End If

    End Sub
    Private Sub UpdateGrid()
        For lPos As Integer = 1 To ControlContext.Controllers.Value.Count
            ' Each value is read in "CurrentUnits" and passed through Utilities.FormatValue; the
            ' controller is looked up by the name stored for row lPos.
            grdControllerResults(lPos, 1).Value = Utilities.FormatValue(ControlContext.Cont(Me.controlList(lPos)).SP.Value("CurrentUnits"))
            ' Add the output showing the current units (not the CurrentUnitsID)
            grdControllerResults(lPos, 2).Value = Utilities.FormatValue(ControlContext.Cont(Me.controlList(lPos)).PV.Value("CurrentUnits"))
            grdControllerResults(lPos, 4).Value = Utilities.FormatValue(ControlContext.Cont(Me.controlList(lPos)).OP.Value("CurrentUnits"))
        Next lPos
    End Sub
    Private Sub UpdateUnits()
        For lPos As Integer = 1 To ControlContext.Controllers.Value.Count
            ' Refreshes the units text on every update, because the units shown may differ from
            ' those set when the grid was built.
            grdControllerResults(lPos, 3).Value = ControlContext.Cont(Me.controlList(lPos)).PV.Units
            grdControllerResults(lPos, 5).Value = ControlContext.Cont(Me.controlList(lPos)).OP.Units
        Next lPos
    End Sub
    Private Sub HH_tabControllerResults(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabControllerResults.HelpRequested
        ' Help opens through callHTMLHelp with this control's context, the tab and the help
        ' provider whose namespace was set in InitialiseFields.
        callHTMLHelp(Me.ControlContext, Me.tabControllerResults, Me.HelpProviderControllerResults)
    End Sub

End Class
