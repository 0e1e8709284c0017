' Builds plots for one column block from its simulation variables and keeps a list of custom plots
' that the user can edit. Button handlers either build a fixed plot (pot temperature, pressure and
' duty, stage profiles, experiment comparisons) or first show dlgPlotComposition and then build
' from the Phase, Basis and comps values held on this control. Each builder first asks FormExists
' whether a form of that name is on the flowsheet. It then reopens or replaces that form, or
' creates it through the simulation's Create2DPlot or Create2DProfilePlot. Custom plot names and
' descriptions are stored on the block as two ";"-joined strings. InitialiseFields prunes them
' against existing forms and loads them into a DataTable bound to the grid, and later edits,
' additions and deletions are written back through UpdateCustomPlotNames.
Imports System.Windows.Forms
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SharedClasses
Imports Microsoft.Win32
Imports System.Collections.ObjectModel

''' <summary>
''' Custom plot state lives in three places: the block strings CustomPlotNames/CustomPlotDesc, the
''' CustomPlotDescColl dictionary and the grid's CustomPlotTable. The dictionary is what
''' UpdateCustomPlotNames writes out, so it must be kept in step with the table whenever a custom
''' plot is added, edited or removed.
''' </summary>
Public Class ctlPlotManager

    'this user control serves two purposes
    '1) rapidly create commonly requested plots
    '2) access new plot dialog for custom plots
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Enum Plot
        LiquidMassHoldupProfilePlot
        LiquidMoleHoldupProfilePlot
        LiquidVolHoldupProfilePlot
        PotLiquidMassHoldup
        PotLiquidMoleHoldup
        PotLiquidVolumeHoldup
        PotTemperature
        PotDuty
        PressureProfilePlot
        TemperatureProfilePlot
        VaporMassHoldupProfilePlot
        VaporMoleHoldupProfilePlot
        VaporVolHoldupProfilePlot
        PotLiquidMoleFraction
        PotLiquidMassFraction
        PotVaporMoleFraction
        PotVaporMassFraction
        ComponentRates
        ReactionRates
        PotHeatReleased
    End Enum
    Dim mLiquidMassHoldupProfilePlot As String = "Liquid mass holdup profile"
    Dim mLiquidMoleHoldupProfilePlot As String = "Liquid mole holdup profile"
    Dim mLiquidVolHoldupProfilePlot As String = "Liquid volume holdup profile"
    Dim mPotLiquidMassHoldup As String = "Pot liquid mass holdup"
    Dim mPotLiquidMoleHoldup As String = "Pot liquid mole holdup"
    Dim mPotLiquidVolumeHoldup As String = "Pot liquid volume holdup"
    Dim mPotTemperature As String = "Pot temperature"
    Dim mPotDuty As String = "Pot duty (heat added)"
    Dim mPressureProfilePlot As String = "Pressure profile"
    Dim mTemperatureProfilePlot As String = "Temperature profile"
    Dim mVaporMassHoldupProfilePlot As String = "Vapor mass holdup profile"
    Dim mVaporMoleHoldupProfilePlot As String = "Vapor mole holdup profile"
    Dim mVaporVolHoldupProfilePlot As String = "Vapor volume holdup profile"
    Dim mPotLiquidMoleFraction As String = "Pot liquid mole fractions"
    Dim mPotLiquidMassFraction As String = "Pot liquid mass fractions"
    Dim mPotVaporMoleFraction As String = "Pot vapor mole fraction"
    Dim mPotVaporMassFraction As String = "Pot vapor mass fractions"
    Dim mComponentRates As String = "Pot Component rates"
    Dim mReactionRates As String = "Pot Reaction rates"
    Dim mPotHeatReleased As String = "Pot duty (heat released)"
    Dim listSelectedPlot As New List(Of String)
    ''' <summary>
    ''' Routes F1 help on the tab control to the shared HTML help call, using the help provider
    ''' whose namespace InitialiseFields copies from ABDHelpProvider.
    ''' </summary>
    Private Sub HH_tabPlotManager(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabPlotManager.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tabPlotManager, HelpProviderPlots)

    End Sub
    ''' <summary>
    ''' Same help routing as the tab control handler, for the main tab page.
    ''' </summary>
    Private Sub HH_tpgMain(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgMain, HelpProviderPlots)

    End Sub

    Dim BlockName As String = String.Empty

    Dim FlowsheetPlots() As String = {"PotLiquidMoleFraction", "PotLiquidMassFraction", "PotVaporMoleFraction", "PotVaporMassFraction", "ComponentRates", "ReactionRates", "PotDuty", "PotHeatReleased"}
    Dim mPhase As String
    ''' <summary>
    ''' Phase used by the holdup, composition and composition-profile builders, matched exactly
    ''' against "Vapor", "Liquid", "Liquid1" and "Liquid2".
    ''' </summary>
    Property Phase() As String
        Get
            Return mPhase
        End Get
        Set(ByVal value As String)
            mPhase = value
        End Set
    End Property
    ''' <summary>
    ''' Name of the custom plot to create, read by btnNew_Click after dlgCustomPlot returns OK; an
    ''' empty value creates nothing.
    ''' </summary>
    Public NewCustomPlotName As String
    Public NewCustomPlotType As String
    ''' <summary>
    ''' Enables buttons from the block's settings, then prunes and loads the custom plot list.
    ''' SyncCustomPlotList must run before InitialiseCustomPlotTable, so that the grid is built from
    ''' strings already stripped of names whose forms no longer exist.
    ''' </summary>
    Public Overrides Sub InitialiseFields()

        Dim cc As String = Me.ControlContext.ValidPhases.value
        BlockName = Me.ControlContext.name
        MyBase.InitialiseFields()
        ' Help requests from this control use the same help namespace as ABDHelpProvider.
        HelpProviderPlots.HelpNamespace = Me.ABDHelpProvider.HelpNamespace

        ' Profile plots span condenser, stages and pot; for the "Pot" configuration the whole
        ' profile group is disabled.
        If Me.ControlContext.Configuration.value = "Pot" Then
            grpProfiles.Enabled = False

        Else
            grpProfiles.Enabled = True

        End If
        'enable reaction rates only if using reactions
        If Me.ControlContext.useReactions.value Then
            btnRates.Enabled = True
        Else
            btnRates.Enabled = False
        End If
        ' The experiment plot reads the block's CurrentExperiment, and its button is enabled only
        ' when SimOption is "Experiment".
        If Me.ControlContext.SimOption.Value = "Experiment" Then
            btnExperiment.Enabled = True
        Else
            btnExperiment.Enabled = False
        End If
        SyncCustomPlotList()
        InitialiseCustomPlotTable()
        ' View and Delete act on grid rows, so they are enabled only when the rebuilt table has at
        ' least one row.
        btnView.Enabled = CustomPlotTable.Rows.Count > 0

        btnDelete.Enabled = CustomPlotTable.Rows.Count > 0

    End Sub
    ''' <summary>
    ''' Arrays produced by splitting the stored names and descriptions on ";"; index N of one pairs
    ''' with index N of the other.
    ''' </summary>
    Private CustomPlotNamesList() As String
    Private CustomPlotDescList() As String
    ''' <summary>
    ''' Drops every stored custom plot whose form is no longer on the flowsheet and writes the
    ''' shortened strings back. Descriptions are taken by the same index as names, so the
    ''' description string needs at least as many entries as the name string. Example: names "A;B;C"
    ''' and descriptions "a;b;c", with no form named B, store "A;C" and "a;c".
    ''' </summary>
    Public Sub SyncCustomPlotList()
        Dim CustomPlotName As String = ""
        Dim i As Integer = 0
        Dim PlotNames As String = Me.ControlContext.CustomPlotNames.value
        Dim PlotDesc As String = Me.ControlContext.CustomPlotDesc.value
        CustomPlotNamesList = PlotNames.Split(New Char() {";"c})
        CustomPlotDescList = PlotDesc.Split(New Char() {";"c})
        ' Reused as accumulators for the kept entries; the first kept entry is written without a
        ' leading ";".
        PlotNames = ""
        PlotDesc = ""
        For Each CustomPlotName In CustomPlotNamesList
            If FormExists(CustomPlotName) Then
                If PlotNames = "" Then
                    PlotNames = CustomPlotName
                    PlotDesc = CustomPlotDescList(i)
                Else
                    PlotNames = PlotNames & ";" & CustomPlotName
                    PlotDesc = PlotDesc & ";" & CustomPlotDescList(i)
                End If
            End If
            ' i counts every name position, kept or not, so each description stays aligned with
            ' its name in the original split.
            i += 1
        Next CustomPlotName
        Me.ControlContext.CustomPlotNames.value = PlotNames
        Me.ControlContext.CustomPlotDesc.value = PlotDesc
    End Sub

    Private Sub btnTemperature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemperature.Click
        Call CreateTemperaturePlot()

    End Sub

    Private Sub btnPressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPressure.Click
        Call CreatePressurePlot()


    End Sub
    Private Sub BtnDuty_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDuty.Click
        Call CreateDutyPlot()

    End Sub
    ''' <summary>
    ''' The composition dialog is reused for rates, and the rates plot is built only when the dialog
    ''' closes with OK.
    ''' </summary>
    Private Sub BtnRates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRates.Click
        Dim PlotComposition As New dlgPlotComposition(Me, False, False, True, False, "Rates")
        If PlotComposition.ShowDialog() = DialogResult.OK Then
            Call CreateComponentRatesPlot()
        End If
    End Sub


    ''' <summary>
    ''' On OK the pot fraction plot is built from the Phase, Basis and comps values held on this
    ''' control.
    ''' </summary>
    Private Sub btnComposition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComposition.Click
        Dim PlotComposition As New dlgPlotComposition(Me, True, True, True, False, "Composition")
        If PlotComposition.ShowDialog() = DialogResult.OK Then
            Call CreateCompositionPlot()
        End If

    End Sub
    Private Sub btnHoldup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHoldup.Click
        Dim PlotComposition As New dlgPlotComposition(Me, True, True, False, True, "Holdup")
        If PlotComposition.ShowDialog() = DialogResult.OK Then
            Call CreateHoldupPlot()
        End If
    End Sub

    ''' <summary>
    ''' Plots the pot heat duty, &lt;block&gt;.Pot.Q, under the fixed form name "PotDuty". If that
    ''' form exists, its view is closed and launched again, which brings back the saved plot rather
    ''' than rebuilding it; otherwise the plot is created and then fetched with GetPlot.
    ''' </summary>
    Private Sub CreateDutyPlot()
        Dim source As String = ""
        Dim paramUnit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim plotName As String = "PotDuty"
        Dim PlotTitle As String = "Pot Duty (Heat Added)"
        source = TrayName & ".Pot.Q"
        paramUnit = "Duty " & "($UOM)"

        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DPlot(plotName, PlotTitle, source, paramUnit)
            Me.ControlContext.Application.ActiveDocument.GetPlot(plotName)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as CreateDutyPlot, for &lt;block&gt;.Pot.T under the form name
    ''' "PotTemperature".
    ''' </summary>
    Private Sub CreateTemperaturePlot()
        Dim source As String = ""
        Dim paramUnit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim plotName As String = "PotTemperature"
        Dim plotTitle As String = "Pot Temperature"
        source = TrayName & ".Pot.T"
        paramUnit = "Temperature " & "($UOM)"

        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DPlot(plotName, plotTitle, source, paramUnit)
            Me.ControlContext.Application.ActiveDocument.GetPlot(plotName)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as CreateDutyPlot, for &lt;block&gt;.Pot.P under the form name "PotPressure".
    ''' </summary>
    Private Sub CreatePressurePlot()
        Dim source As String = ""
        Dim plotUnit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim plotName As String = "PotPressure"
        Dim PlotTitle As String = "Pot Pressure"
        source = TrayName & ".Pot.P"
        plotUnit = "Pressure " & "($UOM)"

        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DPlot(plotName, PlotTitle, source, plotUnit)
            Me.ControlContext.Application.ActiveDocument.GetPlot(plotName)
        End If

    End Sub
    Dim mBasis As String
    ''' <summary>
    ''' Basis for holdup and composition plots. Only "Mole" and "Mass" are tested by name; any other
    ''' value is treated as volume for holdup and as mass for composition.
    ''' </summary>
    Property Basis() As String
        Get
            Return mBasis
        End Get
        Set(ByVal value As String)
            mBasis = value
        End Set
    End Property
    ''' <summary>
    ''' Plots one total pot holdup variable chosen by Phase and Basis. Example: Phase "Liquid1",
    ''' Basis "Mass" and block "C1" give form "Holdup_Mass_Liquid1", source "C1.Pot.Mml1", title
    ''' "Pot Liquid 1 Mass" and label "Mass ($UOM)". Each Phase/Basis pair has its own form name, so
    ''' an existing form is reopened rather than replaced.
    ''' </summary>
    Private Sub CreateHoldupPlot()
        Dim source As String = ""
        Dim paramUnit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""
        Dim PlotTitle As String = ""
        Dim variableUnit = ""
        Dim paramScope As String = ""
        plotName = "Holdup_" & Me.Basis & "_" & Me.Phase
        'Find the correct data
        Select Case Me.Phase
            Case "Vapor"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.Mv"
                    PlotTitle = "Pot Vapor Moles"
                ElseIf Me.Basis = "Mass" Then
                    paramName = "Pot.Mmv"
                    PlotTitle = "Pot Vapor Mass"
                Else
                    paramName = "Pot.Vv"
                    PlotTitle = "Pot Vapor Volume"

                End If

            Case "Liquid"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.Ml"
                    PlotTitle = "Pot Liquid Moles"
                ElseIf Me.Basis = "Mass" Then
                    paramName = "Pot.Mml"
                    PlotTitle = "Pot Liquid Mass"
                Else
                    paramName = "Pot.Vl"
                    PlotTitle = "Pot Liquid Volume"

                End If
            Case "Liquid1"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.Ml1"
                    PlotTitle = "Pot Liquid 1 Moles"
                ElseIf Me.Basis = "Mass" Then
                    paramName = "Pot.Mml1"
                    PlotTitle = "Pot Liquid 1 Mass"
                Else
                    paramName = "Pot.Vl1"
                    PlotTitle = "Pot Liquid 1 Volume"

                End If

            Case "Liquid2"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.Ml2"
                    PlotTitle = "Pot Liquid 2 Moles"
                ElseIf Me.Basis = "Mass" Then
                    paramName = "Pot.Mml2"
                    PlotTitle = "Pot Liquid 2 Mass"
                Else
                    paramName = "Pot.Vl2"
                    PlotTitle = "Pot Liquid 2 Volume"

                End If
        End Select
        source = TrayName & "." & paramName
        ' The unit label uses the same Basis fallback as the variable choice, so a basis that is
        ' neither Mole nor Mass gets a volume label.
        If Me.Basis = "Mole" Then
            paramUnit = "Moles ($UOM)"
        ElseIf Me.Basis = "Mass" Then
            paramUnit = "Mass ($UOM)"
        Else
            paramUnit = "Volume ($UOM)"
        End If
        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DPlot(plotName, PlotTitle, source, paramUnit, "", "", "", "")
            Me.ControlContext.Application.ActiveDocument.GetPlot(plotName)
        End If

    End Sub
    ''' <summary>
    ''' Plots one series per entry in comps for the pot fraction variable chosen by Phase and Basis.
    ''' Example: comps {"A","B"}, Phase "Vapor", Basis "Mole" and block "C1" give source
    ''' C1.Pot.y("A"),C1.Pot.y("B") and labels "A ($UOM),B ($UOM)". Unlike the single-variable
    ''' plots, an existing form of the same name is deleted and rebuilt, so a changed component
    ''' selection takes effect.
    ''' </summary>
    Private Sub CreateCompositionPlot()
        Dim comp As String
        Dim i As Integer
        Dim source As String = ""
        Dim paramUnit As String = ""

        Dim PlotTitle As String = ""

        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""
        Dim variableUnit = ""
        Dim paramScope As String = ""
        plotName = "Composition_" & Me.Basis & "_" & Me.Phase
        'Find the correct data
        Select Case Me.Phase
            Case "Vapor"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.y"
                    PlotTitle = "Pot Mole Fractions (Vapor)"
                Else
                    paramName = "Pot.ym"
                    PlotTitle = "Pot Mass Fractions (Vapor)"
                End If
            Case "Liquid"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.x"
                    PlotTitle = "Pot Mole Fractions (Liquid)"
                Else
                    paramName = "Pot.xm"
                    PlotTitle = "Pot Mass Fractions (Liquid)"
                End If
            Case "Liquid1"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.x1"
                    PlotTitle = "Pot Mole Fractions (1st Liquid)"
                Else
                    paramName = "Pot.xm1"
                    PlotTitle = "Pot Mass Fractions (1st Liquid)"
                End If
            Case "Liquid2"
                If Me.Basis = "Mole" Then
                    paramName = "Pot.x2"
                    PlotTitle = "Pot Mole Fractions (2nd Liquid)"
                Else
                    paramName = "Pot.xm2"
                    PlotTitle = "Pot Mass Fractions (2nd Liquid)"
                End If
        End Select
        ' i is 0 only for the first component, which starts the comma-separated source and label
        ' lists; later components are appended with a leading comma.
        For Each comp In comps

            If i = 0 Then
                source = TrayName & "." & paramName & "(""" & comp & """)"
                paramUnit = comp & " ($UOM)"
            Else

                source = source & "," & TrayName & "." & paramName & "(""" & comp & """)"
                paramUnit = paramUnit & "," & comp & " ($UOM)"
            End If
            i += 1
        Next
        ' Hyphens become underscores, and the adjusted name is used for the existence check, the
        ' deletion and the creation alike. VB identifiers are case-insensitive, so PlotName below
        ' is the same local as plotName.
        plotName = plotName.Replace("-", "_")
        If FormExists(PlotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(PlotName)
            Me.ControlContext.Application.ActiveDocument.DeleteForm(PlotName)
        End If

        Me.ControlContext.Application.simulation.Create2DPlot(Plotname, Plottitle, source, paramUnit, "", "", "", "")

    End Sub
    ''' <summary>
    ''' Builds a profile plot with one series per component, running across condenser, optional
    ''' stages and pot, plotted against stage number. Within a component the locations are joined by
    ''' ":", and components are separated by ";". A final "&lt;block&gt;.Index1ToN(*)" entry
    ''' supplies the x values named "Stage".
    ''' </summary>
    Private Sub CreateCompositionProfilePlot()
        Dim comp As String
        Dim i As Integer
        Dim source As String = ""
        Dim vsource As String = ""
        Dim vsourceList As String
        Dim plotUnit As String = ""
        Dim xaxis = "Stage"
        Dim PlotTitle As String = ""

        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""
        Dim variableUnit = ""

        Dim paramScope As String = TrayName & ".Index(*)"
        Dim prefix = ""
        Dim VariableName As String
        Dim VariableNames As String
        plotName = "CompProfile_" & Me.Basis & "_" & Me.Phase
        'Find the correct data
        Select Case Phase
            Case "Vapor"
                prefix = "Y"
                If Me.Basis = "Mole" Then
                    paramName = "y"
                    PlotTitle = "Vapor Mole Fractions Profile"
                Else
                    paramName = "ym"
                    PlotTitle = "Vapor Mass Fractions Profile"

                End If
            Case "Liquid"
                prefix = "X"
                If Me.Basis = "Mole" Then
                    paramName = "x"
                    PlotTitle = "Liquid Mole Fractions Profile"
                Else
                    paramName = "xm"
                    PlotTitle = "Liquid Mass Fractions Profile"

                End If
            Case "Liquid1"
                prefix = "X1"
                If Me.Basis = "Mole" Then
                    paramName = "x1"
                    PlotTitle = "1st Liquid Mole Fractions Profile"
                Else
                    paramName = "xm1"
                    PlotTitle = "1st Liquid Mass Fractions Profile"

                End If
            Case "Liquid2"
                prefix = "X2"
                If Me.Basis = "Mole" Then
                    paramName = "x2"
                    PlotTitle = "2nd Liquid Mole Fractions Profile"
                Else
                    paramName = "xm2"
                    PlotTitle = "2nd Liquid Mass Fractions Profile"

                End If
        End Select
        Dim ColType As String = Me.ControlContext.Configuration.value
        ' Example: comps {"A","B"}, Phase "Liquid", Basis "Mole", block "C1" and a batch column
        ' give names "X_A,X_B" and sources
        ' C1.Condenser.x("A"):C1.Stage(*).x("A"):C1.Pot.x("A");C1.Condenser.x("B"):...;C1.Index1ToN(*).
        For Each comp In comps
            VariableName = prefix & "_" & comp
            vsource = TrayName & ".Condenser." & paramName & "(""" & comp & """)"
            ' Stage(*) entries are included only for the "Batch distillation column"
            ' configuration; other configurations plot condenser and pot only.
            If ColType = "Batch distillation column" Then
                vsource = vsource & ":" & TrayName & ".Stage(*)." & paramName & "(""" & comp & """)"
            End If
            vsource = vsource & ":" & TrayName & ".Pot." & paramName & "(""" & comp & """)"
            If i = 0 Then
                source = TrayName & "." & paramName & "(""" & comp & """)"
                plotUnit = comp & " $UOM"
                VariableNames = VariableName
                vsourceList = vsource
            Else

                source = source & "," & TrayName & "." & paramName & "(""" & comp & """)"
                plotUnit = plotUnit & "," & comp & " $UOM"
                VariableNames = VariableNames & "," & VariableName
                vsourceList = vsourceList & ";" & vsource
            End If
            i += 1

        Next
        ' paramName is reused to list every series name plus the x series, e.g. "X_A,X_B,Stage",
        ' in the same order as vsourceList.
        paramName = VariableNames & ",Stage"

        vsourceList = vsourceList & ";" & TrayName & ".Index1ToN(*)"
        plotName = plotName.Replace("-", "_")
        ' An existing profile form is closed and deleted so that the new component set replaces
        ' it.
        If FormExists(PlotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.ActiveDocument.DeleteForm(plotName)
        End If
        Me.ControlContext.Application.simulation.Create2DProfilePlot(PlotName, PlotTitle, paramName, vsourceList, VariableNames, xaxis, plotUnit, "Stage")

    End Sub
    ''' <summary>
    ''' Plots &lt;block&gt;.Pot.Rate for each component in comps, one series each, under the fixed
    ''' form name "Rates". Any existing "Rates" form is deleted first, so the plot always reflects
    ''' the current comps list.
    ''' </summary>
    Private Sub CreateComponentRatesPlot()
        Dim comp As String
        Dim i As Integer = 0
        Dim source As String = ""
        Dim plotUnit As String = ""

        Dim PlotTitle As String = ""

        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""
        Dim variableUnit = ""

        plotName = "Rates"
        PlotTitle = "Rates"

        paramName = "Pot.Rate"
        For Each comp In comps
            If i = 0 Then
                source = TrayName & "." & paramName & "(""" & comp & """)"
                plotUnit = comp & " ($UOM)"
            Else

                source = source & "," & TrayName & "." & paramName & "(""" & comp & """)"
                plotUnit = plotUnit & "," & comp & " ($UOM)"
            End If

            i += 1
        Next
        plotName = plotName.Replace("-", "_")
        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.ActiveDocument.DeleteForm(plotName)

        End If
        Me.ControlContext.Application.simulation.Create2DPlot(plotName, PlotTitle, source, plotUnit, "", "", "", "")

    End Sub

    ''' <summary>
    ''' Plots pressure from the condenser through the stages (batch column only) to the pot, against
    ''' stage index. Example for block "C1" as a batch column: source
    ''' "C1.Condenser.P:C1.Stage(*).P:C1.Pot.P;C1.Index1ToN(*)" with series names "P,Stage". The
    ''' form name "Pressure" is fixed, so once created the plot is only reopened and is not rebuilt
    ''' after a configuration change.
    ''' </summary>
    Private Sub CreatePressureProfilePlot()
        Dim configType As String = Me.ControlContext.Configuration.value

        Dim source As String = ""
        Dim plotunit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""

        Dim paramScope As String = TrayName & ".Index(*)"
        Dim xparamName As String = ""
        Dim vparamname As String = ""
        Dim vsource As String = ""
        Dim xsource As String = "Stage"
        Dim PlotTitle As String = ""
        plotName = "Pressure"
        PlotTitle = "Pressure Profile"
        paramName = TrayName & ".Condenser.P"
        If configType = "Batch distillation column" Then
            paramName = paramName & ":" & TrayName & ".Stage(*).P"
        End If
        paramName = paramName & ":" & TrayName & ".Pot.P"
        vparamname = "P"
        vsource = "P,Stage"
        source = paramName & ";" & TrayName & ".Index1ToN(*)"
        plotunit = "Pressure $UOM"

        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DProfilePlot(plotName, PlotTitle, vsource, source, vparamname, xsource, plotunit, "Stage")
        End If

    End Sub
    ''' <summary>
    ''' Same construction as CreatePressureProfilePlot, for temperature, using the .T variables and
    ''' the form name "Temperature".
    ''' </summary>
    Private Sub CreateTemperatureProfilePlot()
        Dim configType As String = Me.ControlContext.Configuration.value
        Dim source As String = ""
        Dim plotunit As String = ""
        Dim TrayName As String = CStr(Me.ControlContext.Name)
        Dim paramName As String = ""
        Dim plotName As String = ""

        Dim paramScope As String = TrayName & ".Index(*)"
        Dim xparamName As String = ""
        Dim vparamname As String = ""
        Dim vsource As String = ""
        Dim xsource As String = "Stage"
        Dim PlotTitle As String = ""
        plotName = "Temperature"
        PlotTitle = "Temperature Profile"
        paramName = TrayName & ".Condenser.T"
        If configType = "Batch distillation column" Then

            paramName = paramName & ":" & TrayName & ".Stage(*).T"
        End If
        paramName = paramName & ":" & TrayName & ".Pot.T"
        vparamname = "T"
        vsource = "T,Stage"
        source = paramName & ";" & TrayName & ".Index1ToN(*)"
        plotunit = "Temperature $UOM "

        If FormExists(plotName) Then
            Me.ControlContext.Application.Simulation.CloseFormView(plotName)
            Me.ControlContext.Application.Simulation.LaunchFormView(plotName)
        Else
            Me.ControlContext.Application.simulation.Create2DProfilePlot(plotName, PlotTitle, vsource, source, vparamname, xsource, plotunit, "Stage")
        End If
    End Sub
    ''' <summary>
    ''' For each measurement in the current experiment, maps its measurement type and phase to the
    ''' matching pot variable and plots measured against calculated values. A measurement whose type
    ''' matches none of the handled names leaves source empty and is skipped. A variable whose spec
    ''' is not "Free" gets no plot.
    ''' </summary>
    Private Sub CreateExperimentPlot()
        Dim experiment As String = CStr(Me.ControlContext.CurrentExperiment.Value)
        Dim expt As Object
        Dim measurement As String
        Dim source As String = ""
        Dim paramUnit As String = ""
        ' pOT, expt and the measurement objects are late-bound, so members such as ThermalSpec,
        ' measurementset, Resolve and ComponentID are looked up at run time.
        Dim pOT As Object = Me.ControlContext.Pot
        Dim TrayName As String = CStr(Me.ControlContext.name)
        Dim paramName As String = ""
        Dim plotName As String = ""
        Dim variableUnit = ""
        Dim paramScope As String = ""
        Dim measured As Object
        Dim thisMeasured As Object
        Dim component As String

        ' sim resolves variable paths such as "C1.Pot.P" into objects whose spec can be tested.
        Dim sim As Object = Me.ControlContext.Application.Simulation.flowsheet

        Dim valphases As String = Me.ControlContext.ValidPhases.value

        expt = Me.ControlContext.Experiments(experiment)

        ' Each measurement starts with an empty source and component, so values from the previous
        ' pass cannot carry into the match.
        For Each MeasurementData In expt.measurementset.value
            measurement = CStr(MeasurementData)
            source = ""
            component = ""
            measured = expt.Resolve("Measurements(""" & measurement & """)")
            'Determine the variable name from the measurement field
            If measured.Measurement.value = "Duty" Then
                source = TrayName & ".Pot.QW"
                variableUnit = "Q"
            End If
            If measured.Measurement.value = "Temperature" Then
                ' With a "Temperature" thermal spec the measurement is compared with Pot.TR;
                ' otherwise it is compared with Pot.T.
                If pOT.ThermalSpec.value = "Temperature" Then
                    source = TrayName & ".Pot.TR"
                Else
                    source = TrayName & ".Pot.T"
                End If
                variableUnit = "T"
            End If
            If measured.Measurement.value = "Pressure" Then
                source = TrayName & ".Pot.P"
                ' Pot.P is resolved first so that its spec can be read.
                thisMeasured = sim.Resolve(source)
                ' When pot pressure is Free or Initial, a phase set that includes vapor together
                ' with Vent_Vapor True switches the plot to Pot.P_vent. A pressure with any other
                ' spec uses Pot.P.
                If thisMeasured.spec = "Free" Or thisMeasured.spec = "Initial" Then
                    If (valphases = "Vapor-Only" Or valphases = "Vapor-Liquid" Or valphases = "Vapor-Liquid-Solid") And pOT.Vent_Vapor.value = True Then
                        source = TrayName & ".Pot.P_vent"
                    Else
                        source = TrayName & ".Pot.P"

                    End If
                Else
                    source = TrayName & ".Pot.P"
                End If
                variableUnit = "P"


            End If
            If measured.Measurement.value = "Mole fraction" Then
                component = CStr(measured.ComponentID.value)

                ' Phases "Liquid", "Liquid1", "Liquid2" and "Vapor" map to x, x1, x2 and y; any
                ' other phase value falls to zSL.
                If measured.Phase.value = "Liquid" Then
                    source = TrayName & ".Pot.x(""" & component & """)"
                    variableUnit = "x_" & component
                ElseIf measured.Phase.value = "Liquid1" Then
                    source = TrayName & ".Pot.x1(""" & component & """)"
                    variableUnit = "x1_" & component

                ElseIf measured.Phase.value = "Liquid2" Then
                    source = TrayName & ".Pot.x2(""" & component & """)"
                    variableUnit = "x2_" & component
                ElseIf measured.Phase.value = "Vapor" Then
                    source = TrayName & ".Pot.y(""" & component & """)"
                    variableUnit = "y_" & component
                Else
                    source = TrayName & ".Pot.zSL(""" & component & """)"
                    variableUnit = "z_" & component

                End If

            End If
            If measured.Measurement.value = "Mass fraction" Then
                component = CStr(measured.ComponentID.value)
                If measured.phase.value = "Liquid" Then
                    source = TrayName & ".Pot.xm(""" & component & """)"
                    variableUnit = "xm_" & component
                ElseIf measured.phase.value = "Liquid1" Then
                    source = TrayName & ".Pot.xm1(""" & component & """)"
                    variableUnit = "xm1_" & component
                ElseIf measured.phase.value = "Liquid2" Then
                    source = TrayName & ".Pot.xm2(""" & component & """)"
                    variableUnit = "xm2_" & component
                ElseIf measured.Phase.value = "Vapor" Then
                    source = TrayName & ".Pot.ym(""" & component & """)"
                    variableUnit = "ym_" & component
                Else
                    source = TrayName & ".Pot.zmSL(""" & component & """)"
                    variableUnit = "zm_" & component

                End If
            End If

            ' For concentrations only "Liquid" selects the liquid variable (Cl or Cml); every
            ' other phase uses the vapor one (Cv or Cmv).
            If measured.Measurement.value = "Molar concentration" Then
                component = CStr(measured.ComponentID.value)

                If measured.phase.value = "Liquid" Then
                    source = TrayName & ".Pot.Cl(""" & component & """)"
                    variableUnit = "Cl_" & component
                Else
                    source = TrayName & ".Pot.Cv(""" & component & """)"
                    variableUnit = "Cv_" & component
                End If
            End If

            If measured.Measurement.value = "Mass concentration" Then
                component = CStr(measured.ComponentID.value)

                If measured.phase.value = "Liquid" Then
                    source = TrayName & ".Pot.Cml(""" & component & """)"
                    variableUnit = "Cml_" & component
                Else
                    source = TrayName & ".Pot.Cmv(""" & component & """)"
                    variableUnit = "Cmv_" & component
                End If
            End If
            ' For holdups "Liquid" selects Mlc, "Vapor" selects Mvc, and any other phase uses
            ' McSol; mass holdup follows the same split.
            If measured.Measurement.value = "Molar holdup" Then
                component = CStr(measured.ComponentID.value)
                If measured.phase.value = "Liquid" Then
                    source = TrayName & ".Pot.Mlc(""" & component & """)"
                    variableUnit = "Mlc_" & component

                ElseIf measured.phase.value = "Vapor" Then
                    source = TrayName & ".Pot.Mvc(""" & component & """)"
                    variableUnit = "Mvc_" & component
                Else
                    source = TrayName & ".Pot.McSol(""" & component & """)"
                    variableUnit = "McSol_" & component
                End If
            End If
            If measured.Measurement.value = "Mass holdup" Then
                component = CStr(measured.ComponentID.value)
                If measured.phase.value = "Liquid" Then
                    source = TrayName & ".Pot.Mmlc(""" & component & """)"
                    variableUnit = "Mmlc_" & component

                ElseIf measured.Phase.value = "Vapor" Then
                    source = TrayName & ".Pot.Mmvc(""" & component & """)"
                    variableUnit = "Mmvc_" & component
                Else
                    source = TrayName & ".Pot.MmcSol(""" & component & """)"
                    variableUnit = "MmcSol_" & component
                End If
            End If

            ' source is cleared at the start of each pass, so a measurement type that matched
            ' nothing reaches this jump.
            If source = "" Then
                GoTo NextMeasurement
            End If
            thisMeasured = sim.Resolve(source)
            Dim paramSource As String
            Dim MeasParamName As String

            'Check to see if the variable is a specification in the block
            If thisMeasured.spec = "Free" Then
                ' The measured counterpart is named by inserting "_meas" before the index, or
                ' appending it when there is none: C1.Pot.x("A") becomes C1.Pot.x_meas("A"), and
                ' C1.Pot.T becomes C1.Pot.T_meas.
                If InStr(source, "(") <> 0 Then
                    MeasParamName = Replace(source, "(", "_meas(")
                Else
                    MeasParamName = source & "_meas"
                End If

                'Create the plot
                plotName = experiment & "_" & variableUnit
                ' The form name is the experiment plus the variable tag, e.g. "Run-1_x_A", later
                ' made "Run_1_x_A". The title names the component when there is one, e.g. "Run-1 -
                ' A Mole fraction".
                If component <> "" Then
                    paramName = experiment & " - " & component & " " & measured.Measurement.value
                Else
                    paramName = experiment & " - " & measured.Measurement.value
                End If
                ' Series order is measured, then calculated, matching the two labels in paramUnit.
                paramSource = MeasParamName & "," & source

                paramUnit = " Measured ($UOM)" & ",Calculated"
                plotName = plotName.Replace("-", "_")
                If FormExists(PlotName) Then
                    Me.ControlContext.Application.Simulation.CloseFormView(PlotName)
                    Me.ControlContext.Application.Simulation.LaunchFormView(PlotName)
                Else
                    Me.ControlContext.Application.simulation.Create2DPlot(PlotName, paramName, paramSource, paramUnit, "", "", "", "")
                    Me.ControlContext.Application.ActiveDocument.GetPlot(PlotName)
                End If

            End If
NextMeasurement:
        Next MeasurementData
    End Sub
    ''' <summary>
    ''' Linear scan of the flowsheet's forms that returns True on the first form whose name equals
    ''' PlotName. Every plot builder and the custom plot buttons use it to choose between reopening
    ''' and creating.
    ''' </summary>
    Function FormExists(ByVal PlotName As String) As Boolean
        Dim PlotObject As Object
        For Each PlotObject In Me.ControlContext.Application.Simulation.Flowsheet.forms()
            If PlotObject.name = PlotName Then
                Return True
            End If

        Next PlotObject
        Return False
    End Function


    ''' <summary>
    ''' Table bound to the grid, with Name and Description columns. It is declared WithEvents, so
    ''' assigning a new DataTable moves the ColumnChanged handler to the new instance.
    ''' </summary>
    Private WithEvents CustomPlotTable As New DataTable
    ''' <summary>
    ''' Rebuilds the table and the description dictionary from the stored strings and rebinds the
    ''' grid. isInitialising stays True throughout, so adding rows does not trigger
    ''' CustomPlotTable_ColumnChanged and rewrite the stored strings.
    ''' </summary>
    Private Sub InitialiseCustomPlotTable()
        Dim Col0 As DataColumn = New System.Data.DataColumn("Name", GetType(String))
        Dim Col1 As DataColumn = New System.Data.DataColumn("Description", GetType(String))
        Dim oRow As DataRow

        Dim PlotNames As String = Me.ControlContext.CustomPlotNames.value
        Dim PlotDesc As String = Me.ControlContext.CustomPlotDesc.value

        Me.isInitialising = True
        CustomPlotNamesList = PlotNames.Split(New Char() {";"c})
        CustomPlotDescList = PlotDesc.Split(New Char() {";"c})
        CustomPlotTable = Nothing
        CustomPlotTable = New DataTable
        CustomPlotTable.Columns.Add(Col0)
        CustomPlotTable.Columns.Add(Col1)

        CustomPlotDescColl = Nothing
        CustomPlotDescColl = New Dictionary(Of String, String)
        Dim i As Integer = 0
        ' Blank names, such as the single empty entry from splitting an empty string, are skipped.
        ' i advances only for kept rows, so the nth non-blank name takes the nth description.
        ' Dictionary.Add throws if a name appears twice.
        For Each p In CustomPlotNamesList
            If p.Trim() <> "" Then
                oRow = CustomPlotTable.NewRow
                oRow.Item("Name") = p
                oRow.Item("Description") = CustomPlotDescList(i)
                CustomPlotDescColl.Add(p, CustomPlotDescList(i))

                CustomPlotTable.Rows.Add(oRow)
                i += 1
            End If

        Next p
        ' AcceptChanges marks the loaded rows as unchanged, so only later edits count as changes.
        CustomPlotTable.AcceptChanges()
        Me.grdCustomPlot.DataSource = Nothing
        Me.grdCustomPlot.DataSource = CustomPlotTable
        ' Grid rows cannot be deleted and the name column is read-only, so removals go through
        ' btnDelete_Click and row names stay equal to form names.
        Me.grdCustomPlot.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
        With Me.grdCustomPlot.DisplayLayout.Bands(0)
            .Columns(0).CellActivation = Activation.NoEdit
            .Columns(0).CellAppearance.ForeColor = System.Drawing.SystemColors.ControlText
            .Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control

        End With
        Me.grdCustomPlot.DisplayLayout.Bands(0).Columns(0).Width = 100
        Me.grdCustomPlot.DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
        Me.isInitialising = False

    End Sub
    ''' <summary>
    ''' Persists a description edit: the new value is stored under the row's name in
    ''' CustomPlotDescColl, and both strings are rewritten. Changes to other columns are ignored.
    ''' </summary>
    Private Sub CustomPlotTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles CustomPlotTable.ColumnChanged
        'this is an edit of cell description
        If Not Me.isInitialising Then
            If e.Column.ColumnName = "Description" Then
                Dim newdesc As String = e.ProposedValue
                Dim key As String = e.Row("Name")
                CustomPlotDescColl(key) = newdesc

                Call UpdateCustomPlotNames()

            End If
        End If
    End Sub
    Private Sub btnTProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTProfile.Click
        Call CreateTemperatureProfilePlot()
    End Sub

    Private Sub Pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPProfile.Click
        Call CreatePressureProfilePlot()

    End Sub

    Private Sub btnCompProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompProfiles.Click
        Dim PlotComposition As New dlgPlotComposition(Me, True, True, True, False, "Composition")
        If PlotComposition.ShowDialog() = DialogResult.OK Then
            Call CreateCompositionProfilePlot()
        End If

    End Sub

    Private Sub btnCustom_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim PlotName As String = ""
        PlotName = Utilities.GetNodeName("Plot Name", "", Nothing)
        If PlotName <> "" Then
            If FormExists(PlotName) Then
                Me.ControlContext.Application.Simulation.CloseFormView(PlotName)
                Me.ControlContext.Application.Simulation.LaunchFormView(PlotName)
            Else
                Me.ControlContext.Application.simulation.Create2DPlot(PlotName)
            End If

        End If
    End Sub

    Private Sub btnExperiment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExperiment.Click

        Call CreateExperimentPlot()

    End Sub
    Dim CustomPlotDescColl As New Dictionary(Of String, String)
    ''' <summary>
    ''' Component names that the composition, profile and rates builders iterate; each entry becomes
    ''' one series, in list order.
    ''' </summary>
    Public comps As New ArrayList
    ''' <summary>
    ''' Asks dlgCustomPlot for a name, passing it the current table. An existing form of that name
    ''' is only reopened. A new name is added to CustomPlotDescColl with a three-space description,
    ''' created as an empty 2D plot, persisted and reloaded into the grid.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click


        Dim newname As String = ""

        Dim choosedlg As New dlgCustomPlot(Me, CustomPlotTable)
        If choosedlg.ShowDialog() = DialogResult.OK Then
            newname = NewCustomPlotName
            If newname <> "" Then
                If FormExists(newname) Then
                    Me.ControlContext.Application.Simulation.CloseFormView(newname)
                    Me.ControlContext.Application.Simulation.LaunchFormView(newname)
                Else
                    CustomPlotDescColl.Add(newname, "   ")
                    Me.ControlContext.Application.simulation.Create2DPlot(newname)
                    UpdateCustomPlotNames()
                    InitialiseCustomPlotTable()

                End If
            End If
        End If
        ' Recomputed on every path, including Cancel, from the current row count.
        btnView.Enabled = CustomPlotTable.Rows.Count > 0
        btnDelete.Enabled = CustomPlotTable.Rows.Count > 0


    End Sub
    ''' <summary>
    ''' Writes names and descriptions back as two ";"-joined strings built in the same pass, so
    ''' entry N of one belongs to entry N of the other. Example: {"A": "first", "B": "x"} gives
    ''' "A;B" and "first;x". A ";" inside a description is stored as ",". A ";" inside a name is
    ''' read back as two entries.
    ''' </summary>
    Public Sub UpdateCustomPlotNames()
        Dim p As String
        Dim PlotNames As String = ""
        Dim PlotDesc As String = ""
        Dim i As Integer = 0
        ' Both strings are written in the dictionary's enumeration order, and each name and its
        ' description come from the same key, so the pairing holds whatever that order is.
        For Each p In CustomPlotDescColl.Keys
            If i > 0 Then
                PlotNames &= ";"
                PlotDesc &= ";"
            End If
            PlotNames &= p
            PlotDesc &= Replace(CustomPlotDescColl(p), ";", ",")

            i += 1
        Next p
        Me.ControlContext.CustomPlotNames.value = PlotNames
        Me.ControlContext.CustomPlotDesc.value = PlotDesc

    End Sub
    ''' <summary>
    ''' With more than one selected row, every selected plot is reopened; otherwise the active row's
    ''' plot is reopened. Names that have no form are skipped without a message.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim Plotname As String = ""

        Dim rowIdx As Integer
        If Me.CustomPlotTable.Rows.Count = 0 Then
            Exit Sub
        End If
        If grdCustomPlot.Selected.Rows.Count > 1 Then


            For Each selRow As UltraGridRow In grdCustomPlot.Selected.Rows
                ' The grid row's Index is used as the DataTable row index, which relies on the
                ' grid listing rows in table order.
                rowIdx = selRow.Index
                Plotname = CStr(CustomPlotTable.Rows(rowIdx).Item("Name"))
                If Plotname <> "" Then
                    If FormExists(Plotname) Then
                        Me.ControlContext.Application.Simulation.CloseFormView(Plotname)
                        Me.ControlContext.Application.Simulation.LaunchFormView(Plotname)
                    End If
                End If
            Next selRow
        Else
            If Me.grdCustomPlot.ActiveRow Is Nothing Then
                Exit Sub
            End If
            rowIdx = Me.grdCustomPlot.ActiveRow.Index

            Plotname = CStr(CustomPlotTable.Rows(rowIdx).Item("Name"))
            If Plotname <> "" Then
                If FormExists(Plotname) Then
                    Me.ControlContext.Application.Simulation.CloseFormView(Plotname)
                    Me.ControlContext.Application.Simulation.LaunchFormView(Plotname)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the names of the selected rows, or of the active row when at most one row is
    ''' selected. After a Yes confirmation it closes and deletes each form, drops the name from
    ''' CustomPlotDescColl, rewrites the stored strings and rebuilds the table.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Plotname As String = ""
        Dim msg As Integer
        Dim newstringset = Me.ControlContext.newstringset

        Dim rowIdx As Integer
        Dim selPlot As New Collection
        If CustomPlotTable.Rows.Count = 0 Then
            Exit Sub
        End If

        If grdCustomPlot.Selected.Rows.Count > 1 Then

            For Each selRow As UltraGridRow In grdCustomPlot.Selected.Rows
                rowIdx = selRow.Index
                Plotname = CStr(CustomPlotTable.Rows(rowIdx).Item("Name"))
                ' Names, not row indices, are gathered, so rebuilding the table afterwards cannot
                ' change which plots are deleted.
                selPlot.Add(Plotname)
            Next selRow
        Else

            If Me.grdCustomPlot.ActiveRow IsNot Nothing Then
                rowIdx = Me.grdCustomPlot.ActiveRow.Index

                Plotname = CStr(CustomPlotTable.Rows(rowIdx).Item("Name"))
                selPlot.Add(Plotname)
            End If
        End If
        If selPlot.Count > 0 Then
            msg = MsgBox("Do you wish to delete the selected plots?", MsgBoxStyle.YesNo, "Batch Modeler")
            If msg = vbYes Then
                For Each Plotname In selPlot
                    Me.ControlContext.Application.Simulation.CloseFormView(Plotname)
                    Me.ControlContext.Application.ActiveDocument.DeleteForm(Plotname)
                    ' Dictionary.Remove returns False rather than throwing when the name is
                    ' absent.
                    CustomPlotDescColl.Remove(Plotname)

                Next
                Call UpdateCustomPlotNames()
                InitialiseCustomPlotTable()
            End If
        Else
            ' Reached when no row is selected or active.
            Call Utilities.ABMDlgMsgBox("Please select a plot to delete.")
        End If
        btnView.Enabled = CustomPlotTable.Rows.Count > 0

        btnDelete.Enabled = CustomPlotTable.Rows.Count > 0
    End Sub

End Class
