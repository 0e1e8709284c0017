' Fills and wires the solver options page. InitialiseFields loads the solver, reporting level,
' estimator, integrator and non-linear solver controls from the simulation options reached through
' ControlContext. It then shows the panel for the chosen estimation solver and attaches edit
' handlers to the inputs on the three tab pages. The shared isInitialising flag stays raised while
' controls are filled, so the combo and check box handlers ignore the events that filling raises.
' User edits pass through NumberUpdate, StringUpdate or BooleanUpdateTrueFalse and set
' bSolverOptionsChanged. Choosing another estimation solver reloads only that solver's fields and
' swaps the visible panel, while help requests go to callHTMLHelp with this page's help provider.
Partial Public Class ctlABSSolverOptions
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Set to True by the edit handlers once an edit has been passed on, and reset to False at the
    ''' start of each InitialiseFields.
    ''' </summary>
    Dim bSolverOptionsChanged As Boolean = False
    Dim bInNumberUpdate As Boolean = False

    Private Sub HH_TabABSSolverOptions(ByVal sender As Object, _
        ByVal e As HelpEventArgs) Handles TabABSSolverOptions.HelpRequested
        callHTMLHelp(ControlContext, TabABSSolverOptions, HelpProviderAbsSolverOptions)
    End Sub

    Private Sub HH_tpgIntegrator(ByVal sender As Object, _
        ByVal e As HelpEventArgs) Handles tpgIntegrator.HelpRequested
        callHTMLHelp(ControlContext, tpgIntegrator, HelpProviderAbsSolverOptions)
        ' Marking the request handled stops it from bubbling up to the parent tab control, so its
        ' HelpRequested handler does not open help a second time.
        e.Handled = True
    End Sub

    Private Sub HH_tpgEstimator(ByVal sender As Object, _
        ByVal e As HelpEventArgs) Handles tpgEstimator.HelpRequested
        callHTMLHelp(ControlContext, tpgEstimator, HelpProviderAbsSolverOptions)
        e.Handled = True
    End Sub

    Private Sub HH_tpgNonLinearSolver(ByVal sender As Object, _
        ByVal e As HelpEventArgs) Handles tpgNonLinearSolver.HelpRequested
        callHTMLHelp(ControlContext, tpgNonLinearSolver, HelpProviderAbsSolverOptions)
        e.Handled = True
    End Sub

