' Lays the editing widgets over the operating-steps parameter grid and fills them from the rows
' being edited. SetHTVarOptions turns a row's Location and Depends into the list of heat-transfer
' variables it needs. PositionCombos passes 2 or 3 to SetComboPositions according to Location. The
' Populate routines refill cmbDepends from ControlContext lists or from mValidPhases. The Display
' routines place a combo or the spinner over the active cell using mRow and the grid's column
' styles, so mRow must point at the active row before they are called.
Imports System.Windows.Forms
Imports SourceGrid2
Imports System.Math
Imports SourceLibrary.BatchDatabase
Imports System.IO
Imports SourceLibrary
Imports SourceLibrary.Unit
Imports System.Data.SqlClient
Imports RXLib
Imports BatchSep.CtlOperatingSteps
Imports Infragistics.Win.UltraWinGrid

Partial Class ctlOperatingSteps
    Inherits ATNodeControl

#Region " SDI Setup "

#Region " Location Depends "

    ''' <summary>
    ''' Location picks which jacket, coil or external-exchanger settings from
    ''' ControlContext.Pot.HeatTransfer apply, and Depends chooses the heating or cooling option.
    ''' For any other Location, specOption stays Nothing and matches no Case below, so the list
    ''' comes back empty.
    ''' </summary>
    Private Function SetHTVarOptions(ByVal row As DataRow) As ArrayList
        Dim variables As New ArrayList
        Dim curVar As Object
        Dim specOption As String
        Dim steamSpecOption As String
        Dim presteamSpec As String
        Dim deps As String = CType(row("Depends"), String)
        curVar = row("Location")
        If curVar = "Jacket" Then
            ' Any Depends value other than "Heating" reads the cooling option here, but the check
            ' below still drops values that are neither Heating nor Cooling.
            If deps = "Heating" Then
                specOption = ControlContext.Pot.HeatTransfer.JacketHeatOpt.value
            Else
                specOption = ControlContext.Pot.HeatTransfer.JacketCoolOpt.value
            End If
            steamSpecOption = ControlContext.Pot.HeatTransfer.JacketSteamSpec.value
            presteamSpec = ControlContext.Pot.HeatTransfer.JacketSteamLimit.value
        ElseIf curVar = "Coils" Then
            If deps = "Heating" Then
                specOption = ControlContext.Pot.HeatTransfer.CoilsHeatOpt.value
            Else
                specOption = ControlContext.Pot.HeatTransfer.CoilsCoolOpt.value
            End If
            steamSpecOption = ControlContext.Pot.HeatTransfer.CoilsSteamSpec.value
            presteamSpec = ControlContext.Pot.HeatTransfer.CoilsSteamLimit.value
        ElseIf curVar = "External exchanger" Then
            If deps = "Heating" Then
                specOption = ControlContext.Pot.HeatTransfer.ExtHXHeatOpt.value
            Else
                specOption = ControlContext.Pot.HeatTransfer.ExtHXCoolOpt.value
            End If
            steamSpecOption = ControlContext.Pot.HeatTransfer.ExtHXSteamSpec.value
            presteamSpec = ControlContext.Pot.HeatTransfer.ExtHXSteamLimit.value
        End If
        ' Only Heating and Cooling produce variables; any other Depends value returns an empty
        ' list.
        If deps = "Heating" OrElse deps = "Cooling" Then
            Select Case specOption
                Case "Specified duty"
                    variables.Add("Duty")
                ' Boilup rates and fraction vaporized are only listed when heating, so picking
                ' these options under Cooling adds nothing.
                Case "Mass boilup rate"
                    If deps = "Heating" Then
                        variables.Add("Mass boilup rate")
                    End If
                Case "Mole boilup rate"
                    If deps = "Heating" Then
                        variables.Add("Mole boilup rate")
                    End If
                Case "Specified medium temperature"
                    variables.Add("Heat transfer coefficient")
                    variables.Add("Medium temperature")
                Case "LMTD"
                    variables.Add("Heat transfer coefficient")
                    variables.Add("Medium inlet temperature")
                    variables.Add("Medium mass flow rate")
                ' For example, steam spec "Pressure" with limit "Latent heat" gives Heat transfer
                ' coefficient, Steam pressure and Steam mass flow rate. Any other spec lists Steam
                ' temperature instead, and any other limit omits the flow rate.
                Case "Steam heating"
                    variables.Add("Heat transfer coefficient")
                    If steamSpecOption = "Pressure" Then
                        variables.Add("Steam pressure")
                    Else
                        variables.Add("Steam temperature")
                    End If
                    If presteamSpec = "Latent heat" Then
                        variables.Add("Steam mass flow rate")
                    End If
                Case "Fraction vaporized"
                    If deps = "Heating" Then
                        variables.Add("Fraction vaporized")
                    End If
            End Select
        End If
        Return variables
    End Function
