' Checks the entries on each tab page of the internal-section control when the page's Validated
' event fires, marks offending fields through ErrProvider and reports each page's pass/fail state
' by raising PageValidChanged. The checks only run when isCalculatedHoldups is set and is2Stages
' is not. Otherwise each handler clears the error marks it owns, so stale icons disappear when the
' checks stop applying. The file also routes help requests for the tab control and its pages to
' Utilities.callHTMLHelp. Rename copies every parameter from the old route to a new attachment
' name and carries the validity flag across; ParamInfo holds each parameter during that copy.
Imports SysCAD.Interface
Imports System.Windows.Forms

Partial Friend Class ctlInternalSection
    Inherits ATNodeControl

#Region " Tabs validation & Help "


    ''' <summary>
    ''' Validates the main tab: stage numbers, then fields that depend on the section type chosen in
    ''' cboSectionType.
    ''' </summary>
    Private Sub tpgMain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgMain.Validated

        ' ok starts True and only ever turns False, so one failed check makes the whole page
        ' invalid; msg is reused for each check's text.
        Dim ok As Boolean = True
        Dim msg As String = ""

        ' VB's And does not short-circuit, so both properties are read every time; when the
        ' condition is false the Else branch clears every error icon this page can set.
        If Me.isCalculatedHoldups And Not Me.is2Stages Then

            'stage numbers

            msg = CheckStageNumbers()

            ' CheckStageNumbers reports success with an empty string; one message is shown on both
            ' stage spinners because it concerns them as a pair.
            If msg <> "" Then
                ok = False
                ErrProvider.SetError(nudStartStage, msg)
                ErrProvider.SetError(nudEndStage, msg)
            Else
                ErrProvider.SetError(nudStartStage, "")
                ErrProvider.SetError(nudEndStage, "")
            End If


            ' Branches on the combo's displayed text, so the text must match these literals
            ' exactly; "Tray" and "Packing" have no checks on this page.
            Select Case cboSectionType.Text
                Case "Tray"

                ' A tray type SelectedValue of 0 means none chosen; the deck thickness is only
                ' required while its combo is enabled.
                Case "Vendor Tray"

                    'tray type
                    If cboVTraySpecType.SelectedValue = 0 Then
                        msg = "No tray type specified"
                        AppendMsg(msg)
                        ErrProvider.SetError(cboVTraySpecType, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(cboVTraySpecType, "")
                    End If

                    'deck thickness   
                    If cboVTraySpecDeck.SelectedValue = 0 And cboVTraySpecDeck.Enabled Then
                        msg = "No deck thickness specified"
                        AppendMsg(msg)
                        ErrProvider.SetError(cboVTraySpecDeck, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(cboVTraySpecDeck, "")
                    End If


                Case "Packing"

                ' If all four packing combos are still at 0 or below, the user has not started and
                ' no errors are shown. Once any of them is set, the type must be chosen first.
                ' Only after that is each enabled vendor, material and size combo required. For
                ' example, vendor = 3 with type = 0 gives only "No packing type selected".
                Case "Vendor Packing"

                    'packing type
                    If cboVPackType.SelectedValue <= 0 And _
                        cboVPackVendor.SelectedValue <= 0 And _
                        cboVPackMaterial.SelectedValue <= 0 And _
                        cboVPackDimen.SelectedValue <= 0 _
                    Then
                        'user has not yet started specifying packing
                        ErrProvider.SetError(cboVPackType, "")
                        ErrProvider.SetError(cboVPackVendor, "")
                        ErrProvider.SetError(cboVPackMaterial, "")
                        ErrProvider.SetError(cboVPackDimen, "")

                    Else

                        If cboVPackType.SelectedValue > 0 Then

                            ErrProvider.SetError(cboVPackType, "")
                            If cboVPackVendor.SelectedValue <= 0 And _
                            cboVPackVendor.Enabled Then
                                msg = "No packing vendor selected"
                                AppendMsg(msg)
                                ErrProvider.SetError(cboVPackVendor, msg)
                                ok = False
                            Else
                                ErrProvider.SetError(cboVPackVendor, "")
                            End If

                            If cboVPackMaterial.SelectedValue <= 0 And _
                            cboVPackMaterial.Enabled Then
                                msg = "No packing material selected"
                                AppendMsg(msg)
                                ErrProvider.SetError(cboVPackMaterial, msg)
                                ok = False
                            Else
                                ErrProvider.SetError(cboVPackMaterial, "")
                            End If

                            If cboVPackDimen.SelectedValue <= 0 And _
                            cboVPackDimen.Enabled Then
                                msg = "No packing size selected"
                                AppendMsg(msg)
                                ErrProvider.SetError(cboVPackDimen, msg)
                                ok = False
                            Else
                                ErrProvider.SetError(cboVPackDimen, "")
                            End If

                        Else
                            msg = "No packing type selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVPackType, msg)
                            ok = False
                        End If
                    End If


                    'section diameter   
                    If txtVPackSecDia.Text = "" And txtVPackSecDia.Enabled Then
                        ' The empty text box is flagged on the units combo beside it rather than
                        ' on the box itself, and the packing factor below follows the same
                        ' pattern.
                        msg = "No packed section diameter specified"
                        AppendMsg(msg)
                        ErrProvider.SetError(cboVPackSecDiaUOM, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(cboVPackSecDiaUOM, "")
                    End If

                    'packing factor
                    If txtVPackFac.Text = "" And txtVPackFac.Enabled Then
                        msg = "No packing factor specified"
                        AppendMsg(msg)
                        ErrProvider.SetError(cboVPackFacUOM, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(cboVPackFacUOM, "")
                    End If


            End Select
        Else
            ' The sheet thickness and section height unit combos are only cleared here; no branch
            ' above sets an error on them.
            ErrProvider.SetError(nudStartStage, "")
            ErrProvider.SetError(nudEndStage, "")

            ErrProvider.SetError(cboVTraySpecType, "")
            ErrProvider.SetError(cboVTraySpecDeck, "")

            ErrProvider.SetError(cboVPackType, "")
            ErrProvider.SetError(cboVPackVendor, "")
            ErrProvider.SetError(cboVPackMaterial, "")
            ErrProvider.SetError(cboVPackDimen, "")
            ErrProvider.SetError(cboVPackSecDiaUOM, "")
            ErrProvider.SetError(cboVPackFacUOM, "")
            ErrProvider.SetError(cboVPackShtThckUOM, "")
            ErrProvider.SetError(cboVPackSecHeightUOM, "")

        End If

        ' Raised on pass and fail alike, with the tab page as sender, so the listener can keep a
        ' separate valid state for each page.
        RaiseEvent PageValidChanged(sender, ok)

    End Sub

    ''' <summary>
    ''' Validates the design tab; only "Vendor Packing" has a rule, and the other section types
    ''' leave ok True.
    ''' </summary>
    Private Sub tpgDesign_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgDesign.Validated

        Dim ok As Boolean = True
        Dim msg As String = ""

        If Me.isCalculatedHoldups And Not Me.is2Stages Then

            Select Case cboSectionType.Text
                Case "Tray"
                Case "Packing"
                Case "Vendor Tray"
                Case "Vendor Packing"

                    ' A pressure-drop method (SelectedValue > 0) may only be chosen with the
                    ' GENERIC vendor. For example, vendor text "SULZER" with a method value of 2
                    ' fails, while "GENERIC" with any method value passes.
                    If cboVPackVendor.Text <> "GENERIC" And _
                    cboVPackPressureCalc.SelectedValue > 0 Then
                        msg = "Packed pressure drop calculation method cannot be specified if Vendor is not GENERIC"
                        AppendMsg(msg)
                        ErrProvider.SetError(cboVPackPressureCalc, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(cboVPackPressureCalc, "")
                    End If
            End Select
        Else
            ' cboVTrayFloodCalc is only cleared here; no branch of this handler sets an error on
            ' it.
            ErrProvider.SetError(cboVTrayFloodCalc, "")
            ErrProvider.SetError(cboVPackPressureCalc, "")
        End If
        RaiseEvent PageValidChanged(sender, ok)

    End Sub

    ''' <summary>
    ''' Validates the layout tab, which only has rules for "Vendor Tray" sections.
    ''' </summary>
    Private Sub tpgLayout_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgLayout.Validated

        Dim ok As Boolean = True
        Dim msg As String = ""

        If Me.isCalculatedHoldups And Not Me.is2Stages Then

            If cboSectionType.Text.Equals("Vendor Tray") Then

                ' Chooses the checks by the tray type text picked on the main tab, so this tab
                ' depends on that selection.
                Select Case cboVTraySpecType.Text

                    ' Both bubble cap combos are required whether or not they are enabled; a value
                    ' of 0 or below counts as unselected.
                    Case "Bubble Cap"
                        'bubble cap diameter 
                        If cboVTrayBubbleDia.SelectedValue <= 0 Then
                            msg = "No bubble cap diameter selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayBubbleDia, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayBubbleDia, "")
                        End If

                        'bubble cap skirt height 
                        If cboVTrayBubbleSkirt.SelectedValue <= 0 Then
                            msg = "No bubble cap skirt height selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayBubbleSkirt, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayBubbleSkirt, "")
                        End If

                    ' Sieve trays have nothing to check on this tab.
                    Case "Sieve"

                    ' The three valve tray types share the same four checks, and each one applies
                    ' only while its combo is enabled.
                    Case "Glitsch Ballast", "Koch Flexitray", "Nutter Float Valve"

                        If cboVTrayValveType.SelectedValue <= 0 And _
                        cboVTrayValveType.Enabled Then
                            msg = "No valved tray valve type selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayValveType, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayValveType, "")
                        End If

                        If cboVTrayValveThickness.SelectedValue <= 0 And _
                        cboVTrayValveThickness.Enabled Then
                            msg = "No valved tray valve thickness selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayValveThickness, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayValveThickness, "")
                        End If

                        If cboVTrayValveMaterial.SelectedValue <= 0 And _
                        cboVTrayValveMaterial.Enabled Then
                            msg = "No valved tray valve material selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayValveMaterial, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayValveMaterial, "")
                        End If

                        If cboVTrayValveLift.SelectedValue <= 0 And _
                        cboVTrayValveLift.Enabled Then
                            msg = "No valved tray valve lift selected"
                            AppendMsg(msg)
                            ErrProvider.SetError(cboVTrayValveLift, msg)
                            ok = False
                        Else
                            ErrProvider.SetError(cboVTrayValveLift, "")
                        End If

                    ' Any other text, including an empty one, makes the page invalid and adds a
                    ' message, but no error icon is set because there is no single control to
                    ' mark.
                    Case Else
                        msg = "No tray type selected in specification tab"
                        AppendMsg(msg)
                        ok = False

                End Select
            End If

        Else
            ' Clears the bubble cap and valve marks that this handler can set.
            ErrProvider.SetError(cboVTrayBubbleDia, "")
            ErrProvider.SetError(cboVTrayBubbleSkirt, "")

            ErrProvider.SetError(cboVTrayValveType, "")
            ErrProvider.SetError(cboVTrayValveThickness, "")
            ErrProvider.SetError(cboVTrayValveMaterial, "")
            ErrProvider.SetError(cboVTrayValveLift, "")

        End If

        RaiseEvent PageValidChanged(sender, ok)


    End Sub

    ''' <summary>
    ''' Checks the downcomer edge type whenever the checks are active, whatever the section type; it
    ''' is required only while its combo is enabled.
    ''' </summary>
    Private Sub tpgDowncomers_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgDowncomers.Validated

        Dim ok As Boolean = True
        Dim msg As String = ""

        If Me.isCalculatedHoldups And Not Me.is2Stages Then

            If cboVTrayDownEdge.SelectedValue <= 0 And _
            cboVTrayDownEdge.Enabled Then
                msg = "No downcomer edge type specified"
                AppendMsg(msg)
                ErrProvider.SetError(cboVTrayDownEdge, msg)
                ok = False
            Else
                ErrProvider.SetError(cboVTrayDownEdge, "")
            End If
        Else

            ErrProvider.SetError(cboVTrayDownEdge, "")

        End If

        RaiseEvent PageValidChanged(sender, ok)


    End Sub


    ''' <summary>
    ''' Validates the Stichlmair tab for "Vendor Packing" sections: surface area, void fraction and
    ''' the three Stichlmair parameters.
    ''' </summary>
    Private Sub tpgStichlmair_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgStichlmair.Validated

        Dim ok As Boolean = True
        Dim msg As String = ""

        If Me.isCalculatedHoldups And Not Me.is2Stages Then

            ' Surface area and void fraction fail only when the text box is empty and enabled, the
            ' packing data is defined, and the stored value is exactly 1.0E+35. An empty box with
            ' any other stored value passes.
            If cboSectionType.Text.Equals("Vendor Packing") Then


                'spec area
                If txtVPackSurfArea.Text = "" And txtVPackSurfArea.Enabled And _
                (cTPSARPack.IsDefined And cTPSARPack.PackData.SurfaceArea = 1.0E+35) Then
                    msg = "No specific surface area specified for packed section"
                    AppendMsg(msg)
                    ErrProvider.SetError(cboVPackSurfAreaUOM, msg)
                    ok = False
                Else
                    ErrProvider.SetError(cboVPackSurfAreaUOM, "")
                End If

                If txtVPackVoidFrac.Text = "" And txtVPackVoidFrac.Enabled And _
                (cTPSARPack.IsDefined And cTPSARPack.PackData.VoidFraction = 1.0E+35) Then
                    msg = "No void fraction specified for packed section"
                    AppendMsg(msg)
                    ErrProvider.SetError(txtVPackVoidFrac, msg)
                    ok = False
                Else
                    ErrProvider.SetError(txtVPackVoidFrac, "")
                End If

                ' The parameter check is skipped when the frame is disabled or the vendor text is
                ' "SULZER". Otherwise any one empty box of the three fails the page, and the error
                ' is always shown on the third box.
                If fraVPackStichlParams.Enabled And cboVPackVendor.Text <> "SULZER" Then

                    'stichlmair parameters
                    If txtVPackStichlParam1.Text = "" Or _
                    txtVPackStichlParam2.Text = "" Or _
                    txtVPackStichlParam3.Text = "" Then
                        msg = "None/missing Stichlmair parameters for packed section"
                        AppendMsg(msg)
                        ErrProvider.SetError(txtVPackStichlParam3, msg)
                        ok = False
                    Else
                        ErrProvider.SetError(txtVPackStichlParam3, "")
                    End If

                Else
                    ' Clears the parameter mark whenever the check is skipped, so an earlier error
                    ' does not linger.
                    ErrProvider.SetError(txtVPackStichlParam3, "")
                End If

            End If

        Else
            ErrProvider.SetError(cboVPackSurfAreaUOM, "")
            ErrProvider.SetError(txtVPackVoidFrac, "")

            ErrProvider.SetError(txtVPackStichlParam3, "")
        End If


        RaiseEvent PageValidChanged(sender, ok)


    End Sub


#Region "Help"

    ''' <summary>
    ''' Each help handler passes its own control to callHTMLHelp, together with the control context
    ''' and the section's help provider.
    ''' </summary>
    Private Sub HH_tabMain(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabMain.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tabMain, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgMain(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgMain, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgDesign(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDesign.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgDesign, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgLayout(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgLayout.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgLayout, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgStichlmair(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgStichlmair.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgStichlmair, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgDowncomers(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDowncomers.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgDowncomers, Me.HelpProviderInternalSection)
    End Sub

    Private Sub HH_tpgFlooding(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgFlooding.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tpgFlooding, Me.HelpProviderInternalSection)
    End Sub

#End Region

#End Region

#Region " Renaming "

    ''' <summary>
    ''' Moves this section's data to an attachment named after newName. It saves every parameter
    ''' under the current route, writes each one under the new name, and moves the validity flag. It
    ''' updates Index and Route last.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)

        ' Example: ACMAttribute "Sec" with newName "B2" gives "Sec(B2)".
        Dim NewAttach As String = ACMAttribute + "(" + newName + ")"

        ' The validity value is read before ACMValidAtt is rebound, so it can be written back to
        ' the renamed attribute later.
        Dim ok As Boolean = ControlContext.resolve(ACMValidAtt).value
        ' Everything after the last "(" is replaced, so "Valid(B1)" with newName "B2" becomes
        ' "Valid(B2)"; if there is no "(", LastIndexOf returns -1 and the result is just newName
        ' plus ")".
        Dim NewValid As String = ACMValidAtt.Substring(0, ACMValidAtt.LastIndexOf("(") + 1) + newName + ")"

        Dim R As String = ControlContext.Resolve(Route).GetPath    ' this is to allow for a Route of "~~~~Excp Data"

        'Save Parameters
        Dim ParamList As New ArrayList

        ' All values are gathered into ParamList before any write, so reading the old route is
        ' finished before the new attachment is touched.
        Dim Obj As Object = ControlContext.Resolve(Route).FindMatchingVariables("~", "", "", True, False, False, False)
        Dim P As Object
        For Each P In Obj
            Dim N As String = P.Name
            Dim Units As String
            ' Parameters whose Units getter throws are kept with an empty unit string and are
            ' later assigned without units.
            Try
                Units = P.Units
            Catch ex As Exception
                Units = ""
            End Try
            ' Names are stored relative to the route by dropping the prefix and the separator
            ' after it. For example, R = "Blk(A)" and N = "Blk(A).Height" gives "Height"; names
            ' outside the route are kept whole.
            If N.StartsWith(R) Then
                N = N.Substring(R.Length + 1)
            End If
            ParamList.Add(New ParamInfo(N, P.Value, Units))
        Next

        Dim i As Integer
        For i = 0 To ParamList.Count - 1
            Dim Param As ParamInfo = CType(ParamList(i), ParamInfo)
            ' Each stored name is resolved under the new attachment. With no unit, or an empty
            ' one, the value is assigned as is. Otherwise it is written in that unit and the unit
            ' is set too, so both the number and its displayed unit carry over.
            Dim F As Object = ControlContext.Resolve(NewAttach & "." & Param.Name)
            ' this part preserves both the value and the units of the
            ' parameter when reattaching
            If Param.UOM Is Nothing Then
                F.Value = Param.Value
            Else
                If Param.UOM.Equals("") Then
                    F.Value = Param.Value
                Else
                    F.Value(Param.UOM) = Param.Value
                    F.Units = Param.UOM
                End If
            End If
        Next

        ' The validity flag moves to the renamed attribute with the value read before the copy.
        ACMValidAtt = NewValid
        ControlContext.resolve(ACMValidAtt).value = ok

        ' Change notifications are only raised when not running stand-alone;
        ' "AllInternalsSecValid" is raised too so the section-wide state can react to this
        ' section's flag.
        If Not Utilities.IsStandAlone Then
            ControlContext.RaiseParameterChanged(ACMValidAtt)
            ControlContext.RaiseParameterChanged("AllInternalsSecValid")
        End If

        ' Route is changed last because every step above resolves the old Route.
        Me.Index = newName
        Me.Route = NewAttach

    End Sub

    ''' <summary>
    ''' Adds nothing to the base class deletion.
    ''' </summary>
    Public Overrides Sub Delete()
        MyBase.Delete()
    End Sub


#Region " ParamInfo Class"
    ''' <summary>
    ''' Holds one saved parameter, with its name relative to the route, its value and its unit,
    ''' between reading and rewriting in Rename.
    ''' </summary>
    Friend Class ParamInfo
        Private mvarName As String
        Private mvarValue As Object
        ''' <summary>
        ''' Stored as Object but exposed as String; the parameterless constructor leaves it Nothing,
        ''' which Rename handles by assigning the value without units.
        ''' </summary>
        Private mvarUOM As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal theName As String, ByVal theValue As Object, ByVal theUOM As String)
            mvarName = theName
            mvarValue = theValue
            mvarUOM = theUOM
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Name = mvarName
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Value = mvarValue
            End Get
        End Property

        Public ReadOnly Property UOM() As String
            Get
                UOM = mvarUOM
            End Get
        End Property
    End Class
#End Region
#End Region


End Class
