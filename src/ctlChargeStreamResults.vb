''' <summary>
''' Shows a grid of flow, state and cumulative charge quantities for each charge stream in the
''' current context, with one column per stream and one row per quantity. InitialiseFields picks the
''' set of streams, IniGrid builds the cells and their path text, and UpdateResults fills in unit
''' names and then values. One combo box, CSRUnits, is shared by every units cell. UpdateComboUnits
''' fills it for the focused row and stores that row in its Tag, and a new selection writes the unit
''' to every stream and refreshes the grid. The isNavigating flag stops a selection made in code
''' from being handled as a user change.
''' </summary>
Friend Class ctlChargeStreamResults
    Inherits BatchSep.ctlABSForm

#Region " Class Level Declarations / Constructions "

    ''' <summary>
    ''' Single drop-down shared by all units cells; it is added to the grid's own controls and
    ''' repositioned by the cells rather than created per row.
    ''' </summary>
    Private WithEvents CSRUnits As New ComboBox
    ''' <summary>
    ''' True while UpdateComboUnits sets the selected item, so CSRUnits_SelectedValueChanged ignores
    ''' that change instead of writing units back to the streams.
    ''' </summary>
    Dim isNavigating As Boolean = False
    ''' <summary>
    ''' Cached count of ChargeStreams; zero makes IniGrid leave an empty grid and makes
    ''' UpdateResults do nothing.
    ''' </summary>
    Dim NChargeStreams As Integer
    ''' <summary>
    ''' Late-bound collection enumerated with For Each; each item's ToString is the stream name used
    ''' inside the resolve paths.
    ''' </summary>
    Dim ChargeStreams As Object

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region 'Class Level Declarations / Contructions
#Region "Initialise Fields"

    Public Overrides Sub InitialiseFields()
        MyBase.InitialiseFields()

        ' The tab's help provider shares the application-wide help file.
        HelpProviderChargeStreamResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        ' A stand-alone control lists every charge stream, otherwise only the external ones.
        If IsStandAlone Then
            ChargeStreams = ControlContext.AllChargeStreams.Value
        Else
            ChargeStreams = ControlContext.ExternalChargeStreams.Value
        End If
        NChargeStreams = ChargeStreams.Count

        ' The grid must exist before UpdateResults writes into its cells by row and column.
        Call IniGrid()
        Call UpdateResults()

    End Sub

#End Region 'Initialise Fields
  
  ''' <summary>
  ''' Builds the grid: row 0 holds stream headers, column 0 holds quantity names, column 1 holds
  ''' units and columns 2 onward hold one stream each. Rows 1 to 9 are the quantities, and row 6,
  ''' vapor fraction, has no units drop-down.
  ''' </summary>
  Private Sub IniGrid()
    Dim ChargeStream As Object
    Const HeaderColumn As Integer = 0
    Const DataColumn As Integer = 1
    Dim CellText As String = String.Empty
    Dim Resolver As String = String.Empty
    Dim Units As String = String.Empty
    Dim j As Integer
    Dim i As Integer
    Dim aChargeStream As String
    Dim ColHeader As CellColHeaderResultsGrid
    Dim RowHeader As CellRowHeaderResultsGrid
    Dim DataCell As CellDataResultsGrid
    Dim UnitsCell As CellUnitsResultsGrid

    ' Shrinking to nothing first discards cells from any earlier build, so a repeat call or a drop
    ' to zero streams leaves no stale cells.
    grdChargeStreamResults.Redim(0, 0)
    If NChargeStreams = 0 Then Exit Sub
    ' Ten rows are the header plus nine quantities; the columns are row header, units and one per
    ' stream.
    grdChargeStreamResults.Redim(10, NChargeStreams + 2)
    grdChargeStreamResults.FixedRows = 1
    grdChargeStreamResults.FixedColumns = 1
    ' top left cell
    grdChargeStreamResults(0, HeaderColumn) = New CellColTLHeaderResultsGrid
    Dim cellUnits As New CellColHeaderResultsGrid("Units")
    cellUnits.IsSelectable = False
    grdChargeStreamResults(0, DataColumn) = cellUnits
    j = 1
    ' top row of headers
    Dim StreamPath As String = ControlContext.GetPath
    For Each ChargeStream In ChargeStreams
      ' For a stream named Feed this gives .Charge("Feed"), so with path P the first line below
      ' reads P.Charge("Feed").F.
      aChargeStream = ".Charge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
      j += 1
      ColHeader = New CellColHeaderResultsGrid(ChargeStream.ToString)
      With ColHeader
        .CBText = StreamPath & aChargeStream & ".F" & vbCrLf
        .CBText &= StreamPath & aChargeStream & ".Fm" & vbCrLf
        .CBText &= StreamPath & aChargeStream & ".Fv" & vbCrLf
        .CBText &= StreamPath & aChargeStream & ".T" & vbCrLf
        .CBText &= StreamPath & aChargeStream & ".P" & vbCrLf
        .CBText &= StreamPath & aChargeStream & ".vf" & vbCrLf
        ' The cumulative totals are indexed by stream name on the context path,
        ' P.MCumCharge("Feed"), rather than reached through Charge.
        .CBText &= StreamPath & ".MCumCharge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")" & vbCrLf
        .CBText &= StreamPath & ".MmCumCharge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")" & vbCrLf
        .CBText &= StreamPath & ".VCumCharge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
        .IsSelectable = True
      End With
      grdChargeStreamResults(0, j) = ColHeader
    Next

    '' row headers
    For i = 1 To 9
      Select Case i
        Case 1
          CellText = "Mole flow rate"
          Resolver = ".F"
        Case 2
          CellText = "Mass flow rate"
          Resolver = ".Fm"
        Case 3
          CellText = "Volume flow rate"
          Resolver = ".Fv"
        Case 4
          CellText = "Temperature"
          Resolver = ".T"
        Case 5
          CellText = "Pressure"
          Resolver = ".P"
        Case 6
          CellText = "Molar vapor fraction"
          Resolver = ".vf"
        Case 7
          CellText = "Total moles"
          Resolver = ".MCumCharge"
        Case 8
          CellText = "Total mass"
          Resolver = ".MmCumCharge"
        Case 9
          CellText = "Total volume"
          Resolver = ".VCumCharge"
      End Select

      RowHeader = New CellRowHeaderResultsGrid(CellText)
      With RowHeader
        .CBText = ""
        ' j counts the streams only so that the line break is placed between entries and not after
        ' the last one.
        j = 0
        For Each ChargeStream In ChargeStreams
          j += 1
          ' Rows 1 to 6 use the per-stream form path.Charge("name").prop, while rows 7 to 9 use
          ' path.prop("name").
          If i < 7 Then
            aChargeStream = ".Charge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
            .CBText &= StreamPath & aChargeStream & Resolver
          Else
            aChargeStream = "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
            .CBText &= StreamPath & Resolver & aChargeStream
          End If
          If j < NChargeStreams Then .CBText &= vbCrLf
        Next
      End With
      grdChargeStreamResults(i, 0) = RowHeader
    Next

    '' data
    For i = 1 To 9
      Select Case i
        Case 1
          Resolver = ".F"
        Case 2
          Resolver = ".Fm"
        Case 3
          Resolver = ".Fv"
        Case 4
          Resolver = ".T"
        Case 5
          Resolver = ".P"
        Case 6
          Resolver = ".vf"
        Case 7
          Resolver = ".MCumCharge"
        Case 8
          Resolver = ".MmCumCharge"
        Case 9
          Resolver = ".VCumCharge"
      End Select
      j = 1 'change to zero for components
      For Each ChargeStream In ChargeStreams
        j += 1
        If i < 7 Then
          aChargeStream = ".Charge(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
        Else
          aChargeStream = "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")"
        End If
        DataCell = New CellDataResultsGrid("")
        With DataCell
          If i < 7 Then
            .CBText = StreamPath & aChargeStream & Resolver
          Else
            .CBText = StreamPath & Resolver & aChargeStream
          End If
        End With
        ' Data columns start at 2 because j is set to 1 and incremented before first use.
        grdChargeStreamResults(i, j) = DataCell
      Next
    Next

    '' units
    If Not grdChargeStreamResults.Controls.Contains(CSRUnits) Then
      grdChargeStreamResults.Controls.Add(CSRUnits)
    End If
    For i = 1 To 9
      Select Case i
        Case 1
          Resolver = "F"
        Case 2
          Resolver = "Fm"
        Case 3
          Resolver = "Fv"
        Case 4
          Resolver = "T"
        Case 5
          Resolver = "P"
        Case 7
          Resolver = "MCumCharge"
        Case 8
          Resolver = "MmCumCharge"
        Case 9
          Resolver = "VCumCharge"
        Case Else
          Resolver = ""
      End Select
      If Resolver <> "" Then
        For Each ChargeStream In ChargeStreams
          If i < 7 Then
            ' The shown unit comes from the first stream only, and Exit For stops after that one
            ' stream.
            Units = ControlContext.Charge(ChargeStream).Resolve(Resolver).Units("CurrentUnits")
          Else
            Units = ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Units("CurrentUnits")
          End If
          Exit For
        Next
        UnitsCell = New CellUnitsResultsGrid(Units)
        UnitsCell.Units = CSRUnits
        CSRUnits.DropDownStyle = ComboBoxStyle.DropDownList
        ' Each units cell calls UpdateComboUnits through this delegate, so the shared combo is
        ' refilled for whichever row is being edited.
        UnitsCell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
        grdChargeStreamResults(i, DataColumn) = UnitsCell
      Else
        ' Row 6 gets a plain data cell instead of a units drop-down; UpdateUnits later sets its
        ' value to an empty string.
        DataCell = New CellDataResultsGrid(Units)
        grdChargeStreamResults(i, DataColumn) = DataCell
      End If
    Next

  End Sub

    Public Overrides Sub UpdateResults()
    ' With no streams IniGrid built no rows, so there are no cells to update.
    If NChargeStreams = 0 Then Exit Sub
    ' Units go first because UpdateGrid reads each row's unit text from column 1 and asks for
    ' values in that unit.
    UpdateUnits()
    UpdateGrid()
    ResizeGrid(grdChargeStreamResults)
  End Sub
  ''' <summary>
  ''' Writes a formatted value into every data cell, row by row and stream by stream, using each
  ''' row's unit from column 1.
  ''' </summary>
  Private Sub UpdateGrid()
    '' updates the info in the grid
    Dim ChargeStream As Object
    Dim Resolver As String = String.Empty
    Dim j As Integer
    Dim i As Integer
    Dim NullPath As String

    For i = 1 To 9
      Select Case i
        Case 1
          Resolver = "F"
        Case 2
          Resolver = "Fm"
        Case 3
          Resolver = "Fv"
        Case 4
          Resolver = "T"
        Case 5
          Resolver = "P"
        Case 6
          Resolver = "vf"
        Case 7
          Resolver = "MCumCharge"
        Case 8
          Resolver = "MmCumCharge"
        Case 9
          Resolver = "VCumCharge"
      End Select
      j = 1
      ' For example, if row 4's units cell holds a temperature unit, every stream's T is read in
      ' that unit; an empty string reads the value with no unit argument.
      NullPath = grdChargeStreamResults(i, 1).Value
      For Each ChargeStream In ChargeStreams
        j += 1
        Dim str As String
        ' Vapor fraction is read only when the stream's valid phases mention Vapor, and otherwise
        ' it is shown as zero.
        If Resolver = "vf" Then
          If ControlContext.Charge(ChargeStream).ValidPhases.Value.ToString.IndexOf("Vapor") > -1 Then
            str = Utilities.FormatValue(ControlContext.Charge(ChargeStream).Resolve(Resolver).Value("CurrentUnits"))
          Else
            str = FormatValue(0)
          End If
        ElseIf i < 7 Then
          If NullPath <> "" Then
            str = FormatValue(ControlContext.Charge(ChargeStream).Resolve(Resolver).Value(NullPath))
          Else
            str = FormatValue(ControlContext.Charge(ChargeStream).Resolve(Resolver).Value)
          End If
        Else
          If NullPath <> "" Then
            str = FormatValue(ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Value(NullPath))
          Else
            str = FormatValue(ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Value)
          End If
        End If
        grdChargeStreamResults(i, j).Value = str
      Next
    Next

  End Sub

  ''' <summary>
  ''' Sets column 1 of rows 1 to 9 to the current unit of the first stream for each quantity, and
  ''' row 6 is set to an empty string.
  ''' </summary>
  Private Sub UpdateUnits()
    Dim ChargeStream As Object
    Dim Resolver As String = String.Empty
    Dim Units As String = String.Empty
    Dim i As Integer
    i = 1
    Do
      Select Case i
        Case 1
          Resolver = "F"
        Case 2
          Resolver = "Fm"
        Case 3
          Resolver = "Fv"
        Case 4
          Resolver = "T"
        Case 5
          Resolver = "P"
        Case 6
          Resolver = ""
        Case 7
          Resolver = "MCumCharge"
        Case 8
          Resolver = "MmCumCharge"
        Case 9
          Resolver = "VCumCharge"
      End Select
      For Each ChargeStream In ChargeStreams
        If Resolver <> "" Then
          If i < 7 Then
            Units = ControlContext.Charge(ChargeStream).Resolve(Resolver).Units("CurrentUnits")
          Else
            Units = ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Units("CurrentUnits")
          End If
        Else
          Units = ""
        End If
        Exit For
      Next
      ' UpdateGrid later reads this value back as the unit for that row.
      grdChargeStreamResults(i, 1).Value = Units
      i += 1
    Loop Until i > 9
  End Sub

    ''' <summary>
    ''' Fills the shared combo with the valid units for the focused row, using the first stream, and
    ''' selects the current unit. It returns early for row 6 and for any row outside 1 to 9.
    ''' </summary>
    Private Sub UpdateComboUnits()
    Dim aUnit As String
    Dim ChargeStream As Object
    Dim ComboUnits As Object
    Dim Units As String
    Dim Resolver As String = String.Empty
    Dim i As Integer

    ' A nonzero count counts as True here, so the list is cleared only when it has items.
    If CSRUnits.Items.Count Then
      CSRUnits.Items.Clear()
    End If
    i = grdChargeStreamResults.FocusCellPosition.Row
    Select Case i
      Case 1 : Resolver = "F"
      Case 2 : Resolver = "Fm"
      Case 3 : Resolver = "Fv"
      Case 4 : Resolver = "T"
      Case 5 : Resolver = "P"
      Case 7 : Resolver = "MCumCharge"
      Case 8 : Resolver = "MmCumCharge"
      Case 9 : Resolver = "VCumCharge"
      Case Else
        Exit Sub
    End Select

    For Each ChargeStream In ChargeStreams
      If i < 7 Then
        ComboUnits = ControlContext.Charge(ChargeStream).Resolve(Resolver).ValidValues("units")
        Units = ControlContext.Charge(ChargeStream).Resolve(Resolver).Units("CurrentUnits")
      Else
        ComboUnits = ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").ValidValues("units")
        Units = ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Units("CurrentUnits")
      End If
      For Each aUnit In ComboUnits
        CSRUnits.Items.Add(aUnit)
      Next
      ' Setting SelectedItem raises SelectedValueChanged, and the flag makes that handler return
      ' before it changes any units.
      isNavigating = True
      CSRUnits.SelectedItem = Units
      isNavigating = False
      Exit For
    Next
    ' The combo is at least as wide as the focused column and wider if its longest unit needs the
    ' room.
    CSRUnits.Width = Math.Max(MaxUnitsComboContentWidth(CSRUnits, grdChargeStreamResults), grdChargeStreamResults.Columns(grdChargeStreamResults.FocusCell.Column).Width)
    ' The row is stored so that the change handler knows which quantity to update after focus has
    ' moved.
    CSRUnits.Tag = grdChargeStreamResults.FocusCell.Row
  End Sub

  ''' <summary>
  ''' Applies the chosen unit to the row's quantity on every stream, not only the first, so all
  ''' columns stay in the same unit, then hides the combo and refreshes units and values.
  ''' </summary>
  Private Sub CSRUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CSRUnits.SelectedValueChanged
    Dim Resolver As String
    If isNavigating Then Exit Sub

    Dim ChargeStream As Object
    ' The row comes from the Tag set in UpdateComboUnits.
    Dim RowNumber As Integer = CType(CSRUnits.Tag, Integer)

    Select Case RowNumber
      Case 1 : Resolver = "F"
      Case 2 : Resolver = "Fm"
      Case 3 : Resolver = "Fv"
      Case 4 : Resolver = "T"
      Case 5 : Resolver = "P"
      Case 7 : Resolver = "MCumCharge"
      Case 8 : Resolver = "MmCumCharge"
      Case 9 : Resolver = "VCumCharge"
      Case Else
        CSRUnits.Visible = False
        Exit Sub
    End Select

    For Each ChargeStream In ChargeStreams
      If RowNumber < 7 Then
        ControlContext.Charge(ChargeStream).Resolve(Resolver).Units = CSRUnits.SelectedItem
      Else
        ControlContext.Resolve(Resolver & "(" & Chr(34) & ChargeStream.ToString & Chr(34) & ")").Units = CSRUnits.SelectedItem
      End If
    Next

    CSRUnits.Visible = False
    Call UpdateResults()

  End Sub

  Private Sub grdChargeStreamResults_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles grdChargeStreamResults.Click
    Dim AGrid As SourceGrid2.Grid = sender
    Try
      If CSRUnits.Visible Then
        ' Hides the combo on a click outside the units column, or on the units column's header row
        ' or last row.
        If AGrid.MouseCell.Column <> 1 Or
                  (AGrid.MouseCell.Column = 1 AndAlso
                        (AGrid.MouseCell.Row = 0 Or
                        AGrid.MouseCell.Row = AGrid.RowsCount - 1)) Then
          CSRUnits.Visible = False
        End If
      End If
    Catch ex As Exception
      CSRUnits.Visible = False
    End Try
  End Sub

    ''' <summary>
    ''' Leaving the combo always hides it.
    ''' </summary>
    Private Sub CSRUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CSRUnits.Leave
        CSRUnits.Visible = False
    End Sub

    ''' <summary>
    ''' Help requested on the tab opens the help topic through the shared helper for this context.
    ''' </summary>
    Private Sub HH_tabChargeStreamResults(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tabChargeStreamResults.HelpRequested
        Call callHTMLHelp(ControlContext, Me.tabChargeStreamResults, Me.HelpProviderChargeStreamResults)
    End Sub

End Class
