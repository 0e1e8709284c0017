' Keeps the overhead form's inputs, geometry maths and validation in step with the model behind
' it. ACMValueChanged receives each changed variable name and dispatches by name: phase changes
' re-tag and re-initialise the liquid boxes through PopulateLiquid1and2 and
' EnsureLiquidTagsCorrect, drum changes refresh the geometry text boxes, and condenser-type
' changes set up or disable the second condenser page. Most paths end in Validate, which runs each
' enabled tab page's check; those checks share ErrorMsg, which is cleared first and shown once at
' the end. The vessel routines turn head-type names into additive codes and solve for volume,
' height or diameter, the last by Newton-Raphson.
Partial Friend Class ctlOverhead
    Inherits ctlABSForm

#Region " Local variables "
#End Region
#Region "Events"
#End Region
#Region "Control change handling"
    Private Sub txtMaxFlowL1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxFlowL1.KeyPress
        ' Enter commits the typed number at once; marking the key handled stops the text box from
        ' processing Enter any further.
        If CStr(e.KeyChar) = ChrW(Keys.Enter) Then
            Utils.NumberUpdate(sender)
            e.Handled = True
        End If
    End Sub

    Private Sub txtMaxFlowL2_Leave(sender As Object, e As EventArgs) Handles txtMaxFlowL2.Leave
        ' Leaving the box commits the value as well, so a number is stored even when Enter is
        ' never pressed.
        Utils.NumberUpdate(sender)
    End Sub
    Private Sub txtMaxFlowL2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxFlowL2.KeyPress
        If CStr(e.KeyChar) = ChrW(Keys.Enter) Then
            Utils.NumberUpdate(sender)
            e.Handled = True
        End If
    End Sub

    Private Sub EnsureLiquidTagsCorrect()
        'Sets the correct tags on the textboxes
        'Assumes valid standard inputs and validity checks done elsewhere
        Dim Spec As String = ControlContext.Split.SpecType.value
        Dim UseDefaultStyle As String
        UseDefaultStyle = ControlContext.ValidPhases.value
        Select Case Spec
            Case "Reflux ratio"
                ' With mVAPORLIQUID there is only one liquid, so the second box gets an empty tag
                ' and binds to nothing.
                If UseDefaultStyle = mVAPORLIQUID Then
                    txtLiquid1.Tag = "Split.RefluxRatio"
                    txtLiquid2.Tag = ""
                Else
                    txtLiquid1.Tag = "Split.RefluxRatio1"
                    txtLiquid2.Tag = "Split.RefluxRatio2"
                End If
                ' A reflux ratio has no units, so the units combo is disabled, untagged and
                ' emptied.
                cmbRefluxSpecUOM.Enabled = False
                cmbRefluxSpecUOM.Tag = ""
                cmbRefluxSpecUOM.Items.Clear()
            Case "Distillate mole flow rate"
                If UseDefaultStyle = mVAPORLIQUID Then
                    txtLiquid1.Tag = "Split.FRDist"
                    txtLiquid2.Tag = ""
                Else
                    txtLiquid1.Tag = "Split.FRDist1"
                    txtLiquid2.Tag = "Split.FRDist2"
                End If
                cmbRefluxSpecUOM.Enabled = True
                ' The units combo takes the same tag as the first liquid box, so units are read
                ' and set on that variable.
                cmbRefluxSpecUOM.Tag = txtLiquid1.Tag
            Case "Distillate mass flow rate"
                If UseDefaultStyle = mVAPORLIQUID Then
                    txtLiquid1.Tag = "Split.FmRDist"
                    txtLiquid2.Tag = ""
                Else
                    txtLiquid1.Tag = "Split.FmRDist1"
                    txtLiquid2.Tag = "Split.FmRDist2"
                End If
                cmbRefluxSpecUOM.Enabled = True
                cmbRefluxSpecUOM.Tag = txtLiquid1.Tag
            Case "Reflux mole flow rate"
                If UseDefaultStyle = mVAPORLIQUID Then
                    txtLiquid1.Tag = "Split.FRReflux"
                    txtLiquid2.Tag = ""
                Else
                    txtLiquid1.Tag = "Split.FRReflux1"
                    txtLiquid2.Tag = "Split.FRReflux2"
                End If
                cmbRefluxSpecUOM.Enabled = True
                cmbRefluxSpecUOM.Tag = txtLiquid1.Tag
            Case "Reflux mass flow rate"
                If UseDefaultStyle = mVAPORLIQUID Then
                    txtLiquid1.Tag = "Split.FmRReflux"
                    txtLiquid2.Tag = ""
                Else
                    txtLiquid1.Tag = "Split.FmRReflux1"
                    txtLiquid2.Tag = "Split.FmRReflux2"
                End If
                cmbRefluxSpecUOM.Enabled = True
                cmbRefluxSpecUOM.Tag = txtLiquid1.Tag
            ' An unknown spec leaves every tag as it was, and the labels below then copy those old
            ' tags.
            Case Else
                'should never occur
        End Select
        ' Labels mirror the text box tags, and the tooltips are rebuilt from the new tags straight
        ' after.
        lblLiquid1.Tag = txtLiquid1.Tag
        lblLiquid2.Tag = txtLiquid2.Tag
        'Update tooltips
        ApplyToolTips(tpgReflux, "")
    End Sub
    Private Sub PopulateLiquid1and2()
        ' Runs first, so both boxes already carry the tags for the current spec and phases when
        ' they are initialised.
        EnsureLiquidTagsCorrect()
        Utils.InitialiseText(txtLiquid1, "", Nothing)
        Utils.InitialiseText(txtLiquid2, "", Nothing)
    End Sub