#Region "   Initialisation Code"
    Public Sub New()

        ' The flag stays raised while the designer code sets property values, so any handler that
        ' checks it ignores events fired during construction.
        isInitialising = True

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Route = "SolverOptions"
        isInitialising = False
    End Sub

    Public Overrides Sub InitialiseFields()
        ' Without a context there are no simulation options to read, and a disabled page is left
        ' alone, so in both cases the controls and bSolverOptionsChanged keep their previous
        ' state.
        If ControlContext Is Nothing Then Return
        If IsEnabled = False Then Return

        ' Raised for the whole load, so handlers attached by an earlier call return early while
        ' values are reloaded rather than treating them as user edits.
        isInitialising = True
        bSolverOptionsChanged = False
        Try
            MyBase.InitialiseFields()
            HelpProviderAbsSolverOptions.HelpNamespace = ABDHelpProvider.HelpNamespace
            ' cmbSolver must be filled first, because InitialiseEstimation reads its SelectedItem
            ' to choose which solver's fields to load and DisplayEstimatorOptions reads its Text
            ' to choose a panel.
            InitialiseCombo(cmbSolver)
            InitialiseCombo(cmbReportingLevel)
            InitialiseEstimation()
            DisplayEstimatorOptions(cmbSolver)
            InitialiseIntegration()
            InitialiseNonLinear()

            'Add the event handlers
            AddHandlers(tpgEstimator)
            ' Handlers are attached only after every value is loaded, and AddHandlers descends
            ' into panels, so the fields inside the four solver panels on the estimator page are
            ' covered too.
            AddHandlers(tpgIntegrator)
            AddHandlers(tpgNonLinearSolver)

        Catch ex As Exception
            ' Any failure while loading is reported in a message box and swallowed, so execution
            ' still reaches the line that clears isInitialising and the page keeps responding to
            ' edits.
            Dim ErrString As String = ex.Message + vbCrLf + _
                                ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + ErrString)
        End Try

        isInitialising = False
    End Sub

    Private Sub InitialiseEstimation()
        ' The selected item is upper-cased before matching, so the displayed "Nelder-Mead" matches
        ' the "NELDER-MEAD" case, and only the selected solver's controls are loaded.
        Select Case CStr(cmbSolver.SelectedItem).ToUpper
            Case "NL2SOL"
                InitialiseText(txtNL2SOL_EstSolTol, ttToolTip)
                InitialiseText(txtNL2SOL_EstRelFuncTol, ttToolTip)
                InitialiseText(txtNL2SOL_EstAbsFuncTol, ttToolTip)
                InitialiseText(txtNL2SOL_EstFalseConvTol, ttToolTip)
                InitialiseNud(nudNL2SOL_EstMaxIter, ttToolTip)
            Case "NELDER-MEAD"
                InitialiseText(txtNelder_OptTolerance, ttToolTip)
                InitialiseText(txtNelder_IniSimplex, ttToolTip)
                InitialiseNud(nudNelder_NumRestarts, ttToolTip)
                InitialiseText(txtNelder_PenaltyParameter, ttToolTip)
                InitialiseNud(nudNelder_MaxiIterations, ttToolTip)
            Case "VF13"
                InitialiseText(txtVF13_OptTol, ttToolTip)
                InitialiseText(txtVF13_MaxAbsStep, ttToolTip)
                InitialiseNud(nudVF13_PrintLevel, ttToolTip)
                InitialiseNud(nudVF13_MaxIter, ttToolTip)
            Case "HYPSQP"
                InitialiseText(txtHYP_OptTol, ttToolTip)
                InitialiseNud(nudHYP_MaxLineSearches, ttToolTip)
                InitialiseNud(nudHYP_QPMode, ttToolTip)
                InitialiseText(txtHYP_StepSize, ttToolTip)
                InitialiseCombo(cmbHYP_PrintLevel, ttToolTip)
                InitialiseNud(nudHYP_MaxIter, ttToolTip)
        End Select
    End Sub

    Private Sub DisplayEstimatorOptions(ByVal theCombo As ComboBox)
        ' All four panels are hidden first, and then at most one is shown. Matching is
        ' case-sensitive against the combo text using the spellings InitialiseCombo adds, so any
        ' other text leaves every panel hidden.
        DisplayAllEstimatorOptions(False)
        Select Case theCombo.Text
            Case "NL2SOL"
                pnlNL2SOL.Visible = True
            Case "Nelder-Mead"
                pnlNelder.Visible = True
            Case "VF13"
                pnlVF13.Visible = True
            Case "HYPSQP"
                pnlHYPSQP.Visible = True
        End Select
    End Sub

    Private Sub DisplayAllEstimatorOptions(ByVal State As Boolean)
        pnlNL2SOL.Visible = State
        pnlNelder.Visible = State
        pnlVF13.Visible = State
        pnlHYPSQP.Visible = State
    End Sub


    Private Sub InitialiseIntegration()
        InitialiseCombo(cmbIntegrator, ttToolTip)
        InitialiseText(txtIntInitStepSize, ttToolTip)
        InitialiseText(txtIntMinStepSize, ttToolTip)
        InitialiseText(txtIntMaxStepSize, ttToolTip)
        InitialiseText(txtIntRelErrorTol, ttToolTip)
        InitialiseText(txtIntAbsErrorTol, ttToolTip)
        InitialiseText(TxtCommunicationInterval, ttToolTip)
        InitialiseCombo(cmbComIntervalUnits, ttToolTip)
        InitialiseNud(nudIntHiErrors, ttToolTip)
        InitialiseCheckBoxTrueFalse(chkInterpolate)
    End Sub

    Private Sub InitialiseNonLinear()
        InitialiseText(txtEqnTol, ttToolTip)
        InitialiseNud(nudNLMaxIter, ttToolTip)
        InitialiseNud(nudNLHiResidual, ttToolTip)
        InitialiseNud(nudNLHiVarSteps, ttToolTip)
    End Sub

    ''' <summary>
    ''' Recurses only into Panel children, so inputs inside other container types are not reached.
    ''' Text boxes and numeric boxes commit on Leave or Enter, combos on SelectedValueChanged, and
    ''' check boxes on CheckedChanged.
    ''' </summary>
    Private Sub AddHandlers(ByVal Parent As Control)
        Dim ctrl As Control
        For Each ctrl In Parent.Controls
            If TypeOf (ctrl) Is Panel Then
                AddHandlers(ctrl)
            End If

            If TypeOf (ctrl) Is TextBox Then
                AddHandler ctrl.Leave, AddressOf txt_Leave
                AddHandler ctrl.KeyPress, AddressOf txt_KeyPress
            End If
            If TypeOf (ctrl) Is NumericUpDown Then
                AddHandler ctrl.Leave, AddressOf nud_Leave
                AddHandler ctrl.KeyPress, AddressOf nud_KeyPress
            End If

            If TypeOf (ctrl) Is ComboBox Then
                AddHandler CType(ctrl, ComboBox).SelectedValueChanged, AddressOf cmb_SelectedValueChanged
            End If
            If TypeOf (ctrl) Is CheckBox Then
                AddHandler CType(ctrl, CheckBox).CheckedChanged, AddressOf chk_CheckedChanged
            End If
        Next
    End Sub


    Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' Leaving a text box commits its text through NumberUpdate and marks the options as
        ' changed, unless a load is in progress.
        If isInitialising = True Then Return
        Me.NumberUpdate(sender)
        bSolverOptionsChanged = True
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        ' Enter commits the value at once, without waiting for focus to leave. Setting Handled
        ' stops the control from processing the carriage return any further.
        If e.KeyChar = vbCr Then
            Me.NumberUpdate(txt)
            e.Handled = True
        End If
    End Sub

    Private Sub nud_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim nud As NumericUpDown = CType(sender, NumericUpDown)
        ' The numeric box's value is committed on Leave, and the options are marked as changed.
        Me.NumberUpdate(nud)
        bSolverOptionsChanged = True
    End Sub

    Private Sub nud_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim nud As NumericUpDown = CType(sender, NumericUpDown)
        If e.KeyChar = vbCr Then
            Me.NumberUpdate(nud)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Combo edits are stored through StringUpdate. For the solver combo, the new choice is stored
    ''' first, and then that solver's fields are reloaded and its panel is shown.
    ''' </summary>
    Private Sub cmb_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmb As ComboBox = CType(sender, ComboBox)
        If isInitialising Then Return
        StringUpdate(cmb)
        ' The solver combo is recognised by its control name, so renaming it in the designer would
        ' stop the panel swap.
        If cmb.Name = "cmbSolver" Then
            ' The flag is raised around the reload, so combos refilled by InitialiseEstimation,
            ' such as cmbHYP_PrintLevel, do not re-enter this handler as if they were user edits.
            isInitialising = True
            InitialiseEstimation()
            DisplayEstimatorOptions(cmb)
            isInitialising = False
        End If
        bSolverOptionsChanged = True
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' Check box changes made during a load are ignored; other changes are committed and mark
        ' the options as changed.
        If isInitialising Then Return
        BooleanUpdateTrueFalse(chk, False)
        bSolverOptionsChanged = True
    End Sub

    ''' <summary>
    ''' Resolves the item named by the combo's Tag, prefixed with the route and a dot when a route
    ''' is given. For example, route "SolverOptions" and Tag "X" resolve "SolverOptions.X". An empty
    ''' Tag or an unresolved item leaves the combo untouched.
    ''' </summary>
    Public Sub InitialiseSpecialCombo(ByVal theCombo As ComboBox, ByVal route As String, ByVal tt As ToolTip)
        Try
            If theCombo.Tag = "" Then Exit Sub
            Dim anItem As Object
            If route = "" Then
                anItem = ControlContext.resolve(theCombo.Tag)
            Else
                anItem = ControlContext.resolve(route & "." & theCombo.Tag)
            End If
            If anItem IsNot Nothing Then
                theCombo.Items.Clear()
                Dim theoryValues As Object = anItem.ValidValues
                Dim Value As String = anItem.value
                Dim theValue As String
                Dim myArrayList As New ArrayList
                If theoryValues IsNot Nothing Then
                    For Each theValue In theoryValues
                        myArrayList.Add(theValue)
                    Next
                End If

                ' Only the five level names found in ValidValues are listed, always in the fixed
                ' order None, Low, Medium, High, Very High, whatever order ValidValues uses. Any
                ' other valid value is dropped.
                If myArrayList.Contains("None") Then
                    theCombo.Items.Add("None")
                End If
                If myArrayList.Contains("Low") Then
                    theCombo.Items.Add("Low")
                End If
                If myArrayList.Contains("Medium") Then
                    theCombo.Items.Add("Medium")
                End If
                If myArrayList.Contains("High") Then
                    theCombo.Items.Add("High")
                End If
                If myArrayList.Contains("Very High") Then
                    theCombo.Items.Add("Very High")
                End If

                theCombo.DropDownStyle = ComboBoxStyle.DropDownList

                ' A blank stored value selects the first listed level. A value that is not in the
                ' list leaves nothing selected, because the items were just cleared.
                If Value.Trim = "" Then
                    If theCombo.Items.Count > 0 Then theCombo.SelectedIndex = 0
                Else
                    theCombo.SelectedItem = Value
                End If

                SetTextColour(theCombo, anItem)

                'Sets the method used to deal with the drop down event
                RemoveHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler
                AddHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler

                If tt IsNot Nothing Then
                    tt.SetToolTip(theCombo, anItem.Description)
                End If
            End If
        Catch ex As Exception
            Dim ErrString As String = ex.Message + vbCrLf + _
                                ex.Source + vbCrLf + ex.StackTrace
            ' The failure is reported, and focus is returned to the combo being filled.
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + ErrString)
            theCombo.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the item list for the combo's Tag and maps the stored option to its display text. It
    ''' then passes the stored value and a fixed value for that tag to SetTextColour. An empty Tag
    ''' leaves the combo untouched.
    ''' </summary>
    Public Sub InitialiseCombo(ByVal theCombo As ComboBox, Optional ByVal tt As ToolTip = Nothing)
        Try
            If theCombo.Tag = "" Then Exit Sub

            Dim prefValue As String
            Dim intValue As String
            Dim prefIntValue As String
            Dim theToolTip As String

            Dim theTag As String = theCombo.Tag
            theCombo.Items.Clear()
            theCombo.DropDownStyle = ComboBoxStyle.DropDownList

            Select Case theTag.ToUpper
                Case "INTEGRATOR"
                    theCombo.Items.Add("Explicit Euler")
                    theCombo.Items.Add("Runge-Kutta(4th order)")
                    theCombo.Items.Add("Implicit Euler")
                    theCombo.Items.Add("Gear")
                    intValue = ControlContext.Application.Simulation.Options.Integrator
                    ' Stored integrator names map to display text, so "RK4" shows "Runge-Kutta(4th
                    ' order)", and any value other than Euler, RK4 or ImplicitEuler shows "Gear".
                    If intValue = "Euler" Then
                        prefValue = "Explicit Euler"
                    ElseIf intValue = "RK4" Then
                        prefValue = "Runge-Kutta(4th order)"
                    ElseIf intValue = "ImplicitEuler" Then
                        prefValue = "Implicit Euler"
                    Else
                        prefValue = "Gear"
                    End If
                    prefIntValue = "ImplicitEuler"
                    theToolTip = "Integration method"
                Case "ESTIMATION_SOLVER"
                    theCombo.Items.Add("NL2SOL")
                    theCombo.Items.Add("Nelder-Mead")
                    theCombo.Items.Add("VF13")
                    theCombo.Items.Add("HYPSQP")
                    intValue = ControlContext.Application.Simulation.Options.EstimationSolver
                    ' Solvers are stored as numeric codes: "2" shows NL2SOL, "3" Nelder-Mead and
                    ' "10" VF13, and any other code, including an empty one, shows HYPSQP.
                    If intValue = "2" Then
                        prefValue = "NL2SOL"
                    ElseIf intValue = "3" Then
                        prefValue = "Nelder-Mead"
                    ElseIf intValue = "10" Then
                        prefValue = "VF13"
                    Else
                        prefValue = "HYPSQP"
                    End If
                    prefIntValue = "2"
                    theToolTip = "Solver used for the estimation run"
                Case "ESTIMATIONPRINTLEVEL"
                    theCombo.Items.Add("None")
                    theCombo.Items.Add("Low")
                    theCombo.Items.Add("Medium")
                    theCombo.Items.Add("High")
                    theCombo.Items.Add("Very High")
                    intValue = ControlContext.Application.Simulation.Options.EstimationPrintlevel
                    prefIntValue = "Medium"
                    ' The stored level text is selected as it is, so a stored value outside the
                    ' five listed levels leaves nothing selected.
                    prefValue = intValue
                    theToolTip = "Reporting level for estimator diagnostic output"
                Case "HYP_PRINTLEVEL"
                    theCombo.Items.Add("Normal")
                    theCombo.Items.Add("Errors Only")
                    intValue = ControlContext.Application.Simulation.Options.OpenNLPEstSolverParameters.Item("PrintLevel")
                    prefIntValue = "Errors Only"
                    ' The solver's own PrintLevel parameter is shown directly and must read
                    ' "Normal" or "Errors Only" to be selected.
                    prefValue = intValue
                    theToolTip = "Solver print level"
                Case "COMINTERVALWITHUOM"
                    Utils.InitialiseUnitsCombo(theCombo, "SolverOptions")
                    ' Utils.InitialiseUnitsCombo fills and selects the units, so the current
                    ' selection is read back and used both as the shown value and as the value
                    ' compared in SetTextColour.
                    prefValue = theCombo.SelectedItem
                    intValue = prefValue
                    prefIntValue = "hr"
                    theToolTip = "Integrator communication interval. Reduce communication interval if you wish the results to be updated more frequently."
            End Select
            ' For a Tag that matches none of the cases, the list stays empty and prefValue is
            ' Nothing, so the combo is left with no selection.
            theCombo.SelectedItem = prefValue
            SetTextColour(theCombo, intValue, prefIntValue)

            'Sets the method used to deal with the drop down event
            RemoveHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler
            AddHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler

            If tt IsNot Nothing Then
                tt.SetToolTip(theCombo, theToolTip)
            End If

        Catch ex As Exception
            Dim ErrString As String = ex.Message + vbCrLf + _
                                ex.Source + vbCrLf + ex.StackTrace
            MsgBox("Unhandled exception: " + vbCrLf + ErrString)
            theCombo.Focus()
        End Try
    End Sub

#End Region

End Class