#End Region

#Region " Position Combos "
    ''' <summary>
    ''' Receiver locations in the first list get no SetComboPositions call, and neither do locations
    ''' named in none of the lists.
    ''' </summary>
    Private Sub PositionCombos(ByVal row As DataRow)
        Dim theRole As Object
        theRole = row("Location")
        If Not (theRole = "Liquid distillate receiver" OrElse theRole = "Liquid 1 distillate receiver" OrElse theRole = "Liquid 2 distillate receiver" OrElse theRole = "Vapor distillate receiver" OrElse theRole = "2nd condenser liquid receiver" OrElse theRole = "2nd condenser liquid 1 receiver" OrElse theRole = "2nd condenser liquid 2 receiver" OrElse theRole = "2nd condenser vapor receiver" OrElse theRole = "Reflux Drump Dump" OrElse theRole = "Reflux drum dump receiver" OrElse theRole = "Reflux drum liquid 1 dump receiver" OrElse theRole = "Reflux drum liquid 2 dump receiver") Then
            If theRole = "Condenser" OrElse theRole = "Pot" OrElse theRole = "2nd condenser" OrElse theRole = "Reflux drum" Then
                SetComboPositions(2)
            ElseIf theRole = "Reflux splitter" Then
                ' A reflux splitter gets 3 positions only when mValidPhases names a two-liquid
                ' phase set, otherwise 2. Or evaluates all four comparisons, but the result is the
                ' same as OrElse.
                If mValidPhases = "Vapor-Liquid-Liquid" _
               Or mValidPhases = "Vapor-Liquid-LiquidCondenser" _
               Or mValidPhases = "Vapor-Liquid-FreeWater" _
               Or mValidPhases = "Vapor-Liquid-FreeWaterCondenser" Then
                    SetComboPositions(3)
                Else
                    SetComboPositions(2)
                End If

            ElseIf theRole = "Side stream receiver" OrElse theRole = "Charge stream" OrElse theRole = "Controller" OrElse theRole = "Jacket" OrElse theRole = "Coils" OrElse theRole = "External exchanger" OrElse theRole = "Stage" Then
                SetComboPositions(3)
            End If
        End If
    End Sub

#End Region

#Region " Populate Options Combos "
    Private Sub PopulateChargeOptions()
        ' Each Populate routine clears cmbDepends first, so repeated calls don't stack duplicate
        ' entries.
        cmbDepends.Items.Clear()
        Dim item As String
        For Each item In ControlContext.AllChargeStreams.value
            Me.cmbDepends.Items.Add(item)
        Next
    End Sub

    Private Sub PopulateReceiverOptions()
        cmbDepends.Items.Clear()
        Dim item As String
        For Each item In ControlContext.SDRec.value
            Me.cmbDepends.Items.Add(item)
        Next
    End Sub

    Private Sub PopulateControllerOptions()
        cmbDepends.Items.Clear()
        Dim item As String
        For Each item In ControlContext.Controllers.value
            Me.cmbDepends.Items.Add(item)
        Next
    End Sub

    Private Sub PopulateStageOptions()
        Me.cmbDepends.Items.Clear()
        Dim stage As Object
        ' For example, NStage 10 lists stages 2 through 9, leaving out the first and last numbers.
        ' With NStage 2 or less the loop never runs and the list stays empty.
        For stage = 2 To ControlContext.NStage.value - 1
            Me.cmbDepends.Items.Add(CType(stage, String))
        Next
    End Sub

    Private Sub PopulatePhaseOptions()
        Me.cmbDepends.Items.Clear()
        ' Only the two-liquid phase sets add Liquid 1 and Liquid 2; for any other phase set the
        ' combo is left empty.
        If mValidPhases = "Vapor-Liquid-Liquid" _
        Or mValidPhases = "Vapor-Liquid-LiquidCondenser" _
        Or mValidPhases = "Vapor-Liquid-FreeWater" _
        Or mValidPhases = "Vapor-Liquid-FreeWaterCondenser" Then
            Me.cmbDepends.Items.Add("Liquid 1")
            Me.cmbDepends.Items.Add("Liquid 2")
        End If
    End Sub

#End Region

#Region " Cell Activation "