#End Region

#Region "Private Functions"
#Region "Vessel Calculations"
    ''' <summary>
    ''' Solves fDiam(ht, l, x) = v for the diameter x, starting from d. Because fpDiam is the
    ''' negative of dV/dx, the step equals x + (v - V)/V'. With ht=2, l=1, v=π and d=1, x goes 1 →
    ''' 2.5 → 2.05 and then converges on 2. The result is 0 when the steps still differ by more than
    ''' eps after maxit iterations.
    ''' </summary>
    Private Function NewtR(ByVal ht As Integer, ByVal l As Double, ByVal v As Double, ByVal d As Double, Optional ByVal maxit As Integer = 1000) As Double
        'Newton-Raphson implementation
        ' f(x) = v - fDiam(n, x, l) 
        ' f'(x) = fpDiam(n, x, l)   f(x) derivative wrt x
        ' x = x - f(x)/f'(x)
        Dim oldx As Double
        Dim it As Integer
        Dim eps As Double = 0.00001

        Dim x As Double = d
        ' oldx starts at 0, so the loop runs unless the start value d is within eps of 0; in that
        ' case the function returns d, which is near 0.
        Do While it <= maxit And Math.Abs(x - oldx) > eps
            oldx = x
            x = x - (v - fDiam(ht, l, x)) / fpDiam(ht, l, x)
            it = it + 1
        Loop
        If Math.Abs(x - oldx) < eps Then
            NewtR = x
        Else
            NewtR = 0.0
        End If
    End Function

    ''' <summary>
    ''' Vessel volume for a diameter x and cylinder length l, picked by the sum of two GetHeadType
    ''' codes; for example Elliptical (2) plus Conical (8) gives case 10. A sum with no case returns
    ''' 0. Ch and Ta are used as they stand.
    ''' </summary>
    Private Function fDiam(ByVal ht As Integer, ByVal l As Double, ByVal x As Double) As Double
        Select Case ht
            Case 2
                'Cylindrical
                fDiam = Math.PI * x * x * l / 4
            Case 3
                'Top Elliptical
                fDiam = Math.PI / 24 * x * x * (6 * l + x)
            Case 4
                'Bottom Elliptical
                fDiam = Math.PI * x * x * (x + 3 * l) / 12
            Case 5
                'Toro-Spherical
                fDiam = Math.PI * x * x * (x + 3 * l) / 12
            Case 6
                'Elliptic-Elliptical
                fDiam = Math.PI * x * x * (x + 2 * l) / 8
            Case 8
                'Conic-Conic
                fDiam = Math.PI * x * x * (2 * x + 3 * l) / 12
            Case 9
                'Elliptic-Conic
                fDiam = Math.PI * x * x * (3 * l + 2 * Ch) / 12
            Case 10
                'Elliptic-Toro-spherical
                fDiam = Math.PI / 24 * x * x * (6 * l + 4 * Ch + x)
            Case 12
                'Toro-Spherical-Conic
                fDiam = Math.PI * x * x * (3 * l + 2 * Ch + x) / 12
            Case 16
                'Spherical-Spherical
                fDiam = Math.PI / 12 * x * x * (3 * l + 4 * Ch)
            Case 17
                'Hemispherical-Hemispherical
                fDiam = Math.PI * x * x * (l / 4 + Ta * x)
            Case 18
                'Elliptic-Elliptic
                fDiam = Math.PI * x * x * (l / 4 + Ta * x + x / 24)
            Case 20
                'Toro-Spherical-Toro-Spherical
                fDiam = Math.PI * x * x * (l / 4 + Ta * x + x / 12)
            Case 24
                'Toro-Spherical-Spherical
                fDiam = Math.PI * x * x * (l / 4 + Ta * x + Ch / 6)
            Case 32
                'ConicalBack-ConicalBack
                fDiam = Math.PI * x * x * (l / 4 + 2 * Ta * x)
        End Select

    End Function
    ''' <summary>
    ''' Returns minus the x-derivative of the matching fDiam case, which is the derivative of v -
    ''' fDiam. For case 3, fDiam = π/24·(6l·x² + x³) has derivative π/8·x·(4l + x), and the code
    ''' returns that value negated. A sum with no case returns 0.
    ''' </summary>
    Private Function fpDiam(ByVal ht As Integer, ByVal l As Double, ByVal x As Double) As Double
        '  Derivative of fDiam wrt to Diamter(x)
        Select Case ht
            Case 2
                'Cylindrical
                fpDiam = -Math.PI / 2 * x * l
            Case 3
                'Top Elliptical
                fpDiam = -Math.PI / 8 * x * (4 * l + x)
            Case 4
                'Bottom Elliptical
                fpDiam = -Math.PI * x * (2 * l + x) / 4
            Case 5
                'Toro-Spherical
                fpDiam = -Math.PI * x * (2 * l + x) / 4
            Case 6
                'Elliptic-Elliptical
                fpDiam = -Math.PI * x * (4 * l + 3 * x) / 8
            Case 8
                'Conic-Conic
                fpDiam = -Math.PI * x * (x + l) / 2
            Case 9
                'Elliptic-Conic
                fpDiam = -Math.PI * x * (3 * l + 2 * Ch) / 6
            Case 10
                'Elliptic-Toro-spherical
                fpDiam = -Math.PI / 24 * x * (8 * Ch + 3 * (4 * l + x))
            Case 12
                'Toro-Spherical-Conic
                fpDiam = -Math.PI * x * (6 * l + 4 * Ch + 3 * x) / 12
            Case 16
                'Spherical-Spheric					
                fpDiam = -Math.PI * x * (3 * l + 4 * Ch) / 6
            Case 17
                '	Hemispherical-Hemispherical
                fpDiam = -Math.PI * x * (l + 6 * Ta * x) / 2
            Case 18
                'Elliptic-Elliptic
                fpDiam = -Math.PI * x * (4 * l + 24 * Ta * x + x) / 8
            Case 20
                'Toro-Spherical-Toro-Spherical
                fpDiam = -Math.PI * x * (2 * l + 12 * Ta * x + x) / 4
            Case 24
                'Toro-Spherical-Spherical
                fpDiam = -Math.PI * x * (2 * Ch + 3 * (l + 6 * Ta * x)) / 6
            Case 32
                'ConicalBack-ConicalBack									
                fpDiam = -Math.PI * x * (l + 12 * Ta * x) / 2
        End Select

    End Function

    ''' <summary>
    ''' Total volume is the cylinder πd²l/4 plus both head volumes. For d=2 and l=1 with two
    ''' Elliptical heads, that is π + π/3 + π/3 ≈ 5.24.
    ''' </summary>
    Private Function CalculateVolume(ByVal ht1 As String, ByVal ht2 As String, ByVal d As Double, ByVal l As Double) As Double
        'Calculates the volume using specified geometry from d,l by calling a private Head Volume Calculation function

        CalculateVolume = 0
        Dim hv As Double
        'Cylindrical part
        CalculateVolume = CalculateVolume + Math.PI * d * d * l / 4

        'Top part
        hv = CalculateHeadVolume(ht1, d)
        CalculateVolume = CalculateVolume + hv

        'Bottom part
        hv = CalculateHeadVolume(ht2, d)
        CalculateVolume = CalculateVolume + hv

    End Function
    ''' <summary>
    ''' Volume of one head of diameter d, chosen by its name; Flat and any unknown name give 0. For
    ''' d=2, Elliptical gives 8π/24 ≈ 1.05 and Hemispherical gives 8π/12 ≈ 2.09. The Torispherical
    ''' form uses kD and fD as they stand.
    ''' </summary>
    Private Function CalculateHeadVolume(ByVal ht As String, ByVal d As Double) As Double
        Dim Psi, s1, s2, r4, rc, a As Double
        CalculateHeadVolume = 0
        Select Case ht
            Case "Flat"
                CalculateHeadVolume = 0
            Case "Elliptical"
                CalculateHeadVolume = d * d * d * Math.PI / 24
            Case "Hemispherical"
                CalculateHeadVolume = d * d * d * Math.PI / 12
            Case "Conical"
                CalculateHeadVolume = d * d * Math.PI * Ch / 12
            Case "Torispherical"
                ' Math.Max holds the Asin denominator, and later the square-root argument, at or
                ' above the eps floor.
                Psi = Math.Asin((1 - 2 * kD) / Math.Max(2 * (fD - kD), eps))
                s1 = fD * d * (1 - Math.Cos(Psi))
                r4 = kD * d * Math.Cos(Psi)
                rc = 2 * fD * d * Math.Sin(Psi)
                s2 = kD * kD * d * d * Math.Sin(Psi) * Math.Sin(Psi)
                a = 2 * r4
                CalculateHeadVolume = Math.PI / 4 * (2 * s1 * s1 * s1 / 3 + s1 * rc * rc / 2) + Math.PI * a / 2 * ((d / 2 - kD * d) * (d / 2 - kD * d) + _
                    s2) + Math.PI * a * a * a / 12 + Math.PI * d * (1 - 2 * kD) * (a * Math.Sqrt(Math.Max(eps * eps, s2)) / 4 + kD * kD * d * d / 2 * Math.Asin(Math.Cos(Psi)))
        End Select
    End Function
    Private Function CalculateHeight(ByVal ht1 As String, ByVal ht2 As String, ByVal d As Double, ByVal v As Double) As Double
        'Calculates the vessel height from head types, d, v by calling private HeadVolume function
        Dim hv, hvTop, hvBottom As Double
        'cylindrical part volume (assuming length=height)
        hv = 0.25 * Math.PI * d * d * CalculateHeight
        'Top
        hvTop = CalculateHeadVolume(ht1, d)
        'Bottom
        hvBottom = CalculateHeadVolume(ht2, d)
        ' The cylinder takes whatever volume the two heads leave, and the height follows from v =
        ' πd²h/4. With Flat heads, v=4π and d=2 give 4. If the heads alone exceed v, the result is
        ' negative.
        hv = v - hvTop - hvBottom
        CalculateHeight = 4 * hv / (Math.PI * d * d)

    End Function

    ''' <summary>
    ''' For a plain cylinder, d = √(4v/(πl)); v=π and l=1 give 2. When l is 0 the start value is 1
    ''' instead.
    ''' </summary>
    Private Function CalculateDiameter(ByVal ht1 As String, ByVal ht2 As String, ByVal l As Double, ByVal v As Double) As Double
        'Newton-Raphson implementation
        If l = 0 Then CalculateDiameter = 1 Else CalculateDiameter = Math.Sqrt(4 * v / (Math.PI * l))
        Dim ht As Integer = GetHeadType(ht1) + GetHeadType(ht2)
        ' When both heads are Flat the closed form is exact, so the function returns it without
        ' iterating. Other pairs use it as the Newton start.
        If ht1 = "Flat" And ht2 = "Flat" Then Exit Function
        ' NewtR returns 0 when it does not converge, so callers can get a diameter of 0.
        CalculateDiameter = NewtR(ht, l, v, CalculateDiameter, 1000)

    End Function

    ''' <summary>
    ''' The codes are powers of two, so two different heads give a sum that names the pair without
    ''' regard to order. Two equal heads double a single code, and an unknown name adds 0.
    ''' </summary>
    Private Function GetHeadType(ByVal ht As String) As Integer

        Select Case ht
            Case "Flat"
                GetHeadType = 1
            Case "Elliptical"
                GetHeadType = 2
            Case "Hemispherical"
                GetHeadType = 4
            Case "Conical"
                GetHeadType = 8
            Case "Torispherical"
                GetHeadType = 16
            Case Else
                GetHeadType = 0
        End Select
    End Function
#End Region
#End Region

    Public Overrides Sub ACMValueChanged(ByVal var As String)

        ' Names containing _OP( or _TIME( are skipped in any letter case, and nothing is validated
        ' for them.
        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then GoTo ExitSub
        ' In the Pot configuration only a change of Configuration itself is dispatched; every
        ' other change just revalidates.
        If ControlContext.Configuration.value = "Pot" AndAlso var <> "Configuration" Then Validate() : GoTo ExitSub

        Select Case var
            Case ACMValidAtt
                ValidAttHandler(var)

            Case "InitialCond"
                Validate()

            Case "Configuration"
                ' Pot disables every tab; any other configuration enables them again.
                If ControlContext.Configuration.value = "Pot" Then
                    EnableAllTabs(False)
                Else
                    EnableAllTabs(True)
                End If

            Case "ValidPhases"
                ' Liquid 2 is enabled or disabled before the boxes are re-tagged and
                ' re-initialised for the new phase set.
                EnableDisableLiquid2()
                PopulateLiquid1and2()
                If ControlContext.RefluxDrum.value = "Yes" AndAlso ControlContext.PressureHoldups.value = "Calculated" Then
                    'update level control values, if control exists
                    InitialiseLevelControl()
                End If

        End Select

        ' The bracket is a character class, so any name after Drum(1). that starts with one of
        ' those characters matches. UpdateRefluxGeometry then checks for the full prefixes.
        If System.Text.RegularExpressions.Regex.IsMatch(var, "^(Drum)\(1\)\.[(Diameter)(Length)V]") Then
            ' can do nothing if not validated.
            UpdateRefluxGeometry(var)
        End If

        If System.Text.RegularExpressions.Regex.IsMatch(var, "Condenser\.CondenserType") Then
            'update tab 2
            UpdateCondenser2Tab(var)
        End If

        ' Every change that is not skipped ends in a full revalidation.
        Validate()

ExitSub:

    End Sub

    Private Sub UpdateRefluxGeometry(var As String)
        Dim tmp As Double
        ' The value is read in its current units and formatted. The Double is turned into text
        ' when it is assigned to a box.
        tmp = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))
        If System.Text.RegularExpressions.Regex.IsMatch(var, "^(Drum)\(1\)\.Diameter") Then
            txtDiameter.Text = tmp
        End If

        If System.Text.RegularExpressions.Regex.IsMatch(var, "^(Drum)\(1\)\.Length") Then
            txtLength.Text = tmp
        End If
        If System.Text.RegularExpressions.Regex.IsMatch(var, "^(Drum)\(1\)\.V") Then
            txtVolume.Text = tmp
        End If

    End Sub
    ''' <summary>
    ''' Acts when the condenser type value contains "2nd condenser"; any other type disables the
    ''' second condenser page and its partial and subcooled inputs.
    ''' </summary>
    Private Sub UpdateCondenser2Tab(var As String)
        If System.Text.RegularExpressions.Regex.IsMatch(ControlContext.resolve(var).value, "2nd condenser") Then
            'wait for 5 sec for condenser 2 object to be created.
            Dim condenser2 = ControlContext.Condenser2(1)
            Dim i As Integer = 0
            ' Polls for the second condenser object, sleeping 5 s before each retry. After six
            ' sleeps (30 s) it returns without setting up the page, and each sleep blocks the
            ' calling thread.
            Do Until condenser2 IsNot Nothing
                Threading.Thread.Sleep(5000)
                BSTop.Trace("Waiting for 5")
                If i = 5 Then Exit Sub
                i = i + 1
                condenser2 = ControlContext.Condenser2(1)
            Loop

            ' isInitialising is set for the length of the page setup and cleared afterwards.
            isInitialising = True
            EnableSubcooled2(True)
            InitialiseCondenser2()
            ApplyToolTips(tpgCondenser2, "")
            isInitialising = False
        Else
            tpgCondenser2.Enabled = False
            EnablePartial2(False)
            EnableSubcooled2(False)
        End If
    End Sub
    ''' <summary>
    ''' Image index 0 marks a valid node and 1 an invalid one. A page turning valid triggers a full
    ''' revalidation, because the form is valid only if the other pages are too. A page turning
    ''' invalid makes the form invalid at once.
    ''' </summary>
    Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
        'Reset valid status and force immediate update of displayed state
        With CType(sender, ATNodeControl)
            If .Valid Then
                .TreeNode.ImageIndex = 0
                .TreeNode.SelectedImageIndex = 0
                Validate()
            Else
                .TreeNode.ImageIndex = 1
                .TreeNode.SelectedImageIndex = 1
                Valid = False
            End If
        End With
    End Sub
    Public Overrides Function Validate() As Boolean
        ' Update validation of controls where required to detect change
        ' in upstream variables
        Dim e As New EventArgs

        ' Page checks are skipped in Pot, where the tabs are disabled, and the base validation
        ' runs in every configuration.
        If ControlContext.Configuration.value <> "Pot" Then tabOverheadTabs_Validated(tabOverheadTabs, e) ' force validation of pages&hence tabs

        MyBase.Validate()
        Return Valid

    End Function


    Private Sub tabOverheadTabs_Validated(sender As Object, e As EventArgs) Handles tabOverheadTabs.Validated
        ' ErrorMsg is cleared before the checks and shown once afterwards, so the help shows only
        ' the messages from this pass; disabled pages add none.
        ErrorMsg = ""
        If tpgCondenser.Enabled Then tpgCondenser_Validated(tpgCondenser, e)
        If tpgCondenser2.Enabled Then tpgCondenser2_Validated(tpgCondenser2, e)
        If tpgReflux.Enabled Then tpgReflux_Validated(tpgReflux, e)
        If tpgRefluxLevel.Enabled Then tpgRefluxLevel_Validated(tpgRefluxLevel, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    Private Sub tpgCondenser_Validated(sender As Object, e As EventArgs)
        Dim newValid As Boolean = True

        Dim Msg As String = ""
        ' Without a context the page's valid state is left alone, and no PageValidChanged is
        ' raised.
        If ControlContext Is Nothing Then Exit Sub

        Dim oldValid As Boolean = Utils.PageValidP(CType(sender, TabPage))

        Dim spec As String = ControlContext.Condenser.PartialSpec.value
        ' Starting from Empty outside Pot requires a condenser type that begins with "Partial",
        ' and a partial spec other than Vapor fraction.
        If ControlContext.InitialCond.value = "Empty" And ControlContext.Configuration.value <> "Pot" Then
            If System.Text.RegularExpressions.Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "^(Partial)") Then
                ErrProvider.SetError(cmbCondenserType, "")
                If spec = "Vapor fraction" Then
                    Msg = "Partial spec = Temperature or Coolant temperature when Initial condition = Empty"
                    AppendMsg(Msg)
                    ErrProvider.SetError(cmbPartialCondenserSpec, Msg)
                    newValid = False
                Else
                    ErrProvider.SetError(cmbPartialCondenserSpec, "")
                End If
            Else
                Msg = "Condenser type = Partial when Initial condition = Empty"
                ErrProvider.SetError(cmbCondenserType, Msg)
                AppendMsg(Msg)
                newValid = False
            End If
        Else
            ErrProvider.SetError(cmbCondenserType, "")
            ErrProvider.SetError(cmbPartialCondenserSpec, "")
        End If
        'Notify change of page valid state
        If oldValid <> newValid Then RaiseEvent PageValidChanged(CType(sender, TabPage), newValid)
    End Sub


End Class
