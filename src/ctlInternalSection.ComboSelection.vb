' Handles the selection change of every combo box on the internal-section control in one handler,
' choosing what to do from the combo's Name. The packing combos form a cascade of type, vendor,
' material and size. Each level writes its value into cTPSARPack and rebinds the lists below it
' while isInitialising is raised. A lower list with exactly two entries is then auto-selected and
' locked. The tray spec type rebinds the tray option lists, combos whose names end in "UOM"
' re-express the matching textbox in the chosen unit, and the rest push their text to Route and
' call Validate.
Imports System.Windows.Forms

Imports TSM
Imports SysCAD.Interface
Imports SysCAD.Protocol

Partial Class ctlInternalSection
    Inherits ATNodeControl

#Region " frmInternalSection Methods "

    ''' <summary>
    ''' Shared by all the combos, so the same routine runs again when it is called directly for the
    ''' next packing level or when setting SelectedIndex fires the event.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim cbo As ComboBox = CType(sender, ComboBox)
        Dim sTemp As String

        ' Setting DataSource or SelectedValue raises SelectedIndexChanged, so the packing cases
        ' raise isInitialising while rebinding lists and this guard makes those nested events do
        ' nothing.
        If Not isInitialising Then
            Select Case cbo.Name

                    'Pack

                Case "cboVPackType"
                    cTPSARPack.PackType = CInt(cbo.SelectedValue)
                    TPSARNumberUpdate(cboVPackType, Route)

                    ' Raised so that binding the vendor, material and size lists does not re-enter
                    ' this handler and write intermediate selections into cTPSARPack. It is
                    ' lowered again once the size list is bound.
                    isInitialising = True
                    cboVPackVendor.DataSource = cTPSARPack.DisplayVendors
                    cboVPackVendor.SelectedValue = cTPSARPack.Vendor
                    TPSARNumberUpdate(cboVPackVendor, Route)

                    cboVPackMaterial.DataSource = cTPSARPack.DisplayMaterials
                    cboVPackMaterial.SelectedValue = cTPSARPack.Material
                    TPSARNumberUpdate(cboVPackMaterial, Route)

                    cboVPackDimen.DataSource = cTPSARPack.DisplayPackSizes
                    cboVPackDimen.SelectedValue = cTPSARPack.PackSize
                    TPSARNumberUpdate(cboVPackDimen, Route)
                    isInitialising = False

                    ' Two items means index 0 plus a single real choice, since the enable checks
                    ' below treat index 0 as nothing chosen. If index 1 is already selected,
                    ' setting it again would raise no event, so the handler is called directly to
                    ' continue the cascade. Otherwise, setting SelectedIndex fires the event now
                    ' that isInitialising is False. ResetPackingParams and Validate then run in
                    ' that nested call rather than here.
                    If (cboVPackVendor.Items.Count = 2) Then
                        If cboVPackVendor.SelectedIndex = 1 Then
                            cbo_SelectedIndexChanged(cboVPackVendor, e)
                        Else
                            cboVPackVendor.SelectedIndex = 1
                        End If
                        lblVPackVendor.Enabled = False
                        cboVPackVendor.Enabled = False
                    Else
                        ' Each level is enabled only when the level above has a non-zero
                        ' selection. For example, type index 0 disables vendor, and vendor index 0
                        ' disables material.
                        lblVPackVendor.Enabled = (cboVPackType.SelectedIndex <> 0)
                        cboVPackVendor.Enabled = lblVPackVendor.Enabled
                        lblVPackMaterial.Enabled = (cboVPackVendor.SelectedIndex <> 0)
                        cboVPackMaterial.Enabled = lblVPackMaterial.Enabled
                        lblVPackDiamen.Enabled = (cboVPackMaterial.SelectedIndex <> 0)
                        cboVPackDimen.Enabled = lblVPackDiamen.Enabled

                        ResetPackingParams()
                        Validate()
                    End If

                ' Same pattern one level down: the vendor choice rebinds material and size, and a
                ' material list with one real choice is auto-picked and locked.
                Case "cboVPackVendor"
                    cTPSARPack.Vendor = CInt(cbo.SelectedValue)
                    TPSARNumberUpdate(cboVPackVendor, Route)
                    isInitialising = True
                    cboVPackMaterial.DataSource = cTPSARPack.DisplayMaterials
                    cboVPackMaterial.SelectedValue = cTPSARPack.Material
                    TPSARNumberUpdate(cboVPackMaterial, Route)

                    cboVPackDimen.DataSource = cTPSARPack.DisplayPackSizes
                    cboVPackDimen.SelectedValue = cTPSARPack.PackSize
                    TPSARNumberUpdate(cboVPackDimen, Route)
                    isInitialising = False

                    If (cboVPackMaterial.Items.Count = 2) Then
                        If cboVPackMaterial.SelectedIndex = 1 Then
                            cbo_SelectedIndexChanged(cboVPackMaterial, e)
                        Else
                            cboVPackMaterial.SelectedIndex = 1
                        End If
                        lblVPackMaterial.Enabled = False
                        cboVPackMaterial.Enabled = False
                    Else
                        lblVPackMaterial.Enabled = (cboVPackVendor.SelectedIndex <> 0)
                        cboVPackMaterial.Enabled = lblVPackMaterial.Enabled
                        lblVPackDiamen.Enabled = (cboVPackMaterial.SelectedIndex <> 0)
                        cboVPackDimen.Enabled = lblVPackDiamen.Enabled

                        ResetPackingParams()
                        Validate()
                    End If

                ' Last rebinding level. Only the size list depends on the material.
                Case "cboVPackMaterial"
                    cTPSARPack.Material = CInt(cbo.SelectedValue)
                    TPSARNumberUpdate(cboVPackMaterial, Route)
                    isInitialising = True
                    cboVPackDimen.DataSource = cTPSARPack.DisplayPackSizes
                    cboVPackDimen.SelectedValue = cTPSARPack.PackSize
                    TPSARNumberUpdate(cboVPackDimen, Route)
                    isInitialising = False

                    If (cboVPackDimen.Items.Count = 2) Then
                        If cboVPackDimen.SelectedIndex = 1 Then
                            cbo_SelectedIndexChanged(cboVPackDimen, e)
                        Else
                            cboVPackDimen.SelectedIndex = 1
                        End If
                        lblVPackDiamen.Enabled = False
                        cboVPackDimen.Enabled = False
                    Else
                        lblVPackDiamen.Enabled = (cboVPackMaterial.SelectedIndex <> 0)
                        cboVPackDimen.Enabled = lblVPackDiamen.Enabled
                        ResetPackingParams()
                        Validate()
                    End If

                ' End of the packing cascade: no lists to rebind, so the pack parameters are reset
                ' and the control is validated directly.
                Case "cboVPackDimen"
                    cTPSARPack.PackSize = CInt(cbo.SelectedValue)
                    TPSARNumberUpdate(cboVPackDimen, Route)
                    ResetPackingParams()
                    Validate()

                Case "cboVPackPressureCalc"
                    TPSARNumberUpdate(cboVPackPressureCalc, Route)
                    Validate()

                    'Tray

                Case "cboVTraySpecType"
                    TPSARNumberUpdate(cboVTraySpecType, Route)

                    ' Each tray option list is looked up by the spec type's SelectedValue
                    ' converted to Integer, so every dependent list changes with the spec type.
                    cboVTrayValveType.DataSource = cTPSARTray.ValveTypes(CInt(cboVTraySpecType.SelectedValue))
                    cboVTrayFloodCalc.DataSource = cTPSARTray.FloodCalcMethods(CInt(cboVTraySpecType.SelectedValue))
                    cboVTrayValveThickness.DataSource = cTPSARTray.ValveThicknesses(CInt(cboVTraySpecType.SelectedValue))
                    cboVTrayValveMaterial.DataSource = cTPSARTray.ValveMaterials(CInt(cboVTraySpecType.SelectedValue))
                    cboVTrayValveLift.DataSource = cTPSARTray.ValveLifts(CInt(cboVTraySpecType.SelectedValue))
                    cboVTrayDownEdge.DataSource = cTPSARTray.EdgeTypes(CInt(cboVTraySpecType.SelectedValue))

                    EnableControls()
                    Validate()

                ' These tray combos rebind nothing. They only store their number and refresh the
                ' enabled states.
                Case "cboVTraySpecDeck", "cboVTrayBubbleDia", "cboVTrayBubbleSkirt", "cboVTrayValveType", "cboVTrayValveThickness", "cboVTrayValveMaterial", "cboVTrayValveLift", "cboVTrayFloodCalc", "cboVTrayDownEdge"
                    TPSARNumberUpdate(cbo, Route)
                    EnableControls()
                    Validate()

                    'ctlInternalSection DropDownLists

                Case "cboSectionType"
                    ' Here sender is passed to Utils.StringUpdate without the two extra arguments
                    ' used for unmatched combos. ShowTabs runs before EnableControls so the tabs
                    ' match the new section type.
                    Utils.StringUpdate(sender, Route)
                    ShowTabs()
                    EnableControls()
                    Validate()

                    tabMain.SelectedTab = tpgMain

                    ' Flooding is set up only when the section type text is exactly "Tray" or
                    ' "Packing".
                    If cboSectionType.Text = "Tray" OrElse cboSectionType.Text = "Packing" Then
                        InitialiseFlooding()
                    End If

                Case "cboVTrayBubbleSpec"
                    Utils.StringUpdate(sender, Route)
                    EnableControls()
                    Validate()

                Case Else
                    If cbo.Name.EndsWith("UOM") Then
                        ' Drops the "cbo" prefix and the "UOM" suffix to get the textbox name. For
                        ' example, "cboVPackFacUOM" has 14 characters, and Substring(3, 8) gives
                        ' "VPackFac", which becomes "txtVPackFac".
                        sTemp = "txt" + cbo.Name.Substring(3, cbo.Name.Length - 6)
                        ' Only siblings in the same parent container are searched for the textbox.
                        For Each ctl As Control In cbo.Parent.Controls
                            If TypeOf ctl Is TextBox AndAlso ctl.Name.Equals(sTemp) Then
                                'Annoyance to make it work with all systems not just ones with cosys
                                If ctl.Name.Equals("txtVPackFac") OrElse ctl.Name.Equals("txtVPackSize") OrElse ctl.Name.Equals("txtVPackSurfArea") Then
                                    Dim pFld As Object = ControlContext.Resolve(Route & "." & ctl.Tag)
                                    ' When the field's BaseUnits value equals 1.0E+35, the text is
                                    ' rebuilt from cTPSARPack.PackData instead. The stored value
                                    ' is converted to base from a fixed unit and then into the
                                    ' unit chosen in the combo.
                                    If pFld.Value("BaseUnits") = 1.0E+35 Then
                                        ' With no pack defined, the textbox keeps its current
                                        ' text.
                                        If cTPSARPack.IsDefined Then
                                            Select Case ctl.Name
                                                Case "txtVPackFac"
                                                    ctl.Text = Utilities.FormatValue(pFld.ConvertFromBaseUOM(pFld.ConvertToBaseUOM(cTPSARPack.PackData.Factor, "1/m"), cbo.Text))
                                                Case "txtVPackSize"
                                                    ctl.Text = Utilities.FormatValue(pFld.ConvertFromBaseUOM(pFld.ConvertToBaseUOM(cTPSARPack.PackData.PackSize, "m"), cbo.Text))
                                                Case "txtVPackSurfArea"
                                                    ' The source unit for surface area depends on
                                                    ' IsStandAlone, "m2/m3" or "SQM/CUM".
                                                    If Utilities.IsStandAlone Then
                                                        ctl.Text = Utilities.FormatValue(pFld.ConvertFromBaseUOM(pFld.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "m2/m3"), cbo.Text))
                                                    Else
                                                        ctl.Text = Utilities.FormatValue(pFld.ConvertFromBaseUOM(pFld.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "SQM/CUM"), cbo.Text))
                                                    End If
                                            End Select
                                        End If
                                    Else
                                        Call Utils.UnitsUpdate(cbo, ctl, Route, False)
                                    End If
                                    pFld = Nothing
                                Else
                                    ' The capacity textbox is skipped while it is empty. Every
                                    ' other matching textbox is always converted.
                                    If Not ctl.Name.Equals("txtVPackCapacity") OrElse Not ctl.Text.Equals("") Then
                                        Call Utils.UnitsUpdate(cbo, ctl, Route, False)
                                    End If
                                End If
                                ' Stops at the first textbox with the derived name.
                                Exit For
                            End If
                        Next
                    Else
                        ' Any combo not named above and not ending in "UOM" is stored as a string
                        ' with the two False flags, then validated.
                        Utils.StringUpdate(cbo, Route, False, False)
                        Validate()
                    End If
            End Select
        End If

    End Sub

#End Region

End Class