#Region " Display Combos "

    Private Sub DisplayModeCombo(ByVal val As String)
        'Locate the combobox where the cell is.
        Dim commonColumnWidth As Integer = Me.Style.GridColumnStyles(0).Width
        Dim comboLocation As New Point

        ' The top edge is mRow row heights plus a 20-pixel offset; for example, mRow 3 with a row
        ' height of 16 gives 68.
        comboLocation.Y = mRow * Me.Style.PreferredRowHeight + 20

        ' Skipping the row header and the first column, plus 2 pixels, puts the combo over the
        ' second column, and the next line gives it that column's width.
        comboLocation.X = Me.grdParms.RowHeaderWidth + commonColumnWidth + 2

        ModeCombo.Width = Me.Style.GridColumnStyles(1).Width
        ModeCombo.Location = comboLocation 'Put the combobox in the right location.
        ' A value not among the items leaves whatever selection the combo already had.
        If ModeCombo.Items.Contains(val) Then
            Me.ModeCombo.SelectedItem = val 'Assign the selectedItem the value in the cell.
        End If

        ModeCombo.Visible = True
        ModeCombo.BringToFront()
    End Sub
    ''' <summary>
    ''' Uses the same placement and selection rules as DisplayModeCombo, applied to DumpModeCombo.
    ''' </summary>
    Private Sub DisplayDumpModeCombo(ByVal val As String)
        'Locate the combobox where the cell is.
        Dim commonColumnWidth As Integer = Me.Style.GridColumnStyles(0).Width
        Dim comboLocation As New Point


        comboLocation.Y = mRow * Me.Style.PreferredRowHeight + 20

        comboLocation.X = Me.grdParms.RowHeaderWidth + commonColumnWidth + 2

        DumpModeCombo.Width = Me.Style.GridColumnStyles(1).Width
        DumpModeCombo.Location = comboLocation 'Put the combobox in the right location.
        If DumpModeCombo.Items.Contains(val) Then
            Me.DumpModeCombo.SelectedItem = val 'Assign the selectedItem the value in the cell.
        End If

        DumpModeCombo.Visible = True
        DumpModeCombo.BringToFront()
    End Sub
    Private Sub DisplayNud(ByVal val As String)
        Dim commonColumnWidth As Integer = Me.Style.GridColumnStyles(0).Width
        Dim nudLocation As New Point

        nudLocation.Y = mRow * Me.Style.PreferredRowHeight + 20

        ' When DataTable has errors the spinner shifts a further 16 pixels right; the combos never
        ' apply this shift.
        If DataTable.HasErrors Then
            nudLocation.X = Me.grdParms.RowHeaderWidth + 16 + commonColumnWidth + 2
        Else
            nudLocation.X = Me.grdParms.RowHeaderWidth + commonColumnWidth + 2
        End If

        Nud.Width = Me.Style.GridColumnStyles(1).Width
        Nud.Location = nudLocation
        Dim intVal As Integer

        ' An empty cell is shown as 1.
        If val = "" Then
            intVal = 1
        Else
            intVal = CInt(val)
        End If

        ' Out-of-range values leave the spinner's current value; for example, with Minimum 1 and
        ' Maximum 5, "7" changes nothing.
        If Nud.Minimum <= intVal And intVal <= Nud.Maximum Then
            Nud.Value = intVal
        End If

        Nud.Visible = True
        Nud.BringToFront()
    End Sub
    ''' <summary>
    ''' Uses the same placement and selection rules as DisplayModeCombo, applied to HTModeCombo.
    ''' </summary>
    Private Sub DisplayHTModeCombo(ByVal val As String)
        'Locate the combobox where the cell is.
        Dim commonColumnWidth As Integer = Me.Style.GridColumnStyles(0).Width
        Dim comboLocation As New Point

        comboLocation.Y = mRow * Me.Style.PreferredRowHeight + 20

        comboLocation.X = Me.grdParms.RowHeaderWidth + commonColumnWidth + 2

        HTModeCombo.Width = Me.Style.GridColumnStyles(1).Width
        HTModeCombo.Location = comboLocation 'Put the combobox in the right location.
        If HTModeCombo.Items.Contains(val) Then
            Me.HTModeCombo.SelectedItem = val 'Assign the selectedItem the value in the cell.
        End If

        HTModeCombo.Visible = True
        HTModeCombo.BringToFront()
    End Sub

#End Region

    Private Sub ClearCombo(ByVal theCombo As ComboBox)
        theCombo.Items.Clear()
        ' Selecting a temporary blank item raises the selection change with an empty value before
        ' the list is emptied; removing the blank then leaves the combo with no items.
        theCombo.Items.Add("")
        theCombo.SelectedItem = ""
        theCombo.Items.Remove("")
        ' Mono raises the change event while the blank is still listed, and the Depends handler
        ' selects it again, leaving an index past the emptied list: no selection, as on Windows.
        If Utilities.IsMono Then theCombo.SelectedIndex = -1
    End Sub
#End Region

#End Region

End Class
