Partial Public Class ctlABSSolverOptions
    Inherits BatchSep.ctlABSForm

    ' The page's fields are variables of the block's SolverOptions structure (its Route), except the
    ' combos that InitialiseCombo maps onto Simulation.Options; these members read and write them.

    Private Sub InitialiseText(ByVal theControl As Control, ByVal tt As ToolTip)
        Utils.InitialiseText(theControl, Route, tt)
    End Sub

    Private Sub InitialiseNud(ByVal theControl As NumericUpDown, ByVal tt As ToolTip)
        Utils.InitialiseNud(theControl, Route, tt)
    End Sub

    Private Sub InitialiseCheckBoxTrueFalse(ByVal theCheck As CheckBox)
        Utils.InitialiseCheckBoxTrueFalse(theCheck, Route)
    End Sub

    ''' <summary>
    ''' Text boxes and up-down fields are written through Utils; the sender comes from the shared
    ''' Leave handler, so its type decides.
    ''' </summary>
    Private Sub NumberUpdate(ByVal theControl As Object)
        If TypeOf theControl Is NumericUpDown Then
            Utils.NumberUpdate(CType(theControl, NumericUpDown), Route)
        Else
            Utils.NumberUpdate(CType(theControl, TextBox), Route)
        End If
    End Sub

    Private Sub BooleanUpdateTrueFalse(ByVal theCheck As CheckBox, ByVal YesNo As Boolean)
        Utils.BooleanUpdate(theCheck, Route, YesNo)
    End Sub

    ''' <summary>
    ''' The reverse of InitialiseCombo: the shown text is mapped back to the code the simulation
    ''' options store. Solver and integrator choices with no short code of their own (HYPSQP, Gear)
    ''' are stored as their names, which InitialiseCombo shows as those names again.
    ''' </summary>
    Private Sub StringUpdate(ByVal theCombo As ComboBox)
        If theCombo.Tag = "" Then Exit Sub
        Dim theValue As String = CStr(theCombo.SelectedItem)
        If theValue Is Nothing Then Exit Sub
        Dim options As Object = ControlContext.Application.Simulation.Options
        Dim code As String = theValue

        Select Case CStr(theCombo.Tag).ToUpper
            Case "INTEGRATOR"
                Select Case theValue
                    Case "Explicit Euler" : code = "Euler"
                    Case "Runge-Kutta(4th order)" : code = "RK4"
                    Case "Implicit Euler" : code = "ImplicitEuler"
                End Select
                options.Integrator = code
                SetTextColour(theCombo, code, "ImplicitEuler")
            Case "ESTIMATION_SOLVER"
                Select Case theValue
                    Case "NL2SOL" : code = "2"
                    Case "Nelder-Mead" : code = "3"
                    Case "VF13" : code = "10"
                End Select
                options.EstimationSolver = code
                SetTextColour(theCombo, code, "2")
            Case "ESTIMATIONPRINTLEVEL"
                options.EstimationPrintlevel = theValue
                SetTextColour(theCombo, theValue, "Medium")
            Case "HYP_PRINTLEVEL"
                options.OpenNLPEstSolverParameters.Item("PrintLevel") = theValue
                SetTextColour(theCombo, theValue, "Errors Only")
            Case "COMINTERVALWITHUOM"
                Utils.UnitsUpdate(theCombo, TxtCommunicationInterval, Route)
        End Select
    End Sub

End Class
